/*
 * Declares the value types and enumerations exchanged with native code over COM interop. Each
 * struct uses sequential layout with 4-byte packing and marshals its strings as BSTRs, so field
 * order and sizes must match the native definitions.
 */
namespace UtteranceStreamLib
{
    using System;
    using System.Runtime.InteropServices;

    /// <summary>
    /// Field order is part of the marshaled layout: reordering or inserting fields moves the
    /// offsets the native side reads.
    /// </summary>
    [StructLayout(LayoutKind.Sequential, Pack = 4), Guid("CEBAF09D-7C73-459B-B325-8619D770CEB3")]
    public struct correction_t
    {
        public int lCorrectionStart;
        public int lTimeStart;
        public int lTimeStop;
        [MarshalAs(UnmanagedType.BStr)]
        public string sCorrectedText;
    }

    public enum marker_t
    {
        MARKER_NONE = 0,
        MARKER_SPEAKER = 1,
        MARKER_QUESTION = 2,
        MARKER_ANSWER = 3,
        MARKER_OTHER = 4
    }

    [StructLayout(LayoutKind.Sequential, Pack = 4), Guid("87AD633A-8F42-4254-AFAE-AE2B6180DEFA")]
    public struct range_t
    {
        public int lStart;
        public int lLength;
    }

    public enum state_t
    {
        STATE_NONE = 0,
        STATE_DICTATION = 1,
        STATE_CORRECTION = 2,
        STATE_KEYBOARD = 3,
        STATE_APPLIED = 4,
        // The names the program's callers use for these states.
        state_none = STATE_NONE,
        state_ignored = STATE_NONE,
        ST_VALID = STATE_NONE,
        ST_DICTATION = STATE_DICTATION,
        ST_UNCORRECTED_EXPANSION = STATE_DICTATION,
        ST_CORR = STATE_CORRECTION,
        ST_CORRECTED_TRANSLATION = STATE_CORRECTION,
        INSERT_CORRECTION = STATE_CORRECTION,
        STATE_INSERTIONC = STATE_CORRECTION,
        ST_KEYBOARD = STATE_KEYBOARD,
        ST_TYPED = STATE_KEYBOARD,
        INSERT_TYPE = STATE_KEYBOARD,
        /// <summary>Set on an utterance: its corrections become keyboard text, and it stays so.</summary>
        ST_GOTO_KEYBOARD = STATE_KEYBOARD,
        ST_APPLIED = STATE_APPLIED,
        state_applied = STATE_APPLIED,
        /// <summary>Set on an utterance: its corrections have been applied to the engine.</summary>
        ST_GOTO_EDITING = STATE_APPLIED
    }

    /// <summary>
    /// What an edit does; Modify takes it as the state of the text it inserts.
    /// </summary>
    public enum action_t
    {
        actionInsert = state_t.STATE_KEYBOARD
    }

    [StructLayout(LayoutKind.Sequential, Pack = 4), Guid("A4297BB4-052F-4F17-B74D-397F2C8566BC")]
    public struct stream_text_t
    {
        public int lTime;
        /// <summary>
        /// These flags are 16-bit shorts rather than bool, so each takes two bytes in the marshaled
        /// struct.
        /// </summary>
        public short fTranslation;
        public short fIgnore;
        public short fIsRTF;
        public short fIsConflicts;
        public short fIsMarkerOrSpeaker;
        [MarshalAs(UnmanagedType.BStr)]
        public string sTranslated;
        [MarshalAs(UnmanagedType.BStr)]
        public string sDictated;
    }

    /// <summary>
    /// Members carry explicit integer values, so the native side relies on these numbers rather
    /// than on declaration order.
    /// </summary>
    public enum toggle_correction_result
    {
        tcSuccess = 0,
        tcNotACorrection = 1,
        tcStaysKeyboard = 2,
        // The names the program's callers use for these results.
        toggle_correction_result_ok = tcSuccess,
        toggle_correction_result_cannot = tcNotACorrection,
        toggle_correction_result_locked = tcStaysKeyboard
    }
}
