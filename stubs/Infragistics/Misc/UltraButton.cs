// Stand-in for Infragistics.Win.Misc.UltraButton (Infragistics' WinForms controls, not served
// here): a framework Button that shows its Appearance and button style, and gives its form the
// DialogResult that its Click handlers leave on it.
using System;
using System.Drawing;
using System.Windows.Forms;

namespace Infragistics.Win.Misc
{
    public class UltraButton : Button
    {
        private readonly AppearanceLayers look;
        private Appearance appearance;
        private UIElementButtonStyle buttonStyle;
        private DialogResult dialogResult;

        public UltraButton()
        {
            look = new AppearanceLayers(this, () => new[] { appearance });
        }

        /// <summary>The button's look; one is made on first use.</summary>
        public Appearance Appearance
        {
            get
            {
                if (appearance == null) Appearance = new Appearance();
                return appearance;
            }
            set { appearance = value; look.Apply(); }
        }

        /// <summary>Kept here, not in the framework Button, which gives it to the form before Click.</summary>
        public override DialogResult DialogResult { get => dialogResult; set => dialogResult = value; }

        /// <summary>The Click handlers run first; the form then gets the result they left.</summary>
        protected override void OnClick(EventArgs e)
        {
            base.OnClick(e);
            Form form = FindForm();
            if (dialogResult != DialogResult.None && form != null) form.DialogResult = dialogResult;
        }

        public Color BackColorInternal { get => BackColor; set => BackColor = value; }

        public UIElementButtonStyle ButtonStyle
        {
            get => buttonStyle;
            set
            {
                buttonStyle = value;
                FlatStyle = value == UIElementButtonStyle.FlatBorderless ? FlatStyle.Flat : FlatStyle.Standard;
                FlatAppearance.BorderSize = value == UIElementButtonStyle.FlatBorderless ? 0 : 1;
            }
        }
    }
}
