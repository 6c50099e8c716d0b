// Stand-in for TX Text Control .NET for Windows Forms: the TextControl editor, built over the
// framework's RichTextBox. Positions are zero-based characters of Text, a paragraph break being one
// position; lines, text characters and pages count from 1. Lengths on the page (scroll location,
// line bounds, indents, line spacing) are twips, 1440 to the inch; page size and margins are
// hundredths of an inch; font sizes are twentieths of a point; the zoom factor is a percentage.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Printing;
using System.IO;
using System.Text;
using System.Windows.Forms;
using Forms = System.Windows.Forms;

// The spelling stand-in draws its underlines when a TextControl has painted.
[assembly: System.Runtime.CompilerServices.InternalsVisibleTo("Keyoti.RapidSpell")]

namespace TXTextControl
{
    public class TextControl : RichTextBox
    {
        private ViewMode mViewMode = ViewMode.PageView;
        private EditMode mEditMode = EditMode.Edit;
        private int mZoomFactor = 100;
        private Size mPageSize = new Size(850, 1100);
        private readonly PageMargins mPageMargins;
        private readonly ParagraphFormat mParagraphFormat;
        private readonly ParagraphList mParagraphs;
        private string mLastText = "";
        private int mPrintLine;
        private readonly Stack<Change> mChanges = new Stack<Change>();
        private int mChangeDepth;
        private string mChangeBefore;

        /// <summary>Raised whenever the text changes.</summary>
        public event EventHandler Changed;
        /// <summary>Raised whenever the caret or selection moves.</summary>
        public event EventHandler InputPositionChanged;

        public TextControl()
        {
            mPageMargins = new PageMargins(this);
            mParagraphFormat = new ParagraphFormat();
            mParagraphs = new ParagraphList(mParagraphFormat);
            HideSelection = false;
            DetectUrls = false;
            ApplyLayout();
        }

        protected override void OnTextChanged(EventArgs e)
        {
            if (mParagraphs != null)
            {
                string text = Text;
                mParagraphs.Update(mLastText, text);
                if (mChangeDepth == 0) Record(mLastText, text, int.MaxValue);
                mLastText = text;
            }
            base.OnTextChanged(e);
            Changed?.Invoke(this, e);
        }

        protected override void OnSelectionChanged(EventArgs e)
        {
            base.OnSelectionChanged(e);
            InputPositionChanged?.Invoke(this, e);
        }

        /// <summary>Raised after the control has painted itself, for marks drawn over the text.</summary>
        internal event PaintEventHandler Painted;

        protected override void WndProc(ref Message m)
        {
            base.WndProc(ref m);
            const int WM_PAINT = 0x000F;
            if (m.Msg == WM_PAINT && Painted != null)
                using (Graphics g = CreateGraphics()) Painted(this, new PaintEventArgs(g, ClientRectangle));
        }

        protected override void OnResize(EventArgs e)
        {
            base.OnResize(e);
            ApplyLayout();
        }

        #region Properties

        /// <summary>The text, one "\n" for each paragraph break, whatever breaks it is given.</summary>
        public override string Text
        {
            get { return base.Text; }
            set
            {
                // Mono's rich text box can fail when the old selection outlives the old text.
                if (IsHandleCreated) base.Select(0, 0);
                base.Text = ToControlText(value);
            }
        }

        /// <summary>Puts text in place of the selection; the caret follows the inserted text.</summary>
        public override string SelectedText
        {
            get { return base.SelectedText; }
            set
            {
                string text = ToControlText(value);
                int start = SelectionStart;
                BeginChange();
                try { base.SelectedText = text; }
                finally { EndChange(start); }
                // Mono's rich text box leaves the caret short where the insert moves a word onto the next line.
                if (SelectionStart != start + text.Length) Select(start + text.Length, 0);
            }
        }

        /// <summary>Characters selected, a paragraph break counting one.</summary>
        public override int SelectionLength
        {
            // Mono's rich text box counts two for each break it selects; the selected text does not.
            get { return Math.Min(base.SelectionLength, SelectedText.Length); }
            set { base.SelectionLength = value; }
        }

        /// <summary>Selects a range; the caret goes to its start first, as Mono can fail to select otherwise.</summary>
        public new void Select(int start, int length)
        {
            base.Select(start, 0);
            if (length != 0) base.Select(start, length);
        }

