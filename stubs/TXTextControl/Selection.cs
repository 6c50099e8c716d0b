// Stand-in for TX Text Control .NET for Windows Forms: Selection and ParagraphFormat. A Selection
// read from a TextControl acts on that control at once; one made with New holds its values until it
// is assigned to TextControl.Selection, which applies what was set on it.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Text;
using System.Windows.Forms;
using Forms = System.Windows.Forms;

namespace TXTextControl
{
    public class Selection
    {
        private readonly TextControl mControl;
        private readonly ParagraphFormat mParagraphFormat;
        private int mStart, mLength;
        private bool mStartSet, mLengthSet;
        private string mText;
        private string mFontName;
        private int? mFontSize;
        private bool? mBold, mItalic;
        private FontUnderlineStyle? mUnderline;
        private Color? mForeColor, mTextBackColor;

        public Selection()
        {
            mParagraphFormat = new ParagraphFormat();
        }

        internal Selection(TextControl control)
        {
            mControl = control;
            mParagraphFormat = new ParagraphFormat(control);
        }

        /// <summary>Zero-based start; setting it keeps the length as far as the text allows.</summary>
        public int Start
        {
            get { return mControl == null ? mStart : mControl.SelectionStart; }
            set
            {
                if (mControl == null) { mStart = value; mStartSet = true; return; }
                int start = Clamp(value, 0, mControl.TextLength);
                mControl.Select(start, Math.Min(mControl.SelectionLength, mControl.TextLength - start));
            }
        }

        /// <summary>Length from Start; a negative length selects backward from Start.</summary>
        public int Length
        {
            get { return mControl == null ? mLength : mControl.SelectionLength; }
            set
            {
                if (mControl == null) { mLength = value; mLengthSet = true; return; }
                Select(mControl, mControl.SelectionStart, value);
            }
        }

        /// <summary>Selected text with CR LF for each paragraph break; setting it replaces the selection.</summary>
        public string Text
        {
            get { return mControl == null ? mText : TextControl.ToFileText(mControl.SelectedText); }
            set
            {
                if (mControl == null) { mText = value; return; }
                mControl.SelectedText = TextControl.ToControlText(value);
            }
        }

        public string FontName
        {
            get { return mControl == null ? mFontName : CurrentFont.Name; }
            set
            {
                if (mControl == null) { mFontName = value; return; }
                Font f = CurrentFont;
                SetFont(new Font(value, f.SizeInPoints, f.Style, GraphicsUnit.Point));
            }
        }

        /// <summary>Font size in twentieths of a point.</summary>
        public int FontSize
        {
            get { return mControl == null ? mFontSize.GetValueOrDefault() : (int)Math.Round(CurrentFont.SizeInPoints * 20); }
            set
            {
                if (mControl == null) { mFontSize = value; return; }
                Font f = CurrentFont;
                SetFont(new Font(f.FontFamily, value / 20f, f.Style, GraphicsUnit.Point));
            }
        }

        public bool Bold
        {
            get { return mControl == null ? mBold.GetValueOrDefault() : CurrentFont.Bold; }
            set { if (mControl == null) mBold = value; else SetStyle(FontStyle.Bold, value); }
        }

        public bool Italic
        {
            get { return mControl == null ? mItalic.GetValueOrDefault() : CurrentFont.Italic; }
            set { if (mControl == null) mItalic = value; else SetStyle(FontStyle.Italic, value); }
        }

        public FontUnderlineStyle Underline
        {
            get
            {
                if (mControl == null) return mUnderline.GetValueOrDefault();
                return CurrentFont.Underline ? FontUnderlineStyle.Single : FontUnderlineStyle.None;
            }
            set
            {
                if (mControl == null) mUnderline = value;
                else SetStyle(FontStyle.Underline, value != FontUnderlineStyle.None);
            }
        }

        public Color ForeColor
        {
            get { return mControl == null ? mForeColor.GetValueOrDefault() : mControl.SelectionColor; }
            set { if (mControl == null) mForeColor = value; else mControl.SelectionColor = value; }
        }

