// Stand-in for WordPerfect's PerfectScript automation object (CreateObject("WordPerfect.PerfectScript")):
// WordPerfect is a host program and isn't rebuilt. This one opens a document (an RTF file is read
// for its text), moves a cursor and selection by plain lines (a paragraph is a line; a form feed
// ends a page), copies the selection to the clipboard, and saves the document as it was read. It
// shows no window.
using System;
using System.Collections.Generic;
using System.IO;
using System.Runtime.InteropServices;
using System.Text;
using System.Windows.Forms;

namespace WordPerfect
{
    [ProgId("WordPerfect.PerfectScript")]
    public class PerfectScript
    {
        private string _content = "";
        private string _text = "";
        private int _anchor, _cursor;
        private bool _selecting;

        public void Display(int state) { }
        public void AppMinimize() { }
        public void AppRestore() { }
        public void Quit() => Close(0);

        /// <summary>Opens a file; the format number is not needed to read it.</summary>
        public void FileOpen(string file, object format = null)
        {
            _content = File.ReadAllText(file, Encoding.Default);
            if (_content.StartsWith(@"{\rtf", StringComparison.Ordinal))
                using (var reader = new RichTextBox { Rtf = _content }) _text = reader.Text;
            else
                _text = _content.Replace("\r\n", "\n");
            _anchor = _cursor = 0;
            _selecting = false;
        }

        /// <summary>Writes the document, unchanged, to the file.</summary>
        public void FileSave(string file, object format = null, object overwrite = null) =>
            File.WriteAllText(file, _content, Encoding.Default);

        public void Close(int save)
        {
            _content = _text = "";
            _anchor = _cursor = 0;
        }

        /// <summary>Selects from start to end (the cursor).</summary>
        public void SetSelEx(int start, int end)
        {
            _anchor = Clamp(start);
            _cursor = Clamp(end);
        }

        /// <summary>0 ends selecting: the selection shrinks to the cursor. Any other value starts it.</summary>
        public void SelectMode(int state)
        {
            _selecting = state != 0;
            if (!_selecting) _anchor = _cursor;
        }

        /// <summary>Moves the cursor to the start of the next line (or the end of the last), selecting on the way.</summary>
        public void SelectLineDown()
        {
            List<int> starts = LineStarts();
            int next = IndexOf(starts, _cursor) + 1;
            _cursor = next < starts.Count ? starts[next] : _text.Length;
        }

        /// <summary>The number, on its page, of the line the cursor is on (from 1).</summary>
        public int envLine
        {
            get
            {
                List<int> starts = LineStarts();
                int pageStart = _text.LastIndexOf('\f', Math.Max(0, _cursor - 1), _cursor) + 1;
                return IndexOf(starts, _cursor) - IndexOf(starts, pageStart) + 1;
            }
        }

        /// <summary>Copies the selection, with Windows line breaks, to the clipboard.</summary>
        public void CopyAndPaste()
        {
            int start = Math.Min(_anchor, _cursor);
            string selected = _text.Substring(start, Math.Abs(_cursor - _anchor)).Replace("\n", "\r\n");
            if (selected.Length == 0) Clipboard.Clear(); else Clipboard.SetText(selected);
        }

        private int Clamp(int position) => Math.Max(0, Math.Min(position, _text.Length));

        /// <summary>Where each line starts: at 0 and after each paragraph mark or form feed.</summary>
        private List<int> LineStarts()
        {
            var starts = new List<int> { 0 };
            for (int i = 0; i < _text.Length; i++)
                if (_text[i] == '\n' || _text[i] == '\f') starts.Add(i + 1);
            return starts;
        }

        private static int IndexOf(List<int> starts, int position)
        {
            int index = starts.BinarySearch(position);
            return index >= 0 ? index : ~index - 1;
        }
    }
}
