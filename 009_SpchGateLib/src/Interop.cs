/*
 * Defines the integer-backed values and the one record that cross the COM boundary to the
 * dictation component. The command enums (error logging, find type, mic state, playback,
 * recognition mode, setup, topic) number their members 0, 1, 2 and so on; event_t and event2_t
 * instead use one bit per event, so several events fit in one int. Each explicit number is what
 * the component actually receives or reports, so reordering or renumbering a member changes
 * behaviour on the other side. event_t fills all 32 bits: EVENT_SAVE_SESSION_FAIL is the sign bit
 * (-2147483648), so any event_t mask holding it reads as negative. text_t carries one recognized
 * word with its start time and duration. Warning CS1591 (public members without XML doc comments)
 * is switched off here and back on by the matching restore at the end.
 */
#pragma warning disable 1591

namespace SpchGateLib
{
    using System;
    using System.Runtime.InteropServices;


    /// <summary>
    /// Error logging setting
    /// </summary>
    public enum eErrorType : int
    {

        /// <summary>
        /// Default; log errors in the debug log file (speechgate.log in the user's profile folder)
        /// </summary>
        ErrorType_Default = 0,

        /// <summary>
        /// Replaces ErrorType_Default; this logs only major errors in the log file
        /// </summary>
        ErrorType_Silent = 1,

        /// <summary>
        /// Like ErrorType_Silent, except that the file of errors generated this time (log_temp.txt, in the installation folder) is erased before any errors are logged. Not recommended for use by applications.
        /// </summary>
        ErrorType_Silent_Production = 2,

        /// <summary>
        /// No error logging performed.
        /// </summary>
        ErrorType_Silent_NoLog = 3,

        /// <summary>
        /// Replaces and may enhance ErrorType_Default
        /// </summary>
        ErrorType_Verbose = 4,
    }

    /// <summary>
    /// Find defined text in the document
    /// </summary>
    public enum eFindType : int
    {

        /// <summary>
        /// Find the first occurrence of specific text.
        /// </summary>
        FindType_Tag = 0,

        /// <summary>
        /// Find the nearest instance of text corresponding to a timestamp.
        /// </summary>
        FindType_TimeStamp = 1,
    }

    /// <summary>
    /// Names of mic states accepted by DoMicState() command.
    /// </summary>
    public enum eMicState : int
    {

        /// <summary>
        /// Close the microphone.
        /// </summary>
        MicState_Closed = 0,

        /// <summary>
        ///  Open the microphone.
        /// </summary>
        MicState_Open = 1,

        /// <summary>
        /// Disable the microphone. For example, could be used with a dual transcription-playback control to keep the transcribing microphone from interfering with playback.
        /// </summary>
        MicState_Disabled = 2,

        /// <summary>
        /// Put the microphone into a sleeping state in which no data is processed.
        /// </summary>
        MicState_Sleeping = 3,

        /// <summary>
        ///  Put the microphone into a paused state in which no new data is processed but existing data continues to be processed.
        /// </summary>
        MicState_Paused = 4,
        /// <summary>
        /// This is the only mic state with no summary; its value 5 continues the 0–4 run above it.
        /// As with any int-backed enum, a cast such as (eMicState)7 still compiles and yields a
        /// value with no named member, so code that switches over these states needs a default
        /// branch.
        /// </summary>
        MicState_ERROR = 5,
    }

    /// <summary>
    /// Playback commands accepted by DoPlayCommand().
    /// </summary>
    public enum ePlayCommand : int
    {

        /// <summary>
        /// Play back from current position.
        /// </summary>
        PlayCommand_Play = 0,

        /// <summary>
        /// Back to beginning (pauses playback)
        /// </summary>
        PlayCommand_Stop = 1,

        /// <summary>
        /// Ffwd
        /// </summary>
        PlayCommand_Fwd = 2,

        /// <summary>
        /// Rewind
        /// </summary>
        PlayCommand_Rwd = 3,

        /// <summary>
        /// Play one-third faster.
        /// </summary>
        PlayCommand_SpeedUp = 4,

        /// <summary>
        /// Pause; always use Pause (never Stop) for pausing during playback when enrolling or correcting, including correcting in a third-party application.
        /// </summary>
        PlayCommand_Pause = 5,

        /// <summary>
        /// Resume
        /// </summary>
        PlayCommand_Resume = 6,

