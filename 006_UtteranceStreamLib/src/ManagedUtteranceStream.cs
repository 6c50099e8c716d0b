/*
 * The utterance stream written in .NET: the transcript's text, character for character as the
 * editor holds it (a line break is one CR), with what each piece of it came from. Dictation comes
 * in as utterances, one batch of recognised words, each word with its audio time in milliseconds
 * and the time of day (hhmm) of the batch. Typing adds keyboard text; typing in correction mode
 * makes the utterance it touches a correction, which GetCorrections hands to the engine. Markers,
 * fields, conflicts, time stamps and index entries are flags on the text. Save and Load keep all of
 * it in the stream's own text file, one line for each utterance and each run of text.
 */
#pragma warning disable 0067 // ReplaceText: the program asks for no replacement through the stream
namespace UtteranceStreamLib
{
    using System;
    using System.Collections.Generic;
    using System.Globalization;
    using System.IO;
    using System.Linq;
    using System.Text;

    /// <summary>
    /// Keeps the text and its origins as two parallel lists of equal length: mText holds the
    /// characters and mTokens holds, for each character, the Token it came from. Characters sharing
    /// one Token object form a run, and a run is found by reference equality, not by equal
    /// contents. Insert and Delete change both lists together. Mark gives a range tokens of its
    /// own. Every public member reads or changes these two lists, and positions are character
    /// indexes into them.
    /// </summary>
    public class ManagedUtteranceStream : UtteranceStream
    {
        /// <summary>
        /// Written as the first line of every stream file; Read throws on a file whose first line
        /// differs.
        /// </summary>
        private const string Header = "UtteranceStream 1";

        /// <summary>
        /// One recognised batch of words; tokens refer to it, and tokens of one utterance may lie
        /// apart in the text once edits split it.
        /// </summary>
        private sealed class Utterance
        {
            /// <summary>
            /// Clock time of the batch as hhmm, so 1435 is 14:35; TimeOfDay(Token) and
            /// InsertTimeStamps split it with / 100 and % 100.
            /// </summary>
            public int TimeOfDay;
            /// <summary>
            /// Smallest and largest audio time in milliseconds of the non-ignored words with a
            /// positive time, or 0 when there are none; Debug with fixing can recompute them.
            /// </summary>
            public int TimeStart;
            public int TimeEnd;
            /// <summary>Edited in correction mode since its corrections were last applied.</summary>
            public bool Corrected;
            /// <summary>
            /// Set by the indexer with STATE_APPLIED and never cleared again; GetWordsByUtterance
            /// reports it.
            /// </summary>
            public bool Applied;
            /// <summary>Its corrections were sent to the keyboard; it takes no more.</summary>
            public bool StaysKeyboard;
        }

        /// <summary>A run of text with one origin; every character of the run refers to it.</summary>
        private sealed class Token
        {
            /// <summary>
            /// Null for keyboard text, stamps and other text with no dictation behind it.
            /// </summary>
            public Utterance Utterance;
            /// <summary>
            /// Audio time of the word in milliseconds; 0 counts as untimed.
            /// </summary>
            public int Time;
            /// <summary>
            /// The words as spoken; compared with the written text by GetNextSREText.
            /// </summary>
            public string Dictated = "";
            public state_t State;
            public bool Ignore, Marker, Conflict, Field, Stamp, Translation, Rtf, IndexLabel;
            /// <summary>
            /// Id of the index entry this text belongs to, or -1 for none; IndexLabel tells the
            /// label apart from the item it points at.
            /// </summary>
            public int IndexItem = -1;

            /// <summary>
            /// Shallow copy: the copy shares the same Utterance object, so utterance flags stay
            /// common while token flags can differ.
            /// </summary>
            public Token Copy() { return (Token)MemberwiseClone(); }

            /// <summary>
            /// Only text of an utterance with a positive time and not ignored is used for time
            /// lookups and time spans.
            /// </summary>
            public bool Timed { get { return Utterance != null && !Ignore && Time > 0; } }
        }

        /// <summary>
        /// Always as long as mTokens; a CR is a single character here because input passes through
        /// Norm.
        /// </summary>
        private readonly List<char> mText = new List<char>();
        private readonly List<Token> mTokens = new List<Token>();
        /// <summary>
        /// Dictated tokens in the order they arrived, kept so DeleteLastToken can undo the most
        /// recent word still present.
        /// </summary>
        private readonly List<Token> mDictated = new List<Token>();
        /// <summary>
        /// Set by GetUtterance when asked to highlight, including to null; Modify falls back on it
        /// for a correction that touches no utterance.
        /// </summary>
        private Utterance mHighlighted;
        /// <summary>
        /// The utterance of the last character taken out by any Delete; Modify uses it before the
        /// highlighted one.
        /// </summary>
        private Utterance mLastDeleted;

        public ManagedUtteranceStream()
        {
            // Both fallbacks start on, so typing a correction where no utterance is near still
            // attaches to one when possible.
            UseLastDeletedUtterance = true;
            UseLastHighlightedUtterance = true;
        }

        public event _IUtteranceStreamEvents_ToKeyboardColorEventHandler ToKeyboardColor;
        public event _IUtteranceStreamEvents_ToCorrectionColorEventHandler ToCorrectionColor;
        public event _IUtteranceStreamEvents_TimeStampEventHandler TimeStamp;
        public event _IUtteranceStreamEvents_OriginalTextRequestEventHandler OriginalTextRequest;
        public event _IUtteranceStreamEvents_QEventHandler Q;
        public event _IUtteranceStreamEvents_ResolveConflictEventHandler ResolveConflict_Event;
        public event _IUtteranceStreamEvents_ReplaceTextEventHandler ReplaceText;
        public event _IUtteranceStreamEvents_PageNumberRequestEventHandler PageNumberRequest;
        public event _IUtteranceStreamEvents_UpdatePageNumberEventHandler UpdatePageNumber;

        public bool LogState { get; set; }
        public bool IsDragon { get; set; }
        public bool TimeStampsAllowsBadStreams { get; set; }
        public bool UseLastHighlightedUtterance { get; set; }
        public bool UseLastDeletedUtterance { get; set; }

        public int Length { get { return mText.Count; } }

        /// <summary>
        /// True for an empty-free text ending in CR or LF; LF can only appear if it came in without
        /// a preceding CR.
        /// </summary>
        public bool EndsInNewLine { get { return mText.Count > 0 && (mText[mText.Count - 1] == '\r' || mText[mText.Count - 1] == '\n'); } }

        public int DurationInMinutes
        {
            // Last timed word's time in whole minutes, rounded up by adding one: a largest time of
            // 125000 ms gives 125000 / 60000 = 2, plus 1, which is 3; 0 when nothing is timed.
            get { return mTokens.Any(t => t.Timed) ? mTokens.Where(t => t.Timed).Max(t => t.Time) / 60000 + 1 : 0; }
        }

        /// <summary>Every word lies in its utterance's time span, and utterances follow in time.</summary>
        public bool IsCorrectableFlag
        {
            get
            {
                // Holds the start time of the previous utterance in text order, so each utterance
                // must start no earlier than the one before it.
                int last = int.MinValue;
                foreach (Span s in UtteranceSpans())
                {
                    Utterance u = s.Utterance;
                    if (u.TimeStart > u.TimeEnd || u.TimeStart < last) return false;
                    // Only words of this utterance inside its span are checked; other text lying
                    // between its pieces is not counted.
                    if (Runs(s.Start, s.End - s.Start).Any(r => r.Token.Utterance == u && r.Token.Timed && (r.Token.Time < u.TimeStart || r.Token.Time > u.TimeEnd))) return false;
                    last = u.TimeStart;
                }
                return true;
            }
        }

