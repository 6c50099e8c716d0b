// Stand-in for Keyoti RapidSpell Desktop .NET: the spelling dialog. Check walks the wrong words of
// its text component one by one, selecting each in the text, and offers Ignore, Ignore All, Add,
// Change, Change All, Undo and the option and user dictionary forms, with the texts set in Texts.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Keyoti.RapidSpell.Event;

namespace Keyoti.RapidSpell
{
    public class RapidSpellDialog : SpellOptions
    {
        private readonly Dictionary<string, string> mChangeAll = new Dictionary<string, string>(StringComparer.Ordinal);
        private readonly Stack<Change> mUndo = new Stack<Change>();
        private Form mForm;
        private TextBox mContext, mChangeTo;
        private Label mNotInDictionary, mSuggestionsLabel;
        private ListBox mSuggestions;
        private Button mChange, mUndoButton;
        private TextTarget mTarget;
        private BadWord mBad;
        private bool mDuplicate, mFinished, mSelectionPass;
        private int mEnd;

        public event WordChangedEventHandler WordChanged;

        public RapidSpellDialog()
        {
        }

        public RapidSpellDialog(IContainer container) : this()
        {
            container?.Add(this);
        }

        public Texts Texts { get; } = new Texts();

        public OperationScope AllOperationScope { get; set; }
        public bool AlwaysShowDialog { get; set; }
        public bool CheckFromStartOfTextOnMultiples { get; set; } = true;
        public bool ModalAutoDispose { get; set; }
        public IWin32Window ModalOwner { get; set; }
        public bool QueryTextBoxMultiline { get; set; }
        public bool ShowContextSentence { get; set; } = true;
        public bool ShowFinishedBoxAtEnd { get; set; } = true;
        public bool ShowOptionForCheckAsYouType { get; set; }
        public bool ShowOptionsButton { get; set; } = true;
        public bool ShowUndoButton { get; set; } = true;
        public TextBoxBase TextBoxBaseToCheck { get; set; }
        public object ThirdPartyTextComponentToCheck { get; set; }

        // How the dialog's window looks and where it stands.
        public Color BackColor { get; set; }
        public Color ForeColor { get; set; }
        public bool ControlBox { get; set; } = true;
        public FormBorderStyle FormBorderStyle { get; set; } = FormBorderStyle.Sizable;
        public Point Location { get; set; }
        public Form MdiParent { get; set; }
        public bool MinimizeBox { get; set; } = true;
        public bool Modal { get; set; } = true;
        public bool ShowInTaskbar { get; set; }
        public SizeGripStyle SizeGripStyle { get; set; }
        public FormStartPosition StartPosition { get; set; } = FormStartPosition.CenterParent;
        public bool TopLevel { get; set; } = true;
        public bool TopMost { get; set; }

        /// <summary>Checks the whole text from its start; the dialog opens when a word is wrong.</summary>
        public void Check()
        {
            mTarget = TextTarget.From(ThirdPartyTextComponentToCheck) ?? TextTarget.From(TextBoxBaseToCheck);
            if (mTarget == null) throw new InvalidOperationException("The spelling dialog has no text to check.");
            mChangeAll.Clear();
            mUndo.Clear();
            LoadUserOptions();
            mFinished = false;
            // A selection is checked first; the rest of the text follows if the user wants.
            mSelectionPass = mTarget.SelectionLength > 0;
            mEnd = mSelectionPass ? mTarget.SelectionStart + mTarget.SelectionLength : int.MaxValue;
            if (!NextOrRest(mSelectionPass ? mTarget.SelectionStart : 0) && !AlwaysShowDialog)
            {
                Finish();
                return;
            }
            BuildForm();
            Show(mBad);
            if (Modal)
            {
                mForm.ShowDialog(ModalOwner);
                if (mFinished) FinishedBox();
            }
            else
            {
                mForm.Show(ModalOwner);
            }
        }

        /// <summary>Finds the next wrong word from a position, replacing those marked Change All.</summary>
        private bool NextOrRest(int from)
        {
            if (Next(from)) return true;
            if (!mSelectionPass) return false;
            mSelectionPass = false;
            mEnd = int.MaxValue;
            return MessageBox.Show(ModalOwner, Texts.FinishedCheckingSelectionPopUpText, Texts.FinishedCheckingSelectionPopUpTitle,
                MessageBoxButtons.YesNo) == DialogResult.Yes && Next(0);
        }

