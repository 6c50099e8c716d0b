/*
 * Declares the callback contract a dictation engine uses to notify a .NET client, plus the value
 * sets that cross that boundary. The engine calls _ISpchGateEvents members through IDispatch by
 * DispId. A client hooks the matching delegate types, whose signatures repeat each interface
 * method parameter for parameter. Result codes, microphone states, command selectors and engine
 * types are plain int enums, and so are two bit-mask enums for selecting events. Several of these
 * enums appear twice under different names with identical values.
 */
namespace SpchGateLib {
    using System.Runtime.InteropServices;


    /// <summary>
    /// ComImport binds this type to an existing COM interface by this GUID, so the GUID must stay
    /// exactly as shown. Because the interface is dispatch-only, the caller finds each member by
    /// its DispId through IDispatch.Invoke, not by vtable slot. Member order and C# names therefore
    /// do not affect binding, but every DispId must match the caller's numbering.
    /// </summary>
    [ComImport]
    [TypeLibType(TypeLibTypeFlags.FDispatchable)]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [Guid("EE714839-5969-4326-B7C2-FC0A038C7ADC")]
    public interface _ISpchGateEvents {

        /// <summary>
        /// DispIds start at 1, skip 5, 6 and 22, and end at 44. A gap does no harm because dispatch
        /// is by number, and a member receives only the calls made with the DispId written on it.
        /// </summary>
        [DispId(1)]
        void OpenSuccess();

        [DispId(2)]
        void OpenFail();

        [DispId(3)]
        void CloseSuccess();

        [DispId(4)]
        void CloseFail();

        /// <summary>
        /// MicOn and MicOff carry no value, so a handler learns the new microphone state only from
        /// which callback fires.
        /// </summary>
        [DispId(7)]
        void MicOn();

        [DispId(8)]
        void MicOff();

        /// <summary>
        /// BStr marshaling turns the incoming COM string into a managed string. The three
        /// single-word events share this word-plus-int-timestamp shape and differ only in DispId.
        /// </summary>
        [DispId(9)]
        void TextNew([In] [MarshalAs(UnmanagedType.BStr)] string sWord, [In] int lTimeStamp);

        [DispId(10)]
        void TextDeletion([In] [MarshalAs(UnmanagedType.BStr)] string sWord, [In] int lTimeStamp);

        [DispId(11)]
        void TextCorrection([In][MarshalAs(UnmanagedType.BStr)] string sWord, [In] int lTimeStamp);

        /// <summary>
        /// Two int timestamps bound the span being played, and nothing here enforces that the start
        /// is not after the end.
        /// </summary>
        [DispId(12)]
        void PlaybackBeginning([In] int lTimeStampStart, [In] int lTimeStampEnd);

        [DispId(13)]
        void PlaybackStopped();

        [DispId(14)]
        void PlaybackNoSpeech([In] int lNextTimeStamp);

        [DispId(15)]
        void SpeakerChanged([In] [MarshalAs(UnmanagedType.BStr)] string sNewSpeaker);

        [DispId(16)]
        void TopicChanged([In] [MarshalAs(UnmanagedType.BStr)] string sNewTopic);

        [DispId(17)]
        void RecognitionError();

        [DispId(18)]
        void RecognitionStart();

        [DispId(19)]
        void RecognitionEnd();

        [DispId(20)]
        void TranscriptionStart();

        [DispId(21)]
        void TranscriptionEnd();

        [DispId(23)]
        void DeleteSession();

        [DispId(24)]
        void CorrectionStart();

        [DispId(25)]
        void CorrectionEnd();

        /// <summary>
        /// Batch form of TextNew: the marshaler expects a SAFEARRAY of VT_RECORD elements of type
        /// text_t and exposes it as System.Array. [In] on a ref parameter limits marshaling to the
        /// inbound direction, so changes a handler makes to the array are not copied back to the
        /// caller.
        /// </summary>
        [DispId(26)]
        void TextArrayNew([In, MarshalAs(UnmanagedType.SafeArray, SafeArraySubType=VarEnum.VT_RECORD, SafeArrayUserDefinedSubType=typeof(text_t))] ref System.Array TextArray);

        [DispId(27)]
        void TextArrayDeletion([In, MarshalAs(UnmanagedType.SafeArray, SafeArraySubType=VarEnum.VT_RECORD, SafeArrayUserDefinedSubType=typeof(text_t))] ref System.Array TextArray);