        /// <summary>
        /// Setting the state of the position's utterance; a position with no utterance (or past the
        /// end, via the character before) changes only that character's Token, which also changes
        /// every character that shares it.
        /// </summary>
        public state_t this[int iPosition]
        {
            set
            {
                Utterance u = UtteranceAt(iPosition);
                if (u == null)
                {
                    if (iPosition >= 0 && iPosition < Length) mTokens[iPosition].State = value;
                    return;
                }
                // Runs are listed first because changing states during a lazy enumeration is not
                // needed; each run of the utterance is visited once.
                foreach (Run r in Runs(0, Length).Where(r => r.Token.Utterance == u).ToList())
                {
                    // Applying or moving to the keyboard only touches text that is a correction
                    // now; other values overwrite every run of the utterance.
                    if (value == state_t.STATE_APPLIED || value == state_t.STATE_KEYBOARD)
                    {
                        if (r.Token.State != state_t.STATE_CORRECTION) continue;
                        r.Token.State = value;
                        if (value == state_t.STATE_KEYBOARD) ToKeyboardColor?.Invoke(r.Start, r.Length);
                    }
                    else
                        r.Token.State = value;
                }
                // Applied and StaysKeyboard accumulate with |=, so once set they stay set;
                // Corrected is cleared whatever the value.
                u.Corrected = false;
                u.Applied |= value == state_t.STATE_APPLIED;
                u.StaysKeyboard |= value == state_t.STATE_KEYBOARD;
            }
        }

        #region Text and its pieces

        private struct Run
        {
            public int Start;
            public int Length;
            public Token Token;
        }

        private struct Span
        {
            public int Start;
            public int End;
            public Utterance Utterance;
        }

        /// <summary>
        /// Turns CRLF into one CR so lengths match the editor's positions; a lone LF is kept.
        /// </summary>
        private static string Norm(string s) { return (s ?? "").Replace("\r\n", "\r"); }

        private string TextOf(int start, int length) { return new string(mText.GetRange(start, length).ToArray()); }

        /// <summary>
        /// Allows start == Length with length 0, so the end of the text is a valid point to insert
        /// at.
        /// </summary>
        private bool InRange(int start, int length) { return start >= 0 && length >= 0 && start + length <= Length; }

        private Token TokenAt(int pos) { return pos >= 0 && pos < Length ? mTokens[pos] : null; }

        /// <summary>The runs of one token each that lie in, or reach into, start to start+length.</summary>
        private IEnumerable<Run> Runs(int start, int length)
        {
            // A zero length counts as one, so a caret position still yields the run it sits in.
            // The start is walked back to the first character of its run, so the first Run can
            // begin before start.
            int end = Math.Min(Length, start + Math.Max(length, 1));
            int i = Math.Max(0, start);
            while (i > 0 && i < Length && mTokens[i - 1] == mTokens[i]) i--;
            // Example: tokens A A B B B and start 3, length 1 walks back to 2 and yields the run
            // of B from 2 with length 3.
            while (i < end)
            {
                int j = i;
                while (j < Length && mTokens[j] == mTokens[i]) j++;
                yield return new Run { Start = i, Length = j - i, Token = mTokens[i] };
                i = j;
            }
        }

        /// <summary>
        /// Throws when pos is outside the text, as Runs then yields nothing; callers check with
        /// TokenAt first.
        /// </summary>
        private Run RunAt(int pos) { return Runs(pos, 1).First(); }

        /// <summary>Each utterance with text, from its first character to its last, in text order.</summary>
        private List<Span> UtteranceSpans()
        {
            // One span per utterance in order of its first character; an utterance split by other
            // text still gets one span from its first to its last character.
            List<Span> spans = new List<Span>();
            Dictionary<Utterance, int> index = new Dictionary<Utterance, int>();
            for (int i = 0; i < Length; i++)
            {
                Utterance u = mTokens[i].Utterance;
                if (u == null) continue;
                int n;
                if (index.TryGetValue(u, out n))
                    spans[n] = new Span { Start = spans[n].Start, End = i + 1, Utterance = u };
                else
                {
                    index[u] = spans.Count;
                    spans.Add(new Span { Start = i, End = i + 1, Utterance = u });
                }
            }
            return spans;
        }

        /// <summary>
        /// Throws if the utterance has no text left; callers pass utterances found in the text.
        /// </summary>
        private Span SpanOf(Utterance u) { return UtteranceSpans().First(s => s.Utterance == u); }

        private Utterance UtteranceAt(int pos)
        {
            // A caret just after the last character still finds the utterance before it.
            Token t = TokenAt(pos) ?? TokenAt(pos - 1);
            return t == null ? null : t.Utterance;
        }

        /// <summary>The utterance of the text at pos or, failing that, of the text just before it.</summary>
        private Utterance UtteranceNear(int pos, int length)
        {
            // With a selection the first selected character is tried first; then the character
            // before and the character after the range, in that order.
            Token t = length > 0 ? TokenAt(pos) : null;
            if (t != null && t.Utterance != null) return t.Utterance;
            foreach (Token n in new[] { TokenAt(pos - 1), TokenAt(pos + length) })
                if (n != null && n.Utterance != null) return n.Utterance;
            return null;
        }

        private void Insert(int pos, string text, Token token)
        {
            // The whole inserted text refers to one token, so it forms a single run; inserting
            // inside a run splits it into two runs of the same token.
            mText.InsertRange(pos, text);
            mTokens.InsertRange(pos, Enumerable.Repeat(token, text.Length));
        }

        /// <summary>Removes text; in correction mode the dictation it takes away corrects its utterance.</summary>
        private void Delete(int start, int length, bool fCorrection)
        {
            // Every dictated character removed updates mLastDeleted, so it ends as the utterance
            // of the last such character in the range.
            for (int i = start; i < start + length; i++)
            {
                Utterance u = mTokens[i].Utterance;
                if (u == null) continue;
                mLastDeleted = u;
                // Utterances sent to the keyboard are never marked corrected again.
                if (fCorrection && !u.StaysKeyboard) u.Corrected = true;
            }
            mText.RemoveRange(start, length);
            mTokens.RemoveRange(start, length);
        }

        /// <summary>Gives start to start+length tokens of their own and applies change to them.</summary>
        private void Mark(int start, int length, Action<Token> change)
        {
            // One copy per distinct old token, so separate runs inside the range stay separate,
            // while the range no longer shares tokens with text outside it; callers keep the range
            // inside the text.
            Dictionary<Token, Token> copies = new Dictionary<Token, Token>();
            for (int i = start; i < start + length; i++)
            {
                Token copy;
                if (!copies.TryGetValue(mTokens[i], out copy))
                {
                    copies[mTokens[i]] = copy = mTokens[i].Copy();
                    change(copy);
                }
                mTokens[i] = copy;
            }
        }