        private bool Next(int from)
        {
            while (true)
            {
                string text = mTarget.Text;
                mBad = null;
                foreach (var error in Errors(text, from, Math.Min(mEnd, text.Length)))
                {
                    mBad = error.Key;
                    mDuplicate = error.Value;
                    break;
                }
                if (mBad == null) return false;
                string replacement;
                if (mDuplicate || !mChangeAll.TryGetValue(mBad.Word, out replacement)) break;
                ChangeWord(replacement);
                from = After(replacement);
            }
            mTarget.Select(mBad.StartPosition, mBad.Word.Length);
            return true;
        }

        private void Finish()
        {
            mFinished = true;
            if (mForm != null && mForm.Visible)
            {
                if (mForm.Modal) mForm.DialogResult = DialogResult.OK;
                else { mForm.Hide(); FinishedBox(); }
            }
            else FinishedBox();
        }

        private void FinishedBox()
        {
            if (ShowFinishedBoxAtEnd)
                MessageBox.Show(ModalOwner, Texts.CheckCompletePopUpText, Texts.CheckCompletePopUpTitle);
        }

        /// <summary>Changes the wrong word, or removes it when repeated, and tells WordChanged.</summary>
        private void ChangeWord(string replacement)
        {
            string original = mBad.Word;
            int length = mTarget.Text.Length;
            if (mDuplicate && mTarget.RemoveWord(mBad)) original += " ";
            else if (!mDuplicate) mTarget.Replace(mBad.StartPosition, mBad.Word.Length, replacement);
            Moved(length);
            mUndo.Push(new Change(mBad.StartPosition, mDuplicate ? "" : replacement, original));
            WordChanged?.Invoke(this, new WordChangedEventArgs(mBad, replacement));
        }

        /// <summary>Keeps the end of the checked selection in place after a change of the text.</summary>
        private void Moved(int lengthBefore)
        {
            if (mEnd != int.MaxValue) mEnd += mTarget.Text.Length - lengthBefore;
        }

        /// <summary>The position after the word just changed.</summary>
        private int After(string replacement)
        {
            return mBad.StartPosition + (mDuplicate ? 0 : replacement.Length);
        }

        private struct Change
        {
            internal readonly int Start;
            internal readonly string Now, Original;

            internal Change(int start, string now, string original)
            {
                Start = start;
                Now = now;
                Original = original;
            }
        }

        private void Advance(int from)
        {
            if (NextOrRest(from)) Show(mBad);
            else Finish();
        }

        #region Window

        private void BuildForm()
        {
            if (mForm != null) return;
            mForm = new Form
            {
                Size = new Size(460, 330),
                MinimizeBox = false,
                MaximizeBox = false
            };
            mNotInDictionary = new Label { Location = new Point(10, 10), AutoSize = true };
            mContext = new TextBox { Location = new Point(10, 30), Size = new Size(300, 60), Multiline = true, ReadOnly = true };
            mChangeTo = new TextBox { Location = new Point(10, 100), Size = new Size(300, 22) };
            mSuggestionsLabel = new Label { Location = new Point(10, 130), AutoSize = true };
            mSuggestions = new ListBox { Location = new Point(10, 150), Size = new Size(300, 130) };
            mSuggestions.SelectedIndexChanged += (s, e) =>
            {
                if (mSuggestions.SelectedItem is string word && word != Texts.NoSuggestionsText) mChangeTo.Text = word;
            };
            mForm.Controls.AddRange(new Control[] { mNotInDictionary, mContext, mChangeTo, mSuggestionsLabel, mSuggestions });
            int y = 30;
            Button AddButton(string text, Action click)
            {
                var button = new Button { Text = text, Location = new Point(320, y), Size = new Size(120, 26) };
                button.Click += (s, e) => { if (mBad != null) click(); else Finish(); };
                mForm.Controls.Add(button);
                y += 30;
                return button;
            }
            AddButton(Texts.IgnoreButtonText, () => Advance(mBad.EndPosition));
            AddButton(Texts.IgnoreAllButtonText, () => { IgnoreAll(mBad.Word); Advance(mBad.StartPosition); });
            AddButton(Texts.AddButtonText, () => { AddToUserDictionary(mBad.Word); Advance(mBad.StartPosition); });
            mChange = AddButton(Texts.ChangeButtonText, () => { string r = Replacement(); ChangeWord(r); Advance(After(r)); });
            AddButton(Texts.ChangeAllButtonText, () =>
            {
                string r = Replacement();
                if (!mDuplicate) mChangeAll[mBad.Word] = r;
                ChangeWord(r);
                Advance(After(r));
            });
            if (ShowUndoButton)
            {
                mUndoButton = new Button { Text = Texts.UndoButtonText, Location = new Point(320, y), Size = new Size(120, 26) };
                mUndoButton.Click += (s, e) => Undo();
                mForm.Controls.Add(mUndoButton);
                y += 30;
            }
            if (ShowOptionsButton) AddButton(Texts.OptionsButtonText, () => { ShowOptions(); Advance(mBad.StartPosition); });
            var cancel = new Button { Text = Texts.CancelButtonText, Location = new Point(320, y), Size = new Size(120, 26) };
            cancel.Click += (s, e) => mForm.Close();
            mForm.Controls.Add(cancel);
            mForm.CancelButton = cancel;
        }