        public Selection Selection
        {
            get { return new Selection(this); }
            set { if (value != null) value.ApplyTo(this); }
        }

        /// <summary>The format that new paragraphs take.</summary>
        public ParagraphFormat ParagraphFormat
        {
            get { return mParagraphFormat; }
        }

        public ViewMode ViewMode
        {
            get { return mViewMode; }
            set
            {
                mViewMode = value;
                ApplyEditState();
                ApplyLayout();
            }
        }

        public EditMode EditMode
        {
            get { return mEditMode; }
            set
            {
                mEditMode = value;
                ApplyEditState();
            }
        }

        public new BorderStyle BorderStyle
        {
            get { return (BorderStyle)(int)base.BorderStyle; }
            set { base.BorderStyle = (Forms.BorderStyle)(int)value; }
        }

        /// <summary>Zoom in percent, 100 being actual size.</summary>
        public new int ZoomFactor
        {
            get { return mZoomFactor; }
            set
            {
                if (value <= 0) throw new ArgumentOutOfRangeException(nameof(value));
                mZoomFactor = value;
                try { base.ZoomFactor = value / 100f; } catch (NotImplementedException) { }
            }
        }

        public Color TextBackColor
        {
            get { return BackColor; }
            set { BackColor = value; }
        }

        /// <summary>Name of the printer whose metrics lay out the text; the screen's are used here.</summary>
        public string FormattingPrinter { get; set; } = "";

        /// <summary>Page size in hundredths of an inch.</summary>
        public Size PageSize
        {
            get { return mPageSize; }
            set
            {
                if (value.Width <= 0 || value.Height <= 0) throw new ArgumentOutOfRangeException(nameof(value));
                mPageSize = value;
                ApplyLayout();
            }
        }

        /// <summary>Page margins in hundredths of an inch.</summary>
        public PageMargins PageMargins
        {
            get { return mPageMargins; }
        }

        public new LineCollection Lines
        {
            get { return new LineCollection(this); }
        }

        public TextCharCollection TextChars
        {
            get { return new TextCharCollection(this); }
        }

        public SectionCollection Sections
        {
            get { return new SectionCollection(this); }
        }

        /// <summary>Number of pages the text fills.</summary>
        public int Pages
        {
            get { return Math.Max(1, (LineCount() + LinesPerPage() - 1) / LinesPerPage()); }
        }

        public PageCollection GetPages()
        {
            return new PageCollection(this);
        }

        /// <summary>The caret's place; setting it moves the caret and collapses the selection.</summary>
        public InputPosition InputPosition
        {
            get { return new InputPosition(this, SelectionStart); }
            set
            {
                if (value == null) throw new ArgumentNullException(nameof(value));
                int position = value.Resolve(this);
                Select(position, 0);
                ScrollToCaret();
            }
        }

        /// <summary>Top left of the visible part of the document, in twips.</summary>
        public Point ScrollLocation
        {
            get
            {
                if (TextLength == 0) return Point.Empty;
                ScrollBar vertical, horizontal;
                if (MonoScrollBars(out vertical, out horizontal))
                    return new Point(ToTwips(horizontal.Value), ToTwips(vertical.Value));
                Point first = GetPositionFromCharIndex(0);
                return new Point(Math.Max(0, ToTwips(-first.X)), Math.Max(0, ToTwips(-first.Y)));
            }
            set
            {
                if (TextLength == 0) return;
                if (ScrollMono(ToPixels(value.X), ToPixels(value.Y))) return;
                int line = LineAtDocumentY(value.Y);
                int target = GetFirstCharIndexFromLine(line);
                int start = SelectionStart, length = SelectionLength;
                // Putting the caret at the target line's end and then its start scrolls that line
                // to the top edge; the selection is then put back as it was.
                Select(TextLength, 0);
                ScrollToCaret();
                Select(target, 0);
                ScrollToCaret();
                Select(start, length);
            }
        }

        /// <summary>
        /// Scrolls through the scroll bars of Mono's text box, which leaves the selection as it is;
        /// false where there are none.
        /// </summary>
        private bool ScrollMono(int x, int y)
        {
            ScrollBar vertical, horizontal;
            if (!MonoScrollBars(out vertical, out horizontal)) return false;
            vertical.Value = Math.Max(vertical.Minimum, Math.Min(y, vertical.Maximum));
            if (horizontal.Enabled) horizontal.Value = Math.Max(horizontal.Minimum, Math.Min(x, horizontal.Maximum));
            return true;
        }