        /// <summary>
        /// Text of the utterance as it now reads, used as the corrected text sent to the engine.
        /// </summary>
        private string UtteranceText(Utterance u)
        {
            Span s = SpanOf(u);
            StringBuilder text = new StringBuilder();
            foreach (Run r in Runs(s.Start, s.End - s.Start))
                if (r.Token.Utterance == u && !r.Token.Ignore && !r.Token.Marker && !r.Token.Stamp)
                    text.Append(TextOf(r.Start, r.Length));
            // Line breaks become spaces so the correction reads as one line; other text lying
            // inside the span but not of this utterance is skipped above.
            return text.ToString().Replace('\r', ' ');
        }

        #endregion

        #region Dictation and edits

        /// <summary>
        /// Fails on no array, a count above its size, or a position outside 0 to Length; zero words
        /// still returns true.
        /// </summary>
        public bool AppendFromDictation(int iTimeOfDay, int iPosition, bool fOverwrite, ref Array StreamTextArray, int lTextArrayLength)
        {
            if (StreamTextArray == null || lTextArrayLength > StreamTextArray.Length || !InRange(iPosition, 0)) return false;
            stream_text_t[] items = StreamTextArray.Cast<stream_text_t>().Take(lTextArrayLength).ToArray();
            Utterance u = new Utterance { TimeOfDay = iTimeOfDay };
            // Ignored words and words with time 0 do not widen the utterance's time span.
            int[] times = items.Where(w => w.fIgnore == 0 && w.lTime > 0).Select(w => w.lTime).ToArray();
            u.TimeStart = times.Length > 0 ? times.Min() : 0;
            u.TimeEnd = times.Length > 0 ? times.Max() : 0;
            if (fOverwrite)
                Delete(iPosition, Math.Min(items.Sum(w => Norm(w.sTranslated).Length), Length - iPosition), false);
            int pos = iPosition;
            foreach (stream_text_t w in items)
            {
                string text = Norm(w.sTranslated);
                // A word that translates to nothing is neither inserted nor remembered for
                // DeleteLastToken.
                if (text.Length == 0) continue;
                Token token = new Token
                {
                    Utterance = u, Time = w.lTime, Dictated = w.sDictated ?? "", State = state_t.STATE_DICTATION,
                    Ignore = w.fIgnore != 0, Marker = w.fIsMarkerOrSpeaker != 0, Conflict = w.fIsConflicts != 0,
                    Translation = w.fTranslation != 0, Rtf = w.fIsRTF != 0
                };
                // Each word gets its own token and so its own run, even when words share an
                // utterance.
                Insert(pos, text, token);
                mDictated.Add(token);
                pos += text.Length;
            }
            return true;
        }

        /// <summary>
        /// Replaces the selection (or, overwriting with no selection, as many characters as the new
        /// text) with new text of one token.
        /// </summary>
        public bool Modify(string sText, string sDictated, bool fOverwrite, int iSelectionLength, int iPosition, state_t newState, bool fIgnore, bool fIsMarkerOrSpeaker)
        {
            if (!InRange(iPosition, iSelectionLength)) return false;
            string text = Norm(sText);
            // Example: overwriting "cat" at position 5 with no selection removes 3 characters from
            // 5, or fewer if the text ends first.
            int remove = fOverwrite && iSelectionLength == 0 ? Math.Min(text.Length, Length - iPosition) : iSelectionLength;
            bool fCorrection = newState == state_t.STATE_CORRECTION;
            // Only corrections are tied to an utterance; keyboard text and other states get none.
            Utterance u = fCorrection ? UtteranceNear(iPosition, remove) : null;
            // mLastDeleted is read before this call's Delete, so it comes from an earlier edit.
            if (u == null && fCorrection && UseLastDeletedUtterance) u = mLastDeleted;
            if (u == null && fCorrection && UseLastHighlightedUtterance) u = mHighlighted;
            // New text stays a field only if every removed character was in a field; inserting
            // with no removal never makes a field.
            bool fField = remove > 0 && Runs(iPosition, remove).All(r => r.Token.Field);
            Delete(iPosition, remove, fCorrection);
            if (text.Length > 0)
                Insert(iPosition, text, new Token { Utterance = u, State = newState, Dictated = sDictated ?? "", Ignore = fIgnore, Marker = fIsMarkerOrSpeaker, Field = fField });
            // Runs even when nothing was inserted, so a correction made only by deleting still
            // marks its utterance.
            if (u != null && !u.StaysKeyboard) u.Corrected = true;
            return true;
        }

        public bool Remove(int iStart, int iLength, bool fKeyboardEdit, bool fIgnore, string sExpected)
        {
            if (!InRange(iStart, iLength)) return false;
            // The text must match exactly after CRLF becomes CR; an empty expectation skips the
            // check.
            if (!string.IsNullOrEmpty(sExpected) && Norm(sExpected) != TextOf(iStart, iLength)) return false;
            // A keyboard edit removes without correcting; any other removal counts as a
            // correction.
            Delete(iStart, iLength, !fKeyboardEdit);
            return true;
        }

        /// <summary>Removes trailing spaces that the editor trimmed from a word.</summary>
        public bool TokenTrimRight(int iPosition, int iLength)
        {
            // Refuses if any character in the range is not a plain space.
            if (!InRange(iPosition, iLength) || mText.Skip(iPosition).Take(iLength).Any(c => c != ' ')) return false;
            Delete(iPosition, iLength, false);
            return true;
        }

        /// <summary>Takes the last dictated word still in the text out of it.</summary>
        public void DeleteLastToken(out int iStart, out int iLength)
        {
            iStart = Length;
            iLength = 0;
            // Tokens already removed or replaced by Mark copies are no longer found and are
            // skipped; if none is left, the outputs stay Length and 0.
            while (mDictated.Count > 0)
            {
                Token last = mDictated[mDictated.Count - 1];
                mDictated.RemoveAt(mDictated.Count - 1);
                int at = mTokens.IndexOf(last);
                if (at < 0) continue;
                // Only the first run of the token is taken if an insert had split it.
                Run r = RunAt(at);
                iStart = r.Start;
                iLength = r.Length;
                Delete(r.Start, r.Length, false);
                return;
            }
        }

        public string GetCharacter(int lPosition)
        {
            return lPosition >= 0 && lPosition < Length ? mText[lPosition].ToString() : "";
        }

        public bool IsTokenStart(int iPosition)
        {
            // A token start is where the character's token object differs from the one before it.
            return iPosition >= 0 && iPosition < Length && (iPosition == 0 || mTokens[iPosition - 1] != mTokens[iPosition]);
        }

        public string CurrentWord(int iPosition)
        {
            // Clamped into the text; CR counts as whitespace, so a word never crosses a line
            // break, and a position between spaces gives an empty string.
            int start = Math.Min(Math.Max(iPosition, 0), Length), end = start;
            while (start > 0 && !char.IsWhiteSpace(mText[start - 1])) start--;
            while (end < Length && !char.IsWhiteSpace(mText[end])) end++;
            return TextOf(start, end - start);
        }

        /// <summary>
        /// Widens the selection to cover every translated run it touches: selecting 12 to 14 inside
        /// a translated run from 10 to 20 gives start 10, length 10.
        /// </summary>
        public bool WithinTraslatedToken(int iPosition, int iLength, out int iNewStart, out int iNewLength)
        {
            iNewStart = iPosition;
            iNewLength = iLength;
            if (!InRange(iPosition, iLength) || Length == 0) return false;
            // With length 0 this includes the run at iPosition, so a caret inside a translation
            // counts.
            List<Run> runs = Runs(iPosition, iLength).Where(r => r.Token.Translation).ToList();
            if (runs.Count == 0) return false;
            iNewStart = Math.Min(iPosition, runs[0].Start);
            iNewLength = Math.Max(iPosition + iLength, runs.Last().Start + runs.Last().Length) - iNewStart;
            return true;
        }

