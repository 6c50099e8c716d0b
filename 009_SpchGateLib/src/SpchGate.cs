/*
 * The gateway's own interface (ISpchGate) and its coclass interface (SpchGate), which the program
 * declares its gates with. ISpchGate holds the calls the program makes on a gate. `New SpchGate`
 * makes the class that the CoClass attribute names; with no COM on this machine that is the
 * engine stand-in SpchGateStandIn (stubs/SpchGate), which SpchGateClass, the COM server's
 * declaration, gives way to.
 */
namespace SpchGateLib
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    /// <summary>
    /// Lists the calls and properties a gate offers. Most methods take an int lFlags first and
    /// return asrc. SpchGate extends this interface together with the event interface, so one
    /// SpchGate variable reaches both the calls and the events.
    /// </summary>
    public interface ISpchGate
    {
        asrc Close(int lFlags);
        /// <summary>
        /// Play takes a command plus start and end times as ints, in the same form as GetChoices,
        /// GetPhrase and CorrectAsync.
        /// </summary>
        asrc Play(int lFlags, ePlayCommand playCmd, int lTimeStart, int lTimeEnd);
        asrc ShowUsers(int lFlags);
        asrc ShowTopics(int lFlags, eTopicCommand cmd);
        asrc ShowSetup(int lFlags, eSetupCommand cmd);
        asrc Start(int lFlags);
        asrc Stop(int lFlags);
        asrc SaveSession(int lFlags, string sFileName);
        asrc TranscribeFile(int lFlags, string sFileName);
        /// <summary>
        /// Takes four int edges in the order left, top, right, bottom.
        /// </summary>
        asrc ResultsBoxPosition(int lFlags, int lLeft, int lTop, int lRight, int lBotton);
        /// <summary>
        /// TimeStamp below has only a getter, so code holding an ISpchGate cannot assign it
        /// directly.
        /// </summary>
        asrc ResetTimeStamp(int lFlags, int lTimeStamp);
        asrc SaveSpeechFiles(int lFlags);
        /// <summary>
        /// A ref Array lets the implementation hand back a different array from the one passed in,
        /// so callers must read their variable after the call rather than keep the old reference;
        /// the Histogram calls work the same way.
        /// </summary>
        bool GetChoices(int lTimeStart, int lTimeEnd, int lMaxCount, ref Array sChoices);
        /// <summary>
        /// GetPhrase returns the text itself rather than an asrc.
        /// </summary>
        string GetPhrase(int lTimeStampStart, int lTimeStampEnd);
        /// <summary>
        /// OpenAsync, CorrectAsync, LoadSessionAsync and AddWordAsync return asrc like the others.
        /// The event interface has events named for their outcomes, such as AddWordAsyncDone,
        /// LoadSessionSuccess and LoadSessionFail.
        /// </summary>
        asrc OpenAsync(int lFlags);
        asrc CorrectAsync(int lFlags, int lTimeStart, int lTimeEnd, string sNewText);
        asrc LoadSessionAsync(int lFlags, string sFileName, int lFireTextEvents);
        /// <summary>
        /// Disconnect returns nothing, so no outcome reaches the caller.
        /// </summary>
        void Disconnect(int lFlags);
        asrc Histogram(ref Array plMinuteArray);
        asrc HistogramFromFile(string sFileName, ref Array plMinuteArray);
        /// <summary>
        /// Because sUtterance is out, every implementation must assign it before any normal return,
        /// whatever asrc it reports.
        /// </summary>
        asrc GetUtterance(int lContainingTime, out string sUtterance);
        asrc AddWordAsync(int lFlags, string saSpoken, string sWritten);
        /// <summary>
        /// Returns bool rather than asrc, and takes the two event sets as separate arguments of
        /// types event_t and event2_t.
        /// </summary>
        bool SetEventEx(int lFlags, bool fFire, event_t events, event2_t events2, int lUnused);
        asrc NewUser(int lFlags);
        void SessionDebug();
        void SetLogState();
        /// <summary>
        /// Takes an int, so an eDragonDlgFlags value needs an explicit cast to int when passed.
        /// </summary>
        void ShowDragonDialog(int DialogId);

        /// <summary>
        /// EngineType, DragonRecognitionMode and hWnd can be set as well as read;
        /// DragonRecognitionModeRW has only a getter.
        /// </summary>
        eEngineType EngineType { get; set; }
        EngineStateCode EngineState { get; }
        eRecognitionMode DragonRecognitionMode { get; set; }
        eRecognitionMode DragonRecognitionModeRW { get; }
        int hWnd { get; set; }
        bool IsPlaying { get; }
        /// <summary>
        /// IsSessionModified and IsSpeechFilesModified are ints, not bools, so a condition must
        /// compare them with a value.
        /// </summary>
        int IsSessionModified { get; }
        int IsSpeechFilesModified { get; }
        bool MicLock { get; }
        bool PromptForSpeaker { get; }
        /// <summary>
        /// Speaker has no setter.
        /// </summary>
        string Speaker { get; }
        int TimeStamp { get; }
        int VuLevel { get; }
    }

    /// <summary>Whether the engine is open; what EngineState reports.</summary>
    public enum EngineStateCode
    {
        /// <summary>
        /// EngineState has only a getter; 0 and 1 are the only named values it can report.
        /// </summary>
        Closed = 0,
        Opened = 1,
    }

    /// <summary>How CorrectAsync corrects: the flag that the single correction passes as 1.</summary>
    public enum CorrectionModeCode
    {
        /// <summary>
        /// CorrectAsync's lFlags is an int, so this member is cast to int when passed, giving 1.
        /// </summary>
        CorrectUsingPhrases = 1,
    }

    /// <summary>The topic flags that ShowTopics takes first; none is 0.</summary>
    public enum eTopic
    {
        /// <summary>
        /// ShowTopics takes lFlags as an int, so this member is passed as (int)eTopic.enumT_NONE,
        /// which is 0.
        /// </summary>
        enumT_NONE = 0,
    }

    /// <summary>
    /// The engine's own dialogs that ShowDragonDialog opens. The engine's numbers are not known;
    /// these are distinct and serve the stand-in, which opens no dialog.
    /// </summary>
    public enum eDragonDlgFlags
    {
        /// <summary>
        /// Each value is its own bit (1, 2, 4, 8), so combining several with OR stays unambiguous;
        /// for example 1 | 4 = 5. The enum has no Flags attribute, so ToString of 5 prints the
        /// number.
        /// </summary>
        enumDD_BackupUser = 1,
        enumDD_UserOptions_RestoreUsers = 2,
        enumDD_ImproveRecognition = 4,
        enumDD_TopicDialog = 8,
    }

    /// <summary>
    /// ComImport with Guid marks this as a COM interface identified by that GUID. The class named
    /// in CoClass has to implement SpchGate, because creating a gate through new SpchGate() ends in
    /// a cast to this interface, and that cast fails at run time otherwise.
    /// </summary>
    [ComImport]
    [Guid("9DF62B51-EEC8-40E7-BB7F-8F93E736F277")]
    [CoClass(typeof(SpchGateStandIn))]
    public interface SpchGate : ISpchGate, _ISpchGateEvents_Event
    {
    }

    /// <summary>
    /// What the server's declaration lacks: the properties the program reads and sets on a gate,
    /// whose DispIds are not known, and the events, which COM would hand to the event provider. No
    /// call reaches them without COM.
    /// </summary>
    public partial class SpchGateClass
    {
        /// <summary>
        /// extern with MethodImplOptions.InternalCall leaves each accessor without a C# body for
        /// the runtime to supply, and virtual lets a derived class override any of them.
        /// </summary>
        public virtual extern eEngineType EngineType { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        /// <summary>
        /// The names and types match ISpchGate's properties one for one, including which ones have
        /// setters.
        /// </summary>
        public virtual extern EngineStateCode EngineState { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        public virtual extern eRecognitionMode DragonRecognitionMode { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        public virtual extern eRecognitionMode DragonRecognitionModeRW { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        public virtual extern int hWnd { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        public virtual extern bool IsPlaying { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        public virtual extern int IsSessionModified { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        public virtual extern int IsSpeechFilesModified { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        public virtual extern bool MicLock { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        public virtual extern bool PromptForSpeaker { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        public virtual extern string Speaker { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        public virtual extern int TimeStamp { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        public virtual extern int VuLevel { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        /// <summary>
        /// The method: target applies InternalCall to both the add and the remove accessor of each
        /// extern event.
        /// </summary>
        [method: MethodImpl(MethodImplOptions.InternalCall)] public virtual extern event _ISpchGateEvents_OpenSuccessEventHandler OpenSuccess;
        /// <summary>
        /// These 41 events carry the same names and delegate types as the 41 in
        /// _ISpchGateEvents_Event.
        /// </summary>
        [method: MethodImpl(MethodImplOptions.InternalCall)] public virtual extern event _ISpchGateEvents_OpenFailEventHandler OpenFail;
        [method: MethodImpl(MethodImplOptions.InternalCall)] public virtual extern event _ISpchGateEvents_CloseSuccessEventHandler CloseSuccess;
        [method: MethodImpl(MethodImplOptions.InternalCall)] public virtual extern event _ISpchGateEvents_CloseFailEventHandler CloseFail;
        [method: MethodImpl(MethodImplOptions.InternalCall)] public virtual extern event _ISpchGateEvents_MicOnEventHandler MicOn;
        [method: MethodImpl(MethodImplOptions.InternalCall)] public virtual extern event _ISpchGateEvents_MicOffEventHandler MicOff;
        [method: MethodImpl(MethodImplOptions.InternalCall)] public virtual extern event _ISpchGateEvents_TextNewEventHandler TextNew;
        [method: MethodImpl(MethodImplOptions.InternalCall)] public virtual extern event _ISpchGateEvents_TextDeletionEventHandler TextDeletion;
        [method: MethodImpl(MethodImplOptions.InternalCall)] public virtual extern event _ISpchGateEvents_TextCorrectionEventHandler TextCorrection;
        [method: MethodImpl(MethodImplOptions.InternalCall)] public virtual extern event _ISpchGateEvents_PlaybackBeginningEventHandler PlaybackBeginning;
        [method: MethodImpl(MethodImplOptions.InternalCall)] public virtual extern event _ISpchGateEvents_PlaybackStoppedEventHandler PlaybackStopped;
        [method: MethodImpl(MethodImplOptions.InternalCall)] public virtual extern event _ISpchGateEvents_PlaybackNoSpeechEventHandler PlaybackNoSpeech;
        [method: MethodImpl(MethodImplOptions.InternalCall)] public virtual extern event _ISpchGateEvents_SpeakerChangedEventHandler SpeakerChanged;
        [method: MethodImpl(MethodImplOptions.InternalCall)] public virtual extern event _ISpchGateEvents_TopicChangedEventHandler TopicChanged;
        [method: MethodImpl(MethodImplOptions.InternalCall)] public virtual extern event _ISpchGateEvents_RecognitionErrorEventHandler RecognitionError;
        [method: MethodImpl(MethodImplOptions.InternalCall)] public virtual extern event _ISpchGateEvents_RecognitionStartEventHandler RecognitionStart;
        [method: MethodImpl(MethodImplOptions.InternalCall)] public virtual extern event _ISpchGateEvents_RecognitionEndEventHandler RecognitionEnd;
        [method: MethodImpl(MethodImplOptions.InternalCall)] public virtual extern event _ISpchGateEvents_TranscriptionStartEventHandler TranscriptionStart;
        [method: MethodImpl(MethodImplOptions.InternalCall)] public virtual extern event _ISpchGateEvents_TranscriptionEndEventHandler TranscriptionEnd;
        [method: MethodImpl(MethodImplOptions.InternalCall)] public virtual extern event _ISpchGateEvents_DeleteSessionEventHandler DeleteSession;
        [method: MethodImpl(MethodImplOptions.InternalCall)] public virtual extern event _ISpchGateEvents_CorrectionStartEventHandler CorrectionStart;
        [method: MethodImpl(MethodImplOptions.InternalCall)] public virtual extern event _ISpchGateEvents_CorrectionEndEventHandler CorrectionEnd;
        [method: MethodImpl(MethodImplOptions.InternalCall)] public virtual extern event _ISpchGateEvents_TextArrayNewEventHandler TextArrayNew;
        [method: MethodImpl(MethodImplOptions.InternalCall)] public virtual extern event _ISpchGateEvents_TextArrayDeletionEventHandler TextArrayDeletion;
        [method: MethodImpl(MethodImplOptions.InternalCall)] public virtual extern event _ISpchGateEvents_TextArrayCorrectionEventHandler TextArrayCorrection;
        /// <summary>
        /// The VB5 and Flags forms are separate events from the plain TextArray ones, each with a
        /// delegate type of its own.
        /// </summary>
        [method: MethodImpl(MethodImplOptions.InternalCall)] public virtual extern event _ISpchGateEvents_TextArrayNewVB5EventHandler TextArrayNewVB5;
        [method: MethodImpl(MethodImplOptions.InternalCall)] public virtual extern event _ISpchGateEvents_TextArrayDeletionVB5EventHandler TextArrayDeletionVB5;
        [method: MethodImpl(MethodImplOptions.InternalCall)] public virtual extern event _ISpchGateEvents_TextArrayCorrectionVB5EventHandler TextArrayCorrectionVB5;
        [method: MethodImpl(MethodImplOptions.InternalCall)] public virtual extern event _ISpchGateEvents_LoadSessionSuccessEventHandler LoadSessionSuccess;
        [method: MethodImpl(MethodImplOptions.InternalCall)] public virtual extern event _ISpchGateEvents_LoadSessionFailEventHandler LoadSessionFail;
        [method: MethodImpl(MethodImplOptions.InternalCall)] public virtual extern event _ISpchGateEvents_SaveSessionSuccessEventHandler SaveSessionSuccess;
        [method: MethodImpl(MethodImplOptions.InternalCall)] public virtual extern event _ISpchGateEvents_SaveSessionFailEventHandler SaveSessionFail;
        [method: MethodImpl(MethodImplOptions.InternalCall)] public virtual extern event _ISpchGateEvents_AddWordAsyncDoneEventHandler AddWordAsyncDone;
        [method: MethodImpl(MethodImplOptions.InternalCall)] public virtual extern event _ISpchGateEvents_TextArrayNewFlagsEventHandler TextArrayNewFlags;
        [method: MethodImpl(MethodImplOptions.InternalCall)] public virtual extern event _ISpchGateEvents_TextArrayDeletionFlagsEventHandler TextArrayDeletionFlags;
        [method: MethodImpl(MethodImplOptions.InternalCall)] public virtual extern event _ISpchGateEvents_TextArrayCorrectionFlagsEventHandler TextArrayCorrectionFlags;
        [method: MethodImpl(MethodImplOptions.InternalCall)] public virtual extern event _ISpchGateEvents_AfterDragonOpenUserCreateEventHandler AfterDragonOpenUserCreate;
        [method: MethodImpl(MethodImplOptions.InternalCall)] public virtual extern event _ISpchGateEvents_StartingEngineEventHandler StartingEngine;
        [method: MethodImpl(MethodImplOptions.InternalCall)] public virtual extern event _ISpchGateEvents_PhraseHypothesisEventHandler PhraseHypothesis;
        [method: MethodImpl(MethodImplOptions.InternalCall)] public virtual extern event _ISpchGateEvents_OpenCancelEventHandler OpenCancel;
        [method: MethodImpl(MethodImplOptions.InternalCall)] public virtual extern event _ISpchGateEvents_OpenDialogEventHandler OpenDialog;
    }
}