        /// <summary>The scroll bars inside Mono's text box, whose values are the scroll offset in pixels.</summary>
        private bool MonoScrollBars(out ScrollBar vertical, out ScrollBar horizontal)
        {
            const System.Reflection.BindingFlags Hidden = System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance;
            vertical = typeof(TextBoxBase).GetField("vscroll", Hidden)?.GetValue(this) as ScrollBar;
            horizontal = typeof(TextBoxBase).GetField("hscroll", Hidden)?.GetValue(this) as ScrollBar;
            return vertical != null && horizontal != null;
        }

        #endregion

        #region Methods

        /// <summary>Empties the control and puts back the default paragraph format.</summary>
        public void ResetContents()
        {
            Clear();
            mParagraphFormat.CopyFrom(new ParagraphFormat());
            mParagraphs.Reset(1);
            mChanges.Clear();
        }

        public void Load(string path, StreamType type)
        {
            if (type == StreamType.RichTextFormat)
            {
                string rtf = File.ReadAllText(path, Encoding.Default);
                Rtf = rtf;
                // Mono's rich text box raises no TextChanged when Rtf is set, so the text is noted here.
                mLastText = Text;
                if (AddsFinalBreak && TextLength > 0 && Text[TextLength - 1] == '\n') RemoveAt(TextLength - 1);
                mParagraphs.Set(0, RtfParagraphs.Parse(rtf), mParagraphs.Count);
                ShowParagraphs(0, mParagraphs.Count);
            }
            else
                Text = ToControlText(File.ReadAllText(path, Encoding.Default));
            Select(0, 0);
            mChanges.Clear();
        }

        public void Save(string path, StreamType type)
        {
            File.WriteAllText(path, type == StreamType.RichTextFormat ? RtfParagraphs.Write(Rtf, mParagraphs.Range(0, mParagraphs.Count)) : ToFileText(Text), Encoding.Default);
        }

        /// <summary>
        /// In rich text the last paragraph's break ends the document and is no text of its own.
        /// Some rich text boxes still read it in as a line break; this tells whether this one does.
        /// </summary>
        private static bool AddsFinalBreak
        {
            get
            {
                if (!sAddsFinalBreak.HasValue)
                    using (var probe = new RichTextBox()) { probe.Rtf = @"{\rtf1\ansi a\par}"; sAddsFinalBreak = probe.Text == "a\n"; }
                return sAddsFinalBreak.Value;
            }
        }
        private static bool? sAddsFinalBreak;

        /// <summary>
        /// Puts rich text in place of the selection, without a break for its last paragraph. The
        /// text after the selection is taken off and put back after it, as some rich text boxes
        /// insert rich text correctly only at the end. Inserted paragraphs take their own formats;
        /// the last one joins the paragraph it was put into and keeps its format.
        /// </summary>
        internal void InsertRtf(string rtf)
        {
            int start = SelectionStart, end = start + SelectionLength;
            int paragraph = ParagraphList.Breaks(Text, 0, start);
            BeginChange();
            try { InsertRtf(rtf, start, end, paragraph); }
            finally { EndChange(start); }
        }

        private void InsertRtf(string rtf, int start, int end, int paragraph)
        {
            string tail = null;
            if (end < TextLength)
            {
                Select(end, TextLength - end);
                tail = SelectionRtf();
            }
            Select(start, TextLength - start);
            SelectedText = "";
            AppendRtf(rtf);
            int caret = TextLength;
            int breaks = ParagraphList.Breaks(Text, start, caret);
            mParagraphs.Set(paragraph, RtfParagraphs.Parse(rtf), breaks);
            if (tail != null)
            {
                AppendRtf(tail);
                mParagraphs.Set(paragraph + breaks, RtfParagraphs.Parse(tail), ParagraphList.Breaks(Text, caret, TextLength) + 1);
            }
            ShowParagraphs(paragraph, mParagraphs.Count - paragraph);
            Select(caret, 0);
        }

        /// <summary>The text that rich text gives, as Load reads it.</summary>
        private static string RtfText(string rtf)
        {
            using (var box = new RichTextBox())
            {
                box.Rtf = rtf;
                string text = box.Text;
                return AddsFinalBreak && text.EndsWith("\n", StringComparison.Ordinal) ? text.Substring(0, text.Length - 1) : text;
            }
        }