        /// <summary>The next text, from iPosition on, that the editor wrote otherwise than it was said.</summary>
        public bool GetNextSREText(int iPosition, out int iTextStart, out int iTextLength, out string sDictated)
        {
            // A run must start at or after iPosition, so one already begun before it is skipped.
            foreach (Run r in Runs(Math.Max(iPosition, 0), Length))
                if (r.Start >= iPosition && r.Token.Dictated.Length > 0 && !r.Token.Ignore && !r.Token.Marker
                    && r.Token.Dictated != TextOf(r.Start, r.Length).Trim())
                {
                    iTextStart = r.Start;
                    iTextLength = r.Length;
                    sDictated = r.Token.Dictated;
                    return true;
                }
            iTextStart = iTextLength = 0;
            sDictated = "";
            return false;
        }

        #endregion

        #region Utterances and times

        public void GetUtterance(int iPosition, bool fHighlighted, out int iStart, out int iLength, out int iStartTime, out int iEndTime)
        {
            Utterance u = UtteranceAt(iPosition);
            // Asking with fHighlighted where there is no utterance clears the highlight.
            if (fHighlighted) mHighlighted = u;
            if (u == null)
            {
                iStart = iPosition;
                // With no utterance the result is an empty range at the asked position and zero
                // times.
                iLength = iStartTime = iEndTime = 0;
                return;
            }
            Span s = SpanOf(u);
            iStart = s.Start;
            iLength = s.End - s.Start;
            iStartTime = u.TimeStart;
            iEndTime = u.TimeEnd;
        }

        public bool IsInHighlightedUterance(int iPosition)
        {
            // An utterance whose text has all gone no longer counts as highlighted.
            if (mHighlighted == null || !UtteranceSpans().Any(s => s.Utterance == mHighlighted)) return false;
            Span s = SpanOf(mHighlighted);
            return iPosition >= s.Start && iPosition < s.End;
        }

        public bool IsBetweenHighlightedAndNextUtterance(int iPosition)
        {
            if (mHighlighted == null || !UtteranceSpans().Any(s => s.Utterance == mHighlighted)) return false;
            Span h = SpanOf(mHighlighted);
            if (iPosition < h.End) return false;
            // True only when every character from the end of the highlighted utterance up to the
            // position (clipped to the last character) has no utterance; a position inside the
            // highlighted one gives false.
            for (int i = h.End; i <= Math.Min(iPosition, Length - 1); i++)
                if (mTokens[i].Utterance != null) return false;
            return true;
        }

        public bool IsUtteranceStart(int iPosition) { return UtteranceSpans().Any(s => s.Start == iPosition); }

        public int NextUtteranceStart(int iCurrentPosition, bool fForward)
        {
            List<int> starts = UtteranceSpans().Select(s => s.Start).ToList();
            int next = fForward ? starts.Where(p => p > iCurrentPosition).DefaultIfEmpty(-1).Min() : starts.Where(p => p < iCurrentPosition).DefaultIfEmpty(-1).Max();
            // With no utterance start in that direction the position is returned unchanged.
            return next < 0 ? iCurrentPosition : next;
        }

        /// <summary>
        /// fError is set only for a selection inside the text, to whether any touched run is a
        /// conflict.
        /// </summary>
        public bool SelectionCrossesUtterances(ref bool fError, int iStart, int iLength)
        {
            if (!InRange(iStart, iLength)) return false;
            // Drops a run that only starts at the selection's end, which Runs adds for an empty
            // selection.
            List<Run> runs = Runs(iStart, iLength).Where(r => r.Start < iStart + iLength).ToList();
            fError = runs.Any(r => r.Token.Conflict);
            // Keyboard text without an utterance does not count as a second utterance.
            return runs.Select(r => r.Token.Utterance).Where(u => u != null).Distinct().Count() > 1;
        }

        /// <summary>The timed word at iPosition or the nearest one before it.</summary>
        private Token TimedTokenAt(int iPosition)
        {
            // Clamped to the last character, so positions past the end use the last timed word.
            for (int i = Math.Min(iPosition, Length - 1); i >= 0; i--)
                if (mTokens[i].Timed) return mTokens[i];
            return null;
        }

        public int PositionToTime(int iPosition)
        {
            Token t = TimedTokenAt(iPosition);
            return t == null ? 0 : t.Time;
        }

        /// <summary>The utterance's time of day plus how far into it the word was said.</summary>
        private static TimeSpan TimeOfDay(Token t)
        {
            // Example: time of day 1435, utterance start 5000 ms and word time 65000 ms gives
            // 14:35:00 plus 60 s, which is 14:36:00.
            return new TimeSpan(t.Utterance.TimeOfDay / 100, t.Utterance.TimeOfDay % 100, 0) + TimeSpan.FromMilliseconds(t.Time - t.Utterance.TimeStart);
        }

        public string PositionToTimeOfDayString(int iPosition)
        {
            Token t = TimedTokenAt(iPosition);
            return t == null ? "" : TimeOfDay(t).ToString(@"hh\:mm\:ss");
        }

        public int TimeToPosition(int iHours, int iMinutes, int iSeconds)
        {
            TimeSpan wanted = new TimeSpan(iHours, iMinutes, iSeconds);
            for (int i = 0; i < Length; i++)
                if (mTokens[i].Timed && TimeOfDay(mTokens[i]) >= wanted) return i;
            return Length;
        }

        public void SelectionToTimeRange(int iStart, int iLength, ref int iTimeStart, ref int iTimeEnd)
        {
            // Uses the timed runs that start inside the selection, or at its position when it is
            // empty.
            List<Token> timed = Runs(iStart, iLength).Where(r => r.Token.Timed && r.Start < iStart + Math.Max(iLength, 1)).Select(r => r.Token).ToList();
            if (timed.Count == 0)
            {
                // With no timed word, both ends are the time of the nearest timed word before the
                // start.
                iTimeStart = iTimeEnd = PositionToTime(iStart);
                return;
            }
            Token last = timed.Last();
            iTimeStart = timed.Min(t => t.Time);
            // Measured from the last character of the last timed token, so the end is where that
            // word's text ends.
            int end = mTokens.LastIndexOf(last) + 1;
            Token next = mTokens.Skip(end).FirstOrDefault(t => t.Timed && t.Utterance == last.Utterance);
            // The end is the start time of the utterance's next word, so the last word's sound is
            // included; for the utterance's final word it is its own time or the utterance end,
            // whichever is later.
            iTimeEnd = next != null ? next.Time : Math.Max(last.Time, last.Utterance.TimeEnd);
        }

        public void TimeRangeToSelection(int iStartTime, int iEndTime, out int iStart, out int iLength)
        {
            // The selection runs from the first to the last timed character whose time lies in the
            // range, including everything between them.
            int first = mTokens.FindIndex(t => t.Timed && t.Time >= iStartTime && t.Time <= iEndTime);
            if (first < 0)
            {
                // When no word falls in the range, the caret goes to the first word said after it,
                // or to the end of the text.
                iStart = mTokens.FindIndex(t => t.Timed && t.Time > iEndTime);
                if (iStart < 0) iStart = Length;
                iLength = 0;
                return;
            }
            int last = mTokens.FindLastIndex(t => t.Timed && t.Time >= iStartTime && t.Time <= iEndTime);
            iStart = first;
            iLength = last - first + 1;
        }

