// Stand-in for TX Text Control .NET for Windows Forms: the views of a TextControl's text that its
// callers read (lines, characters, pages, sections, margins, the caret's position). Each is worked
// out from the control's text and layout when it is read. Numbers count from 1; an index out of
// range gives Nothing.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Drawing;

namespace TXTextControl
{
    /// <summary>
    /// One display line of the text. After the last one comes the line that holds the end of the
    /// document: the break that ends the last paragraph in rich text, which Text leaves out.
    /// </summary>
    public class Line
    {
        private readonly TextControl mControl;

        internal Line(TextControl control, int number)
        {
            mControl = control;
            Number = number;
        }

        public int Number { get; }

        /// <summary>One-based position of the line's first character.</summary>
        public int Start
        {
            get { return mControl.LineStart(Number - 1) + 1; }
        }

        /// <summary>Characters on the line, its paragraph break included.</summary>
        public int Length
        {
            get { return IsEnd ? 1 : mControl.LineEnd(Number - 1) - mControl.LineStart(Number - 1); }
        }

        /// <summary>The line's characters, its paragraph break as CR LF, as Selection.Text gives it.</summary>
        public string Text
        {
            get { return TextControl.ToFileText(IsEnd ? "\n" : mControl.Text.Substring(Start - 1, Length)); }
        }

        private bool IsEnd
        {
            get { return Number > mControl.LineCount(); }
        }

        public int Page
        {
            get { return (Number - 1) / mControl.LinesPerPage() + 1; }
        }

        /// <summary>The line's box from the top of the document, in twips.</summary>
        public Rectangle TextBounds
        {
            get
            {
                int top = mControl.LineTop(Number - 1);
                int width = mControl.ToTwips(mControl.RightMargin > 0 ? mControl.RightMargin : mControl.ClientSize.Width);
                return new Rectangle(0, top, width, mControl.LineHeight);
            }
        }
    }

    public class LineCollection : IEnumerable
    {
        private readonly TextControl mControl;

        internal LineCollection(TextControl control)
        {
            mControl = control;
        }

        /// <summary>The display lines and, when there is text, the line of the document's end.</summary>
        public int Count
        {
            get { return mControl.TextLength == 0 ? 1 : mControl.LineCount() + 1; }
        }

        public Line this[int number]
        {
            get { return number >= 1 && number <= Count ? new Line(mControl, number) : null; }
        }

        /// <summary>The line at a point of the control, in pixels from its top left.</summary>
        public Line GetItem(Point location)
        {
            return new Line(mControl, mControl.GetLineFromCharIndex(mControl.GetCharIndexFromPosition(location)) + 1);
        }

        /// <summary>The line holding the caret.</summary>
        public Line GetItem()
        {
            return new Line(mControl, mControl.GetLineFromCharIndex(mControl.SelectionStart) + 1);
        }

        public IEnumerator GetEnumerator()
        {
            for (int i = 1; i <= Count; i++) yield return new Line(mControl, i);
        }
    }

    public class TextChar
    {
        internal TextChar(int number, char c)
        {
            Number = number;
            Char = c;
        }

        public int Number { get; }

        /// <summary>The character; a paragraph break reads as a carriage return.</summary>
        public char Char { get; }
    }

    public class TextCharCollection : IEnumerable
    {
        private readonly TextControl mControl;

        internal TextCharCollection(TextControl control)
        {
            mControl = control;
        }

        public int Count
        {
            get { return mControl.TextLength; }
        }

        public TextChar this[int number]
        {
            get
            {
                if (number < 1 || number > Count) return null;
                char c = mControl.Text[number - 1];
                return new TextChar(number, c == '\n' ? '\r' : c);
            }
        }

        public IEnumerator GetEnumerator()
        {
            for (int i = 1; i <= Count; i++) yield return this[i];
        }
    }

    /// <summary>One printed page: its lines' box from the top of the document, in twips.</summary>
    public class Page
    {
        internal Page(TextControl control, int number)
        {
            Number = number;
            int perPage = control.LinesPerPage();
            int top = control.LineTop(Math.Min((number - 1) * perPage, control.LineCount() - 1));
            int width = (control.PageSize.Width - control.PageMargins.Left - control.PageMargins.Right) * 1440 / 100;
            Bounds = new Rectangle(0, top, width, perPage * control.LineHeight);
        }

