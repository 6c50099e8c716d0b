// Stand-in for the ATX45 rich-text ActiveX control (AxATX45Lib.AxATX45), over the framework's
// RichTextBox. Assigning FileLoad reads FileName (as DataType says) into the selection; assigning
// FileSave writes the selection to FileName. Like the control, SelStart and SelLength stay inside
// the text. Formatting the RichTextBox has no room for (top, bottom and first-line indents, line
// spacing, the font table, the change-event mask, scroll positions) is kept as set; the stand-in
// holds no sentence tags, so NTag is 0 and FindNTag finds none.
using System;
using System.ComponentModel;
using System.Drawing;
using System.IO;
using System.Text;
using System.Windows.Forms;
using ATX45Lib;
using RichTextStandIn;

namespace AxATX45Lib
{
    public class AxATX45 : RichTextBox, ISupportInitialize
    {
        private enumWriteProtect _writeProtect = enumWriteProtect.atxWPWriteEnable;

        /// <summary>The designer's saved control state; kept, nothing is read from it.</summary>
        public AxHost.State OcxState { get; set; }

        public void BeginInit() { }
        public void EndInit() { }

        public enumWriteProtect WriteProtect
        {
            get => _writeProtect;
            set { _writeProtect = value; ReadOnly = value != enumWriteProtect.atxWPWriteEnable; }
        }

        public enumChangeEventMask ChangeEventMask { get; set; }
        public enumDataType DataType { get; set; }
        public string FileName { get; set; } = "";

        /// <summary>
        /// Moving the start of a selection keeps its end, so stepping back widens it (as AllText's
        /// EncloseWord expects); with nothing selected the caret moves.
        /// </summary>
        public int SelStart
        {
            get => SelectionStart;
            set
            {
                int end = SelectionStart + SelLength;
                if (SelLength > 0 && value <= end) this.Pick(value, end - Math.Max(0, value));
                else this.Pick(value, 0);
            }
        }

        public int SelLength
        {
            get => this.PickedLength();
            set => this.Pick(SelectionStart, value);
        }

        public string SelText
        {
            get => SelectedText;
            set => SelectedText = value ?? "";
        }

        /// <summary>Puts formatted (RTF) text in place of the selection, and selects what went in.</summary>
        public string SelFText
        {
            set => Insert(value ?? "");
        }

        /// <summary>Reads FileName into the selection's place.</summary>
        public int FileLoad
        {
            set
            {
                if (DataType == enumDataType.atxRichText)
                    Insert(File.ReadAllText(FileName, Encoding.Default));
                else
                    SelectedText = File.ReadAllText(FileName, Encoding.Default).Replace("\r\n", "\n");
            }
        }

        /// <summary>Writes the selection to FileName.</summary>
        public int FileSave
        {
            set
            {
                if (DataType == enumDataType.atxRichText)
                    File.WriteAllText(FileName, RichTextSelection.BreaksOut(SelectedRtf), Encoding.Default);
                else
                    File.WriteAllText(FileName, SelectedText.Replace("\r\n", "\n").Replace("\n", "\r\n"), Encoding.Default);
            }
        }

        public void ClearAll() => Clear();

        /// <summary>1-based line of the caret.</summary>
        public int LineNumber => GetLineFromCharIndex(SelectionStart) + 1;

        public string DefFontName
        {
            get => Font.Name;
            set => Font = new Font(value, Font.SizeInPoints, Font.Style);
        }

        public short DefFontSize
        {
            get => (short)Font.SizeInPoints;
            set => Font = new Font(Font.Name, value, Font.Style);
        }

        /// <summary>0 is off; any other value (Visual Basic's True is -1) is on.</summary>
        public short FontBold
        {
            get => (short)(Style.Bold ? -1 : 0);
            set => SetStyle(FontStyle.Bold, value != 0);
        }

        public short FontItalic
        {
            get => (short)(Style.Italic ? -1 : 0);
            set => SetStyle(FontStyle.Italic, value != 0);
        }

        public short FontUnder
        {
            get => (short)(Style.Underline ? -1 : 0);
            set => SetStyle(FontStyle.Underline, value != 0);
        }

        public Color FontColor
        {
            get => SelectionColor;
            set => SelectionColor = value;
        }

        public Color FontBackColor
        {
            get => SelectionBackColor;
            set => SelectionBackColor = value;
        }

        public enumAlignment Alignment
        {
            get => (enumAlignment)SelectionAlignment;
            set => SelectionAlignment = (HorizontalAlignment)value;
        }

        public int LeftIndent
        {
            get => SelectionIndent;
            set => SelectionIndent = value;
        }

        public int RightIndent
        {
            get => SelectionRightIndent;
            set => SelectionRightIndent = value;
        }

        public int FirstLineIndent { get; set; }
        public int TopIndent { get; set; }
        public int BottomIndent { get; set; }
        public short LineSpacing { get; set; }
        public int FontTableSize { get; set; }
        public int ScrollHorz { get; set; }
        public int ScrollVert { get; set; }

        public int NTag => 0;

        public bool FindNTag(int tag, int direction) => false;

        private Font Style => SelectionFont ?? Font;

        private void SetStyle(FontStyle style, bool on) =>
            SelectionFont = new Font(Style, on ? Style.Style | style : Style.Style & ~style);

        /// <summary>RTF, a piece of RTF or, failing that, plain text in place of the selection, left selected.</summary>
        private void Insert(string text)
        {
            int start = SelectionStart;
            int rest = TextLength - SelLength;
            string rtf = text.TrimStart();
            if (!rtf.StartsWith(@"{\rtf", StringComparison.Ordinal) && rtf.StartsWith(@"\"))
                rtf = @"{\rtf1 " + rtf + "}"; // an RTF fragment, such as a page break
            if (rtf.StartsWith(@"{\rtf", StringComparison.Ordinal))
                SelectedRtf = RichTextSelection.BreaksIn(rtf);
            else
                SelectedText = text.Replace("\r\n", "\n");
            this.Pick(start, TextLength - rest);
        }
    }
}