        public bool GetWordsByUtterance(int iIndex, out state_t pState, out int iStartTime, out int iEndTime, out Array words)
        {
            // The index counts utterances in text order, as UtteranceSpans returns them.
            List<Span> spans = UtteranceSpans();
            if (iIndex < 0 || iIndex >= spans.Count)
            {
                pState = state_t.STATE_NONE;
                iStartTime = iEndTime = 0;
                words = new stream_text_t[0];
                return false;
            }
            Utterance u = spans[iIndex].Utterance;
            // Precedence: sent to the keyboard, then applied, then corrected, else plain
            // dictation.
            pState = u.StaysKeyboard ? state_t.STATE_KEYBOARD : u.Applied ? state_t.STATE_APPLIED : u.Corrected ? state_t.STATE_CORRECTION : state_t.STATE_DICTATION;
            iStartTime = u.TimeStart;
            iEndTime = u.TimeEnd;
            // One word per run of this utterance inside its span; each flag is returned as -1 for
            // true and 0 for false.
            words = Runs(spans[iIndex].Start, spans[iIndex].End - spans[iIndex].Start).Where(r => r.Token.Utterance == u).Select(r => new stream_text_t
            {
                lTime = r.Token.Time, sTranslated = TextOf(r.Start, r.Length), sDictated = r.Token.Dictated,
                fIgnore = (short)(r.Token.Ignore ? -1 : 0), fIsMarkerOrSpeaker = (short)(r.Token.Marker ? -1 : 0),
                fIsConflicts = (short)(r.Token.Conflict ? -1 : 0), fTranslation = (short)(r.Token.Translation ? -1 : 0), fIsRTF = (short)(r.Token.Rtf ? -1 : 0)
            }).ToArray();
            return true;
        }

        /// <summary>Corrected words in each minute of the audio, for as many minutes as asked.</summary>
        public bool CorrectedWordsPerMinute(int iMinuteCount, ref Array plMinuteArray)
        {
            if (iMinuteCount < 0) return false;
            int[] minutes = new int[iMinuteCount];
            foreach (Run r in Runs(0, Length))
            {
                Token t = r.Token;
                if (t.Utterance == null || (t.State != state_t.STATE_CORRECTION && t.State != state_t.STATE_APPLIED)) continue;
                // Untimed text falls in its utterance's start minute; minutes at or beyond
                // iMinuteCount are dropped, and words are counted by splitting on whitespace.
                int minute = (t.Time > 0 ? t.Time : t.Utterance.TimeStart) / 60000;
                if (minute < iMinuteCount)
                    minutes[minute] += TextOf(r.Start, r.Length).Split((char[])null, StringSplitOptions.RemoveEmptyEntries).Length;
            }
            plMinuteArray = minutes;
            return true;
        }

        #endregion

        #region Corrections

        private correction_t CorrectionOf(Utterance u, bool fForceLowerCase)
        {
            // The correction starts where the utterance's first character now lies and covers its
            // whole time span.
            string text = UtteranceText(u);
            return new correction_t
            {
                lCorrectionStart = SpanOf(u).Start, lTimeStart = u.TimeStart, lTimeStop = u.TimeEnd,
                sCorrectedText = fForceLowerCase ? text.ToLower() : text
            };
        }

        /// <summary>
        /// The corrected utterances, each with its text as it stands now; one that reads as the
        /// engine heard it (OriginalTextRequest) is no correction.
        /// </summary>
        public bool GetCorrections(ref Array CorrectionsArray, bool fForceLowerCase, ref bool fError)
        {
            List<correction_t> corrections = new List<correction_t>();
            foreach (Span s in UtteranceSpans().Where(s => s.Utterance.Corrected))
            {
                correction_t c = CorrectionOf(s.Utterance, fForceLowerCase);
                string original = "";
                OriginalTextRequest?.Invoke(c.lTimeStart, c.lTimeStop, ref original);
                // When the handler returns the same text, compared trimmed and ignoring case, the
                // utterance counts as unchanged and is left out; with no handler or an empty
                // answer it is kept.
                if (!string.IsNullOrEmpty(original) && string.Equals(original.Trim(), c.sCorrectedText.Trim(), StringComparison.OrdinalIgnoreCase)) continue;
                corrections.Add(c);
            }
            CorrectionsArray = corrections.ToArray();
            // Always false; the return value tells whether there is any correction.
            fError = false;
            return corrections.Count > 0;
        }

        public bool GetCorrection(int iPosition, ref correction_t Correction)
        {
            Utterance u = UtteranceAt(iPosition);
            // Unlike GetCorrections, no comparison with the engine's text is made here.
            if (u == null || !u.Corrected) return false;
            Correction = CorrectionOf(u, false);
            return true;
        }

        /// <summary>The utterance that the text at iPosition (or just before it) belongs to or stands beside.</summary>
        private Utterance UtteranceOfRun(int iPosition)
        {
            // Uses the character at the position or, at the end of a run, the one before it.
            int at = TokenAt(iPosition) != null ? iPosition : iPosition - 1;
            if (TokenAt(at) == null) return null;
            Run r = RunAt(at);
            return UtteranceNear(r.Start, r.Length);
        }

        public bool CanToggle(int iPosition)
        {
            Utterance u = UtteranceOfRun(iPosition);
            return u != null && !u.StaysKeyboard;
        }

        public toggle_correction_result ToggleCorrection(int iPosition)
        {
            // The position's own character first, else the one before, as for a caret just after a
            // word.
            int at = TokenAt(iPosition) != null ? iPosition : iPosition - 1;
            Token t = TokenAt(at);
            if (t == null || (t.State != state_t.STATE_CORRECTION && t.State != state_t.STATE_KEYBOARD)) return toggle_correction_result.tcNotACorrection;
            Run r = RunAt(at);
            if (t.State == state_t.STATE_CORRECTION)
            {
                // Changing the token's state recolours every character that shares it, which is
                // why the whole run is reported.
                t.State = state_t.STATE_KEYBOARD;
                ToKeyboardColor?.Invoke(r.Start, r.Length);
                return toggle_correction_result.tcSuccess;
            }
            // Keyboard text without an utterance borrows one from its neighbours, as in
            // UtteranceOfRun.
            Utterance u = t.Utterance ?? UtteranceNear(r.Start, r.Length);
            if (u == null) return toggle_correction_result.tcNotACorrection;
            if (u.StaysKeyboard) return toggle_correction_result.tcStaysKeyboard;
            t.State = state_t.STATE_CORRECTION;
            // The token is tied to the utterance so later corrections and spans include it.
            t.Utterance = u;
            u.Corrected = true;
            Array ranges = new[] { new range_t { lStart = r.Start, lLength = r.Length } };
            ToCorrectionColor?.Invoke(ref ranges);
            return toggle_correction_result.tcSuccess;
        }

        public state_t GetState(int iPosition)
        {
            Token t = TokenAt(iPosition) ?? TokenAt(iPosition - 1);
            return t == null ? state_t.STATE_NONE : t.State;
        }

