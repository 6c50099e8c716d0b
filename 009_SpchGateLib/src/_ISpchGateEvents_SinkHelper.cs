#pragma warning disable 1591

namespace SpchGateLib
{
    using System;
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// FHidden marks the class as hidden in a type library, so object browsers do not list it.
    /// ClassInterfaceType.None gives COM no automatic class interface, so COM callers reach the
    /// sink only through the _ISpchGateEvents interface it implements.
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FHidden)]
    [ClassInterface(ClassInterfaceType.None)]
    public sealed class _ISpchGateEvents_SinkHelper : _ISpchGateEvents
    {
        
        /// <summary>
        /// Handler for OpenSuccess, and a pattern every delegate field below follows. Null means
        /// the notification is dropped. Because the field is public rather than an event, plain
        /// assignment replaces any earlier handler, while += combines handlers into one multicast
        /// delegate that is called in the order they were added.
        /// </summary>
        public _ISpchGateEvents_OpenSuccessEventHandler m_OpenSuccessDelegate;
        
        public _ISpchGateEvents_OpenFailEventHandler m_OpenFailDelegate;
        
        public _ISpchGateEvents_CloseSuccessEventHandler m_CloseSuccessDelegate;
        
        public _ISpchGateEvents_CloseFailEventHandler m_CloseFailDelegate;
        
        public _ISpchGateEvents_MicOnEventHandler m_MicOnDelegate;
        
        public _ISpchGateEvents_MicOffEventHandler m_MicOffDelegate;
        
        /// <summary>
        /// Takes the same string and int that TextNew receives, so its delegate type must keep that
        /// exact parameter list.
        /// </summary>
        public _ISpchGateEvents_TextNewEventHandler m_TextNewDelegate;
        
        public _ISpchGateEvents_TextDeletionEventHandler m_TextDeletionDelegate;
        
        public _ISpchGateEvents_TextCorrectionEventHandler m_TextCorrectionDelegate;
        
        public _ISpchGateEvents_PlaybackBeginningEventHandler m_PlaybackBeginningDelegate;
        
        public _ISpchGateEvents_PlaybackStoppedEventHandler m_PlaybackStoppedDelegate;
        
        public _ISpchGateEvents_PlaybackNoSpeechEventHandler m_PlaybackNoSpeechDelegate;
        
        public _ISpchGateEvents_SpeakerChangedEventHandler m_SpeakerChangedDelegate;
        
        public _ISpchGateEvents_TopicChangedEventHandler m_TopicChangedDelegate;
        
        public _ISpchGateEvents_RecognitionErrorEventHandler m_RecognitionErrorDelegate;
        
        public _ISpchGateEvents_RecognitionStartEventHandler m_RecognitionStartDelegate;
        
        public _ISpchGateEvents_RecognitionEndEventHandler m_RecognitionEndDelegate;
        
        public _ISpchGateEvents_TranscriptionStartEventHandler m_TranscriptionStartDelegate;
        
        public _ISpchGateEvents_TranscriptionEndEventHandler m_TranscriptionEndDelegate;
        
        public _ISpchGateEvents_DeleteSessionEventHandler m_DeleteSessionDelegate;
        
        public _ISpchGateEvents_CorrectionStartEventHandler m_CorrectionStartDelegate;
        
        public _ISpchGateEvents_CorrectionEndEventHandler m_CorrectionEndDelegate;
        
        /// <summary>
        /// The text-array handlers from here on take their arrays by ref, so they can hand a
        /// different array back through the same argument.
        /// </summary>
        public _ISpchGateEvents_TextArrayNewEventHandler m_TextArrayNewDelegate;
        
        public _ISpchGateEvents_TextArrayDeletionEventHandler m_TextArrayDeletionDelegate;
        
        public _ISpchGateEvents_TextArrayCorrectionEventHandler m_TextArrayCorrectionDelegate;
        
        public _ISpchGateEvents_TextArrayNewVB5EventHandler m_TextArrayNewVB5Delegate;
        
        public _ISpchGateEvents_TextArrayDeletionVB5EventHandler m_TextArrayDeletionVB5Delegate;
        
        public _ISpchGateEvents_TextArrayCorrectionVB5EventHandler m_TextArrayCorrectionVB5Delegate;
        
        public _ISpchGateEvents_LoadSessionSuccessEventHandler m_LoadSessionSuccessDelegate;
        
        public _ISpchGateEvents_LoadSessionFailEventHandler m_LoadSessionFailDelegate;
        
        public _ISpchGateEvents_SaveSessionSuccessEventHandler m_SaveSessionSuccessDelegate;
        
        public _ISpchGateEvents_SaveSessionFailEventHandler m_SaveSessionFailDelegate;
        
        public _ISpchGateEvents_AddWordAsyncDoneEventHandler m_AddWordAsyncDoneDelegate;
        
        public _ISpchGateEvents_TextArrayNewFlagsEventHandler m_TextArrayNewFlagsDelegate;
        
        public _ISpchGateEvents_TextArrayDeletionFlagsEventHandler m_TextArrayDeletionFlagsDelegate;
        
        public _ISpchGateEvents_TextArrayCorrectionFlagsEventHandler m_TextArrayCorrectionFlagsDelegate;
        
        /// <summary>
        /// Called with no arguments, like the other session and state handlers here. It only
        /// signals that the notification happened.
        /// </summary>
        public _ISpchGateEvents_AfterDragonOpenUserCreateEventHandler m_AfterDragonOpenUserCreateDelegate;
        
        public _ISpchGateEvents_StartingEngineEventHandler m_StartingEngineDelegate;
        
        public _ISpchGateEvents_PhraseHypothesisEventHandler m_PhraseHypothesisDelegate;
        
        public _ISpchGateEvents_OpenCancelEventHandler m_OpenCancelDelegate;
        
        public _ISpchGateEvents_OpenDialogEventHandler m_OpenDialogDelegate;
        
        /// <summary>
        /// Public so the holder of the sink can keep an int alongside it. The constructor starts it
        /// at 0, and no method in this class reads it.
        /// </summary>
        public int m_dwCookie;
        
        /// <summary>
        /// Every notification method has this shape: test the one field, call it, return. A null
        /// field makes the call a no-op, so the component never sees a failure just because nobody
        /// subscribed.
        /// </summary>
        public void OpenSuccess()
        {
            if ((this.m_OpenSuccessDelegate != null))
            {
                // The handler runs on whatever thread the component used for the call. If the
                // handler throws, the exception leaves this method; for a COM caller, interop
                // turns it into a failure HRESULT.
                this.m_OpenSuccessDelegate();
                return;
            }
        }
        
        public void OpenFail()
        {
            if ((this.m_OpenFailDelegate != null))
            {
                this.m_OpenFailDelegate();
                return;
            }
        }
        
        public void CloseSuccess()
        {
            if ((this.m_CloseSuccessDelegate != null))
            {
                this.m_CloseSuccessDelegate();
                return;
            }
        }
        
        public void CloseFail()
        {
            if ((this.m_CloseFailDelegate != null))
            {
                this.m_CloseFailDelegate();
                return;
            }
        }
        
        /// <summary>
        /// The microphone notifications carry no state value. Handlers learn on or off only from
        /// which of MicOn and MicOff was called.
        /// </summary>
        public void MicOn()
        {
            if ((this.m_MicOnDelegate != null))
            {
                this.m_MicOnDelegate();
                return;
            }
        }
        
        public void MicOff()
        {
            if ((this.m_MicOffDelegate != null))
            {
                this.m_MicOffDelegate();
                return;
            }
        }
        
        /// <summary>
        /// a and b go to the handler unchanged. A null or empty string, or any int including
        /// negatives, is forwarded without checks.
        /// </summary>
        public void TextNew(string a, int b)
        {
            if ((this.m_TextNewDelegate != null))
            {
                this.m_TextNewDelegate(a, b);
                return;
            }
        }
        
        /// <summary>
        /// Same forwarding as TextNew. Only the handler decides what the string and int mean for a
        /// deletion.
        /// </summary>
        public void TextDeletion(string a, int b)
        {
            if ((this.m_TextDeletionDelegate != null))
            {
                this.m_TextDeletionDelegate(a, b);
                return;
            }
        }
        
        /// <summary>
        /// Same forwarding as TextNew, for corrections.
        /// </summary>
        public void TextCorrection(string a, int b)
        {
            if ((this.m_TextCorrectionDelegate != null))
            {
                this.m_TextCorrectionDelegate(a, b);
                return;
            }
        }
        
        /// <summary>
        /// Both ints are passed through as given. No ordering between a and b is enforced here.
        /// </summary>
        public void PlaybackBeginning(int a, int b)
        {
            if ((this.m_PlaybackBeginningDelegate != null))
            {
                this.m_PlaybackBeginningDelegate(a, b);
                return;
            }
        }
        
        public void PlaybackStopped()
        {
            if ((this.m_PlaybackStoppedDelegate != null))
            {
                this.m_PlaybackStoppedDelegate();
                return;
            }
        }
        
        /// <summary>
        /// The single int is forwarded unchanged to the no-speech handler.
        /// </summary>
        public void PlaybackNoSpeech(int a)
        {
            if ((this.m_PlaybackNoSpeechDelegate != null))
            {
                this.m_PlaybackNoSpeechDelegate(a);
                return;
            }
        }
        
        /// <summary>
        /// The new value arrives as one string and is forwarded unchanged, including null.
        /// </summary>
        public void SpeakerChanged(string a)
        {
            if ((this.m_SpeakerChangedDelegate != null))
            {
                this.m_SpeakerChangedDelegate(a);
                return;
            }
        }
        
        /// <summary>
        /// Same string forwarding as SpeakerChanged, for the topic handler.
        /// </summary>
        public void TopicChanged(string a)
        {
            if ((this.m_TopicChangedDelegate != null))
            {
                this.m_TopicChangedDelegate(a);
                return;
            }
        }
        
        public void RecognitionError()
        {
            if ((this.m_RecognitionErrorDelegate != null))
            {
                this.m_RecognitionErrorDelegate();
                return;
            }
        }
        
        /// <summary>
        /// RecognitionStart and RecognitionEnd are separate calls. Nothing here checks that an end
        /// follows a start, so a handler pairing them must cope with a missing or repeated call.
        /// </summary>
        public void RecognitionStart()
        {
            if ((this.m_RecognitionStartDelegate != null))
            {
                this.m_RecognitionStartDelegate();
                return;
            }
        }
        
        public void RecognitionEnd()
        {
            if ((this.m_RecognitionEndDelegate != null))
            {
                this.m_RecognitionEndDelegate();
                return;
            }
        }
        
        public void TranscriptionStart()
        {
            if ((this.m_TranscriptionStartDelegate != null))
            {
                this.m_TranscriptionStartDelegate();
                return;
            }
        }
        
        public void TranscriptionEnd()
        {
            if ((this.m_TranscriptionEndDelegate != null))
            {
                this.m_TranscriptionEndDelegate();
                return;
            }
        }
        
        public void DeleteSession()
        {
            if ((this.m_DeleteSessionDelegate != null))
            {
                this.m_DeleteSessionDelegate();
                return;
            }
        }
        
        /// <summary>
        /// CorrectionStart and CorrectionEnd are forwarded independently, with no tracking of
        /// whether a correction is in progress.
        /// </summary>
        public void CorrectionStart()
        {
            if ((this.m_CorrectionStartDelegate != null))
            {
                this.m_CorrectionStartDelegate();
                return;
            }
        }
        
        public void CorrectionEnd()
        {
            if ((this.m_CorrectionEndDelegate != null))
            {
                this.m_CorrectionEndDelegate();
                return;
            }
        }
        
        /// <summary>
        /// The array is passed by ref into the handler.
        /// </summary>
        public void TextArrayNew(ref System.Array a)
        {
            if ((this.m_TextArrayNewDelegate != null))
            {
                // Because a is passed by ref, a handler that assigns a new array, or null, to its
                // parameter replaces a. The caller then gets that new reference back through its
                // ref argument.
                this.m_TextArrayNewDelegate(ref a);
                return;
            }
        }
        
        public void TextArrayDeletion(ref System.Array a)
        {
            if ((this.m_TextArrayDeletionDelegate != null))
            {
                this.m_TextArrayDeletionDelegate(ref a);
                return;
            }
        }
        
        public void TextArrayCorrection(ref System.Array a)
        {
            if ((this.m_TextArrayCorrectionDelegate != null))
            {
                this.m_TextArrayCorrectionDelegate(ref a);
                return;
            }
        }
        
        /// <summary>
        /// Two arrays arrive together. This method does not check that they have the same length or
        /// element type; it hands both to the handler by ref, and either one may be replaced.
        /// </summary>
        public void TextArrayNewVB5(ref System.Array a, ref System.Array b)
        {
            if ((this.m_TextArrayNewVB5Delegate != null))
            {
                this.m_TextArrayNewVB5Delegate(ref a, ref b);
                return;
            }
        }
        
        /// <summary>
        /// Same two-array forwarding as TextArrayNewVB5, for deletions.
        /// </summary>
        public void TextArrayDeletionVB5(ref System.Array a, ref System.Array b)
        {
            if ((this.m_TextArrayDeletionVB5Delegate != null))
            {
                this.m_TextArrayDeletionVB5Delegate(ref a, ref b);
                return;
            }
        }
        
        /// <summary>
        /// Same two-array forwarding, for corrections.
        /// </summary>
        public void TextArrayCorrectionVB5(ref System.Array a, ref System.Array b)
        {
            if ((this.m_TextArrayCorrectionVB5Delegate != null))
            {
                this.m_TextArrayCorrectionVB5Delegate(ref a, ref b);
                return;
            }
        }
        
        /// <summary>
        /// LoadSessionSuccess and LoadSessionFail are separate methods with separate fields. A
        /// subscriber that wants both outcomes must set both fields.
        /// </summary>
        public void LoadSessionSuccess()
        {
            if ((this.m_LoadSessionSuccessDelegate != null))
            {
                this.m_LoadSessionSuccessDelegate();
                return;
            }
        }
        
        public void LoadSessionFail()
        {
            if ((this.m_LoadSessionFailDelegate != null))
            {
                this.m_LoadSessionFailDelegate();
                return;
            }
        }
        
        public void SaveSessionSuccess()
        {
            if ((this.m_SaveSessionSuccessDelegate != null))
            {
                this.m_SaveSessionSuccessDelegate();
                return;
            }
        }
        
        /// <summary>
        /// As with loading, a save failure reaches only the SaveSessionFail field.
        /// </summary>
        public void SaveSessionFail()
        {
            if ((this.m_SaveSessionFailDelegate != null))
            {
                this.m_SaveSessionFailDelegate();
                return;
            }
        }
        
        /// <summary>
        /// The int is forwarded as given to the handler.
        /// </summary>
        public void AddWordAsyncDone(int a)
        {
            if ((this.m_AddWordAsyncDoneDelegate != null))
            {
                this.m_AddWordAsyncDoneDelegate(a);
                return;
            }
        }
        
        /// <summary>
        /// Three arrays are forwarded by ref, in the same order a, b, c. The handler may replace
        /// any of them, and the replacements flow back to the caller.
        /// </summary>
        public void TextArrayNewFlags(ref System.Array a, ref System.Array b, ref System.Array c)
        {
            if ((this.m_TextArrayNewFlagsDelegate != null))
            {
                this.m_TextArrayNewFlagsDelegate(ref a, ref b, ref c);
                return;
            }
        }
        
        /// <summary>
        /// Same three-array forwarding as TextArrayNewFlags, for deletions.
        /// </summary>
        public void TextArrayDeletionFlags(ref System.Array a, ref System.Array b, ref System.Array c)
        {
            if ((this.m_TextArrayDeletionFlagsDelegate != null))
            {
                this.m_TextArrayDeletionFlagsDelegate(ref a, ref b, ref c);
                return;
            }
        }
        
        /// <summary>
        /// Same three-array forwarding, for corrections.
        /// </summary>
        public void TextArrayCorrectionFlags(ref System.Array a, ref System.Array b, ref System.Array c)
        {
            if ((this.m_TextArrayCorrectionFlagsDelegate != null))
            {
                this.m_TextArrayCorrectionFlagsDelegate(ref a, ref b, ref c);
                return;
            }
        }
        
        public void AfterDragonOpenUserCreate()
        {
            if ((this.m_AfterDragonOpenUserCreateDelegate != null))
            {
                this.m_AfterDragonOpenUserCreateDelegate();
                return;
            }
        }
        
        public void StartingEngine()
        {
            if ((this.m_StartingEngineDelegate != null))
            {
                this.m_StartingEngineDelegate();
                return;
            }
        }
        
        /// <summary>
        /// The int a is passed by value and the array b by ref. So only b can come back changed
        /// from the handler; a change to a inside the handler is not seen by the caller.
        /// </summary>
        public void PhraseHypothesis(int a, ref System.Array b)
        {
            if ((this.m_PhraseHypothesisDelegate != null))
            {
                this.m_PhraseHypothesisDelegate(a, ref b);
                return;
            }
        }
        
        /// <summary>
        /// No arguments. The notification is forwarded only when its field is set.
        /// </summary>
        public void OpenCancel()
        {
            if ((this.m_OpenCancelDelegate != null))
            {
                this.m_OpenCancelDelegate();
                return;
            }
        }
        
        /// <summary>
        /// Last notification method; it follows the same null-check-then-call shape as the rest.
        /// </summary>
        public void OpenDialog()
        {
            if ((this.m_OpenDialogDelegate != null))
            {
                this.m_OpenDialogDelegate();
                return;
            }
        }
        
        /// <summary>
        /// Internal, so only code in this assembly can create a sink. Outside code sees the type
        /// but must get instances from that code.
        /// </summary>
        internal _ISpchGateEvents_SinkHelper()
        {
            // Starts the cookie at 0, the same value a new int field already has.
            this.m_dwCookie = 0;
            // These assignments match the null every reference field already starts with. A fresh
            // sink therefore forwards nothing until handlers are stored in its fields.
            m_OpenSuccessDelegate = null;
            m_OpenFailDelegate = null;
            m_CloseSuccessDelegate = null;
            m_CloseFailDelegate = null;
            m_MicOnDelegate = null;
            m_MicOffDelegate = null;
            m_TextNewDelegate = null;
            m_TextDeletionDelegate = null;
            m_TextCorrectionDelegate = null;
            m_PlaybackBeginningDelegate = null;
            m_PlaybackStoppedDelegate = null;
            m_PlaybackNoSpeechDelegate = null;
            m_SpeakerChangedDelegate = null;
            m_TopicChangedDelegate = null;
            m_RecognitionErrorDelegate = null;
            m_RecognitionStartDelegate = null;
            m_RecognitionEndDelegate = null;
            m_TranscriptionStartDelegate = null;
            m_TranscriptionEndDelegate = null;
            m_DeleteSessionDelegate = null;
            m_CorrectionStartDelegate = null;
            m_CorrectionEndDelegate = null;
            m_TextArrayNewDelegate = null;
            m_TextArrayDeletionDelegate = null;
            m_TextArrayCorrectionDelegate = null;
            m_TextArrayNewVB5Delegate = null;
            m_TextArrayDeletionVB5Delegate = null;
            m_TextArrayCorrectionVB5Delegate = null;
            m_LoadSessionSuccessDelegate = null;
            m_LoadSessionFailDelegate = null;
            m_SaveSessionSuccessDelegate = null;
            m_SaveSessionFailDelegate = null;
            m_AddWordAsyncDoneDelegate = null;
            m_TextArrayNewFlagsDelegate = null;
            m_TextArrayDeletionFlagsDelegate = null;
            m_TextArrayCorrectionFlagsDelegate = null;
            m_AfterDragonOpenUserCreateDelegate = null;
            m_StartingEngineDelegate = null;
            m_PhraseHypothesisDelegate = null;
            m_OpenCancelDelegate = null;
            // After this, all notification methods are no-ops until a holder assigns a delegate to
            // the matching field.
            m_OpenDialogDelegate = null;
        }
    }
}
#pragma warning restore 1591
