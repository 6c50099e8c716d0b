/*
 * Stand-in for the SpchGate server and the speech recognition engine behind it (Dragon, ViaVoice,
 * SAPI), which can't be had on this machine. It recognises no audio: the text it is given (a text
 * file to TranscribeFile, the new text of a correction) is passed on as recognised words, with
 * times in milliseconds, through the same events the engine raises. It keeps the session (the
 * recognised utterances) and saves and loads it, and keeps each user's added words in a folder
 * of its own. The events fire on the caller's thread before the call returns. It is compiled into
 * SpchGateLib because `New SpchGate` names it.
 */
#pragma warning disable 0067 // events the engine raises and this stand-in has no cause for
namespace SpchGateLib
{
    using System;
    using System.Collections.Generic;
    using System.Diagnostics;
    using System.IO;
    using System.Linq;
    using System.Text;

    public class SpchGateStandIn : SpchGate
    {
        /// <summary>Time given to each word passed on as recognised text.</summary>
        private const int WordMs = 400;

        private readonly List<List<text_t>> mUtterances = new List<List<text_t>>();
        private readonly Dictionary<string, string> mWords = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);
        private readonly Stopwatch mClock = new Stopwatch();
        private int mTimeBase;
        /// <summary>The time of the next recognised word; a session's words start after 0, which the program's stream takes for no time.</summary>
        private int mNextTime = WordMs;
        private bool mOpen;
        private bool mMicOn;
        private bool mSessionModified;
        private bool mSpeechFilesModified;
        private event_t mOff;
        private event2_t mOff2;

        public SpchGateStandIn()
        {
            Speaker = Environment.UserName;
            EngineType = eEngineType.EngineType_Other;
            mClock.Start();
        }

        public event _ISpchGateEvents_OpenSuccessEventHandler OpenSuccess;
        public event _ISpchGateEvents_OpenFailEventHandler OpenFail;
        public event _ISpchGateEvents_CloseSuccessEventHandler CloseSuccess;
        public event _ISpchGateEvents_CloseFailEventHandler CloseFail;
        public event _ISpchGateEvents_MicOnEventHandler MicOn;
        public event _ISpchGateEvents_MicOffEventHandler MicOff;
        public event _ISpchGateEvents_TextNewEventHandler TextNew;
        public event _ISpchGateEvents_TextDeletionEventHandler TextDeletion;
        public event _ISpchGateEvents_TextCorrectionEventHandler TextCorrection;
        public event _ISpchGateEvents_PlaybackBeginningEventHandler PlaybackBeginning;
        public event _ISpchGateEvents_PlaybackStoppedEventHandler PlaybackStopped;
        public event _ISpchGateEvents_PlaybackNoSpeechEventHandler PlaybackNoSpeech;
        public event _ISpchGateEvents_SpeakerChangedEventHandler SpeakerChanged;
        public event _ISpchGateEvents_TopicChangedEventHandler TopicChanged;
        public event _ISpchGateEvents_RecognitionErrorEventHandler RecognitionError;
        public event _ISpchGateEvents_RecognitionStartEventHandler RecognitionStart;
        public event _ISpchGateEvents_RecognitionEndEventHandler RecognitionEnd;
        public event _ISpchGateEvents_TranscriptionStartEventHandler TranscriptionStart;
        public event _ISpchGateEvents_TranscriptionEndEventHandler TranscriptionEnd;
        public event _ISpchGateEvents_DeleteSessionEventHandler DeleteSession;
        public event _ISpchGateEvents_CorrectionStartEventHandler CorrectionStart;
        public event _ISpchGateEvents_CorrectionEndEventHandler CorrectionEnd;
        public event _ISpchGateEvents_TextArrayNewEventHandler TextArrayNew;
        public event _ISpchGateEvents_TextArrayDeletionEventHandler TextArrayDeletion;
        public event _ISpchGateEvents_TextArrayCorrectionEventHandler TextArrayCorrection;
        public event _ISpchGateEvents_TextArrayNewVB5EventHandler TextArrayNewVB5;
        public event _ISpchGateEvents_TextArrayDeletionVB5EventHandler TextArrayDeletionVB5;
        public event _ISpchGateEvents_TextArrayCorrectionVB5EventHandler TextArrayCorrectionVB5;
        public event _ISpchGateEvents_LoadSessionSuccessEventHandler LoadSessionSuccess;
        public event _ISpchGateEvents_LoadSessionFailEventHandler LoadSessionFail;
        public event _ISpchGateEvents_SaveSessionSuccessEventHandler SaveSessionSuccess;
        public event _ISpchGateEvents_SaveSessionFailEventHandler SaveSessionFail;
        public event _ISpchGateEvents_AddWordAsyncDoneEventHandler AddWordAsyncDone;
        public event _ISpchGateEvents_TextArrayNewFlagsEventHandler TextArrayNewFlags;
        public event _ISpchGateEvents_TextArrayDeletionFlagsEventHandler TextArrayDeletionFlags;
        public event _ISpchGateEvents_TextArrayCorrectionFlagsEventHandler TextArrayCorrectionFlags;
        public event _ISpchGateEvents_AfterDragonOpenUserCreateEventHandler AfterDragonOpenUserCreate;
        public event _ISpchGateEvents_StartingEngineEventHandler StartingEngine;
        public event _ISpchGateEvents_PhraseHypothesisEventHandler PhraseHypothesis;
        public event _ISpchGateEvents_OpenCancelEventHandler OpenCancel;
        public event _ISpchGateEvents_OpenDialogEventHandler OpenDialog;