        private void ApplyWindowSettings()
        {
            mForm.Text = Texts.DialogTitleText;
            if (!BackColor.IsEmpty) mForm.BackColor = BackColor;
            if (!ForeColor.IsEmpty) mForm.ForeColor = ForeColor;
            mForm.ControlBox = ControlBox;
            mForm.FormBorderStyle = FormBorderStyle;
            mForm.StartPosition = StartPosition;
            mForm.Location = Location;
            mForm.ShowInTaskbar = ShowInTaskbar;
            mForm.SizeGripStyle = SizeGripStyle;
            mForm.TopMost = TopMost;
            mForm.MinimizeBox = MinimizeBox;
        }

        /// <summary>Shows a wrong word with its sentence and the dictionary's suggestions.</summary>
        private void Show(BadWord bad)
        {
            ApplyWindowSettings();
            mNotInDictionary.Text = Texts.NotInDictionaryLabelText;
            mSuggestionsLabel.Text = Texts.SuggestionsLabelText;
            if (mUndoButton != null) mUndoButton.Enabled = mUndo.Count > 0;
            mSuggestions.Items.Clear();
            if (bad == null)
            {
                mContext.Text = "";
                mChangeTo.Text = "";
                return;
            }
            mContext.Text = ShowContextSentence ? Sentence(mTarget.Text, bad) : bad.Word;
            if (mDuplicate)
            {
                mSuggestions.Items.Add(Texts.RemoveDuplicateWordText);
                mChangeTo.Text = "";
                mChange.Text = Texts.RemoveDuplicateWordText;
                return;
            }
            mChange.Text = Texts.ChangeButtonText;
            List<string> suggestions = Suggest(bad.Word);
            if (suggestions.Count == 0) mSuggestions.Items.Add(Texts.NoSuggestionsText);
            else mSuggestions.Items.AddRange(suggestions.Cast<object>().ToArray());
            mChangeTo.Text = suggestions.Count > 0 ? suggestions[0] : bad.Word;
        }

        private string Replacement()
        {
            return mDuplicate ? Texts.RemoveDuplicateWordText : mChangeTo.Text;
        }

        /// <summary>Puts back the last changed word and checks again from it.</summary>
        private void Undo()
        {
            if (mUndo.Count == 0) return;
            Change last = mUndo.Pop();
            int length = mTarget.Text.Length;
            mTarget.Replace(last.Start, last.Now.Length, last.Original);
            Moved(length);
            WordChanged?.Invoke(this, new WordChangedEventArgs(new BadWord(last.Now, last.Start), last.Original));
            mFinished = false;
            Advance(last.Start);
        }

        private static string Sentence(string text, BadWord bad)
        {
            int start = text.LastIndexOfAny(new[] { '.', '!', '?', '\n' }, Math.Max(0, bad.StartPosition - 1)) + 1;
            int end = text.IndexOfAny(new[] { '.', '!', '?', '\n' }, bad.EndPosition);
            end = end < 0 ? text.Length : end + 1;
            return text.Substring(start, end - start).Trim();
        }