        /// <summary>
        /// Play one-third slower.
        /// </summary>
        PlayCommand_SlowDown = 7,

        /// <summary>
        /// Attach to the session's audio without playing, so that later commands play it.
        /// </summary>
        PlayCommand_Attach = 8,
    }

    /// <summary>
    /// Indicate the desired mode of recognition to be used in the next topic to begin.
    /// </summary>
    /// <remarks>
    /// Default is as_Recog_Normal.
    /// </remarks>
    public enum eRecognitionMode : int
    {

        /// <summary>
        /// Allow dictation, command, number, and player control recognition.
        /// </summary>
        as_Recog_Normal = 0,

        /// <summary>
        /// Allow only dictation recognition, including punctuation but not command recognition.
        /// </summary>
        as_Recog_Dictation = 1,

        /// <summary>
        /// Allow only command recognition.
        /// </summary>
        as_Recog_Commands = 2,

        /// <summary>
        /// Allow dictation and number recognition.
        /// </summary>
        as_Recog_Numbers = 3,

        /// <summary>
        /// Enable spelling mode (only valid while speech gate is open).
        /// </summary>
        as_Recog_Spelling = 4,

        /// <summary>
        /// Enable mouse motion (noises and verbal commands) recognition only (only valid while speech gate is open).
        /// </summary>
        as_Recog_MouseMotion = 5,
    }

    /// <summary>
    /// Commands accepted by the DoSetup() command.
    /// </summary>
    public enum eSetupCommand : int
    {

        /// <summary>
        /// Launch the audio hardware setup window.
        /// </summary>
        SetupCommand_Audio = 0,

        /// <summary>
        /// Launch the dictation options window.
        /// </summary>
        SetupCommand_Dictation = 1,

        /// <summary>
        /// Launch the speech gate options window.
        /// </summary>
        SetupCommand_SpeechGate = 2,
    }

    /// <summary>
    /// Commands accepted by the DoTopicDialog() command. These cannot be used while the speech gate is open.
    /// </summary>
    public enum eTopicCommand : int
    {

        /// <summary>
        ///  Create a new topic with the default settings (for languages with acoustic adaptation, uses the standard, unadapted topic).
        /// </summary>
        TopicCommand_New = 0,

        /// <summary>
        /// Open an existing topic.
        /// </summary>
        TopicCommand_Open = 1,

        /// <summary>
        /// Open the topic editing window.
        /// </summary>
        TopicCommand_Edit = 2,

        /// <summary>
        /// Build the topic. This allows dictation recognition using the words in the document, thereby improving recognition accuracy, and also builds a transcription hypothesis of the imported media, thereby reducing correction time. Resets the accuracy score. Requires that the topic be stored in a folder, not at the root level of a Dragon drive. Also requires that media be imported if the source documents are losslessly restorable (see the Topic Editing window for information on lossless restoration of documents)
        /// </summary>
        TopicCommand_Build = 3,

        /// <summary>
        /// Train selected words in the Dragon Vocabulary (see LIST_WORDS_TRAIN item type).
        /// </summary>
        TopicCommand_TrainWords = 4,

        /// <summary>
        /// Train from the current document or selection.
        /// </summary>
        TopicCommand_Train = 5,

        /// <summary>
        /// Give options for testing accuracy.
        /// </summary>
        TopicCommand_AccuracyMenu = 6,

        /// <summary>
        /// Add words from the selected documents to the list of words added to the STG vocabulary (see DOCS_WORDS_ADDED in Item Types). Note that these words are added asynchronously and the count of such words will not be updated immediately.
        /// </summary>
        TopicCommand_DocsAddWords = 7,

        /// <summary>
        /// Add selected user list's words to the STG vocabulary list. Note that these words are added asynchronously and the count of such words will not be updated immediately (see LIST_WORDS_ADD below).
        /// </summary>
        TopicCommand_ListAddWords = 8,

        /// <summary>
        /// Open the media formatting window.
        /// </summary>
        TopicCommand_Formatting = 9,

        /// <summary>
        /// Open the document preparation and import settings window.
        /// </summary>
        TopicCommand_DictationSource = 10,
    }