        public eEngineType EngineType { get; set; }
        public EngineStateCode EngineState { get { return mOpen ? EngineStateCode.Opened : EngineStateCode.Closed; } }
        public eRecognitionMode DragonRecognitionMode { get; set; }
        public eRecognitionMode DragonRecognitionModeRW { get { return DragonRecognitionMode; } }
        public int hWnd { get; set; }
        public bool IsPlaying { get; private set; }
        public int IsSessionModified { get { return mSessionModified ? 1 : 0; } }
        public int IsSpeechFilesModified { get { return mSpeechFilesModified ? 1 : 0; } }
        public bool MicLock { get { return false; } }
        public bool PromptForSpeaker { get { return false; } }
        public string Speaker { get; private set; }
        public int TimeStamp { get { return mTimeBase + (int)mClock.ElapsedMilliseconds; } }
        public int VuLevel { get { return 0; } }

        /// <summary>The folder of the current user's speech files.</summary>
        private string UserFolder
        {
            get { return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "SpchGateStandIn", Speaker); }
        }

        private bool On(event_t e) { return (mOff & e) == 0; }

        public asrc OpenAsync(int lFlags)
        {
            Open();
            if (On(event_t.EVENT_OPEN_SUCCESS)) OpenSuccess?.Invoke();
            // The engine opens on its user and topic, and says so as when they are chosen.
            if (On(event_t.EVENT_SPEAKER_CHANGED)) SpeakerChanged?.Invoke(Speaker);
            if (On(event_t.EVENT_TOPIC_CHANGED)) TopicChanged?.Invoke("General");
            return asrc.asrc_SUCCESS;
        }

        private void Open()
        {
            if (mOpen) return;
            mWords.Clear();
            string file = Path.Combine(UserFolder, "words.txt");
            if (File.Exists(file))
                foreach (string line in File.ReadAllLines(file))
                {
                    string[] pair = line.Split('\t');
                    if (pair.Length == 2) mWords[pair[0]] = pair[1];
                }
            mSpeechFilesModified = false;
            mOpen = true;
        }

        public asrc Close(int lFlags)
        {
            Disconnect(lFlags);
            mOpen = false;
            if (On(event_t.EVENT_CLOSE_SUCCESS)) CloseSuccess?.Invoke();
            return asrc.asrc_SUCCESS;
        }

        public void Disconnect(int lFlags)
        {
            if (IsPlaying) Play(0, ePlayCommand.PlayCommand_Stop, 0, 0);
            if (mMicOn) Stop(0);
        }

        public asrc NewUser(int lFlags)
        {
            Directory.CreateDirectory(UserFolder);
            mOpen = false;
            Open();
            AfterDragonOpenUserCreate?.Invoke();
            return asrc.asrc_SUCCESS;
        }

        public asrc ShowUsers(int lFlags)
        {
            if (On(event_t.EVENT_SPEAKER_CHANGED)) SpeakerChanged?.Invoke(Speaker);
            return asrc.asrc_SUCCESS;
        }

        /// <summary>The engine's topic and setup windows aren't here: OpenDialog tells that one was asked for.</summary>
        public asrc ShowTopics(int lFlags, eTopicCommand cmd)
        {
            OpenDialog?.Invoke();
            if (On(event_t.EVENT_TOPIC_CHANGED)) TopicChanged?.Invoke("General");
            return asrc.asrc_SUCCESS;
        }

        public asrc ShowSetup(int lFlags, eSetupCommand cmd)
        {
            OpenDialog?.Invoke();
            return asrc.asrc_SUCCESS;
        }

        public void ShowDragonDialog(int DialogId) { }

        public asrc ResultsBoxPosition(int lFlags, int lLeft, int lTop, int lRight, int lBotton) { return asrc.asrc_SUCCESS; }

        public void SetLogState() { }

        public void SessionDebug()
        {
            foreach (List<text_t> utterance in mUtterances)
                Trace.WriteLine(string.Join(" ", utterance.Select(w => w.lTime + ":" + w.sWord)));
        }

        public bool SetEventEx(int lFlags, bool fFire, event_t events, event2_t events2, int lUnused)
        {
            mOff = fFire ? mOff & ~events : mOff | events;
            mOff2 = fFire ? mOff2 & ~events2 : mOff2 | events2;
            return true;
        }

        public asrc Start(int lFlags)
        {
            if (!mOpen) return asrc.asrc_EngineClosed;
            mMicOn = true;
            if (On(event_t.EVENT_MIC_ON)) MicOn?.Invoke();
            return asrc.asrc_SUCCESS;
        }

        public asrc Stop(int lFlags)
        {
            mMicOn = false;
            if (On(event_t.EVENT_MIC_OFF)) MicOff?.Invoke();
            return asrc.asrc_SUCCESS;
        }

        public asrc ResetTimeStamp(int lFlags, int lTimeStamp)
        {
            mTimeBase = lTimeStamp;
            mClock.Restart();
            return asrc.asrc_SUCCESS;
        }

        public asrc Play(int lFlags, ePlayCommand playCmd, int lTimeStart, int lTimeEnd)
        {
            switch (playCmd)
            {
                case ePlayCommand.PlayCommand_Play:
                case ePlayCommand.PlayCommand_Resume:
                    if (!AllWords().Any(w => w.lTime >= lTimeStart && (lTimeEnd <= lTimeStart || w.lTime <= lTimeEnd)))
                    {
                        if (On(event_t.EVENT_PLAYBACK_NO_SPEECH)) PlaybackNoSpeech?.Invoke(GetTimeAfter(0, lTimeStart));
                        return asrc.asrc_Empty;
                    }
                    IsPlaying = true;
                    if (On(event_t.EVENT_PLAYBACK_BEGINNING)) PlaybackBeginning?.Invoke(lTimeStart, lTimeEnd);
                    break;
                case ePlayCommand.PlayCommand_Stop:
                case ePlayCommand.PlayCommand_Pause:
                    if (IsPlaying && On(event_t.EVENT_PLAYBACK_STOPPED)) PlaybackStopped?.Invoke();
                    IsPlaying = false;
                    break;
            }
            return asrc.asrc_SUCCESS;
        }

        /// <summary>The time of the first word after lTimeStamp, or -1 when there is none.</summary>
        public int GetTimeAfter(int lFlags, int lTimeStamp)
        {
            foreach (text_t w in AllWords())
                if (w.lTime > lTimeStamp) return w.lTime;
            return -1;
        }

        /// <summary>
        /// A text file's lines are passed on as recognised utterances; audio (a RIFF file) holds
        /// no text this stand-in can recognise.
        /// </summary>
        public asrc TranscribeFile(int lFlags, string sFileName)
        {
            if (!mOpen) return asrc.asrc_EngineClosed;
            if (!File.Exists(sFileName)) return asrc.asrc_NotFound;
            TranscriptionStart?.Invoke();
            byte[] head = new byte[4];
            using (FileStream fs = File.OpenRead(sFileName)) fs.Read(head, 0, 4);
            if (Encoding.ASCII.GetString(head) != "RIFF")
                foreach (string line in File.ReadAllLines(sFileName))
                {
                    List<text_t> words = Recognise(line, mNextTime, WordMs);
                    if (words.Count == 0) continue;
                    mUtterances.Add(words);
                    mNextTime = words[words.Count - 1].lTime + WordMs;
                    mSessionModified = true;
                    RaiseText(words, false);
                }
            TranscriptionEnd?.Invoke();
            return asrc.asrc_SUCCESS;
        }

        /// <summary>
        /// The words of sText, each as the user's added word writes it, with "." standing alone,
        /// timed from lTime on in steps of lStep.
        /// </summary>
        private List<text_t> Recognise(string sText, int lTime, int lStep)
        {
            List<text_t> words = new List<text_t>();
            foreach (string token in sText.Split(new[] { ' ', '\t' }, StringSplitOptions.RemoveEmptyEntries))
            {
                string word = token.Length > 1 && token.EndsWith(".") ? token.Substring(0, token.Length - 1) : token;
                string written;
                words.Add(new text_t { sWord = mWords.TryGetValue(word, out written) ? written : word, lTime = lTime });
                lTime += lStep;
                if (word != token)
                    words.Add(new text_t { sWord = ".", lTime = lTime - lStep, fPeriod = -1 });
            }
            return words;
        }

        private void RaiseText(List<text_t> words, bool fCorrection)
        {
            Array array = words.ToArray();
            if (!fCorrection && On(event_t.EVENT_RECOGNITION_START)) RecognitionStart?.Invoke();
            if (!fCorrection && On(event_t.EVENT_TEXT_ARRAY_NEW))
                TextArrayNew?.Invoke(ref array);
            if (!fCorrection && On(event_t.EVENT_RECOGNITION_END)) RecognitionEnd?.Invoke();
            else if (fCorrection && On(event_t.EVENT_TEXT_ARRAY_CORRECTION))
                TextArrayCorrection?.Invoke(ref array);
        }

        private IEnumerable<text_t> AllWords() { return mUtterances.SelectMany(u => u); }

        /// <summary>
        /// Replaces the words timed from lTimeStart to lTimeEnd with sNewText, spread over the same
        /// span, and reports them as corrected.
        /// </summary>
        public asrc CorrectAsync(int lFlags, int lTimeStart, int lTimeEnd, string sNewText)
        {
            if (!mOpen) return asrc.asrc_EngineClosed;
            List<text_t> utterance = mUtterances.FirstOrDefault(u => u.Any(w => w.lTime >= lTimeStart && w.lTime <= lTimeEnd));
            // The program waits for the end of every correction it asks for, one that matches no word too.
            if (utterance == null && On(event_t.EVENT_CORRECTION_END)) CorrectionEnd?.Invoke();
            if (utterance == null) return asrc.asrc_NotFound;
            if (On(event_t.EVENT_CORRECTION_START)) CorrectionStart?.Invoke();
            int first = utterance.FindIndex(w => w.lTime >= lTimeStart);
            int count = utterance.Count(w => w.lTime >= lTimeStart && w.lTime <= lTimeEnd);
            int newCount = Math.Max(1, sNewText.Split(new[] { ' ', '\t' }, StringSplitOptions.RemoveEmptyEntries).Length);
            List<text_t> words = Recognise(sNewText, utterance[first].lTime, Math.Max(1, (lTimeEnd - utterance[first].lTime) / newCount));
            utterance.RemoveRange(first, count);
            utterance.InsertRange(first, words);
            mSessionModified = true;
            RaiseText(words, true);
            if (On(event_t.EVENT_CORRECTION_END)) CorrectionEnd?.Invoke();
            return asrc.asrc_SUCCESS;
        }

        public asrc AddWordAsync(int lFlags, string saSpoken, string sWritten)
        {
            mWords[saSpoken] = string.IsNullOrEmpty(sWritten) ? saSpoken : sWritten;
            mSpeechFilesModified = true;
            if ((mOff2 & event2_t.EVENT2_ADD_WORD_ASYNC_DONE) == 0) AddWordAsyncDone?.Invoke((int)asrc.asrc_SUCCESS);
            return asrc.asrc_SUCCESS;
        }

        public asrc SaveSpeechFiles(int lFlags)
        {
            Directory.CreateDirectory(UserFolder);
            File.WriteAllLines(Path.Combine(UserFolder, "words.txt"), mWords.Select(p => p.Key + "\t" + p.Value));
            mSpeechFilesModified = false;
            return asrc.asrc_SUCCESS;
        }

        public string GetPhrase(int lTimeStampStart, int lTimeStampEnd)
        {
            return string.Join(" ", AllWords().Where(w => w.lTime >= lTimeStampStart && w.lTime <= lTimeStampEnd).Select(w => w.sWord));
        }

        public asrc GetUtterance(int lContainingTime, out string sUtterance)
        {
            List<text_t> utterance = mUtterances.FirstOrDefault(u => u[0].lTime <= lContainingTime && lContainingTime < u[u.Count - 1].lTime + WordMs);
            sUtterance = utterance == null ? "" : string.Join(" ", utterance.Select(w => w.sWord));
            return utterance == null ? asrc.asrc_NotFound : asrc.asrc_SUCCESS;
        }

        /// <summary>No engine offers alternatives here: the only choice is the phrase itself.</summary>
        public bool GetChoices(int lTimeStart, int lTimeEnd, int lMaxCount, ref Array sChoices)
        {
            string phrase = GetPhrase(lTimeStart, lTimeEnd);
            sChoices = phrase.Length == 0 || lMaxCount < 1 ? new string[0] : new[] { phrase };
            return sChoices.Length > 0;
        }

        /// <summary>Words recognised in each minute of the session.</summary>
        public asrc Histogram(ref Array plMinuteArray)
        {
            if (mUtterances.Count == 0) return asrc.asrc_Empty;
            int[] minutes = new int[AllWords().Max(w => w.lTime) / 60000 + 1];
            foreach (text_t w in AllWords()) minutes[w.lTime / 60000]++;
            plMinuteArray = minutes;
            return asrc.asrc_SUCCESS;
        }

        public asrc HistogramFromFile(string sFileName, ref Array plMinuteArray)
        {
            SpchGateStandIn other = new SpchGateStandIn();
            return other.Read(sFileName) ? other.Histogram(ref plMinuteArray) : asrc.asrc_NotFound;
        }

        /// <summary>Written first in a saved session.</summary>
        private const string SessionHeader = "SpchGate session";

        /// <summary>
        /// The session as the program reads a word list (AWL): a header line, then five lines a
        /// word (text with spaces as &lt;s&gt;, tag, time, correction flag, utterance number), with a
        /// space of its own between words but for ViaVoice. Beside it goes the voice data that the
        /// engine type names (.DRA, .VPS, .MSS), which holds the utterances' audio with a real
        /// engine and here their timed words, one line an utterance; either file loads again.
        /// </summary>
        public asrc SaveSession(int lFlags, string sFileName)
        {
            List<string> lines = new List<string> { SessionHeader };
            for (int u = 0; u < mUtterances.Count; u++)
                foreach (text_t w in mUtterances[u])
                {
                    // Dragon's list holds the spaces between words; the program spaces ViaVoice's itself.
                    if (lines.Count > 1 && w.fPeriod == 0 && EngineType != eEngineType.EngineType_IBMViaVoice)
                        lines.AddRange(new[] { "<s>", "0", w.lTime.ToString(), "0", (u + 1).ToString() });
                    lines.AddRange(new[] { w.sWord.Replace(" ", "<s>"), "0", w.lTime.ToString(), "0", (u + 1).ToString() });
                }
            File.WriteAllLines(sFileName, lines);
            string extension = EngineType == eEngineType.EngineType_DragonNaturallySpeaking ? ".DRA"
                : EngineType == eEngineType.EngineType_IBMViaVoice ? ".VPS" : EngineType == eEngineType.EngineType_SAPI ? ".MSS" : null;
            if (extension != null)
                File.WriteAllLines(Path.ChangeExtension(sFileName, extension), mUtterances.Select(u => string.Join("\t", u.Select(w => w.lTime + " " + w.sWord))));
            mSessionModified = false;
            if (On(event_t.EVENT_SAVE_SESSION_SUCCESS)) SaveSessionSuccess?.Invoke();
            return asrc.asrc_SUCCESS;
        }

        public asrc LoadSessionAsync(int lFlags, string sFileName, int lFireTextEvents)
        {
            if (!File.Exists(sFileName)) return asrc.asrc_NotFound;
            Open();
            if (!Read(sFileName))
            {
                if (On(event_t.EVENT_LOAD_SESSION_FAIL)) LoadSessionFail?.Invoke();
                return asrc.asrc_SUCCESS;
            }
            if (lFireTextEvents != 0)
                foreach (List<text_t> utterance in mUtterances)
                    RaiseText(utterance, false);
            if (On(event_t.EVENT_LOAD_SESSION_SUCCESS)) LoadSessionSuccess?.Invoke();
            return asrc.asrc_SUCCESS;
        }

        private bool Read(string sFileName)
        {
            List<List<text_t>> utterances = new List<List<text_t>>();
            string[] lines = File.ReadAllLines(sFileName);
            if (lines.Length > 0 && lines[0] != SessionHeader)
                return ReadUtteranceLines(lines);
            if (lines.Length == 0 || (lines.Length - 1) % 5 != 0) return false;
            string last = null;
            for (int i = 1; i < lines.Length; i += 5)
            {
                int time;
                if (!int.TryParse(lines[i + 2], out time)) return false;
                if (lines[i + 4] != last) utterances.Add(new List<text_t>());
                last = lines[i + 4];
                string word = lines[i].Replace("<s>", " ");
                if (word.Trim().Length == 0) continue;
                utterances[utterances.Count - 1].Add(new text_t { lTime = time, sWord = word, fPeriod = (short)(word == "." ? -1 : 0) });
            }
            return Keep(utterances);
        }

        /// <summary>A session as its voice data holds it: one line an utterance, its words as time, a space and the word, tab-separated.</summary>
        private bool ReadUtteranceLines(string[] lines)
        {
            List<List<text_t>> utterances = new List<List<text_t>>();
            foreach (string line in lines)
            {
                List<text_t> words = new List<text_t>();
                foreach (string item in line.Split(new[] { '\t' }, StringSplitOptions.RemoveEmptyEntries))
                {
                    int space = item.IndexOf(' ');
                    int time;
                    if (space < 1 || !int.TryParse(item.Substring(0, space), out time)) return false;
                    string word = item.Substring(space + 1);
                    words.Add(new text_t { lTime = time, sWord = word, fPeriod = (short)(word == "." ? -1 : 0) });
                }
                utterances.Add(words);
            }
            return Keep(utterances);
        }

        private bool Keep(List<List<text_t>> utterances)
        {
            mUtterances.Clear();
            mUtterances.AddRange(utterances.Where(u => u.Count > 0));
            mNextTime = mUtterances.Count == 0 ? WordMs : mUtterances.Last().Last().lTime + WordMs;
            mSessionModified = false;
            return true;
        }
    }
}
