// Stand-in for Microsoft Word's Selection, Find and Font objects (Microsoft.Office.Interop.Word):
// the selection is the document's RichTextBox selection; moves go by the document's plain lines,
// pages and sections (see Document). The numbers for GoTo, StartOf, EndOf and Information are the
// ones the calling code declares (wdGoToLine = 3, wdLine = 5, wdActiveEndPageNumber = 3, ...).
using System;
using System.Collections.Generic;
using System.IO;
using System.Text;
using System.Windows.Forms;
using RichTextStandIn;

namespace Microsoft.Office.Interop.Word
{
    public class Selection
    {
        private const int GoToSection = 0, GoToPage = 1, GoToLine = 3;
        private const int Absolute = 1, Next = 2;
        private const int Extend = 1;
        private const int ActiveEndPageNumber = 3, NumberOfPagesInDocument = 4, FirstCharacterLineNumber = 10;

        private readonly Document _document;

        internal Selection(Document document)
        {
            _document = document;
            Find = new Find(this);
            Font = new Font(this);
        }

        internal RichTextBox Body => _document.Body;

        public Find Find { get; }
        public Font Font { get; }

        public int Start
        {
            get => Body.SelectionStart;
            set => SetRange(value, Math.Max(value, End));
        }

        public int End
        {
            get => Body.SelectionStart + Body.PickedLength();
            set => SetRange(Math.Min(Start, value), value);
        }

        public string Text => Document.WordText(Body.SelectedText);

        public Range Range => new Range(_document, Start, End);

        public void SetRange(int Start, int End) => Body.Pick(Start, End - Math.Max(0, Start));

        /// <summary>Moves to the start of a line, page or section, by its number or the next one.</summary>
        public void GoTo(object What = null, object Which = null, object Count = null)
        {
            int what = What == null ? GoToPage : Convert.ToInt32(What);
            int which = Which == null ? Absolute : Convert.ToInt32(Which);
            int count = Count == null ? 1 : Convert.ToInt32(Count);
            List<int> starts = what == GoToLine ? _document.LineStarts() : _document.PageStarts(what == GoToSection);
            if (what != GoToLine && what != GoToPage && what != GoToSection)
                throw new NotSupportedException("GoTo what " + what);
            int index = which == Next ? Document.IndexOf(starts, Start) + count : count - 1;
            index = Math.Max(0, Math.Min(index, starts.Count - 1));
            SetRange(starts[index], starts[index]);
        }

        /// <summary>To the start of the line: the selection shrinks to it, or (extending) starts there.</summary>
        public void StartOf(object Unit = null, object Extend = null)
        {
            List<int> starts = _document.LineStarts();
            int lineStart = starts[Document.IndexOf(starts, Start)];
            SetRange(lineStart, IsExtend(Extend) ? End : lineStart);
        }

        /// <summary>To the end of the line, after its mark: the selection shrinks to it, or (extending) ends there.</summary>
        public void EndOf(object Unit = null, object Extend = null)
        {
            List<int> starts = _document.LineStarts();
            int lineEnd = _document.EndOf(starts, Document.IndexOf(starts, Math.Max(Start, End - 1)));
            SetRange(IsExtend(Extend) ? Start : lineEnd, lineEnd);
        }

        public object Information(int Type)
        {
            List<int> pages = _document.PageStarts();
            switch (Type)
            {
                case NumberOfPagesInDocument:
                    return pages.Count;
                case ActiveEndPageNumber:
                    return Document.IndexOf(pages, End > Start ? End - 1 : End) + 1;
                case FirstCharacterLineNumber:
                    List<int> lines = _document.LineStarts();
                    int pageStart = pages[Document.IndexOf(pages, Start)];
                    return Document.IndexOf(lines, Start) - Document.IndexOf(lines, pageStart) + 1;
                default:
                    throw new NotSupportedException("Information " + Type);
            }
        }

        public void Cut()
        {
            Application application = _document.Application;
            application.CutRtf = Body.SelectedRtf;
            application.CutText = Body.SelectedText;
            Body.SelectedText = "";
        }

        /// <summary>Puts in what Cut took, and leaves the caret after it.</summary>
        public void Paste()
        {
            Application application = _document.Application;
            if (application.CutRtf == null) return;
            int start = Start, before = Body.TextLength - Body.PickedLength();
            InsertRtf(application.CutRtf);
            int length = application.CutText.Length;
            // The RichTextBox ends pasted RTF with a paragraph mark that the cut text didn't have.
            if (Body.TextLength - before > length && Body.Text[start + length] == '\n')
            {
                Body.Pick(start + length, 1);
                Body.SelectedText = "";
            }
            SetRange(start + length, start + length);
        }

