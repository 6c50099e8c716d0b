// Stand-in for Infragistics.Win.UltraWinEditors.UltraTextEditor (Infragistics' WinForms controls,
// not served here): a framework TextBox that raises ValueChanged when its text changes.
using System;
using System.ComponentModel;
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

        protected override void OnTextChanged(EventArgs e)
        {
            base.OnTextChanged(e);
            ValueChanged?.Invoke(this, EventArgs.Empty);
        }

        void ISupportInitialize.BeginInit() { }

        void ISupportInitialize.EndInit() { }
    }
}