        private void AppendRtf(string rtf)
        {
            int length = TextLength;
            Select(length, 0);
            SelectedRtf = rtf;
            if (AddsFinalBreak && TextLength > length && Text[TextLength - 1] == '\n') RemoveAt(TextLength - 1);
        }

        private void RemoveAt(int position)
        {
            Select(position, 1);
            SelectedText = "";
        }

        /// <summary>Puts the clipboard's rich or plain text in place of the selection.</summary>
        public new void Paste()
        {
            if (ReadOnly) return;
            if (Clipboard.ContainsText(TextDataFormat.Rtf)) InsertRtf(Clipboard.GetText(TextDataFormat.Rtf));
            else if (Clipboard.ContainsText()) SelectedText = Clipboard.GetText();
        }

        /// <summary>
        /// Gives back the text as it stood before the last change: the word typed last (the characters
        /// typed one after another up to the spaces after a word), or the last replacement, deletion
        /// or insertion. Each call takes back one more; loading a document forgets them all.
        /// </summary>
        public new void Undo()
        {
            if (mChanges.Count == 0) return;
            Change change = mChanges.Pop();
            mChangeDepth++;
            try
            {
                Select(change.Start, change.Inserted.Length);
                SelectedText = change.Removed;
            }
            finally { mChangeDepth--; }
            ScrollToCaret();
        }

        /// <summary>Finds and selects text from a position; returns its start, or -1.</summary>
        public int Find(string text, int start, FindOptions options)
        {
            if (string.IsNullOrEmpty(text)) return -1;
            string all = Text;
            start = Math.Max(0, Math.Min(start, all.Length));
            StringComparison comparison = (options & FindOptions.MatchCase) != 0
                ? StringComparison.Ordinal : StringComparison.OrdinalIgnoreCase;
            int found;
            if ((options & FindOptions.Reverse) != 0)
                found = start < text.Length ? -1 : all.LastIndexOf(text, start - 1, start, comparison);
            else
                found = all.IndexOf(text, start, comparison);
            if (found >= 0)
            {
                Select(found, text.Length);
                ScrollToCaret();
            }
            else if ((options & FindOptions.NoMessageBox) == 0)
            {
                MessageBox.Show(this, "'" + text + "' was not found.", "Find");
            }
            return found;
        }

        /// <summary>Prints every page through the document, which raises its own page events too.</summary>
        public void Print(PrintDocument document)
        {
            HookPrinting(document);
            try { document.Print(); }
            finally { UnhookPrinting(document); }
        }

        public void PrintPreview(PrintDocument document)
        {
            HookPrinting(document);
            try
            {
                using (var dialog = new PrintPreviewDialog())
                {
                    dialog.Document = document;
                    dialog.ShowDialog(FindForm());
                }
            }
            finally { UnhookPrinting(document); }
        }

        #endregion

        #region Changes

        /// <summary>A change Undo can take back: at Start, Removed gave way to Inserted.</summary>
        private struct Change
        {
            public int Start;
            public string Removed, Inserted;
            public bool Typed;
        }

        /// <summary>Starts an edit of one or more steps, which Undo takes back as one change.</summary>
        private void BeginChange()
        {
            if (mChangeDepth++ == 0) mChangeBefore = mLastText;
        }

        /// <summary>Ends an edit begun at a position, or anywhere at int.MaxValue, and notes its change.</summary>
        private void EndChange(int start)
        {
            if (--mChangeDepth == 0) Record(mChangeBefore, mLastText, start);
        }

        /// <summary>
        /// Notes what changed from one text to the next, from no further than a position on. A
        /// character typed where the last typed ones end joins them, unless it begins a word after
        /// spaces.
        /// </summary>
        private void Record(string before, string after, int start)
        {
            ParagraphList.Shared(before, after, start, out int prefix, out int suffix);
            var change = new Change
            {
                Start = prefix,
                Removed = before.Substring(prefix, before.Length - suffix - prefix),
                Inserted = after.Substring(prefix, after.Length - suffix - prefix)
            };
            if (change.Removed.Length == 0 && change.Inserted.Length == 0) return;
            change.Typed = change.Removed.Length == 0 && change.Inserted.Length == 1;
            if (change.Typed && mChanges.Count > 0)
            {
                Change last = mChanges.Peek();
                if (last.Typed && last.Start + last.Inserted.Length == change.Start
                    && !(char.IsWhiteSpace(last.Inserted[last.Inserted.Length - 1]) && !char.IsWhiteSpace(change.Inserted[0])))
                {
                    mChanges.Pop();
                    last.Inserted += change.Inserted;
                    change = last;
                }
            }
            mChanges.Push(change);
        }

