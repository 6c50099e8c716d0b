// Stand-in for the Microsoft Rich Textbox ActiveX control (AxRichTextLib.AxRichTextBox), over the
// framework's RichTextBox: the control's Sel* members map to the framework's Selection* members.
// Like the control, the character format members return DBNull when the selection mixes formats,
// and SelStart and SelLength stay inside the text.
using System;
using System.ComponentModel;
using System.Drawing;
using System.IO;
using System.Text;
using System.Windows.Forms;
using RichTextStandIn;

namespace AxRichTextLib
{
    public class AxRichTextBox : RichTextBox, ISupportInitialize
    {
        /// <summary>The designer's saved control state; kept, nothing is read from it.</summary>
        public AxHost.State OcxState { get; set; }

        public void BeginInit() { }
        public void EndInit() { }

        /// <summary>Setting it puts the caret there (kept inside the text), with nothing selected.</summary>
        public int SelStart
        {
            get => SelectionStart;
            set => this.Pick(value, 0);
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

        public string SelRTF
        {
            get => SelectedRtf;
            set => SelectedRtf = value ?? "";
        }

        public object SelIndent
        {
            get => SelectionIndent;
            set => SelectionIndent = Convert.ToInt32(value);
        }

        public object SelHangingIndent
        {
            get => SelectionHangingIndent;
            set => SelectionHangingIndent = Convert.ToInt32(value);
        }

        public object SelRightIndent
        {
            get => SelectionRightIndent;
            set => SelectionRightIndent = Convert.ToInt32(value);
        }

        public object SelFontName
        {
            get => SelectionFont == null ? (object)DBNull.Value : SelectionFont.Name;
            set => SetFont(value.ToString(), CurrentFont.SizeInPoints, CurrentFont.Style);
        }

        public object SelFontSize
        {
            get => SelectionFont == null ? (object)DBNull.Value : SelectionFont.SizeInPoints;
            set => SetFont(CurrentFont.Name, Convert.ToSingle(value), CurrentFont.Style);
        }

        public object SelBold
        {
            get => StyleOf(FontStyle.Bold);
            set => SetStyle(FontStyle.Bold, Convert.ToBoolean(value));
        }

        public object SelItalic
        {
            get => StyleOf(FontStyle.Italic);
            set => SetStyle(FontStyle.Italic, Convert.ToBoolean(value));
        }

        public object SelUnderline
        {
            get => StyleOf(FontStyle.Underline);
            set => SetStyle(FontStyle.Underline, Convert.ToBoolean(value));
        }

        /// <summary>Rich text is written with the same paragraphs that it reads back as.</summary>
        public new void SaveFile(string path, RichTextBoxStreamType fileType)
        {
            if (fileType == RichTextBoxStreamType.RichText) File.WriteAllText(path, RichTextSelection.LastParOut(Rtf), Encoding.Default);
            else base.SaveFile(path, fileType);
        }

        /// <summary>The selection's font, or the control's own where the selection mixes fonts.</summary>
        private Font CurrentFont => SelectionFont ?? Font;

        private object StyleOf(FontStyle style) =>
            SelectionFont == null ? (object)DBNull.Value : (SelectionFont.Style & style) == style;

        private void SetStyle(FontStyle style, bool on) =>
            SetFont(CurrentFont.Name, CurrentFont.SizeInPoints, on ? CurrentFont.Style | style : CurrentFont.Style & ~style);

        private void SetFont(string name, float size, FontStyle style) =>
            SelectionFont = new Font(name, size, style, GraphicsUnit.Point);
    }

    /// <summary>The arguments of the control's KeyDown event; the code names the type only.</summary>
    public class DRichTextEvents_KeyDownEvent
    {
    }
}