    /// <summary>
    /// Unlike the sequential command enums, every member here is a distinct power of two (1 through
    /// 32), so several can be combined in one int. For example, EVENT2_TEXT_ARRAY_NEW_FLAGS |
    /// EVENT2_TEXT_ARRAY_CORRECTION_FLAGS gives 2 | 8 = 10, and a test such as (mask &amp;
    /// EVENT2_PHRASE_HYPOTHESIS) != 0 picks out one flag. There is no Flags attribute, so ToString
    /// on a combined value prints the number rather than member names. The values 1–32 are the same
    /// numbers event_t uses for its first six events, so the two enums cannot share one mask
    /// without losing which event was meant.
    /// </summary>
    public enum event2_t : int
    {

        /// <summary>
        /// Asynchronous word addition has finished.
        /// </summary>
        EVENT2_ADD_WORD_ASYNC_DONE = 1,

        /// <summary>
        /// Flags only: the new text event.
        /// </summary>
        EVENT2_TEXT_ARRAY_NEW_FLAGS = 2,

        /// <summary>
        /// Flags only: the deletion text event.
        /// </summary>
        EVENT2_TEXT_ARRAY_DELETION_FLAGS = 4,

        /// <summary>
        /// Flags only: the correction text event.
        /// </summary>
        EVENT2_TEXT_ARRAY_CORRECTION_FLAGS = 8,

        /// <summary>
        /// Giving the words which form recognition alternatives in an audio sample.
        /// </summary>
        EVENT2_PHRASE_HYPOTHESIS = 16,

        /// <summary>
        /// The Cancel button was clicked on the topic-open dialog box, indicating that the new topic should not go forward and therefore the previous topic should not close.
        /// </summary>
        EVENT2_OPEN_CANCEL = 32,

        /// <summary>
        /// Stream data for the utterance stream.
        /// </summary>
        EVENT2_STREAM_DATA = 64,
    }

    /// <summary>
    /// The events fired by StepEngine 
    /// </summary>
    public enum event_t : int
    {

        /// <summary>
        /// A topic was successfully loaded.
        /// </summary>
        EVENT_OPEN_SUCCESS = 1,

        /// <summary>
        /// A topic failed to load.
        /// </summary>
        EVENT_OPEN_FAIL = 2,

        /// <summary>
        /// A topic was successfully saved and closed.
        /// </summary>
        EVENT_CLOSE_SUCCESS = 4,

        /// <summary>
        /// A topic failed to save and close cleanly.
        /// </summary>
        EVENT_CLOSE_FAIL = 8,

        /// <summary>
        /// The speech gate has opened. When running as a server, this also generates a GeneratedEvent.
        /// </summary>
        EVENT_MIC_ON = 16,

        /// <summary>
        /// The speech gate has closed. When running as a server, this also generates a GeneratedEvent.
        /// </summary>
        EVENT_MIC_OFF = 32,

        /// <summary>
        /// New text was added. For getting velocity corrections, the application should pay special attention to this event and to EVENT_TEXT_CORRECTION.
        /// </summary>
        EVENT_TEXT_NEW = 64,

        /// <summary>
        ///  Text was deleted.
        /// </summary>
        EVENT_TEXT_DELETION = 128,

        /// <summary>
        ///  Corrected text was added. For getting velocity corrections, the application should pay special attention to this event and to EVENT_TEXT_NEW.
        /// </summary>
        EVENT_TEXT_CORRECTION = 256,

        /// <summary>
        /// Playback has begun.
        /// </summary>
        EVENT_PLAYBACK_BEGINNING = 512,

        /// <summary>
        /// Playback has stopped, either manually or at the end of the audio file.
        /// </summary>
        EVENT_PLAYBACK_STOPPED = 1024,

        /// <summary>
        /// Playback encountered unrecognizable speech while in "play until end of speech" mode. The unrecognizable speech is stepped over and playback either continues or stops, depending on the original call to DoPlayCommandEx().
        /// </summary>
        EVENT_PLAYBACK_NO_SPEECH = 2048,

        /// <summary>
        /// The speaker of the imported speech has changed.
        /// </summary>
        EVENT_SPEAKER_CHANGED = 4096,

        /// <summary>
        /// Changed topic. Some topics, such as those created with the ASCII file import filter, do not have a system identifer (topic_path, below) but rather the relevant topic name (see GetItemText(ITEM_TOPIC_NAME) in Item Types).
        /// </summary>
        EVENT_TOPIC_CHANGED = 8192,

        /// <summary>
        /// No words could be recognized in the audio.
        /// </summary>
        EVENT_RECOGNITION_ERROR = 16384,