        [DispId(28)]
        void TextArrayCorrection([In, MarshalAs(UnmanagedType.SafeArray, SafeArraySubType=VarEnum.VT_RECORD, SafeArrayUserDefinedSubType=typeof(text_t))] ref System.Array TextArray);

        /// <summary>
        /// Carries the batch as two plain arrays, words and times, instead of records. The
        /// signature fixes no element type, so a handler must cast each item it reads.
        /// </summary>
        [DispId(29)]
        void TextArrayNewVB5([In] ref System.Array WordArray, [In] ref System.Array TimeArray);

        [DispId(30)]
        void TextArrayDeletionVB5([In] ref System.Array WordArray, [In] ref System.Array TimeArray);

        [DispId(31)]
        void TextArrayCorrectionVB5([In] ref System.Array WordArray, [In] ref System.Array TimeArray);

        /// <summary>
        /// Loading and saving report success and failure as separate parameterless callbacks, so
        /// the outcome is known only from which one fires.
        /// </summary>
        [DispId(32)]
        void LoadSessionSuccess();

        [DispId(33)]
        void LoadSessionFail();

        [DispId(34)]
        void SaveSessionSuccess();

        [DispId(35)]
        void SaveSessionFail();

        /// <summary>
        /// lResult is a plain int rather than asrc, so a handler must cast it or compare it against
        /// the asrc values itself.
        /// </summary>
        [DispId(36)]
        void AddWordAsyncDone([In] int lResult);

        /// <summary>
        /// Extends the two-array form with a third array of per-item flags. All three arrive as
        /// untyped System.Array with inbound-only marshaling.
        /// </summary>
        [DispId(37)]
        void TextArrayNewFlags([In] ref System.Array WordArray, [In] ref System.Array TimeArray, [In] ref System.Array FlagsArray);

        [DispId(38)]
        void TextArrayDeletionFlags([In] ref System.Array WordArray, [In] ref System.Array TimeArray, [In] ref System.Array FlagsArray);

        [DispId(39)]
        void TextArrayCorrectionFlags([In] ref System.Array WordArray, [In] ref System.Array TimeArray, [In] ref System.Array FlagsArray);

        [DispId(40)]
        void AfterDragonOpenUserCreate();
        
        [DispId(41)]
        void StartingEngine();

        /// <summary>
        /// lFlags comes first as a plain int and PhraseArray carries the hypothesis items; neither
        /// is tied to an enum in this file.
        /// </summary>
        [DispId(42)]
        void PhraseHypothesis([In] int lFlags, [In] ref System.Array PhraseArray);
        
        [DispId(43)] 
        void OpenCancel();
        
        [DispId(44)]
        void OpenDialog();
    }
    
    /// <summary>
    /// ComVisible(false) keeps these delegate types out of COM's view. Each one mirrors one
    /// _ISpchGateEvents member, with its parameter list and marshaling attributes repeated exactly,
    /// so a change to one side must be made on the other as well.
    /// </summary>
    [ComVisible(false)]
    public delegate void _ISpchGateEvents_AddWordAsyncDoneEventHandler([In] int lResult);
    
    [ComVisible(false)]
    public delegate void _ISpchGateEvents_AfterDragonOpenUserCreateEventHandler();
    
    [ComVisible(false)]
    public delegate void _ISpchGateEvents_CloseFailEventHandler();
    
    [ComVisible(false)]
    public delegate void _ISpchGateEvents_CloseSuccessEventHandler();
    
    [ComVisible(false)]
    public delegate void _ISpchGateEvents_CorrectionEndEventHandler();
    
    [ComVisible(false)]
    public delegate void _ISpchGateEvents_CorrectionStartEventHandler();
    
    [ComVisible(false)]
    public delegate void _ISpchGateEvents_DeleteSessionEventHandler();
    
    [ComVisible(false)]
    public delegate void _ISpchGateEvents_LoadSessionFailEventHandler();
    
    [ComVisible(false)]
    public delegate void _ISpchGateEvents_LoadSessionSuccessEventHandler();
    
    [ComVisible(false)]
    public delegate void _ISpchGateEvents_MicOffEventHandler();
    
    [ComVisible(false)]
    public delegate void _ISpchGateEvents_MicOnEventHandler();

    [ComVisible(false)]
    public delegate void _ISpchGateEvents_OpenCancelEventHandler();
    
    [ComVisible(false)]
    public delegate void _ISpchGateEvents_OpenDialogEventHandler();
    