        /// <summary>The ranges of dictated, corrected and applied text, each range as long as it runs.</summary>
        public void Recolor(ref Array DictationRangeArray, ref Array CorrectionRangeArray, ref Array AppliedRangeArray)
        {
            Dictionary<state_t, List<range_t>> ranges = new[] { state_t.STATE_DICTATION, state_t.STATE_CORRECTION, state_t.STATE_APPLIED }.ToDictionary(s => s, s => new List<range_t>());
            // Ranges follow the state of each character, so adjacent runs of one state merge:
            // states D D C C C D give dictation 0 to 2, correction 2 to 5, dictation 5 to 6;
            // keyboard and other states are left out.
            for (int i = 0; i < Length; )
            {
                int j = i;
                while (j < Length && mTokens[j].State == mTokens[i].State) j++;
                List<range_t> list;
                if (ranges.TryGetValue(mTokens[i].State, out list)) list.Add(new range_t { lStart = i, lLength = j - i });
                i = j;
            }
            DictationRangeArray = ranges[state_t.STATE_DICTATION].ToArray();
            CorrectionRangeArray = ranges[state_t.STATE_CORRECTION].ToArray();
            AppliedRangeArray = ranges[state_t.STATE_APPLIED].ToArray();
        }

        #endregion

        #region Markers, fields, conflicts, time stamps, indexes

        /// <summary>
        /// Only the character's own token counts; no fallback to the character before.
        /// </summary>
        public bool IsMarkerOrSpeaker(int lPosition) { Token t = TokenAt(lPosition); return t != null && t.Marker; }

        public bool GetNextMarker(ref int iPosition, out int iMarkerStart, out int iMarkerLength, out string sDictated)
        {
            int from = iPosition;
            // A marker must start at or after the position; iPosition moves past the one found, so
            // repeated calls walk through the markers.
            foreach (Run r in Runs(Math.Max(from, 0), Length).Where(r => r.Token.Marker && r.Start >= from))
            {
                iMarkerStart = r.Start;
                iMarkerLength = r.Length;
                // Falls back to the written text when nothing was said.
                sDictated = r.Token.Dictated.Length > 0 ? r.Token.Dictated : TextOf(r.Start, r.Length);
                iPosition = r.Start + r.Length;
                return true;
            }
            iMarkerStart = iMarkerLength = 0;
            sDictated = "";
            return false;
        }

        public marker_t GetMarkerTypeBefore(int iCharacterAfterStart, out int iMarkerPosition)
        {
            // The last marker starting before the position decides; its trimmed text is tested for
            // Q first, then A, then a trailing colon.
            Run[] before = Runs(0, Math.Min(iCharacterAfterStart, Length)).Where(r => r.Token.Marker && r.Start < iCharacterAfterStart).ToArray();
            iMarkerPosition = -1;
            if (before.Length == 0) return marker_t.MARKER_NONE;
            Run m = before.Last();
            iMarkerPosition = m.Start;
            string text = TextOf(m.Start, m.Length).Trim();
            return text.StartsWith("Q") ? marker_t.MARKER_QUESTION : text.StartsWith("A") ? marker_t.MARKER_ANSWER
                : text.EndsWith(":") ? marker_t.MARKER_SPEAKER : marker_t.MARKER_OTHER;
        }

        /// <summary>Hands each question marker, in order, to the Q handler to be numbered.</summary>
        public void RenumberQs()
        {
            // The question tokens are collected first and located again by IndexOf, since the Q
            // handler may change text and shift positions between calls.
            List<Token> questions = Runs(0, Length).Where(r => r.Token.Marker && TextOf(r.Start, r.Length).TrimStart().StartsWith("Q")).Select(r => r.Token).ToList();
            foreach (Token q in questions)
            {
                int at = mTokens.IndexOf(q);
                if (at < 0) continue;
                Run r = RunAt(at);
                Q?.Invoke(r.Start, r.Length);
            }
        }

        /// <summary>Makes the "^^^" at iPosition, which the editor shows as one space, a field.</summary>
        public void CreateField(int iPosition)
        {
            if (!InRange(iPosition, 1)) return;
            // The three characters become one space carrying a copy of the first one's token; any
            // other text only has its one character marked.
            if (InRange(iPosition, 3) && TextOf(iPosition, 3) == "^^^")
            {
                Token field = mTokens[iPosition].Copy();
                Delete(iPosition, 3, false);
                Insert(iPosition, " ", field);
            }
            Mark(iPosition, 1, t => t.Field = true);
        }

        private List<Run> FieldSpans()
        {
            List<Run> fields = new List<Run>();
            // Fields are found by flag, not by token, so adjacent field runs make one field; the
            // found runs carry no token.
            for (int i = 0; i < Length; i++)
            {
                if (!mTokens[i].Field) continue;
                int j = i;
                while (j < Length && mTokens[j].Field) j++;
                fields.Add(new Run { Start = i, Length = j - i });
                // The for loop's increment then skips j, which is already known not to be a field
                // or is the end.
                i = j;
            }
            return fields;
        }

        public bool HasFields() { return mTokens.Any(t => t.Field); }

        public bool isField(int iPosition, out int iFieldStart, out int iFieldLength)
        {
            // No field at the position gives the default run, of length 0, so the result is false
            // with both outputs 0.
            Run f = FieldSpans().FirstOrDefault(r => iPosition >= r.Start && iPosition < r.Start + r.Length);
            iFieldStart = f.Start;
            iFieldLength = f.Length;
            return f.Length > 0;
        }

        public bool NextField(int iPosition, bool fForward, out int iStart, out int iLength)
        {
            List<Run> fields = FieldSpans();
            Run current = fields.FirstOrDefault(r => iPosition >= r.Start && iPosition < r.Start + r.Length);
            // Forward looks for a field starting after the current field or at the position;
            // backward looks for the last one ending at or before them.
            Run next = fForward
                ? fields.FirstOrDefault(r => current.Length > 0 ? r.Start >= current.Start + current.Length : r.Start >= iPosition)
                : fields.LastOrDefault(r => r.Start + r.Length <= (current.Length > 0 ? current.Start : iPosition));
            iStart = next.Start;
            iLength = next.Length;
            return next.Length > 0;
        }

        public string GetFieldText(int iPosition)
        {
            int start, length;
            return isField(iPosition, out start, out length) ? TextOf(start, length) : "";
        }

        public bool IsConflicts(int iPosition, ref int iStart, ref int iLength)
        {
            // Prefers the character at the position if it is a conflict, else tests the character
            // before.
            int at = TokenAt(iPosition) != null && TokenAt(iPosition).Conflict ? iPosition : iPosition - 1;
            if (TokenAt(at) == null || !TokenAt(at).Conflict) return false;
            Run r = RunAt(at);
            iStart = r.Start;
            iLength = r.Length;
            return true;
        }

        public bool GetNextConflict(ref int iPosition, ref int iLength)
        {
            int from = iPosition;
            // Runs must start after the position, so passing the start of the last conflict found
            // moves to the next one.
            foreach (Run r in Runs(Math.Max(from, 0), Length).Where(r => r.Token.Conflict && r.Start > from))
            {
                iPosition = r.Start;
                iLength = r.Length;
                return true;
            }
            return false;
        }