        public int Number { get; }
        public Rectangle Bounds { get; }
    }

    public class PageCollection : IEnumerable
    {
        private readonly TextControl mControl;

        internal PageCollection(TextControl control)
        {
            mControl = control;
        }

        public int Count
        {
            get { return mControl.Pages; }
        }

        public Page this[int number]
        {
            get { return number >= 1 && number <= Count ? new Page(mControl, number) : null; }
        }

        public IEnumerator GetEnumerator()
        {
            for (int i = 1; i <= Count; i++) yield return new Page(mControl, i);
        }
    }

    /// <summary>Page margins in hundredths of an inch; changing one lays the text out again.</summary>
    public class PageMargins
    {
        private readonly TextControl mControl;
        private int mLeft = 100, mTop = 100, mRight = 100, mBottom = 100;

        internal PageMargins(TextControl control)
        {
            mControl = control;
        }

        public int Left { get { return mLeft; } set { mLeft = Check(value); Changed(); } }
        public int Top { get { return mTop; } set { mTop = Check(value); Changed(); } }
        public int Right { get { return mRight; } set { mRight = Check(value); Changed(); } }
        public int Bottom { get { return mBottom; } set { mBottom = Check(value); Changed(); } }

        private int Check(int value)
        {
            if (value < 0) throw new ArgumentOutOfRangeException(nameof(value));
            return value;
        }

        internal void Changed()
        {
            mControl?.ApplyLayout();
        }
    }

    public class SectionFormat
    {
        private readonly TextControl mControl;

        internal SectionFormat(TextControl control)
        {
            mControl = control;
        }

        public Size PageSize
        {
            get { return mControl.PageSize; }
            set { mControl.PageSize = value; }
        }

        public PageMargins PageMargins
        {
            get { return mControl.PageMargins; }
        }
    }

    /// <summary>The text has one section, holding the control's page layout.</summary>
    public class Section
    {
        internal Section(TextControl control, int number)
        {
            Number = number;
            Format = new SectionFormat(control);
        }

        public int Number { get; }
        public SectionFormat Format { get; }
    }

    public class SectionCollection : IEnumerable
    {
        private readonly TextControl mControl;

        internal SectionCollection(TextControl control)
        {
            mControl = control;
        }

        public int Count
        {
            get { return 1; }
        }

        public Section this[int number]
        {
            get { return number == 1 ? new Section(mControl, 1) : null; }
        }

        public IEnumerator GetEnumerator()
        {
            yield return new Section(mControl, 1);
        }
    }

    /// <summary>
    /// The caret's place. In the page views Line counts within the page; otherwise from the start
    /// of the text. One made with New names a place for TextControl.InputPosition to move to.
    /// </summary>
    public class InputPosition
    {
        private readonly Point? mLocation;

        /// <summary>A place by page, line and column; page 0 or below takes Line from the text's start.</summary>
        public InputPosition(int page, int line, int column)
        {
            Page = page;
            Line = line;
            Column = column;
        }

        /// <summary>The place at a point of the document, in twips.</summary>
        public InputPosition(Point location)
        {
            mLocation = location;
        }

        internal InputPosition(TextControl control, int position)
        {
            int line = control.GetLineFromCharIndex(position);
            int perPage = control.LinesPerPage();
            TextPosition = position;
            Page = line / perPage + 1;
            Line = control.IsPageView ? line % perPage + 1 : line + 1;
            Column = position - control.LineStart(line);
            Point pixels = control.GetPositionFromCharIndex(position);
            Point first = control.GetPositionFromCharIndex(0);
            Location = new Point(control.ToTwips(pixels.X - first.X), control.LineTop(line));
        }

        public int Page { get; }
        public int Line { get; }
        public int Column { get; }
        public int TextPosition { get; }
        public Point Location { get; }

        /// <summary>The zero-based text position this names in a control.</summary>
        internal int Resolve(TextControl control)
        {
            int line;
            if (mLocation.HasValue)
                line = control.LineAtDocumentY(mLocation.Value.Y);
            else
                line = (Page >= 1 ? (Page - 1) * control.LinesPerPage() : 0) + Line - 1;
            line = Math.Max(0, Math.Min(line, control.LineCount() - 1));
            int start = control.LineStart(line);
            int column = mLocation.HasValue ? 0 : Math.Max(0, Column);
            return Math.Min(start + column, control.LineEnd(line));
        }
    }
}
