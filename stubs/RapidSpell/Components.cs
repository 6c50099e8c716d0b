// Stand-in for Keyoti RapidSpell Desktop .NET: the components the editors place on their forms, the
// adapter to a TX TextControl, the as-you-type checker with its suggestions menu, and the coupler.
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using Keyoti.RapidSpell.Event;

namespace Keyoti.RapidSpell
{
    /// <summary>Lets the checkers read, select and change the text of a TX TextControl.</summary>
    public class TXTextControlAdapter : Component
    {
        public TXTextControlAdapter()
        {
        }

        public TXTextControlAdapter(IContainer container) : this()
        {
            container?.Add(this);
        }

        public TXTextControl.TextControl TextControl
        {
            get { return mTextControl; }
            set { mTextControl = value; TextControlChanged?.Invoke(this, EventArgs.Empty); }
        }
        private TXTextControl.TextControl mTextControl;

        /// <summary>Lets a checker that holds this adapter follow it to a new control.</summary>
        internal event EventHandler TextControlChanged;

        public ContextMenu ContextMenuDefault { get; set; }
        public ContextMenuStrip ContextMenuStripDefault { get; set; }
        public object HeaderFooter { get; set; }
        public object TextFrame { get; set; }
        public bool IgnoreAllFields { get; set; }
        public bool IgnoreReadOnlyFields { get; set; }
        public bool IgnoreTextChanged { get; set; }
        public bool WorkWithCurrentlyActiveElementOnly { get; set; }
    }

    /// <summary>The text the checkers work on: a TX TextControl through its adapter, or a text box.</summary>
    internal sealed class TextTarget
    {
        private readonly TextBoxBase mBox;

        private TextTarget(TextBoxBase box)
        {
            mBox = box;
        }

        internal static TextTarget From(object component)
        {
            var adapter = component as TXTextControlAdapter;
            TextBoxBase box = adapter != null ? adapter.TextControl : component as TextBoxBase;
            return box == null ? null : new TextTarget(box);
        }

        internal Control Control => mBox;
        internal string Text => mBox.Text;
        internal int SelectionStart => mBox.SelectionStart;
        internal int SelectionLength => mBox.SelectionLength;

        internal void Select(int start, int length)
        {
            var control = mBox as TXTextControl.TextControl;
            if (control != null) control.Select(start, length);
            else mBox.Select(start, length);
            mBox.ScrollToCaret();
        }

        /// <summary>Puts text in place of a range; line breaks become the box's own.</summary>
        internal void Replace(int start, int length, string text)
        {
            var control = mBox as TXTextControl.TextControl;
            if (control != null)
            {
                control.Select(start, length);
                control.Selection.Text = text;
            }
            else
            {
                mBox.Select(start, length);
                mBox.SelectedText = text;
            }
        }

        /// <summary>Removes a repeated word and the space that follows it; tells whether there was one.</summary>
        internal bool RemoveWord(BadWord word)
        {
            Replace(word.StartPosition, word.Word.Length, "");
            if (word.StartPosition >= Text.Length || Text[word.StartPosition] != ' ') return false;
            Replace(word.StartPosition, 1, "");
            return true;
        }

        /// <summary>The word at a position of the text, with its start, or Nothing.</summary>
        internal string WordAt(int position, out int start)
        {
            string text = Text;
            start = position;
            while (start > 0 && IsWordChar(text[start - 1])) start--;
            int end = position;
            while (end < text.Length && IsWordChar(text[end])) end++;
            return end > start ? text.Substring(start, end - start) : null;
        }

        private static bool IsWordChar(char c)
        {
            return char.IsLetterOrDigit(c) || c == '\'' || c == '’';
        }
    }

    /// <summary>
    /// Checks the words of its text component as the user works: a right click on a wrong word
    /// offers the dictionary's suggestions, Ignore All and Add, and a chosen suggestion replaces the
    /// word and raises WordChanged.
    /// </summary>
    public class RapidSpellAsYouType : SpellOptions
    {
        private object mTextComponent;
        private Control mHooked;

        public event WordChangedEventHandler WordChanged;

        public RapidSpellAsYouType()
        {
        }

        public RapidSpellAsYouType(IContainer container) : this()
        {
            container?.Add(this);
        }

        public string AddMenuText { get; set; } = "Add";
        public string IgnoreAllMenuText { get; set; } = "Ignore All";
        public string RemoveDuplicateWordText { get; set; } = "Remove duplicate word";
        /// <summary>
        /// Stored only: this stub never corrects a word by itself as the user types, unlike
        /// RapidSpell, where this setting turns on automatic correction of common misspellings.
        /// </summary>
        public bool AutoCorrectEnabled { get; set; }
        public bool ContextMenuStripEnabled { get; set; } = true;
        public bool ShowAddMenuOption { get; set; } = true;
        public bool ShowSuggestionsContextMenu { get; set; } = true;
        public bool ShowSuggestionsWhenTextIsSelected { get; set; }
        public Color UnderlineColor { get; set; } = Color.Red;
        /// <summary>
        /// Stored only: this stub always draws the wavy line of Wave in UnderlineColor, unlike
        /// RapidSpell, which draws the underline in the style set here.
        /// </summary>
        public UnderlineStyle UnderlineStyle { get; set; }
        public bool UpdateAllTextBoxes { get; set; }

        public bool CheckAsYouType
        {
            get { return mCheckAsYouType; }
            set { mCheckAsYouType = value; Hook(); }
        }
        private bool mCheckAsYouType = true;