        public Color TextBackColor
        {
            get { return mControl == null ? mTextBackColor.GetValueOrDefault() : mControl.SelectionBackColor; }
            set { if (mControl == null) mTextBackColor = value; else mControl.SelectionBackColor = value; }
        }

        /// <summary>Format of the selected paragraphs; assigning one applies all its values.</summary>
        public ParagraphFormat ParagraphFormat
        {
            get { return mParagraphFormat; }
            set { if (value != null) mParagraphFormat.CopyFrom(value); }
        }

        /// <summary>Replaces the selection with a file's contents.</summary>
        public void Load(string path, StreamType type)
        {
            TextControl control = Control("Load");
            if (type == StreamType.RichTextFormat)
                control.InsertRtf(File.ReadAllText(path, Encoding.Default));
            else
                control.SelectedText = TextControl.ToControlText(File.ReadAllText(path, Encoding.Default));
        }

        /// <summary>Writes the selected text to a file.</summary>
        public void Save(string path, StreamType type)
        {
            TextControl control = Control("Save");
            File.WriteAllText(path, type == StreamType.RichTextFormat ? control.SelectionRtf() : Text, Encoding.Default);
        }

        /// <summary>Applies what was set on a Selection made with New to a control.</summary>
        internal void ApplyTo(TextControl control)
        {
            if (mControl == control) return;
            var live = new Selection(control);
            if (mStartSet || mLengthSet)
                Select(control, mStartSet ? mStart : control.SelectionStart, mLengthSet ? mLength : 0);
            if (mText != null) live.Text = mText;
            if (mFontName != null) live.FontName = mFontName;
            if (mFontSize.HasValue) live.FontSize = mFontSize.Value;
            if (mBold.HasValue) live.Bold = mBold.Value;
            if (mItalic.HasValue) live.Italic = mItalic.Value;
            if (mUnderline.HasValue) live.Underline = mUnderline.Value;
            if (mForeColor.HasValue) live.ForeColor = mForeColor.Value;
            if (mTextBackColor.HasValue) live.TextBackColor = mTextBackColor.Value;
            live.ParagraphFormat.CopyFrom(mParagraphFormat, true);
        }

        private static void Select(TextControl control, int start, int length)
        {
            if (length < 0) { start += length; length = -length; }
            start = Clamp(start, 0, control.TextLength);
            control.Select(start, Clamp(length, 0, control.TextLength - start));
        }

        private static int Clamp(int value, int low, int high)
        {
            return Math.Max(low, Math.Min(high, value));
        }

        private TextControl Control(string member)
        {
            if (mControl == null) throw new InvalidOperationException(member + " needs a selection of a TextControl.");
            return mControl;
        }

        private Font CurrentFont
        {
            get { return mControl.SelectionFont ?? mControl.Font; }
        }

        private void SetFont(Font font)
        {
            mControl.SelectionFont = font;
        }

        private void SetStyle(FontStyle style, bool on)
        {
            Font f = CurrentFont;
            SetFont(new Font(f, on ? f.Style | style : f.Style & ~style));
        }
    }

    /// <summary>
    /// Paragraph layout in twips. One read from a Selection acts on the selected paragraphs of its
    /// control; one made with New only holds values. LeftIndent is the indent of every line and
    /// HangingIndent moves the first line from it.
    /// </summary>
    public class ParagraphFormat
    {
        /// <summary>The rich text box takes at most this many tab stops.</summary>
        private const int TabCount = 32;

        private readonly TextControl mControl;
        private HorizontalAlignment? mAlignment;
        private int? mLeftIndent, mRightIndent, mHangingIndent, mLineSpacing, mAbsoluteLineSpacing;
        private int[] mTabPositions;

        public ParagraphFormat()
        {
        }

        internal ParagraphFormat(TextControl control)
        {
            mControl = control;
        }

        public HorizontalAlignment Alignment
        {
            get { return mControl == null ? mAlignment.GetValueOrDefault() : Current.Alignment; }
            set { if (mControl == null) mAlignment = value; else mControl.FormatParagraphs(f => f.Alignment = value); }
        }