    [ComVisible(false)]
    public delegate void _ISpchGateEvents_OpenFailEventHandler();
    
    [ComVisible(false)]
    public delegate void _ISpchGateEvents_OpenSuccessEventHandler();
    
    [ComVisible(false)]
    public delegate void _ISpchGateEvents_PhraseHypothesisEventHandler([In] int lFlags, [In] ref System.Array PhraseArray);
    
    [ComVisible(false)]
    public delegate void _ISpchGateEvents_PlaybackBeginningEventHandler([In] int lTimeStampStart, [In] int lTimeStampEnd);
    
    [ComVisible(false)]
    public delegate void _ISpchGateEvents_PlaybackNoSpeechEventHandler([In] int lNextTimeStamp);
    
    [ComVisible(false)]
    public delegate void _ISpchGateEvents_PlaybackStoppedEventHandler();
    
    [ComVisible(false)]
    public delegate void _ISpchGateEvents_RecognitionEndEventHandler();
    
    [ComVisible(false)]
    public delegate void _ISpchGateEvents_RecognitionErrorEventHandler();
    
    [ComVisible(false)]
    public delegate void _ISpchGateEvents_RecognitionStartEventHandler();
    
    [ComVisible(false)]
    public delegate void _ISpchGateEvents_SaveSessionFailEventHandler();
    
    [ComVisible(false)]
    public delegate void _ISpchGateEvents_SaveSessionSuccessEventHandler();
    
    [ComVisible(false)]
    public delegate void _ISpchGateEvents_SpeakerChangedEventHandler([In] [MarshalAs(UnmanagedType.BStr)] string sNewSpeaker);
    
    [ComVisible(false)]
    public delegate void _ISpchGateEvents_StartingEngineEventHandler();
    
    /// <summary>
    /// The three record-array delegates repeat the SafeArray VT_RECORD text_t marshaling from
    /// DispIds 26 to 28. Without it the delegate would describe a different parameter than the
    /// interface method.
    /// </summary>
    [ComVisible(false)]
    public delegate void _ISpchGateEvents_TextArrayCorrectionEventHandler([In, MarshalAs(UnmanagedType.SafeArray, SafeArraySubType=VarEnum.VT_RECORD, SafeArrayUserDefinedSubType = typeof(text_t))] ref System.Array TextArray);
    
    [ComVisible(false)]
    public delegate void _ISpchGateEvents_TextArrayCorrectionFlagsEventHandler([In] ref System.Array WordArray, [In] ref System.Array TimeArray, [In] ref System.Array FlagsArray);
    
    [ComVisible(false)]
    public delegate void _ISpchGateEvents_TextArrayCorrectionVB5EventHandler([In] ref System.Array WordArray, [In] ref System.Array TimeArray);
    
    [ComVisible(false)]
    public delegate void _ISpchGateEvents_TextArrayDeletionEventHandler([In, MarshalAs(UnmanagedType.SafeArray, SafeArraySubType=VarEnum.VT_RECORD, SafeArrayUserDefinedSubType = typeof(text_t))] ref System.Array TextArray);
    
    [ComVisible(false)]
    public delegate void _ISpchGateEvents_TextArrayDeletionFlagsEventHandler([In] ref System.Array WordArray, [In] ref System.Array TimeArray, [In] ref System.Array FlagsArray);
    
    [ComVisible(false)]
    public delegate void _ISpchGateEvents_TextArrayDeletionVB5EventHandler([In] ref System.Array WordArray, [In] ref System.Array TimeArray);
    
    [ComVisible(false)]
    public delegate void _ISpchGateEvents_TextArrayNewEventHandler([In, MarshalAs(UnmanagedType.SafeArray, SafeArraySubType=VarEnum.VT_RECORD, SafeArrayUserDefinedSubType = typeof(text_t))] ref System.Array TextArray);
    
    [ComVisible(false)]
    public delegate void _ISpchGateEvents_TextArrayNewFlagsEventHandler([In] ref System.Array WordArray, [In] ref System.Array TimeArray, [In] ref System.Array FlagsArray);
    
    [ComVisible(false)]
    public delegate void _ISpchGateEvents_TextArrayNewVB5EventHandler([In] ref System.Array WordArray, [In] ref System.Array TimeArray);
    
    [ComVisible(false)]
    public delegate void _ISpchGateEvents_TextCorrectionEventHandler([In] [MarshalAs(UnmanagedType.BStr)] string sWord, [In] int lTimeStamp);
    