        /// <summary>The adapter or text box whose words are checked.</summary>
        public object TextComponent
        {
            get { return mTextComponent; }
            set
            {
                var adapter = mTextComponent as TXTextControlAdapter;
                if (adapter != null) adapter.TextControlChanged -= Adapter_TextControlChanged;
                mTextComponent = value;
                adapter = value as TXTextControlAdapter;
                if (adapter != null) adapter.TextControlChanged += Adapter_TextControlChanged;
                Hook();
            }
        }

        private void Adapter_TextControlChanged(object sender, EventArgs e)
        {
            Hook();
        }

        private void Hook()
        {
            Unhook();
            TextTarget target = TextTarget.From(mTextComponent);
            if (mCheckAsYouType && target != null)
            {
                LoadUserOptions();
                mHooked = target.Control;
                mHooked.MouseUp += Control_MouseUp;
                var control = mHooked as TXTextControl.TextControl;
                if (control != null) control.Painted += Control_Painted;
                mHooked.Invalidate();
            }
        }

        private void Unhook()
        {
            if (mHooked == null) return;
            mHooked.MouseUp -= Control_MouseUp;
            var control = mHooked as TXTextControl.TextControl;
            if (control != null) control.Painted -= Control_Painted;
            mHooked.Invalidate();
            mHooked = null;
        }

        /// <summary>Underlines the wrong words in view; without a dictionary there is nothing to underline.</summary>
        private void Control_Painted(object sender, PaintEventArgs e)
        {
            var box = (TextBoxBase)sender;
            string text = box.Text;
            if (text.Length == 0) return;
            int first = box.GetFirstCharIndexFromLine(box.GetLineFromCharIndex(box.GetCharIndexFromPosition(Point.Empty)));
            int last = box.GetCharIndexFromPosition(new Point(box.ClientSize.Width, box.ClientSize.Height)) + 1;
            // Only the text in view, with a margin for words and repeats across its edges, is read.
            int from = Math.Max(0, first - 100), to = Math.Min(text.Length, last + 100);
            string window = text.Substring(from, to - from);
            int lineHeight = box.Font.Height;
            try
            {
                using (var pen = new Pen(UnderlineColor))
                {
                    foreach (var error in Errors(window, Math.Max(0, first - from), Math.Min(window.Length, last - from)))
                    {
                        int start = from + error.Key.StartPosition, end = start + error.Key.Word.Length;
                        Point left = box.GetPositionFromCharIndex(start);
                        Point right = box.GetPositionFromCharIndex(end - 1);
                        int x = right.Y == left.Y ? right.X + Math.Max(2, lineHeight / 2) : box.ClientSize.Width;
                        if (end < text.Length)
                        {
                            Point next = box.GetPositionFromCharIndex(end);
                            if (next.Y == left.Y) x = next.X;
                        }
                        Wave(e.Graphics, pen, left.X, x, left.Y + lineHeight - 2);
                    }
                }
            }
            catch (System.IO.FileNotFoundException)
            {
            }
        }

        private static void Wave(Graphics g, Pen pen, int left, int right, int y)
        {
            var points = new System.Collections.Generic.List<Point>();
            for (int x = left, i = 0; x <= right; x += 2, i++) points.Add(new Point(x, y + (i % 2 == 0 ? 0 : 2)));
            if (points.Count > 1) g.DrawLines(pen, points.ToArray());
        }

        private void Control_MouseUp(object sender, MouseEventArgs e)
        {
            if (e.Button != MouseButtons.Right || !ShowSuggestionsContextMenu || !ContextMenuStripEnabled) return;
            TextTarget target = TextTarget.From(mTextComponent);
            if (target == null || (target.SelectionLength > 0 && !ShowSuggestionsWhenTextIsSelected)) return;
            var box = (TextBoxBase)target.Control;
            int start;
            string word = target.WordAt(box.GetCharIndexFromPosition(e.Location), out start);
            if (word == null) return;
            bool duplicate;
            BadWord bad;
            try { bad = FindError(target.Text.Substring(0, start + word.Length), start, out duplicate); }
            catch (System.IO.FileNotFoundException) { return; }
            if (bad == null || bad.StartPosition != start) return;
            Menu(target, bad, duplicate).Show(target.Control, e.Location);
        }

        private ContextMenuStrip Menu(TextTarget target, BadWord bad, bool duplicate)
        {
            var menu = new ContextMenuStrip();
            if (duplicate)
            {
                menu.Items.Add(RemoveDuplicateWordText, null, (s, a) =>
                {
                    target.RemoveWord(bad);
                    WordChanged?.Invoke(this, new WordChangedEventArgs(bad, RemoveDuplicateWordText));
                });
                return menu;
            }
            foreach (string suggestion in Suggest(bad.Word))
            {
                string replacement = suggestion;
                menu.Items.Add(replacement, null, (s, a) =>
                {
                    target.Replace(bad.StartPosition, bad.Word.Length, replacement);
                    WordChanged?.Invoke(this, new WordChangedEventArgs(bad, replacement));
                });
            }
            if (menu.Items.Count > 0) menu.Items.Add(new ToolStripSeparator());
            menu.Items.Add(IgnoreAllMenuText, null, (s, a) => IgnoreAll(bad.Word));
            if (ShowAddMenuOption) menu.Items.Add(AddMenuText, null, (s, a) => AddToUserDictionary(bad.Word));
            return menu;
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing) Unhook();
            base.Dispose(disposing);
        }
    }

    /// <summary>Couples an as-you-type checker to a dialog on the same form; the callers only name the type.</summary>
    public class RapidSpellAYTDialogCoupler : Component
    {
    }
}