        /// <summary>
        /// Recognition is about to start.
        /// </summary>
        EVENT_RECOGNITION_START = 32768,

        /// <summary>
        /// Recognition has ended.
        /// </summary>
        EVENT_RECOGNITION_END = 65536,

        /// <summary>
        /// Transcription (speaker recognition) is about to start. This will only be called for topics which have been built and imported.
        /// </summary>
        EVENT_TRANSCRIPTION_START = 131072,

        /// <summary>
        /// Transcription (speaker recognition) has ended.
        /// </summary>
        EVENT_TRANSCRIPTION_END = 262144,

        /// <summary>
        /// The recent speech is incomplete and can be deleted. Applications converting text to voice should erase any temporary speech at this point.
        /// </summary>
        EVENT_DELETE_SESSION = 524288,

        /// <summary>
        /// Correction is about to start.
        /// </summary>
        EVENT_CORRECTION_START = 1048576,

        /// <summary>
        /// Correction has ended.
        /// </summary>
        EVENT_CORRECTION_END = 2097152,

        /// <summary>
        /// Similar to EVENT_TEXT_NEW, except that more details can be obtained by calling GetNewText().
        /// </summary>
        EVENT_TEXT_ARRAY_NEW = 4194304,

        /// <summary>
        ///   Similar to EVENT_TEXT_DELETION, except that more details can be obtained by calling GetDeletedText().
        /// </summary>
        EVENT_TEXT_ARRAY_DELETION = 8388608,

        /// <summary>
        ///  Similar to EVENT_TEXT_CORRECTION, except that more details can be obtained by calling GetCorrectedText().
        /// </summary>
        EVENT_TEXT_ARRAY_CORRECTION = 16777216,

        /// <summary>
        /// Equivalent to EVENT_TEXT_ARRAY_NEW_FLAGS.
        /// </summary>
        EVENT_TEXT_ARRAY_NEW_VB5 = 33554432,

        /// <summary>
        /// Equivalent to EVENT_TEXT_ARRAY_DELETION_FLAGS.
        /// </summary>
        EVENT_TEXT_ARRAY_DELETION_VB5 = 67108864,

        /// <summary>
        /// Equivalent to EVENT_TEXT_ARRAY_CORRECTION_FLAGS.
        /// </summary>
        EVENT_TEXT_ARRAY_CORRECTION_VB5 = 134217728,

        /// <summary>
        ///  The topic was successfully loaded but did not contain all recorded audio. This event should cause the application to warn the user. "Good" correction can only be performed against a topic containing all the needed audio.
        /// </summary>
        EVENT_LOAD_SESSION_SUCCESS = 268435456,

        /// <summary>
        /// A fatal error occurred while loading the topic.
        /// </summary>
        EVENT_LOAD_SESSION_FAIL = 536870912,

        /// <summary>
        /// Saving the topic succeeded.
        /// </summary>
        EVENT_SAVE_SESSION_SUCCESS = 1073741824,

        /// <summary>
        /// Saving the topic failed due to an error.
        /// </summary>
        EVENT_SAVE_SESSION_FAIL = -2147483648,
    }

    /// <summary>
    /// Sequential layout with Pack=4 keeps the fields in declaration order with at most 4-byte
    /// alignment, which the native side must match. In a 32-bit process lTime sits at offset 0, the
    /// sWord BSTR pointer at 4 and fPeriod at 8, and the struct is padded to 12 bytes. In a 64-bit
    /// process the pointer takes 8 bytes, so fPeriod moves to 12 and the size becomes 16. sWord
    /// crosses as a length-prefixed UTF-16 BSTR. A word with lTime 1500 and fPeriod 250 spans
    /// 1500–1750 ms. Because fPeriod is a short, it cannot hold a duration above 32767 ms.
    /// </summary>
    [StructLayoutAttribute(LayoutKind.Sequential, Pack=4)]
    [Guid("76819486-A681-48E9-8297-214E23B5935B")]
    public struct text_t
    {

        /// <summary>
        /// Start of console document time of client change in milliseconds
        /// </summary>
        public int lTime;

        /// <summary>
        /// String of text of this client change
        /// </summary>
        [MarshalAsAttribute(UnmanagedType.BStr)]
        public string sWord;

        /// <summary>
        /// Length in milliseconds of client change
        /// </summary>
        public short fPeriod;
    }
}

#pragma warning restore 1591