        /// <summary>The options form: the basic settings, and the user dictionary.</summary>
        private void ShowOptions()
        {
            using (var form = new Form { Text = Texts.OptionsFormTitleText, Size = new Size(380, 280), FormBorderStyle = FormBorderStyle.FixedDialog })
            {
                var group = new GroupBox { Text = Texts.OptionsFormBasicSettingsText, Location = new Point(10, 10), Size = new Size(345, 150) };
                int y = 20;
                CheckBox Option(string text, bool value)
                {
                    var box = new CheckBox { Text = text, Checked = value, Location = new Point(10, y), AutoSize = true };
                    group.Controls.Add(box);
                    y += 24;
                    return box;
                }
                CheckBox upper = Option(Texts.OptionsFormIgnoreWordsInUppercaseText, IgnoreCapitalizedWords);
                CheckBox digits = Option(Texts.OptionsFormIgnoreWordsWithNumbersText, IgnoreWordsWithDigits);
                CheckBox addresses = Option(Texts.OptionsFormIgnoreInternetAddressesText, IgnoreURLsAndEmailAddresses);
                CheckBox improperCase = Option(Texts.OptionsFormIgnoreImproperCaseText, AllowMixedCase);
                var user = new Button { Text = Texts.OptionsFormUserDictionaryEditText, Location = new Point(10, 170), AutoSize = true };
                user.Click += (s, e) => ShowUserDictionary(form);
                var ok = new Button { Text = Texts.OptionsFormOKText, Location = new Point(190, 210), DialogResult = DialogResult.OK };
                var cancel = new Button { Text = Texts.OptionsFormCancelText, Location = new Point(275, 210), DialogResult = DialogResult.Cancel };
                form.Controls.AddRange(new Control[] { group, user, ok, cancel });
                form.AcceptButton = ok;
                form.CancelButton = cancel;
                if (form.ShowDialog(mForm) != DialogResult.OK) return;
                IgnoreCapitalizedWords = upper.Checked;
                IgnoreWordsWithDigits = digits.Checked;
                IgnoreURLsAndEmailAddresses = addresses.Checked;
                AllowMixedCase = improperCase.Checked;
                SaveUserOptions();
            }
        }

        private void ShowUserDictionary(IWin32Window owner)
        {
            using (var form = new Form { Text = Texts.UserDictionaryFormTitleText, Size = new Size(340, 340), FormBorderStyle = FormBorderStyle.FixedDialog })
            {
                var file = new Label { Text = Texts.UserDictionaryFormDictionaryLabelText + " " + UserDictionaryFile, Location = new Point(10, 10), AutoSize = true };
                var wordLabel = new Label { Text = Texts.UserDictionaryFormWordLabelText, Location = new Point(10, 35), AutoSize = true };
                var word = new TextBox { Location = new Point(70, 32), Size = new Size(150, 22) };
                var add = new Button { Text = Texts.UserDictionaryFormAddText, Location = new Point(230, 30) };
                var contents = new Label { Text = Texts.UserDictionaryFormContentsText, Location = new Point(10, 65), AutoSize = true };
                var list = new ListBox { Location = new Point(10, 85), Size = new Size(210, 170), Sorted = true };
                list.Items.AddRange(UserWords.Cast<object>().ToArray());
                var delete = new Button { Text = Texts.UserDictionaryFormDeleteText, Location = new Point(230, 85) };
                var ok = new Button { Text = Texts.UserDictionaryFormOKText, Location = new Point(150, 270), DialogResult = DialogResult.OK };
                var cancel = new Button { Text = Texts.UserDictionaryFormCancelText, Location = new Point(235, 270), DialogResult = DialogResult.Cancel };
                add.Click += (s, e) => { if (word.Text.Trim().Length > 0 && !list.Items.Contains(word.Text.Trim())) list.Items.Add(word.Text.Trim()); };
                delete.Click += (s, e) => { if (list.SelectedItem != null) list.Items.Remove(list.SelectedItem); };
                form.Controls.AddRange(new Control[] { file, wordLabel, word, add, contents, list, delete, ok, cancel });
                form.CancelButton = cancel;
                if (form.ShowDialog(owner) == DialogResult.OK)
                    SetUserWords(list.Items.Cast<string>());
            }
        }

        #endregion

        protected override void Dispose(bool disposing)
        {
            if (disposing) mForm?.Dispose();
            base.Dispose(disposing);
        }
    }
}
