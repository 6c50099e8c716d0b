// Stand-in for Infragistics.Win.Misc.UltraButton (Infragistics' WinForms controls, not served
// here): a framework Button that shows its Appearance and button style.
using System.Drawing;
using System.Windows.Forms;

namespace Infragistics.Win.Misc
{
    public class UltraButton : Button
    {
        private readonly AppearanceLayers look;
        private Appearance appearance;
        private UIElementButtonStyle buttonStyle;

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