        #endregion

        #region Paragraphs

        /// <summary>Format of the paragraph holding a position.</summary>
        internal ParagraphFormat ParagraphAt(int position)
        {
            return mParagraphs[ParagraphList.Breaks(Text, 0, Math.Min(position, TextLength))];
        }

        /// <summary>Changes the format of the paragraphs the selection touches.</summary>
        internal void FormatParagraphs(Action<ParagraphFormat> change)
        {
            string text = Text;
            int first = ParagraphList.Breaks(text, 0, SelectionStart);
            int count = ParagraphList.Breaks(text, SelectionStart, SelectionStart + SelectionLength) + 1;
            foreach (ParagraphFormat format in mParagraphs.Range(first, count)) change(format);
            ShowParagraph(mParagraphs[first]);
        }

        /// <summary>Rich text of the selection, with the formats of its paragraphs.</summary>
        internal string SelectionRtf()
        {
            string text = Text;
            int first = ParagraphList.Breaks(text, 0, SelectionStart);
            int count = ParagraphList.Breaks(text, SelectionStart, SelectionStart + SelectionLength) + 1;
            string rtf = SelectedRtf;
            // A selection that ends with a paragraph break needs a paragraph after it, which some
            // rich text boxes leave out.
            string selected = text.Substring(SelectionStart, SelectionLength);
            if (selected.EndsWith("\n", StringComparison.Ordinal) && RtfText(rtf) != selected)
                rtf = rtf.Insert(rtf.LastIndexOf('}'), "\\par ");
            return RtfParagraphs.Write(rtf, mParagraphs.Range(first, count));
        }

        /// <summary>Lays out paragraphs in the rich text box as their formats say.</summary>
        private void ShowParagraphs(int first, int count)
        {
            int start = SelectionStart, length = SelectionLength;
            string text = Text;
            int position = 0;
            for (int i = 0; i < first + count && i < mParagraphs.Count; i++)
            {
                int end = text.IndexOf('\n', position);
                if (end < 0) end = text.Length;
                if (i >= first)
                {
                    Select(position, end - position);
                    ShowParagraph(mParagraphs[i]);
                }
                position = end + 1;
            }
            Select(start, length);
        }

        /// <summary>Lays out the selected paragraphs in the rich text box as a format says.</summary>
        private void ShowParagraph(ParagraphFormat format)
        {
            SelectionAlignment = format.Alignment == HorizontalAlignment.Center ? Forms.HorizontalAlignment.Center
                : format.Alignment == HorizontalAlignment.Right ? Forms.HorizontalAlignment.Right : Forms.HorizontalAlignment.Left;
            SelectionIndent = ToPixels(format.LeftIndent + format.HangingIndent);
            SelectionHangingIndent = ToPixels(-format.HangingIndent);
            SelectionRightIndent = ToPixels(format.RightIndent);
            var tabs = new System.Collections.Generic.List<int>();
            foreach (int twips in format.TabPositions) if (twips > 0) tabs.Add(ToPixels(twips));
            SelectionTabs = tabs.ToArray();
        }

        #endregion

        #region Layout

        internal int Dpi
        {
            get
            {
                using (Graphics g = CreateGraphics()) return (int)Math.Round(g.DpiY);
            }
        }

        internal int ToTwips(int pixels)
        {
            return pixels * 1440 / Dpi;
        }

        internal int ToPixels(int twips)
        {
            return (int)Math.Round(twips * (double)Dpi / 1440);
        }

        internal bool IsPageView
        {
            get { return mViewMode == ViewMode.PageView || mViewMode == ViewMode.PageView_Fast || mViewMode == ViewMode.Document; }
        }

        /// <summary>In the page views the text wraps at the page's width less its margins.</summary>
        internal void ApplyLayout()
        {
            if (mPageMargins == null) return;
            if (!IsPageView) { RightMargin = 0; return; }
            int hundredths = mPageSize.Width - mPageMargins.Left - mPageMargins.Right;
            RightMargin = Math.Max(1, hundredths * Dpi / 100);
        }