        /// <summary>The span of a conflict "[first|second|...]" within its run, and its choices.</summary>
        private string[] Choices(Run conflict, out int start, out int length)
        {
            string text = TextOf(conflict.Start, conflict.Length);
            // Without an opening bracket the span starts at the beginning of the run.
            int open = Math.Max(0, text.IndexOfAny(new[] { '[', '(' }));
            int close = text.LastIndexOfAny(new[] { ']', ')' });
            // Without a closing bracket after it, the span ends at the last non-space character:
            // "x|y " gives choices x and y over 3 characters.
            if (close < open) close = text.TrimEnd().Length - 1;
            start = conflict.Start + open;
            length = close - open + 1;
            return text.Substring(open, length).TrimStart('[', '(').TrimEnd(']', ')').Split('|');
        }

        public void ResolveConflict(int iStart, int iDigit)
        {
            Token t = TokenAt(iStart);
            if (t == null || !t.Conflict) return;
            int start, length;
            string[] choices = Choices(RunAt(iStart), out start, out length);
            // Digit 0 stands for the tenth choice, and 1 to 9 for the first to ninth; a digit
            // beyond the choices does nothing.
            int choice = iDigit == 0 ? 10 : iDigit;
            if (choice <= choices.Length)
                ResolveConflict_Event?.Invoke(start, length, choices[choice - 1]);
        }

        /// <summary>A click on one choice of a conflict picks it.</summary>
        public bool ClickAt(int iSelStart)
        {
            Token t = TokenAt(iSelStart);
            if (t == null || !t.Conflict) return false;
            int start, length;
            string[] choices = Choices(RunAt(iSelStart), out start, out length);
            // The offset is counted from just inside the opening bracket. For "[ab|cd]" a click on
            // c gives offset 3, which passes "ab" plus its bar, so "cd" is picked; a click on the
            // bar still picks "ab".
            int offset = iSelStart - start - 1, choice = 0;
            for (int seen = 0; choice < choices.Length - 1 && offset > seen + choices[choice].Length; choice++)
                seen += choices[choice].Length + 1;
            ResolveConflict_Event?.Invoke(start, length, choices[choice]);
            return true;
        }

        /// <summary>
        /// Puts a stamp after each line break that an utterance follows: the break becomes the
        /// break, the stamp and a tab, which the TimeStamp handler writes in place of the break.
        /// </summary>
        public bool InsertTimeStamps(bool fTimeOfDay, bool f24Hour)
        {
            // Refused for a stream failing IsCorrectableFlag unless TimeStampsAllowsBadStreams is
            // set; no utterances succeeds with nothing done.
            if (!IsCorrectableFlag && !TimeStampsAllowsBadStreams) return false;
            List<Span> spans = UtteranceSpans();
            if (spans.Count == 0) return true;
            // Elapsed stamps count from the start of the first utterance in text order.
            int first = spans[0].Utterance.TimeStart;
            foreach (Utterance u in spans.Select(s => s.Utterance).ToList())
            {
                // Positions are looked up again for each utterance because every inserted stamp
                // shifts the text after it.
                int at = SpanOf(u).Start - 1;
                // Only utterances right after a CR get a stamp.
                if (at < 0 || mText[at] != '\r' || mTokens[at].Stamp) continue;
                Token word = mTokens.Skip(at + 1).FirstOrDefault(t => t.Utterance == u && t.Timed);
                TimeSpan time = !fTimeOfDay ? TimeSpan.FromMilliseconds(u.TimeStart - first)
                    : word != null ? TimeOfDay(word) : new TimeSpan(u.TimeOfDay / 100, u.TimeOfDay % 100, 0);
                // 12-hour stamps go through a DateTime within one day: 14:36:00 gives "02:36:00
                // PM".
                string stamp = fTimeOfDay && !f24Hour ? new DateTime(time.Ticks % TimeSpan.TicksPerDay).ToString("hh:mm:ss tt", CultureInfo.InvariantCulture) : time.ToString(@"hh\:mm\:ss");
                string text = "\r" + stamp + "\t";
                Delete(at, 1, false);
                // The break, stamp and tab form one keyboard token flagged Stamp, so
                // RemoveTimeStamps can find and replace them as a whole.
                Insert(at, text, new Token { State = state_t.STATE_KEYBOARD, Stamp = true });
                // The handler gets the old break's position and length 1, false for inserting, and
                // the text that replaces it.
                TimeStamp?.Invoke(at, 1, false, text);
            }
            return true;
        }

        public bool RemoveTimeStamps()
        {
            if (!IsCorrectableFlag && !TimeStampsAllowsBadStreams) return false;
            // Each distinct stamp token is handled once; positions are found again by IndexOf, as
            // removals shift the text.
            foreach (Token stamp in mTokens.Where(t => t.Stamp).Distinct().ToList())
            {
                Run r = RunAt(mTokens.IndexOf(stamp));
                Delete(r.Start, r.Length, false);
                // The stamp becomes a plain CR with no utterance and state none; the handler gets
                // the old span and true for removing.
                Insert(r.Start, "\r", new Token { State = state_t.STATE_NONE });
                TimeStamp?.Invoke(r.Start, r.Length, true, "");
            }
            return true;
        }

        public bool AddIndexItem(int iPosition, int iLength, int iIndexItemID)
        {
            if (!InRange(iPosition, iLength) || iLength == 0) return false;
            // Item and label ranges get their own tokens so the flags do not spread to text
            // outside the range.
            Mark(iPosition, iLength, t => { t.IndexItem = iIndexItemID; t.IndexLabel = false; });
            return true;
        }

        public bool AddIndexLabel(int iPosition, int iLength, int iIndexItemID)
        {
            if (!InRange(iPosition, iLength) || iLength == 0) return false;
            Mark(iPosition, iLength, t => { t.IndexItem = iIndexItemID; t.IndexLabel = true; });
            return true;
        }

        /// <summary>Writes into each index label the page that its item now stands on.</summary>
        public bool UpdateIndexes()
        {
            foreach (Token label in mTokens.Where(t => t.IndexLabel).Distinct().ToList())
            {
                // The item is the first character with the label's id that is not a label; a label
                // whose item is gone is left as it is.
                int item = mTokens.FindIndex(t => t.IndexItem == label.IndexItem && !t.IndexLabel);
                if (item < 0) continue;
                // With no handler the page stays 0 and 0 is written.
                int page = 0;
                PageNumberRequest?.Invoke(item, ref page);
                Run r = RunAt(mTokens.IndexOf(label));
                Delete(r.Start, r.Length, false);
                // The label keeps its own token, so it stays a label with the same id after its
                // text changes; the handler gets the old label length.
                Insert(r.Start, page.ToString(), label);
                UpdatePageNumber?.Invoke(r.Start, r.Length, page);
            }
            return true;
        }

        #endregion

        #region Files

        private static string Escape(string s)
        {
            // Backslashes are doubled first, so the backslashes added for tab, CR and LF are not
            // doubled again; no tab is left to break the tab-separated fields.
            return s.Replace("\\", "\\\\").Replace("\t", "\\t").Replace("\r", "\\r").Replace("\n", "\\n");
        }

        private static string Unescape(string s)
        {
            StringBuilder b = new StringBuilder();
            for (int i = 0; i < s.Length; i++)
            {
                // A backslash at the very end is kept as it is.
                if (s[i] != '\\' || i == s.Length - 1) { b.Append(s[i]); continue; }
                char c = s[++i];
                // Any other escaped character stands for itself, so a doubled backslash reads back
                // as one.
                b.Append(c == 't' ? '\t' : c == 'r' ? '\r' : c == 'n' ? '\n' : c);
            }
            return b.ToString();
        }

