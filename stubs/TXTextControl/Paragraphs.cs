// Stand-in for TX Text Control .NET for Windows Forms: the format of each paragraph of a
// TextControl (alignment, indents, line spacing, tab stops), kept beside the rich text box, which
// may not keep all of it, and written to and read from rich text with the text.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Text;

namespace TXTextControl
{
    /// <summary>One format for each paragraph of the text, kept in step as the text changes.</summary>
    internal sealed class ParagraphList
    {
        private readonly List<ParagraphFormat> mFormats = new List<ParagraphFormat>();
        private readonly ParagraphFormat mDefault;

        internal ParagraphList(ParagraphFormat defaultFormat)
        {
            mDefault = defaultFormat;
            Reset(1);
        }

        internal int Count => mFormats.Count;

        internal ParagraphFormat this[int index] => mFormats[Math.Max(0, Math.Min(index, mFormats.Count - 1))];

        /// <summary>Every paragraph takes the control's default format.</summary>
        internal void Reset(int count)
        {
            mFormats.Clear();
            for (int i = 0; i < Math.Max(1, count); i++) mFormats.Add(Copy(mDefault));
        }

        /// <summary>
        /// Follows a change of the text: paragraphs joined by a removed break take the format of
        /// the last of them, whose break is kept, and new breaks start paragraphs of that format.
        /// </summary>
        internal void Update(string before, string after)
        {
            Shared(before, after, int.MaxValue, out int prefix, out int suffix);
            int first = Breaks(before, 0, prefix);
            int removed = Breaks(before, prefix, before.Length - suffix);
            int added = Breaks(after, prefix, after.Length - suffix);
            if (removed == 0 && added == 0) return;
            first = Math.Min(first, mFormats.Count - 1);
            ParagraphFormat kept = this[first + removed];
            mFormats.RemoveRange(first, Math.Min(removed + 1, mFormats.Count - first));
            for (int i = 0; i <= added; i++) mFormats.Insert(first + i, Copy(kept));
        }

        /// <summary>
        /// How many characters two texts share at their start, no more than limit, and then at their
        /// end: what lies between is what changed.
        /// </summary>
        internal static void Shared(string before, string after, int limit, out int prefix, out int suffix)
        {
            int max = Math.Min(before.Length, after.Length);
            prefix = 0;
            while (prefix < Math.Min(max, limit) && before[prefix] == after[prefix]) prefix++;
            suffix = 0;
            while (suffix < max - prefix && before[before.Length - 1 - suffix] == after[after.Length - 1 - suffix]) suffix++;
        }

        /// <summary>Puts formats read from rich text on paragraphs from an index on.</summary>
        internal void Set(int first, IList<ParagraphFormat> formats, int count)
        {
            for (int i = 0; i < count && first + i < mFormats.Count; i++)
                mFormats[first + i] = Copy(formats.Count == 0 ? mDefault : formats[Math.Min(i, formats.Count - 1)]);
        }

        internal List<ParagraphFormat> Range(int first, int count)
        {
            var range = new List<ParagraphFormat>();
            for (int i = first; i < first + count && i < mFormats.Count; i++) range.Add(mFormats[i]);
            return range;
        }

        internal static int Breaks(string text, int from, int to)
        {
            int count = 0;
            for (int i = from; i < to; i++) if (text[i] == '\n') count++;
            return count;
        }

        internal static ParagraphFormat Copy(ParagraphFormat format)
        {
            var copy = new ParagraphFormat();
            copy.CopyFrom(format);
            return copy;
        }
    }

    /// <summary>Reads paragraph formats from rich text and writes them into it.</summary>
    internal static class RtfParagraphs
    {
        /// <summary>Groups that hold no text of the document.</summary>
        private static readonly HashSet<string> Destinations = new HashSet<string>
        {
            "fonttbl", "colortbl", "stylesheet", "info", "pict", "listtable", "listoverridetable",
            "header", "footer", "headerl", "headerr", "footerl", "footerr", "footnote", "object", "rsidtbl"
        };

        /// <summary>Control words that stand for text.</summary>
        private static readonly HashSet<string> TextWords = new HashSet<string>
        {
            "tab", "line", "u", "emdash", "endash", "bullet", "lquote", "rquote", "ldblquote", "rdblquote", "emspace", "enspace"
        };

        /// <summary>The format of each paragraph of rich text, in order.</summary>
        internal static List<ParagraphFormat> Parse(string rtf)
        {
            var formats = new List<ParagraphFormat>();
            var state = new State();
            bool text = false;
            Walk(rtf, (word, value, start, end) =>
            {
                if (word == null) { text = true; return; }
                if (!state.Apply(word, value))
                {
                    if (word == "par") { formats.Add(state.Format()); text = false; }
                    else if (TextWords.Contains(word)) text = true;
                }
            }, () => state = state.Clone(), s => state = s, () => state);
            if (text || formats.Count == 0) formats.Add(state.Format());
            return formats;
        }

        /// <summary>Rich text with each paragraph's format written at its start.</summary>
        internal static string Write(string rtf, IList<ParagraphFormat> formats)
        {
            var inserts = new List<KeyValuePair<int, int>>();
            int paragraph = 0, at = -1;
            bool started = false;
            Walk(rtf, (word, value, start, end) =>
            {
                if (word == null || TextWords.Contains(word))
                {
                    if (!started && at < 0) at = start;
                    started = true;
                }
                else if (word == "pard" && !started) at = end;
                else if (word == "par")
                {
                    inserts.Add(new KeyValuePair<int, int>(at < 0 ? start : at, paragraph++));
                    at = end;
                    started = false;
                }
            }, null, null, null);
            if (started) inserts.Add(new KeyValuePair<int, int>(at, paragraph));
            var result = new StringBuilder(rtf);
            for (int i = inserts.Count - 1; i >= 0; i--)
                if (inserts[i].Value < formats.Count)
                    result.Insert(inserts[i].Key, Control(formats[inserts[i].Value]));
            return result.ToString();
        }