        /// <summary>Puts a file's content (RTF or plain text) in place of the selection.</summary>
        public void InsertFile(object FileName)
        {
            string content = File.ReadAllText(FileName.ToString(), Encoding.Default);
            if (content.StartsWith(@"{\rtf", StringComparison.Ordinal)) InsertRtf(content);
            else Body.SelectedText = content.Replace("\r\n", "\n");
        }

        /// <summary>
        /// Puts RTF in place of the selection, all of it in order, its last paragraph ended where the RTF
        /// ends, with a \par or without (a RichTextBox writes it back ending in one). Mono's RichTextBox
        /// puts the first paragraph of RTF at the caret but the others after the caret's line, so where
        /// RTF goes in before the end, the line is broken at the caret first.
        /// </summary>
        private void InsertRtf(string rtf)
        {
            int start = Start;
            rtf = RichTextSelection.BreaksIn(rtf);
            bool any;
            using (var read = new RichTextBox { Rtf = rtf })
            {
                any = read.TextLength > 0;
                if (any && !read.Text.EndsWith("\n", StringComparison.Ordinal)) rtf = read.Rtf;
            }
            if (any && End < Body.TextLength)
            {
                Body.SelectedText = "\n";
                Body.Pick(start, 0);
            }
            Body.SelectedRtf = rtf;
        }

        private static bool IsExtend(object extend) => extend != null && Convert.ToInt32(extend) == Extend;
    }

    public class Find
    {
        private readonly Selection _selection;
        internal Find(Selection selection) { _selection = selection; }

        public string Text { get; set; } = "";
        public bool Found { get; private set; }

        /// <summary>Clears the formatting to look for; the stand-in looks for text only.</summary>
        public void ClearFormatting() { }

        /// <summary>Looks for Text (ignoring case) after the selection, or before it, and selects it when found.</summary>
        public bool Execute(object Forward = null)
        {
            string body = _selection.Body.Text;
            bool forward = Forward == null || Convert.ToBoolean(Forward);
            int at = Text.Length == 0 ? -1
                : forward ? body.IndexOf(Text, _selection.End, StringComparison.OrdinalIgnoreCase)
                : _selection.Start == 0 ? -1
                : body.LastIndexOf(Text, _selection.Start - 1, StringComparison.OrdinalIgnoreCase);
            Found = at >= 0 && (forward || at + Text.Length <= _selection.Start);
            if (Found) _selection.SetRange(at, at + Text.Length);
            return Found;
        }
    }

    public class Font
    {
        private readonly Selection _selection;
        internal Font(Selection selection) { _selection = selection; }

        private System.Drawing.Font Current => _selection.Body.SelectionFont ?? _selection.Body.Font;

        public string Name
        {
            get => Current.Name;
            set => Apply(f => new System.Drawing.Font(value, f.SizeInPoints, f.Style));
        }

        public float Size
        {
            get => Current.SizeInPoints;
            set => Apply(f => new System.Drawing.Font(f.FontFamily, value, f.Style));
        }

        /// <summary>Character spacing in points; kept, the RichTextBox has no room for it.</summary>
        public double Spacing { get; set; }

        /// <summary>Changes the font of each run of the selection, so bold, italic and the like stay.</summary>
        private void Apply(Func<System.Drawing.Font, System.Drawing.Font> change)
        {
            RichTextBox body = _selection.Body;
            int start = _selection.Start, end = _selection.End;
            var runs = new List<KeyValuePair<int, System.Drawing.Font>>();
            for (int i = start; i < end; i++)
            {
                body.Pick(i, 1);
                System.Drawing.Font font = body.SelectionFont ?? body.Font;
                if (runs.Count == 0 || !runs[runs.Count - 1].Value.Equals(font))
                    runs.Add(new KeyValuePair<int, System.Drawing.Font>(i, font));
            }
            for (int r = 0; r < runs.Count; r++)
            {
                int runEnd = r + 1 < runs.Count ? runs[r + 1].Key : end;
                body.Pick(runs[r].Key, runEnd - runs[r].Key);
                body.SelectionFont = change(runs[r].Value);
            }
            body.Pick(start, end - start);
            if (start == end) body.SelectionFont = change(Current);
        }
    }
}
