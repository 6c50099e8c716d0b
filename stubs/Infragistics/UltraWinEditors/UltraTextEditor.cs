// Stand-in for Infragistics.Win.UltraWinEditors.UltraTextEditor (Infragistics' WinForms controls,
// not served here): a framework TextBox that raises ValueChanged when its text changes, and whose
// lines are joined with CR LF when it is multi-line.
using System;
using System.ComponentModel;
using System.Text.RegularExpressions;
using System.Windows.Forms;

namespace Infragistics.Win.UltraWinEditors
{
    public class UltraTextEditor : TextBox, ISupportInitialize
    {
        private DefaultableBoolean useFlatMode;

        public event EventHandler ValueChanged;

        /// <summary>A text box is always in edit mode; kept for the designer.</summary>
        public bool AlwaysInEditMode { get; set; }

        /// <summary>False: an empty editor gives an empty string, never Nothing; Text already does so.</summary>
        public bool Nullable { get; set; } = true;

        public DefaultableBoolean UseFlatMode
        {
            get => useFlatMode;
            set
            {
                useFlatMode = value;
                BorderStyle = value == DefaultableBoolean.True ? BorderStyle.FixedSingle : BorderStyle.Fixed3D;
            }
        }

        /// <summary>A multi-line editor gives CR LF between its lines, as on Windows; Mono's text box
        /// gives a bare LF for a line typed in it.</summary>
        public override string Text
        {
            get => Multiline ? Regex.Replace(base.Text, "\r?\n", "\r\n") : base.Text;
            set => base.Text = value;
        }

        protected override void OnTextChanged(EventArgs e)
        {
            base.OnTextChanged(e);
            ValueChanged?.Invoke(this, EventArgs.Empty);
        }

        void ISupportInitialize.BeginInit() { }

        void ISupportInitialize.EndInit() { }
    }
}
