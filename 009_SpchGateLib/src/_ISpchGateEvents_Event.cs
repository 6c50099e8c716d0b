/*
 * The .NET event form of _ISpchGateEvents: one event per callback, which the program handles on a
 * gate declared WithEvents. A gate made in .NET raises them itself; for the COM server's object
 * the runtime hands the subscriptions to _ISpchGateEvents_EventProvider, whose add_ and remove_
 * methods the event accessors below call.
 */
namespace SpchGateLib
{
    using System;
    using System.Runtime.InteropServices;

    /// <summary>
    /// ComEventInterface names the source interface _ISpchGateEvents and the provider type. When a
    /// handler is added through this interface on a COM object, the runtime builds an
    /// _ISpchGateEvents_EventProvider and routes the add to it. ComVisible(false) keeps this
    /// .NET-only interface out of what COM sees.
    /// </summary>
    [ComEventInterface(typeof(_ISpchGateEvents), typeof(_ISpchGateEvents_EventProvider))]
    [ComVisible(false)]
    public interface _ISpchGateEvents_Event
    {
        /// <summary>
        /// Each event has its own delegate type, named _ISpchGateEvents_ plus the event name plus
        /// EventHandler, so a handler must match that delegate's signature rather than a shared
        /// EventHandler.
        /// </summary>
        event _ISpchGateEvents_OpenSuccessEventHandler OpenSuccess;
        event _ISpchGateEvents_OpenFailEventHandler OpenFail;
        event _ISpchGateEvents_CloseSuccessEventHandler CloseSuccess;
        event _ISpchGateEvents_CloseFailEventHandler CloseFail;
        event _ISpchGateEvents_MicOnEventHandler MicOn;
        event _ISpchGateEvents_MicOffEventHandler MicOff;
        /// <summary>
        /// TextNew, TextDeletion and TextCorrection each recur in three more forms: TextArray…,
        /// TextArray…VB5 and TextArray…Flags. Each form is a separate event, so a handler added to
        /// one form is not invoked when another form is raised.
        /// </summary>
        event _ISpchGateEvents_TextNewEventHandler TextNew;
        event _ISpchGateEvents_TextDeletionEventHandler TextDeletion;
        event _ISpchGateEvents_TextCorrectionEventHandler TextCorrection;
        event _ISpchGateEvents_PlaybackBeginningEventHandler PlaybackBeginning;
        event _ISpchGateEvents_PlaybackStoppedEventHandler PlaybackStopped;
        event _ISpchGateEvents_PlaybackNoSpeechEventHandler PlaybackNoSpeech;
        event _ISpchGateEvents_SpeakerChangedEventHandler SpeakerChanged;
        event _ISpchGateEvents_TopicChangedEventHandler TopicChanged;
        event _ISpchGateEvents_RecognitionErrorEventHandler RecognitionError;
        event _ISpchGateEvents_RecognitionStartEventHandler RecognitionStart;
        event _ISpchGateEvents_RecognitionEndEventHandler RecognitionEnd;
        event _ISpchGateEvents_TranscriptionStartEventHandler TranscriptionStart;
        event _ISpchGateEvents_TranscriptionEndEventHandler TranscriptionEnd;
        event _ISpchGateEvents_DeleteSessionEventHandler DeleteSession;
        event _ISpchGateEvents_CorrectionStartEventHandler CorrectionStart;
        event _ISpchGateEvents_CorrectionEndEventHandler CorrectionEnd;
        event _ISpchGateEvents_TextArrayNewEventHandler TextArrayNew;
        event _ISpchGateEvents_TextArrayDeletionEventHandler TextArrayDeletion;
        event _ISpchGateEvents_TextArrayCorrectionEventHandler TextArrayCorrection;
        event _ISpchGateEvents_TextArrayNewVB5EventHandler TextArrayNewVB5;
        event _ISpchGateEvents_TextArrayDeletionVB5EventHandler TextArrayDeletionVB5;
        event _ISpchGateEvents_TextArrayCorrectionVB5EventHandler TextArrayCorrectionVB5;
        /// <summary>
        /// Loading and saving a session, like opening and closing, are split into a Success and a
        /// Fail event, so hearing about both outcomes takes a handler on each.
        /// </summary>
        event _ISpchGateEvents_LoadSessionSuccessEventHandler LoadSessionSuccess;
        event _ISpchGateEvents_LoadSessionFailEventHandler LoadSessionFail;
        event _ISpchGateEvents_SaveSessionSuccessEventHandler SaveSessionSuccess;
        event _ISpchGateEvents_SaveSessionFailEventHandler SaveSessionFail;
        event _ISpchGateEvents_AddWordAsyncDoneEventHandler AddWordAsyncDone;
        event _ISpchGateEvents_TextArrayNewFlagsEventHandler TextArrayNewFlags;
        event _ISpchGateEvents_TextArrayDeletionFlagsEventHandler TextArrayDeletionFlags;
        event _ISpchGateEvents_TextArrayCorrectionFlagsEventHandler TextArrayCorrectionFlags;
        event _ISpchGateEvents_AfterDragonOpenUserCreateEventHandler AfterDragonOpenUserCreate;
        event _ISpchGateEvents_StartingEngineEventHandler StartingEngine;
        event _ISpchGateEvents_PhraseHypothesisEventHandler PhraseHypothesis;
        event _ISpchGateEvents_OpenCancelEventHandler OpenCancel;
        /// <summary>
        /// An event added to this list also needs an explicit implementation in the provider below,
        /// or the provider no longer implements the interface and the build fails.
        /// </summary>
        event _ISpchGateEvents_OpenDialogEventHandler OpenDialog;
    }