    [ComVisible(false)]
    public delegate void _ISpchGateEvents_TextDeletionEventHandler([In] [MarshalAs(UnmanagedType.BStr)] string sWord, [In] int lTimeStamp);
    
    [ComVisible(false)]
    public delegate void _ISpchGateEvents_TextNewEventHandler([In] [MarshalAs(UnmanagedType.BStr)] string sWord, [In] int lTimeStamp);
    
    [ComVisible(false)]
    public delegate void _ISpchGateEvents_TopicChangedEventHandler([In] [MarshalAs(UnmanagedType.BStr)] string sNewTopic);
    
    [ComVisible(false)]
    public delegate void _ISpchGateEvents_TranscriptionEndEventHandler();

    [ComVisible(false)]
    public delegate void _ISpchGateEvents_TranscriptionStartEventHandler();
    
    /// <summary>
    /// Two correction methods, 0 and 1. The same names and values appear again in
    /// eDragonCorrectionMethod, and a value converts between the two types by a cast through int.
    /// </summary>
    public enum __MIDL___MIDL_itf_SpchGate_0000_0000_0001 {
        
        DraCorr_Spell = 0,
        
        DraCorr_Correction = 1,
    }
    
    /// <summary>
    /// Result codes: 0 is success, 1 (asrc_NotNeeded) is the only positive value, and failures run
    /// from -1 to -17. A test of value &lt; 0 therefore separates failures from both non-failure
    /// codes; for example, asrc_MicLockIsOn is -13 and counts as a failure. Listing NotNeeded first
    /// does not change any value.
    /// </summary>
    public enum __MIDL___MIDL_itf_SpchGate_0000_0000_0002 {
        
        asrc_NotNeeded = 1,
        
        asrc_SUCCESS = 0,
        
        asrc_ERROR = -1,
        
        asrc_EngineOpen = -2,
        
        asrc_EngineClosed = -3,
        
        asrc_EngineNotInitialized = -4,
        
        asrc_EngineTranscribing = -5,
        
        asrc_TrialExpired = -6,
        
        asrc_NotFound = -7,
        
        asrc_Empty = -8,
        
        asrc_SpeechFilesModified = -9,
        
        asrc_SessionFilesModified = -10,
        
        asrc_NoWindowHandle = -11,
        
        asrc_TooManyWords = -12,
        
        asrc_MicLockIsOn = -13,
        
        asrc_SpeakerNotFound = -14,
        
        asrc_ToolIsOpen = -15,
        
        asrc_EngineBusy = -16,
        
        asrc_BadUser = -17,
    }
    
    /// <summary>
    /// Microphone states 0 to 5 are distinct states, not bits, so they are compared for equality,
    /// never combined. MicState_ERROR is 5, not a negative code as in the result enums.
    /// </summary>
    public enum __MIDL___MIDL_itf_SpchGate_0000_0000_0003 {
        
        MicState_Closed = 0,
        
        MicState_Open = 1,
        
        MicState_Disabled = 2,
        
        MicState_Sleeping = 3,
        
        MicState_Paused = 4,
        
        MicState_ERROR = 5,
    }
    
    /// <summary>
    /// Topic command selectors are explicitly numbered 0 to 10 with no gaps. Because each value is
    /// written out, reordering the lines changes nothing, but renumbering one changes what is sent.
    /// </summary>
    public enum __MIDL___MIDL_itf_SpchGate_0000_0000_0004 {
        
        TopicCommand_New = 0,
        
        TopicCommand_Open = 1,
        
        TopicCommand_Edit = 2,
        
        TopicCommand_Build = 3,
        
        TopicCommand_TrainWords = 4,
        
        TopicCommand_Train = 5,
        
        TopicCommand_AccuracyMenu = 6,
        
        TopicCommand_DocsAddWords = 7,
        
        TopicCommand_ListAddWords = 8,
        
        TopicCommand_Formatting = 9,
        
        TopicCommand_DictationSource = 10,
    }
    
    /// <summary>
    /// Setup selectors are 0 to 2, and the default value 0 is SetupCommand_Audio.
    /// </summary>
    public enum __MIDL___MIDL_itf_SpchGate_0000_0000_0005 {
        
        SetupCommand_Audio = 0,
        
        SetupCommand_Dictation = 1,
        
        SetupCommand_SpeechGate = 2,
    }
    