        private void ApplyEditState()
        {
            base.ReadOnly = mViewMode == ViewMode.ReadOnly || mEditMode != EditMode.Edit;
        }

        /// <summary>Height of one line in twips: the absolute line spacing when set, else the font's.</summary>
        internal int LineHeight
        {
            get
            {
                if (mParagraphFormat.AbsoluteLineSpacing > 0) return mParagraphFormat.AbsoluteLineSpacing;
                return Math.Max(1, ToTwips(Font.Height));
            }
        }

        internal int LinesPerPage()
        {
            int textHeight = (mPageSize.Height - mPageMargins.Top - mPageMargins.Bottom) * 1440 / 100;
            return Math.Max(1, textHeight / LineHeight);
        }

        /// <summary>Number of display lines, 1 for an empty control.</summary>
        internal int LineCount()
        {
            return TextLength == 0 ? 1 : GetLineFromCharIndex(TextLength) + 1;
        }

        /// <summary>First position of a zero-based display line.</summary>
        internal int LineStart(int line)
        {
            if (line <= 0) return 0;
            int start = GetFirstCharIndexFromLine(line);
            return start < 0 ? TextLength : start;
        }

        internal int LineEnd(int line)
        {
            return line + 1 >= LineCount() ? TextLength : LineStart(line + 1);
        }

        /// <summary>Top of a zero-based display line from the top of the document, in twips.</summary>
        internal int LineTop(int line)
        {
            if (TextLength == 0) return 0;
            int top = GetPositionFromCharIndex(0).Y;
            int start = LineStart(line);
            if (start >= TextLength)
            {
                int last = GetPositionFromCharIndex(TextLength - 1).Y;
                bool onNewLine = Text[TextLength - 1] == '\n';
                return ToTwips(last - top) + (onNewLine ? ToTwips(Font.Height) : 0);
            }
            return ToTwips(GetPositionFromCharIndex(start).Y - top);
        }

        /// <summary>Zero-based display line lying at a height from the document's top, in twips.</summary>
        internal int LineAtDocumentY(int twips)
        {
            int count = LineCount();
            for (int line = 1; line < count; line++)
            {
                if (LineTop(line) > twips) return line - 1;
            }
            return count - 1;
        }

        #endregion

        #region Text conversion

        /// <summary>Text as the control holds it: one "\n" for each paragraph break.</summary>
        internal static string ToControlText(string text)
        {
            return text == null ? "" : text.Replace("\r\n", "\n").Replace('\r', '\n');
        }

        /// <summary>Text as files and callers see it: CR LF for each paragraph break.</summary>
        internal static string ToFileText(string text)
        {
            return text == null ? "" : text.Replace("\n", "\r\n");
        }

        #endregion

        #region Printing

        private void HookPrinting(PrintDocument document)
        {
            document.BeginPrint += Document_BeginPrint;
            document.PrintPage += Document_PrintPage;
        }

        private void UnhookPrinting(PrintDocument document)
        {
            document.BeginPrint -= Document_BeginPrint;
            document.PrintPage -= Document_PrintPage;
        }

        private void Document_BeginPrint(object sender, PrintEventArgs e)
        {
            mPrintLine = 0;
        }

        /// <summary>Draws the next page's lines inside the margins, a page holding LinesPerPage lines.</summary>
        private void Document_PrintPage(object sender, PrintPageEventArgs e)
        {
            Graphics g = e.Graphics;
            GraphicsUnit unit = g.PageUnit;
            g.PageUnit = GraphicsUnit.Display;
            int count = LineCount(), perPage = LinesPerPage();
            float lineHeight = LineHeight / 14.4f;
            float x = mPageMargins.Left, y = mPageMargins.Top;
            using (Brush brush = new SolidBrush(ForeColor))
            {
                for (int i = 0; i < perPage && mPrintLine < count; i++, mPrintLine++)
                {
                    string line = Text.Substring(LineStart(mPrintLine), LineEnd(mPrintLine) - LineStart(mPrintLine)).TrimEnd('\n');
                    g.DrawString(line, Font, brush, x, y + i * lineHeight);
                }
            }
            g.PageUnit = unit;
            e.HasMorePages = mPrintLine < count;
        }

        #endregion
    }
}