    internal sealed partial class _ISpchGateEvents_EventProvider
    {
        /// <summary>
        /// These are explicit interface implementations, reachable only through an
        /// _ISpchGateEvents_Event reference. Each accessor forwards to the provider's add_ or
        /// remove_ method for the same event, so gate.MicOn += h on a COM-backed gate ends in
        /// add_MicOn(h). Implementing them explicitly requires that one of the class's partial
        /// declarations lists _ISpchGateEvents_Event.
        /// </summary>
        event _ISpchGateEvents_OpenSuccessEventHandler _ISpchGateEvents_Event.OpenSuccess { add { add_OpenSuccess(value); } remove { remove_OpenSuccess(value); } }
        event _ISpchGateEvents_OpenFailEventHandler _ISpchGateEvents_Event.OpenFail { add { add_OpenFail(value); } remove { remove_OpenFail(value); } }
        event _ISpchGateEvents_CloseSuccessEventHandler _ISpchGateEvents_Event.CloseSuccess { add { add_CloseSuccess(value); } remove { remove_CloseSuccess(value); } }
        event _ISpchGateEvents_CloseFailEventHandler _ISpchGateEvents_Event.CloseFail { add { add_CloseFail(value); } remove { remove_CloseFail(value); } }
        event _ISpchGateEvents_MicOnEventHandler _ISpchGateEvents_Event.MicOn { add { add_MicOn(value); } remove { remove_MicOn(value); } }
        event _ISpchGateEvents_MicOffEventHandler _ISpchGateEvents_Event.MicOff { add { add_MicOff(value); } remove { remove_MicOff(value); } }
        /// <summary>
        /// TextNew and TextArrayNew forward to different add_ methods, so each keeps its own set of
        /// handlers.
        /// </summary>
        event _ISpchGateEvents_TextNewEventHandler _ISpchGateEvents_Event.TextNew { add { add_TextNew(value); } remove { remove_TextNew(value); } }
        event _ISpchGateEvents_TextDeletionEventHandler _ISpchGateEvents_Event.TextDeletion { add { add_TextDeletion(value); } remove { remove_TextDeletion(value); } }
        event _ISpchGateEvents_TextCorrectionEventHandler _ISpchGateEvents_Event.TextCorrection { add { add_TextCorrection(value); } remove { remove_TextCorrection(value); } }
        event _ISpchGateEvents_PlaybackBeginningEventHandler _ISpchGateEvents_Event.PlaybackBeginning { add { add_PlaybackBeginning(value); } remove { remove_PlaybackBeginning(value); } }
        event _ISpchGateEvents_PlaybackStoppedEventHandler _ISpchGateEvents_Event.PlaybackStopped { add { add_PlaybackStopped(value); } remove { remove_PlaybackStopped(value); } }
        event _ISpchGateEvents_PlaybackNoSpeechEventHandler _ISpchGateEvents_Event.PlaybackNoSpeech { add { add_PlaybackNoSpeech(value); } remove { remove_PlaybackNoSpeech(value); } }
        event _ISpchGateEvents_SpeakerChangedEventHandler _ISpchGateEvents_Event.SpeakerChanged { add { add_SpeakerChanged(value); } remove { remove_SpeakerChanged(value); } }
        event _ISpchGateEvents_TopicChangedEventHandler _ISpchGateEvents_Event.TopicChanged { add { add_TopicChanged(value); } remove { remove_TopicChanged(value); } }
        event _ISpchGateEvents_RecognitionErrorEventHandler _ISpchGateEvents_Event.RecognitionError { add { add_RecognitionError(value); } remove { remove_RecognitionError(value); } }
        event _ISpchGateEvents_RecognitionStartEventHandler _ISpchGateEvents_Event.RecognitionStart { add { add_RecognitionStart(value); } remove { remove_RecognitionStart(value); } }
        event _ISpchGateEvents_RecognitionEndEventHandler _ISpchGateEvents_Event.RecognitionEnd { add { add_RecognitionEnd(value); } remove { remove_RecognitionEnd(value); } }
        event _ISpchGateEvents_TranscriptionStartEventHandler _ISpchGateEvents_Event.TranscriptionStart { add { add_TranscriptionStart(value); } remove { remove_TranscriptionStart(value); } }
        event _ISpchGateEvents_TranscriptionEndEventHandler _ISpchGateEvents_Event.TranscriptionEnd { add { add_TranscriptionEnd(value); } remove { remove_TranscriptionEnd(value); } }
        event _ISpchGateEvents_DeleteSessionEventHandler _ISpchGateEvents_Event.DeleteSession { add { add_DeleteSession(value); } remove { remove_DeleteSession(value); } }
        event _ISpchGateEvents_CorrectionStartEventHandler _ISpchGateEvents_Event.CorrectionStart { add { add_CorrectionStart(value); } remove { remove_CorrectionStart(value); } }
        event _ISpchGateEvents_CorrectionEndEventHandler _ISpchGateEvents_Event.CorrectionEnd { add { add_CorrectionEnd(value); } remove { remove_CorrectionEnd(value); } }
        event _ISpchGateEvents_TextArrayNewEventHandler _ISpchGateEvents_Event.TextArrayNew { add { add_TextArrayNew(value); } remove { remove_TextArrayNew(value); } }
        event _ISpchGateEvents_TextArrayDeletionEventHandler _ISpchGateEvents_Event.TextArrayDeletion { add { add_TextArrayDeletion(value); } remove { remove_TextArrayDeletion(value); } }
        event _ISpchGateEvents_TextArrayCorrectionEventHandler _ISpchGateEvents_Event.TextArrayCorrection { add { add_TextArrayCorrection(value); } remove { remove_TextArrayCorrection(value); } }
        /// <summary>
        /// The VB5 forms forward to add_ and remove_ methods of their own, separate from the plain
        /// TextArray ones above.
        /// </summary>
        event _ISpchGateEvents_TextArrayNewVB5EventHandler _ISpchGateEvents_Event.TextArrayNewVB5 { add { add_TextArrayNewVB5(value); } remove { remove_TextArrayNewVB5(value); } }
        event _ISpchGateEvents_TextArrayDeletionVB5EventHandler _ISpchGateEvents_Event.TextArrayDeletionVB5 { add { add_TextArrayDeletionVB5(value); } remove { remove_TextArrayDeletionVB5(value); } }
        event _ISpchGateEvents_TextArrayCorrectionVB5EventHandler _ISpchGateEvents_Event.TextArrayCorrectionVB5 { add { add_TextArrayCorrectionVB5(value); } remove { remove_TextArrayCorrectionVB5(value); } }
        event _ISpchGateEvents_LoadSessionSuccessEventHandler _ISpchGateEvents_Event.LoadSessionSuccess { add { add_LoadSessionSuccess(value); } remove { remove_LoadSessionSuccess(value); } }
        event _ISpchGateEvents_LoadSessionFailEventHandler _ISpchGateEvents_Event.LoadSessionFail { add { add_LoadSessionFail(value); } remove { remove_LoadSessionFail(value); } }
        event _ISpchGateEvents_SaveSessionSuccessEventHandler _ISpchGateEvents_Event.SaveSessionSuccess { add { add_SaveSessionSuccess(value); } remove { remove_SaveSessionSuccess(value); } }
        event _ISpchGateEvents_SaveSessionFailEventHandler _ISpchGateEvents_Event.SaveSessionFail { add { add_SaveSessionFail(value); } remove { remove_SaveSessionFail(value); } }
        event _ISpchGateEvents_AddWordAsyncDoneEventHandler _ISpchGateEvents_Event.AddWordAsyncDone { add { add_AddWordAsyncDone(value); } remove { remove_AddWordAsyncDone(value); } }
        /// <summary>
        /// The Flags forms likewise forward to methods of their own.
        /// </summary>
        event _ISpchGateEvents_TextArrayNewFlagsEventHandler _ISpchGateEvents_Event.TextArrayNewFlags { add { add_TextArrayNewFlags(value); } remove { remove_TextArrayNewFlags(value); } }
        event _ISpchGateEvents_TextArrayDeletionFlagsEventHandler _ISpchGateEvents_Event.TextArrayDeletionFlags { add { add_TextArrayDeletionFlags(value); } remove { remove_TextArrayDeletionFlags(value); } }
        event _ISpchGateEvents_TextArrayCorrectionFlagsEventHandler _ISpchGateEvents_Event.TextArrayCorrectionFlags { add { add_TextArrayCorrectionFlags(value); } remove { remove_TextArrayCorrectionFlags(value); } }
        event _ISpchGateEvents_AfterDragonOpenUserCreateEventHandler _ISpchGateEvents_Event.AfterDragonOpenUserCreate { add { add_AfterDragonOpenUserCreate(value); } remove { remove_AfterDragonOpenUserCreate(value); } }
        event _ISpchGateEvents_StartingEngineEventHandler _ISpchGateEvents_Event.StartingEngine { add { add_StartingEngine(value); } remove { remove_StartingEngine(value); } }
        event _ISpchGateEvents_PhraseHypothesisEventHandler _ISpchGateEvents_Event.PhraseHypothesis { add { add_PhraseHypothesis(value); } remove { remove_PhraseHypothesis(value); } }
        event _ISpchGateEvents_OpenCancelEventHandler _ISpchGateEvents_Event.OpenCancel { add { add_OpenCancel(value); } remove { remove_OpenCancel(value); } }
        /// <summary>
        /// The 41 forwarding pairs follow the interface's 41 events in the same order, which makes
        /// a gap easy to spot.
        /// </summary>
        event _ISpchGateEvents_OpenDialogEventHandler _ISpchGateEvents_Event.OpenDialog { add { add_OpenDialog(value); } remove { remove_OpenDialog(value); } }