        public int LeftIndent
        {
            get { return mControl == null ? mLeftIndent.GetValueOrDefault() : Current.LeftIndent; }
            set { if (mControl == null) mLeftIndent = value; else mControl.FormatParagraphs(f => f.LeftIndent = value); }
        }

        public int RightIndent
        {
            get { return mControl == null ? mRightIndent.GetValueOrDefault() : Current.RightIndent; }
            set { if (mControl == null) mRightIndent = value; else mControl.FormatParagraphs(f => f.RightIndent = value); }
        }

        /// <summary>Indent of the first line from LeftIndent.</summary>
        public int HangingIndent
        {
            get { return mControl == null ? mHangingIndent.GetValueOrDefault() : Current.HangingIndent; }
            set { if (mControl == null) mHangingIndent = value; else mControl.FormatParagraphs(f => f.HangingIndent = value); }
        }

        /// <summary>Line spacing in percent of the font's line height.</summary>
        public int LineSpacing
        {
            get { return mControl == null ? mLineSpacing.GetValueOrDefault(100) : Current.LineSpacing; }
            set { if (mControl == null) mLineSpacing = value; else mControl.FormatParagraphs(f => f.LineSpacing = value); }
        }

        /// <summary>Line spacing in twips; 0 follows the font.</summary>
        public int AbsoluteLineSpacing
        {
            get { return mControl == null ? mAbsoluteLineSpacing.GetValueOrDefault() : Current.AbsoluteLineSpacing; }
            set { if (mControl == null) mAbsoluteLineSpacing = value; else mControl.FormatParagraphs(f => f.AbsoluteLineSpacing = value); }
        }

        /// <summary>Tab stops in twips; a new format has one every half inch.</summary>
        public int[] TabPositions
        {
            get
            {
                if (mControl != null) return Current.TabPositions;
                var tabs = new int[TabCount];
                for (int i = 0; i < tabs.Length; i++)
                    tabs[i] = mTabPositions == null ? (i + 1) * 720 : i < mTabPositions.Length ? mTabPositions[i] : 0;
                return tabs;
            }
            set
            {
                var stops = new List<int>();
                foreach (int twips in value ?? new int[0])
                    if (twips > 0 && (stops.Count == 0 || twips > stops[stops.Count - 1]) && stops.Count < TabCount) stops.Add(twips);
                if (mControl == null) mTabPositions = stops.ToArray();
                else mControl.FormatParagraphs(f => f.TabPositions = stops.ToArray());
            }
        }

        /// <summary>The tab stops set on a format made with New, or Nothing.</summary>
        internal int[] SetTabPositions => mTabPositions;

        /// <summary>Format of the paragraph holding the selection's start.</summary>
        private ParagraphFormat Current => mControl.ParagraphAt(mControl.SelectionStart);

        /// <summary>Takes every value of another format, or with onlySet those set on a new one.</summary>
        internal void CopyFrom(ParagraphFormat other, bool onlySet = false)
        {
            bool all = !onlySet || other.mControl != null;
            if (all || other.mAlignment.HasValue) Alignment = other.Alignment;
            if (all || other.mLeftIndent.HasValue) LeftIndent = other.LeftIndent;
            if (all || other.mRightIndent.HasValue) RightIndent = other.RightIndent;
            if (all || other.mHangingIndent.HasValue) HangingIndent = other.HangingIndent;
            if (all || other.mLineSpacing.HasValue) LineSpacing = other.LineSpacing;
            if (all || other.mAbsoluteLineSpacing.HasValue) AbsoluteLineSpacing = other.AbsoluteLineSpacing;
            if (other.mControl != null) TabPositions = other.TabPositions;
            else if (!onlySet || other.mTabPositions != null) CopyTabs(other);
        }

        private void CopyTabs(ParagraphFormat other)
        {
            int[] tabs = other.mTabPositions == null ? null : (int[])other.mTabPositions.Clone();
            if (mControl == null) mTabPositions = tabs;
            else mControl.FormatParagraphs(f => f.mTabPositions = tabs);
        }
    }
}