        /// <summary>
        /// Arguments come in letter and flag pairs; each letter whose flag is true is appended, so
        /// (C, true, A, false) gives "C".
        /// </summary>
        private static string Flags(params object[] letterAndFlag)
        {
            StringBuilder b = new StringBuilder();
            for (int i = 0; i < letterAndFlag.Length; i += 2)
                if ((bool)letterAndFlag[i + 1]) b.Append(letterAndFlag[i]);
            return b.ToString();
        }

        /// <summary>One line an utterance, then one line a run of text, for start to start+length.</summary>
        private void Write(string sFileName, int start, int length)
        {
            // Runs can reach outside the range, so each is clipped to it: a run from 8 to 14
            // written for 10 to 12 keeps only 10 to 12.
            List<Run> runs = length == 0 ? new List<Run>() : Runs(start, length).Select(r =>
            {
                int s = Math.Max(r.Start, start), e = Math.Min(r.Start + r.Length, start + length);
                return new Run { Start = s, Length = e - s, Token = r.Token };
            }).ToList();
            // Utterances are numbered in order of first appearance, and their lines come before
            // the text lines so Read can resolve the numbers.
            List<Utterance> utterances = runs.Select(r => r.Token.Utterance).Where(u => u != null).Distinct().ToList();
            List<string> lines = new List<string> { Header };
            foreach (Utterance u in utterances)
                lines.Add(string.Join("\t", "U", u.TimeOfDay, u.TimeStart, u.TimeEnd, Flags('C', u.Corrected, 'A', u.Applied, 'K', u.StaysKeyboard)));
            foreach (Run r in runs)
            {
                Token t = r.Token;
                // Eight tab-separated fields: T, utterance number (-1 for none, as IndexOf gives
                // for null), time, state as a number, flags, index id, dictated words and text.
                lines.Add(string.Join("\t", "T", utterances.IndexOf(t.Utterance), t.Time, (int)t.State,
                    Flags('I', t.Ignore, 'M', t.Marker, 'C', t.Conflict, 'F', t.Field, 'S', t.Stamp, 'T', t.Translation, 'R', t.Rtf, 'L', t.IndexLabel),
                    t.IndexItem, Escape(t.Dictated), Escape(TextOf(r.Start, r.Length))));
            }
            File.WriteAllLines(sFileName, lines);
        }

        /// <summary>Reads a stream file as text and its tokens, ready to be inserted.</summary>
        private static List<KeyValuePair<string, Token>> Read(string sFileName)
        {
            string[] lines = File.ReadAllLines(sFileName);
            // Format errors throw InvalidDataException; a number that does not parse throws from
            // int.Parse.
            if (lines.Length == 0 || lines[0] != Header) throw new InvalidDataException("Not an utterance stream: " + sFileName);
            List<Utterance> utterances = new List<Utterance>();
            List<KeyValuePair<string, Token>> runs = new List<KeyValuePair<string, Token>>();
            foreach (string line in lines.Skip(1))
            {
                string[] f = line.Split('\t');
                // The letter C means Corrected on an utterance line and Conflict on a text line.
                if (f[0] == "U")
                    utterances.Add(new Utterance
                    {
                        TimeOfDay = int.Parse(f[1]), TimeStart = int.Parse(f[2]), TimeEnd = int.Parse(f[3]),
                        Corrected = f[4].Contains('C'), Applied = f[4].Contains('A'), StaysKeyboard = f[4].Contains('K')
                    });
                else if (f[0] == "T" && f.Length == 8)
                {
                    int u = int.Parse(f[1]);
                    // Every line gets a new token object, so each saved run is its own run again,
                    // while tokens of one utterance share its object.
                    runs.Add(new KeyValuePair<string, Token>(Unescape(f[7]), new Token
                    {
                        Utterance = u < 0 ? null : utterances[u], Time = int.Parse(f[2]), State = (state_t)int.Parse(f[3]),
                        Ignore = f[4].Contains('I'), Marker = f[4].Contains('M'), Conflict = f[4].Contains('C'), Field = f[4].Contains('F'),
                        Stamp = f[4].Contains('S'), Translation = f[4].Contains('T'), Rtf = f[4].Contains('R'), IndexLabel = f[4].Contains('L'),
                        IndexItem = int.Parse(f[5]), Dictated = Unescape(f[6])
                    }));
                }
                else
                    throw new InvalidDataException("Bad line in utterance stream " + sFileName + ": " + line);
            }
            return runs;
        }

        public void Save(string sFileName) { Write(sFileName, 0, Length); }

        public void Load(string sFileName, string sCharacterDebugFile)
        {
            // The file is read before anything is cleared, so a file that fails to read leaves the
            // stream as it was.
            List<KeyValuePair<string, Token>> runs = Read(sFileName);
            mText.Clear();
            mTokens.Clear();
            // Nothing loaded counts as dictated for DeleteLastToken, and the highlight and last
            // deletion are forgotten.
            mDictated.Clear();
            mHighlighted = mLastDeleted = null;
            foreach (KeyValuePair<string, Token> run in runs) Insert(Length, run.Key, run.Value);
            if (!string.IsNullOrEmpty(sCharacterDebugFile)) Debug(sCharacterDebugFile, false, true);
        }

        public bool SaveStreamChunk(string sFileName, int iStart, ref int iLength)
        {
            // A start at the very end is allowed and writes only the header; the length is clipped
            // and reported back.
            if (iStart < 0 || iStart > Length) return false;
            iLength = Math.Max(0, Math.Min(iLength, Length - iStart));
            Write(sFileName, iStart, iLength);
            return true;
        }

        public bool AppendStreamChunk(string sFileName, ref int iLength)
        {
            if (!File.Exists(sFileName)) return false;
            // Appended at the end of the text with utterances of their own, never merged with ones
            // already here; iLength returns the characters added.
            List<KeyValuePair<string, Token>> runs = Read(sFileName);
            iLength = 0;
            foreach (KeyValuePair<string, Token> run in runs)
            {
                Insert(Length, run.Key, run.Value);
                iLength += run.Key.Length;
            }
            return true;
        }

        /// <summary>
        /// Writes the stream for a reader: each character with its state and time, or each run with
        /// its flags. Fixing gives each utterance the time span of its words.
        /// </summary>
        public void Debug(string sOutputFile, bool fFixErrors, bool fCharactersOnly)
        {
            if (fFixErrors)
                foreach (Span s in UtteranceSpans())
                {
                    // Only this utterance's timed words inside its span count; an utterance
                    // without any keeps its times.
                    int[] times = mTokens.Skip(s.Start).Take(s.End - s.Start).Where(t => t.Utterance == s.Utterance && t.Timed).Select(t => t.Time).ToArray();
                    if (times.Length == 0) continue;
                    s.Utterance.TimeStart = times.Min();
                    s.Utterance.TimeEnd = times.Max();
                }
            if (!fCharactersOnly)
            {
                Write(sOutputFile, 0, Length);
                return;
            }
            File.WriteAllLines(sOutputFile, Enumerable.Range(0, Length).Select(i =>
                string.Join("\t", i, Escape(mText[i].ToString()), mTokens[i].State, mTokens[i].Timed ? mTokens[i].Time : 0)));
        }

        #endregion
    }
}