        /// <summary>
        /// Drops every sink still advised and releases the connection point; Dispose calls it.
        /// </summary>
#pragma warning disable 0465 // the name Dispose calls; no destructor is meant
        public void Finalize()
        {
            // Locking the provider means two callers cannot both pass the null check and then
            // unadvise or release the same connection point; the second caller finds it null and
            // returns.
            lock (this)
            {
                // Null means there is nothing left to release, so repeated calls return here.
                if (m_ConnectionPoint == null)
                    return;
                // Each sink helper holds the cookie its Advise returned, and Unadvise with that
                // cookie stops the COM source from calling that sink. The loop only reads the
                // list, so the list does not change while it is being enumerated.
                foreach (_ISpchGateEvents_SinkHelper oSink in m_aEventSinkHelpers)
                    m_ConnectionPoint.Unadvise(oSink.m_dwCookie);
                // ReleaseComObject lowers the runtime wrapper's reference count by one, and a
                // wrapper released this way cannot be used for further calls, which is why the
                // field is cleared next.
                Marshal.ReleaseComObject(m_ConnectionPoint);
                m_ConnectionPoint = null;
                // Clearing the sink list along with the connection point leaves both empty
                // together, so a later call finds nothing to unadvise.
                m_aEventSinkHelpers = null;
            }
        }
#pragma warning restore 0465
    }
}
