// Stand-in for Microsoft Word's document objects (Microsoft.Office.Interop.Word.Document and the
// ranges, sections and selection in it). A document's content lives in a RichTextBox: an RTF file
// is read and saved as RTF, any other file as plain text. The layout is plain: a line is a
// paragraph (no wrapping), a form feed (a page break) ends a page, and a section break (held as
// SectionBreak) ends a page and a section. RTF's \page and \sect are read and written as these.
using System;
using System.Collections.Generic;
using System.IO;
using System.Runtime.InteropServices;
using System.Text;
using System.Windows.Forms;
using RichTextStandIn;

namespace Microsoft.Office.Interop.Word
{
    [ProgId("Word.Document")]
    public class Document
    {
        internal readonly RichTextBox Body = new RichTextBox();
        internal readonly string FullName;
        private readonly string _blankName;
        private readonly bool _rtf;

        /// <summary>A new blank document in the running Word, made the active one.</summary>
        public Document()
        {
            Application = Application.Running;
            _blankName = "Document" + ++Application.BlankCount;
            Application.Open.Add(this);
            Selection = new Selection(this);
            Sections = new Sections(this);
        }

        internal Document(Application application, string path)
        {
            Application = application;
            FullName = path;
            string content = File.ReadAllText(path, Encoding.Default);
            _rtf = content.StartsWith(@"{\rtf", StringComparison.Ordinal);
            if (_rtf) Body.Rtf = RichTextSelection.BreaksIn(content); else Body.Text = content.Replace("\r\n", "\n");
            Body.Pick(0, 0);
            Selection = new Selection(this);
            Sections = new Sections(this);
        }

        public Application Application { get; }
        public Sections Sections { get; }
        internal Selection Selection { get; }

        public string Name => FullName == null ? _blankName : Path.GetFileName(FullName);

        public void Select() => Body.SelectAll();

        /// <summary>Writes the document back to its file, in the form it was read in, with the same paragraphs.</summary>
        public void Save()
        {
            if (FullName == null) return;
            if (_rtf) File.WriteAllText(FullName, RichTextSelection.BreaksOut(RichTextSelection.LastParOut(Body.Rtf)), Encoding.Default);
            else File.WriteAllText(FullName, Body.Text.Replace("\n", "\r\n"), Encoding.Default);
        }

        public void Close()
        {
            Application.Open.Remove(this);
            Body.Dispose();
        }

        internal string Text => Body.Text;

        /// <summary>Text as Word gives it: paragraph marks as "\r", section breaks as page breaks ("\f").</summary>
        internal static string WordText(string text) => text.Replace('\n', '\r').Replace(RichTextSelection.SectionBreak, '\f');

        /// <summary>Where each line starts: after each paragraph mark or break, but not at the very end.</summary>
        internal List<int> LineStarts()
        {
            string text = Text;
            var starts = new List<int> { 0 };
            for (int i = 0; i < text.Length - 1; i++)
                if (text[i] == '\n' || text[i] == '\f' || text[i] == RichTextSelection.SectionBreak) starts.Add(i + 1);
            return starts;
        }

        /// <summary>
        /// Where each page starts (after each break) or, for sections, each section (after each section
        /// break), so a break added at the end starts an empty one.
        /// </summary>
        internal List<int> PageStarts(bool sections = false)
        {
            string text = Text;
            var starts = new List<int> { 0 };
            for (int i = 0; i < text.Length; i++)
                if (text[i] == RichTextSelection.SectionBreak || text[i] == '\f' && !sections) starts.Add(i + 1);
            return starts;
        }

        /// <summary>The index of the last start at or before position.</summary>
        internal static int IndexOf(List<int> starts, int position)
        {
            int index = starts.BinarySearch(position);
            return index >= 0 ? index : ~index - 1;
        }

        /// <summary>Where the part that begins at starts[index] ends (after its mark).</summary>
        internal int EndOf(List<int> starts, int index) => index + 1 < starts.Count ? starts[index + 1] : Text.Length;
    }

    /// <summary>The class behind Document, made with New as Document is.</summary>
    public class DocumentClass : Document
    {
    }

    public class Sections
    {
        private readonly Document _document;
        internal Sections(Document document) { _document = document; }

        public int Count => _document.PageStarts(true).Count;

        /// <summary>1-based, as in Word.</summary>
        public Section this[int index] => new Section(_document, index - 1);

        /// <summary>Adds a section at the end of the document.</summary>
        public void Add()
        {
            RichTextBox body = _document.Body;
            int start = body.SelectionStart, length = body.PickedLength();
            body.Pick(body.TextLength, 0);
            body.SelectedText = RichTextSelection.SectionBreak.ToString();
            body.Pick(start, length);
        }
    }

    public class Section
    {
        internal Section(Document document, int index)
        {
            List<int> starts = document.PageStarts(true);
            Range = new Range(document, starts[index], document.EndOf(starts, index));
        }

        public Range Range { get; }
    }

    public class Range
    {
        private readonly Document _document;

        internal Range(Document document, int start, int end)
        {
            _document = document;
            Start = start;
            End = end;
        }

        public int Start { get; }
        public int End { get; }

        /// <summary>Word's paragraph marks read as "\r"; setting the text replaces the range.</summary>
        public string Text
        {
            get => Document.WordText(_document.Text.Substring(Start, End - Start));
            set
            {
                _document.Body.Pick(Start, End - Start);
                _document.Body.SelectedText = (value ?? "").Replace("\r\n", "\n").Replace('\r', '\n');
            }
        }

        public Characters Characters => new Characters(End - Start);

        public Paragraphs Paragraphs => new Paragraphs(_document, Start);
    }

    public class Characters
    {
        internal Characters(int count) { Count = count; }
        public int Count { get; }
    }

    public class Paragraphs
    {
        private readonly Document _document;
        private readonly int _position;
        internal Paragraphs(Document document, int position) { _document = document; _position = position; }

        /// <summary>0 left, 1 centred, 2 right: the alignment of the paragraph the range starts in.</summary>
        public int Alignment
        {
            get
            {
                RichTextBox body = _document.Body;
                int start = body.SelectionStart, length = body.PickedLength();
                body.Pick(_position, 0);
                HorizontalAlignment alignment = body.SelectionAlignment;
                body.Pick(start, length);
                return alignment == HorizontalAlignment.Center ? 1 : alignment == HorizontalAlignment.Right ? 2 : 0;
            }
        }
    }
}