        private static string Control(ParagraphFormat f)
        {
            var s = new StringBuilder("\\pard");
            if (f.Alignment == HorizontalAlignment.Center) s.Append("\\qc");
            else if (f.Alignment == HorizontalAlignment.Right) s.Append("\\qr");
            if (f.LeftIndent != 0) s.Append("\\li").Append(f.LeftIndent);
            if (f.RightIndent != 0) s.Append("\\ri").Append(f.RightIndent);
            if (f.HangingIndent != 0) s.Append("\\fi").Append(f.HangingIndent);
            if (f.AbsoluteLineSpacing > 0) s.Append("\\sl-").Append(f.AbsoluteLineSpacing).Append("\\slmult0");
            else if (f.LineSpacing != 100) s.Append("\\sl").Append(f.LineSpacing * 240 / 100).Append("\\slmult1");
            foreach (int tab in f.SetTabPositions ?? new int[0]) s.Append("\\tx").Append(tab);
            return s.Append(' ').ToString();
        }

        /// <summary>
        /// Calls back for each control word of the document's text (name, value, start, end) and
        /// with no name for each character of text, leaving out groups that hold no text.
        /// </summary>
        private static void Walk(string rtf, Action<string, int?, int, int> token,
            Action open, Action<State> close, Func<State> current)
        {
            var saved = new Stack<State>();
            int depth = 0, skip = -1, i = 0;
            bool groupStart = false;
            while (i < rtf.Length)
            {
                char c = rtf[i];
                if (c == '{')
                {
                    if (current != null) saved.Push(current());
                    open?.Invoke();
                    depth++; i++; groupStart = true;
                    continue;
                }
                if (c == '}')
                {
                    if (skip == depth) skip = -1;
                    depth--; i++; groupStart = false;
                    if (saved.Count > 0) close?.Invoke(saved.Pop());
                    continue;
                }
                int start = i;
                if (c == '\\' && i + 1 < rtf.Length && !char.IsLetter(rtf[i + 1]))
                {
                    char symbol = rtf[i + 1];
                    i += symbol == '\'' ? 4 : 2;
                    if (symbol == '*' && groupStart && skip < 0) skip = depth;
                    else if (skip < 0 && (symbol == '\'' || symbol == '\\' || symbol == '{' || symbol == '}' || symbol == '~'))
                        token(null, null, start, i);
                    groupStart = false;
                    continue;
                }
                if (c == '\\')
                {
                    i++;
                    int wordStart = i;
                    while (i < rtf.Length && char.IsLetter(rtf[i])) i++;
                    string word = rtf.Substring(wordStart, i - wordStart);
                    int valueStart = i;
                    if (i < rtf.Length && rtf[i] == '-') i++;
                    while (i < rtf.Length && char.IsDigit(rtf[i])) i++;
                    int? value = null;
                    int parsed;
                    if (i > valueStart && int.TryParse(rtf.Substring(valueStart, i - valueStart), NumberStyles.AllowLeadingSign, CultureInfo.InvariantCulture, out parsed)) value = parsed;
                    if (i < rtf.Length && rtf[i] == ' ') i++;
                    if (groupStart && skip < 0 && Destinations.Contains(word)) skip = depth;
                    groupStart = false;
                    if (skip < 0) token(word, value, start, i);
                    continue;
                }
                i++;
                if (c != '\r' && c != '\n')
                {
                    groupStart = false;
                    if (skip < 0) token(null, null, start, i);
                }
            }
        }

        /// <summary>Paragraph properties in force at a point of the rich text.</summary>
        private sealed class State
        {
            private HorizontalAlignment mAlignment;
            private int mLeft, mRight, mFirst, mSpacing;
            private bool mMultiple;
            private readonly List<int> mTabs = new List<int>();

            internal State Clone()
            {
                var copy = (State)MemberwiseClone();
                copy.mTabs.Clear();
                copy.mTabs.AddRange(mTabs);
                return copy;
            }

            /// <summary>Takes a paragraph control word; false for any other.</summary>
            internal bool Apply(string word, int? value)
            {
                int v = value.GetValueOrDefault();
                switch (word)
                {
                    case "pard":
                        mAlignment = HorizontalAlignment.Left;
                        mLeft = mRight = mFirst = mSpacing = 0;
                        mMultiple = false;
                        mTabs.Clear();
                        return true;
                    case "ql": case "qj": mAlignment = HorizontalAlignment.Left; return true;
                    case "qc": mAlignment = HorizontalAlignment.Center; return true;
                    case "qr": mAlignment = HorizontalAlignment.Right; return true;
                    case "li": mLeft = v; return true;
                    case "ri": mRight = v; return true;
                    case "fi": mFirst = v; return true;
                    case "sl": mSpacing = v; return true;
                    case "slmult": mMultiple = v == 1; return true;
                    case "tx": mTabs.Add(v); return true;
                    default: return false;
                }
            }

            internal ParagraphFormat Format()
            {
                var f = new ParagraphFormat
                {
                    Alignment = mAlignment,
                    LeftIndent = mLeft,
                    RightIndent = mRight,
                    HangingIndent = mFirst
                };
                if (mSpacing != 0 && mMultiple) f.LineSpacing = Math.Abs(mSpacing) * 100 / 240;
                else if (mSpacing != 0) f.AbsoluteLineSpacing = Math.Abs(mSpacing);
                if (mTabs.Count > 0) f.TabPositions = mTabs.ToArray();
                return f;
            }
        }
    }
}