    /// <summary>
    /// Playback command values follow declaration order, not pairs of opposites. SpeedUp is 4 and
    /// SlowDown is 7, so arithmetic such as SpeedUp + 1 yields 5, which is Pause; use the names
    /// instead.
    /// </summary>
    public enum __MIDL___MIDL_itf_SpchGate_0000_0000_0006 {
        
        PlayCommand_Play = 0,
        
        PlayCommand_Stop = 1,
        
        PlayCommand_Fwd = 2,
        
        PlayCommand_Rwd = 3,
        
        PlayCommand_SpeedUp = 4,
        
        PlayCommand_Pause = 5,
        
        PlayCommand_Resume = 6,
        
        PlayCommand_SlowDown = 7,
    }
    
    /// <summary>
    /// Engine identifiers run 0 to 5. 0 means no engine is available and 5 reports an expired trial
    /// rather than an engine. eEngineType repeats these values.
    /// </summary>
    public enum __MIDL___MIDL_itf_SpchGate_0000_0000_0007 {
        
        EngineType_NoneAvailable = 0,
        
        EngineType_DragonNaturallySpeaking = 1,
        
        EngineType_IBMViaVoice = 2,
        
        EngineType_SAPI = 3,
        
        EngineType_Other = 4,
        
        EngineType_TrialExpired = 5,
    }
    
    /// <summary>
    /// Error reporting modes are exclusive choices, not flags. Silent (1) OR Silent_Production (2)
    /// gives 3, which is Silent_NoLog, not a combination of the two.
    /// </summary>
    public enum __MIDL___MIDL_itf_SpchGate_0000_0000_0008 {
        
        ErrorType_Default = 0,
        
        ErrorType_Silent = 1,
        
        ErrorType_Silent_Production = 2,
        
        ErrorType_Silent_NoLog = 3,
        
        ErrorType_Verbose = 4,
    }

    /// <summary>
    /// Recognition modes run 0 to 5 with as_Recog_Normal at 0, so a zero-initialised field of this
    /// type reads as Normal.
    /// </summary>
    public enum __MIDL___MIDL_itf_SpchGate_0000_0000_0012 {
        
        as_Recog_Normal = 0,
        
        as_Recog_Dictation = 1,
        
        as_Recog_Commands = 2,
        
        as_Recog_Numbers = 3,
        
        as_Recog_Spelling = 4,
        
        as_Recog_MouseMotion = 5,
    }
    
    /// <summary>
    /// Two selectors, tag (0) and timestamp (1); the default value 0 is FindType_Tag.
    /// </summary>
    public enum __MIDL___MIDL_itf_SpchGate_0000_0000_0013 {
        
        FindType_Tag = 0,
        
        FindType_TimeStamp = 1,
    }
    
    /// <summary>
    /// Event mask: each member is a single bit, so several are combined with bitwise OR into one
    /// int; for example, EVENT_OPEN_SUCCESS | EVENT_MIC_ON = 1 | 16 = 17. The enum has no Flags
    /// attribute, so ToString on a combination prints the number rather than the names. Bits follow
    /// the event order but not the DispIds: EVENT_MIC_ON is bit 4 while MicOn has DispId 7.
    /// </summary>
    public enum __MIDL___MIDL_itf_SpchGate_0000_0000_0014 {
        
        EVENT_OPEN_SUCCESS = 1,
        
        EVENT_OPEN_FAIL = 2,
        
        EVENT_CLOSE_SUCCESS = 4,
        
        EVENT_CLOSE_FAIL = 8,
        
        EVENT_MIC_ON = 16,
        
        EVENT_MIC_OFF = 32,
        
        EVENT_TEXT_NEW = 64,
        
        EVENT_TEXT_DELETION = 128,
        
        EVENT_TEXT_CORRECTION = 256,
        
        EVENT_PLAYBACK_BEGINNING = 512,
        
        EVENT_PLAYBACK_STOPPED = 1024,
        
        EVENT_PLAYBACK_NO_SPEECH = 2048,
        
        EVENT_SPEAKER_CHANGED = 4096,
        
        EVENT_TOPIC_CHANGED = 8192,
        
        EVENT_RECOGNITION_ERROR = 16384,
        
        EVENT_RECOGNITION_START = 32768,
        
        EVENT_RECOGNITION_END = 65536,
        
        EVENT_TRANSCRIPTION_START = 131072,
        
        EVENT_TRANSCRIPTION_END = 262144,
        
        EVENT_DELETE_SESSION = 524288,
        
        EVENT_CORRECTION_START = 1048576,
        
        EVENT_CORRECTION_END = 2097152,
        
