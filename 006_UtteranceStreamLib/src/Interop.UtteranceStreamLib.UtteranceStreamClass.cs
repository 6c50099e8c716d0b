/*
 * Declares the .NET side of a native COM transcript component: a creatable class whose extern
 * members forward each call to the native object, an IDispatch event interface the component calls
 * back on, delegate types for handling those callbacks, and three integer enums. A host creates
 * UtteranceStreamClass and calls it with character positions and lengths or with audio times. It
 * gets edits, colour changes and requests back through events. No member body runs in .NET: the
 * runtime marshals strings as BSTRs and struct arrays as SAFEARRAYs of records, then copies back
 * results and ref or out values. The DispIds and GUIDs bind each declaration to the native
 * component, so changing them breaks that binding.
 */
namespace UtteranceStreamLib
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// With ComImport and the GuidAttribute, constructing this class asks COM to create the native
    /// object with that class identifier, and FCanCreate marks it as creatable.
    /// ClassInterfaceType.None means no class interface is generated, so members are reached
    /// through the implemented interfaces. The ComSourceInterfaces string is a null-separated list
    /// ending in a double null, and it lets the runtime connect _IUtteranceStreamEvents callbacks
    /// to the events of _IUtteranceStreamEvents_Event.
    /// </summary>
    [ComImportAttribute()]
    [ClassInterfaceAttribute(ClassInterfaceType.None)]
    [ComSourceInterfacesAttribute("UtteranceStreamLib._IUtteranceStreamEvents\0\0")]
    [GuidAttribute("3AE8F614-254E-42C8-853C-265C14993D02")]
    [TypeLibTypeAttribute(TypeLibTypeFlags.FCanCreate)]
    public partial class UtteranceStreamClass : IUtteranceStream, UtteranceStream, _IUtteranceStreamEvents_Event
    {
        
        /// <summary>
        /// InternalCall externs have no managed body, and the runtime forwards each call to the
        /// native object. StreamTextArray must hold stream_text_t records, which are sent as a
        /// SAFEARRAY of records. It is passed by reference, so after the call the caller's variable
        /// may point to a different array. The element count travels separately in
        /// lTextArrayLength.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1)]
        public virtual extern bool AppendFromDictation([In()] int iTimeOfDay, [In()] int iPosition, [In()] bool fOverwrite, [In()] [MarshalAs(UnmanagedType.SafeArray, SafeArraySubType=VarEnum.VT_RECORD, SafeArrayUserDefinedSubType=typeof(stream_text_t))] ref System.Array StreamTextArray, [In()] int lTextArrayLength);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(2)]
        public virtual extern void Save([In()] [MarshalAs(UnmanagedType.BStr)] string sFileName);
        
        /// <summary>
        /// Load takes a second BSTR file name besides the stream file, and both are converted from
        /// .NET strings on the way in.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(3)]
        public virtual extern void Load([In()] [MarshalAs(UnmanagedType.BStr)] string sFileName, [In()] [MarshalAs(UnmanagedType.BStr)] string sCharacterDebugFile);
        
        /// <summary>
        /// The eight arguments must stay in this exact order to match the native signature.
        /// newState is sent under the state_t alias, and sText and sDictated go as two separate
        /// BSTRs.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(4)]
        public virtual extern bool Modify([In()] [MarshalAs(UnmanagedType.BStr)] string sText, [In()] [MarshalAs(UnmanagedType.BStr)] string sDictated, [In()] bool fOverwrite, [In()] int iSelectionLength, [In()] int iPosition, [In()] [ComAliasName("UtteranceStreamLib.state_t")] state_t newState, [In()] bool fIgnore, [In()] bool fIsMarkerOrSpeaker);
        
        /// <summary>
        /// iTimeStart and iTimeEnd are in/out, so the caller's values are sent and the component's
        /// values come back in the same variables; initialize them before the call.
        /// TimeRangeToSelection at DispId 12 maps the other way and uses plain out parameters.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(5)]
        public virtual extern void SelectionToTimeRange([In()] int iStart, [In()] int iLength, [In()] [Out()] ref int iTimeStart, [In()] [Out()] ref int iTimeEnd);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(6)]
        public virtual extern void Debug([In()] [MarshalAs(UnmanagedType.BStr)] string sOutputFile, bool fFixErrors, bool fCharactersOnly);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(7)]
        public virtual extern bool TokenTrimRight([In()] int iPosition, [In()] int iLength);
        
        /// <summary>
        /// CorrectionsArray holds correction_t records and is in/out, so the component may hand
        /// back a different array. Failure can show up in the bool result and also in fError, so a
        /// caller has to check both.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(8)]
        public virtual extern bool GetCorrections([In()] [Out()] [MarshalAs(UnmanagedType.SafeArray, SafeArraySubType=VarEnum.VT_RECORD, SafeArrayUserDefinedSubType=typeof(correction_t))] ref System.Array CorrectionsArray, [In()] bool fForceLowerCase, [In()] [Out()] ref bool fError);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(9)]
        [return: ComAliasName("UtteranceStreamLib.toggle_correction_result")]
        public virtual extern toggle_correction_result ToggleCorrection([In()] int iPosition);
        
        /// <summary>
        /// One call returns four out values for the position: a character span as start and length,
        /// and a time span as start and end time. Out parameters need no starting values.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(10)]
        public virtual extern void GetUtterance([In()] int iPosition, [In()] bool fHighlighted, out int iStart, out int iLength, out int iStartTime, out int iEndTime);
        
        /// <summary>
        /// Both booleans and sExpected are inputs only, and the only result is the bool return.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(11)]
        public virtual extern bool Remove([In()] int iStart, [In()] int iLength, [In()] bool fKeyboardEdit, [In()] bool fIgnore, [In()] [MarshalAs(UnmanagedType.BStr)] string sExpected);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(12)]
        public virtual extern void TimeRangeToSelection([In()] int iStartTime, [In()] int iEndTime, out int iStart, out int iLength);
        
        /// <summary>
        /// Returns a single integer time for a character position, unlike TimeToPosition, which
        /// takes its time as three parts.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(13)]
        public virtual extern int PositionToTime([In()] int iPosition);
        
        /// <summary>
        /// All three arrays are range_t SAFEARRAYs passed in/out, so the component can replace any
        /// of them. They share one element type, so swapping the dictation, correction and applied
        /// arrays still compiles but sends the wrong ranges.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(14)]
        public virtual extern void Recolor([In()] [Out()] [MarshalAs(UnmanagedType.SafeArray, SafeArraySubType=VarEnum.VT_RECORD, SafeArrayUserDefinedSubType=typeof(range_t))] ref System.Array DictationRangeArray, [In()] [Out()] [MarshalAs(UnmanagedType.SafeArray, SafeArraySubType=VarEnum.VT_RECORD, SafeArrayUserDefinedSubType=typeof(range_t))] ref System.Array CorrectionRangeArray, [In()] [Out()] [MarshalAs(UnmanagedType.SafeArray, SafeArraySubType=VarEnum.VT_RECORD, SafeArrayUserDefinedSubType=typeof(range_t))] ref System.Array AppliedRangeArray);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(15)]
        public virtual extern bool WithinTraslatedToken([In()] int iPosition, [In()] int iLength, out int iNewStart, out int iNewLength);
        
        /// <summary>
        /// Correction is a single correction_t record passed by reference and both read and
        /// written, unlike the array form at DispId 8.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(19)]
        public virtual extern bool GetCorrection([In()] int iPosition, [In()] [Out()] ref correction_t Correction);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(21)]
        public virtual extern bool IsMarkerOrSpeaker([In()] int lPosition);
        
        /// <summary>
        /// iLength is in/out, so the caller's variable holds the component's value after the call.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(22)]
        public virtual extern bool AppendStreamChunk([In()] [MarshalAs(UnmanagedType.BStr)] string sFileName, [In()] [Out()] ref int iLength);
        
        /// <summary>
        /// Same in/out rule as AppendStreamChunk for iLength, with iStart as input only.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(23)]
        public virtual extern bool SaveStreamChunk([In()] [MarshalAs(UnmanagedType.BStr)] string sFileName, [In()] int iStart, [In()] [Out()] ref int iLength);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(24)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string GetCharacter([In()] int lPosition);
        
        /// <summary>
        /// iPosition is both read and written, so after the call the caller's variable may hold a
        /// different position. sDictated comes back as a BSTR converted to a .NET string.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(26)]
        public virtual extern bool GetNextMarker([In()] [Out()] ref int iPosition, out int iMarkerStart, out int iMarkerLength, [MarshalAs(UnmanagedType.BStr)] out string sDictated);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(27)]
        [return: ComAliasName("UtteranceStreamLib.state_t")]
        public virtual extern state_t GetState([In()] int iPosition);
        
        /// <summary>
        /// Takes an utterance index rather than a character position. words comes back through an
        /// out parameter as a new array of stream_text_t records, alongside the state and the time
        /// span.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(29)]
        public virtual extern bool GetWordsByUtterance([In()] int iIndex, [ComAliasName("UtteranceStreamLib.state_t")] out state_t pState, out int iStartTime, out int iEndTime, [MarshalAs(UnmanagedType.SafeArray, SafeArraySubType=VarEnum.VT_RECORD, SafeArrayUserDefinedSubType=typeof(stream_text_t))] out System.Array words);
        
        /// <summary>
        /// The marker kind is the return value under the marker_t alias, and its position comes
        /// back separately through iMarkerPosition.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(30)]
        [return: ComAliasName("UtteranceStreamLib.marker_t")]
        public virtual extern marker_t GetMarkerTypeBefore([In()] int iCharacterAfterStart, out int iMarkerPosition);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(32)]
        public virtual extern bool IsTokenStart([In()] int iPosition);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(33)]
        public virtual extern void CreateField([In()] int iPosition);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(34)]
        public virtual extern bool NextField([In()] int iPosition, [In()] bool fForward, out int iStart, out int iLength);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(35)]
        public virtual extern bool isField([In()] int iPosition, out int iFieldStart, out int iFieldLength);
        
        /// <summary>
        /// plMinuteArray has no MarshalAs, so default System.Array marshaling applies, unlike the
        /// record arrays elsewhere in this class.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(37)]
        public virtual extern bool CorrectedWordsPerMinute([In()] int iMinuteCount, [In()] [Out()] ref System.Array plMinuteArray);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(38)]
        public virtual extern bool InsertTimeStamps([In()] bool fTimeOfDay, [In()] bool f24Hour);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(39)]
        public virtual extern bool RemoveTimeStamps();
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(40)]
        public virtual extern bool IsUtteranceStart([In()] int iPosition);
        
        /// <summary>
        /// fError comes first here, before the span, while GetCorrections puts it last; each
        /// argument order has to follow its native signature.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(41)]
        public virtual extern bool SelectionCrossesUtterances([In()] [Out()] ref bool fError, [In()] int iStart, [In()] int iLength);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(42)]
        public virtual extern bool IsInHighlightedUterance([In()] int iPosition);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(45)]
        public virtual extern void RenumberQs();
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(46)]
        public virtual extern bool ClickAt([In()] int iSelStart);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(47)]
        public virtual extern bool GetNextConflict([In()] [Out()] ref int iPosition, [In()] [Out()] ref int iLength);
        
        /// <summary>
        /// iStart is declared ref without [In][Out], but a by-reference int still marshals both
        /// ways, the same as iLength.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(48)]
        public virtual extern bool IsConflicts([In()] int iPosition, ref int iStart, [In()] [Out()] ref int iLength);
        
        /// <summary>
        /// Shares its name with the event at DispId 6 of _IUtteranceStreamEvents. This method is a
        /// call into the component, while that event is a callback out of it.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(49)]
        public virtual extern void ResolveConflict([In()] int iStart, [In()] int iDigit);
        
        /// <summary>
        /// Takes no position and returns the affected span only through its two out parameters.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(51)]
        public virtual extern void DeleteLastToken(out int iStart, out int iLength);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(52)]
        public virtual extern bool GetNextSREText([In()] int iPosition, out int iTextStart, out int iTextLength, [MarshalAs(UnmanagedType.BStr)] out string sDictated);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(53)]
        public virtual extern bool CanToggle([In()] int iPosition);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(54)]
        public virtual extern bool HasFields();
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(55)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string GetFieldText([In()] int iPosition);
        
        /// <summary>
        /// Returns a character position as the result; fForward picks the search direction from
        /// iCurrentPosition.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(56)]
        public virtual extern int NextUtteranceStart([In()] int iCurrentPosition, [In()] bool fForward);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(58)]
        public virtual extern bool IsBetweenHighlightedAndNextUtterance([In()] int iPosition);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(59)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string CurrentWord([In()] int iPosition);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(60)]
        public virtual extern bool AddIndexItem([In()] int iPosition, [In()] int iLength, [In()] int iIndexItemID);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(61)]
        public virtual extern bool AddIndexLabel([In()] int iPosition, [In()] int iLength, [In()] int iIndexItemID);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(62)]
        public virtual extern bool UpdateIndexes();
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(63)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string PositionToTimeOfDayString([In()] int iPosition);
        
        /// <summary>
        /// Time goes in as three separate integers rather than one count, for example 1, 2 and 3
        /// for one hour, two minutes and three seconds.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(64)]
        public virtual extern int TimeToPosition([In()] int iHours, [In()] int iMinutes, [In()] int iSeconds);
    }

    /// <summary>
    /// The component calls these methods through IDispatch using the DispIds below, so each DispId
    /// and parameter list must match what the component sends. PreserveSig keeps each signature as
    /// written, with no HRESULT translation. Hosts subscribe through the events of
    /// _IUtteranceStreamEvents_Event rather than by implementing this interface directly.
    /// </summary>
    [ComImportAttribute()]
    [GuidAttribute("CE544B2C-11BB-4EC7-8EAE-5E33A7585B37")]
    [InterfaceTypeAttribute(ComInterfaceType.InterfaceIsIDispatch)]
    [TypeLibTypeAttribute(TypeLibTypeFlags.FDispatchable)]
    public interface _IUtteranceStreamEvents
    {
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1)]
        [PreserveSig()]
        void ToKeyboardColor([In()] int iStart, [In()] int iLength);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(2)]
        [PreserveSig()]
        void ToCorrectionColor([In()] [MarshalAs(UnmanagedType.SafeArray, SafeArraySubType=VarEnum.VT_RECORD, SafeArrayUserDefinedSubType=typeof(range_t))] ref System.Array CorrectionRangeArray);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(3)]
        [PreserveSig()]
        void TimeStamp([In()] int iPosition, [In()] int iLength, [In()] bool fRemove, [In()] [MarshalAs(UnmanagedType.BStr)] string sText);
        
        /// <summary>
        /// sText is in/out. The component passes a time range and reads back whatever the handler
        /// leaves in sText, so this event works as a request that the host answers.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(4)]
        [PreserveSig()]
        void OriginalTextRequest([In()] int iTimeStart, [In()] int iTimeEnd, [In()] [Out()] [MarshalAs(UnmanagedType.BStr)] ref string sText);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(5)]
        [PreserveSig()]
        void Q([In()] int iPosition, [In()] int iLength);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(6)]
        [PreserveSig()]
        void ResolveConflict([In()] int iPosition, [In()] int iLength, [In()] [MarshalAs(UnmanagedType.BStr)] string sText);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(7)]
        [PreserveSig()]
        void ReplaceText([In()] int iPosition, [In()] int iLength, [In()] [MarshalAs(UnmanagedType.BStr)] string sText);
        
        /// <summary>
        /// Works like OriginalTextRequest: the value the handler writes to piPage is returned to
        /// the component.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(8)]
        [PreserveSig()]
        void PageNumberRequest([In()] int iPosition, [In()] [Out()] ref int piPage);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(9)]
        [PreserveSig()]
        void UpdatePageNumber([In()] int iPosition, [In()] int iLength, [In()] int iPage);
    }

    /// <summary>
    /// ComVisible(false) keeps these delegate types out of COM. Each one mirrors the event method
    /// of the same name, so its parameters must match that method's list.
    /// </summary>
    [ComVisible(false)]
    public delegate void _IUtteranceStreamEvents_OriginalTextRequestEventHandler([In()] int iTimeStart, [In()] int iTimeEnd, [In()] [Out()] [MarshalAs(UnmanagedType.BStr)] ref string sText);

    [ComVisible(false)]
    public delegate void _IUtteranceStreamEvents_PageNumberRequestEventHandler([In()] int iPosition, [In()] [Out()] ref int piPage);

    [ComVisible(false)]
    public delegate void _IUtteranceStreamEvents_QEventHandler([In()] int iPosition, [In()] int iLength);

    [ComVisible(false)]
    public delegate void _IUtteranceStreamEvents_ReplaceTextEventHandler([In()] int iPosition, [In()] int iLength, [In()] [MarshalAs(UnmanagedType.BStr)] string sText);

    [ComVisible(false)]
    public delegate void _IUtteranceStreamEvents_ResolveConflictEventHandler([In()] int iPosition, [In()] int iLength, [In()] [MarshalAs(UnmanagedType.BStr)] string sText);

    [ComVisible(false)]
    public delegate void _IUtteranceStreamEvents_TimeStampEventHandler([In()] int iPosition, [In()] int iLength, [In()] bool fRemove, [In()] [MarshalAs(UnmanagedType.BStr)] string sText);

    /// <summary>
    /// The range_t SAFEARRAY arrives by reference, so a handler may assign a different array to the
    /// parameter.
    /// </summary>
    [ComVisible(false)]
    public delegate void _IUtteranceStreamEvents_ToCorrectionColorEventHandler([In()] [MarshalAs(UnmanagedType.SafeArray, SafeArraySubType=VarEnum.VT_RECORD, SafeArrayUserDefinedSubType=typeof(range_t))] ref System.Array CorrectionRangeArray);

    [ComVisible(false)]
    public delegate void _IUtteranceStreamEvents_ToKeyboardColorEventHandler([In()] int iStart, [In()] int iLength);

    [ComVisible(false)]
    public delegate void _IUtteranceStreamEvents_UpdatePageNumberEventHandler([In()] int iPosition, [In()] int iLength, [In()] int iPage);

    /// <summary>
    /// The values are set explicitly because they cross COM as integers; renumbering them would
    /// make the .NET and native sides disagree.
    /// </summary>
    public enum __MIDL___MIDL_itf_UtteranceStream_0000_0000_0001
    {
        
        tcSuccess = 0,
        
        tcNotACorrection = 1,
        
        tcStaysKeyboard = 2,
    }
    
    /// <summary>
    /// STATE_NONE is 0, so a default-initialized field of this enum reads as STATE_NONE.
    /// </summary>
    public enum __MIDL___MIDL_itf_UtteranceStream_0000_0000_0002
    {
        
        STATE_NONE = 0,
        
        STATE_DICTATION = 1,
        
        STATE_CORRECTION = 2,
        
        STATE_KEYBOARD = 3,
        
        STATE_APPLIED = 4,
    }
    
    /// <summary>
    /// MARKER_NONE is 0, so an unset value of this enum reads as no marker, and the other kinds run
    /// from 1 to 4.
    /// </summary>
    public enum __MIDL___MIDL_itf_UtteranceStream_0000_0000_0003
    {
        
        MARKER_NONE = 0,
        
        MARKER_SPEAKER = 1,
        
        MARKER_QUESTION = 2,
        
        MARKER_ANSWER = 3,
        
        MARKER_OTHER = 4,
    }
}