        EVENT_TEXT_ARRAY_NEW = 4194304,
        
        EVENT_TEXT_ARRAY_DELETION = 8388608,
        
        EVENT_TEXT_ARRAY_CORRECTION = 16777216,
        
        EVENT_TEXT_ARRAY_NEW_VB5 = 33554432,
        
        EVENT_TEXT_ARRAY_DELETION_VB5 = 67108864,
        
        EVENT_TEXT_ARRAY_CORRECTION_VB5 = 134217728,
        
        EVENT_LOAD_SESSION_SUCCESS = 268435456,
        
        EVENT_LOAD_SESSION_FAIL = 536870912,
        
        EVENT_SAVE_SESSION_SUCCESS = 1073741824,
        
        /// <summary>
        /// This is bit 31 of a 32-bit int, the sign bit, written as int.MinValue (hex 80000000).
        /// Any mask that includes it is negative, so masks must be tested with bitwise AND, not
        /// with &gt; 0.
        /// </summary>
        EVENT_SAVE_SESSION_FAIL = -2147483648,
    }
    
    /// <summary>
    /// A second mask that restarts at bit 0. Its values overlap the first mask numerically
    /// (EVENT2_ADD_WORD_ASYNC_DONE and EVENT_OPEN_SUCCESS are both 1), so the two masks must be
    /// kept in separate ints.
    /// </summary>
    public enum __MIDL___MIDL_itf_SpchGate_0000_0000_0015 {
        
        EVENT2_ADD_WORD_ASYNC_DONE = 1,
        
        EVENT2_TEXT_ARRAY_NEW_FLAGS = 2,
        
        EVENT2_TEXT_ARRAY_DELETION_FLAGS = 4,
        
        EVENT2_TEXT_ARRAY_CORRECTION_FLAGS = 8,
        
        EVENT2_PHRASE_HYPOTHESIS = 16,
        
        EVENT2_OPEN_CANCEL = 32,
    }

    /// <summary>
    /// Same names and values as __MIDL___MIDL_itf_SpchGate_0000_0000_0002. The two are distinct
    /// types, so a value moves between them only by a cast through int.
    /// </summary>
    public enum asrc {
        
        asrc_NotNeeded = 1,
        
        asrc_SUCCESS = 0,
        
        asrc_ERROR = -1,
        
        asrc_EngineOpen = -2,
        
        asrc_EngineClosed = -3,
        
        asrc_EngineNotInitialized = -4,
        
        asrc_EngineTranscribing = -5,
        
        asrc_TrialExpired = -6,
        
        asrc_NotFound = -7,
        
        asrc_Empty = -8,
        
        asrc_SpeechFilesModified = -9,
        
        asrc_SessionFilesModified = -10,
        
        asrc_NoWindowHandle = -11,
        
        asrc_TooManyWords = -12,
        
        asrc_MicLockIsOn = -13,
        
        asrc_SpeakerNotFound = -14,
        
        asrc_ToolIsOpen = -15,
        
        asrc_EngineBusy = -16,
        
        asrc_BadUser = -17,
        
        /// <summary>An asynchronous call (CorrectAsync) has started and finishes later.</summary>
        asrc_InProgress = 2,
        
        /// <summary>The engine's licence doesn't allow the request (an engine version that lacks it).</summary>
        asrc_LicenseFailure = -18,
        
        /// <summary>Play with PlayCommand_Attach found no audio device or voice file to attach to.</summary>
        asrc_CouldNotAttachToAudioDevice = -19,
    }
    
    /// <summary>
    /// Matches __MIDL___MIDL_itf_SpchGate_0000_0000_0001 value for value; a cast through int
    /// converts between them.
    /// </summary>
    public enum eDragonCorrectionMethod {
        
        DraCorr_Spell = 0,
        
        DraCorr_Correction = 1,
    }
    
    /// <summary>
    /// Matches __MIDL___MIDL_itf_SpchGate_0000_0000_0007 value for value, including
    /// EngineType_TrialExpired at 5.
    /// </summary>
    public enum eEngineType {
        
        EngineType_NoneAvailable = 0,
        
        EngineType_DragonNaturallySpeaking = 1,
        
        EngineType_IBMViaVoice = 2,
        
        EngineType_SAPI = 3,
        
        EngineType_Other = 4,
        
        EngineType_TrialExpired = 5,
        
        /// <summary>The Insight engine, which the dictation windows set up as they do Dragon.</summary>
        EngineType_Insight = 6,
    }
}
