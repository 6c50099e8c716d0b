// Stand-in for Infragistics.Win.Misc.UltraLabel (Infragistics' WinForms controls, not served
// here): a framework Label that shows its Appearance.
using System.Drawing;
using System.Windows.Forms;

namespace Infragistics.Win.Misc
{
    /// <summary>
    /// A framework Label that reapplies its Appearance on each set; BorderStyleInner maps inset
    /// styles to Fixed3D, solid or dotted to FixedSingle, and others to None.
    /// </summary>
    public class UltraLabel : Label
    {
        private readonly AppearanceLayers look;
        private Appearance appearance;
        private UIElementBorderStyle borderStyleInner;

        public UltraLabel()
        {
            look = new AppearanceLayers(this, () => new[] { appearance });
        }

        /// <summary>The label's look; one is made on first use.</summary>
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

        public UIElementBorderStyle BorderStyleInner
        {
            get => borderStyleInner;
            set
            {
                borderStyleInner = value;
                BorderStyle = value == UIElementBorderStyle.Inset || value == UIElementBorderStyle.InsetSoft ? BorderStyle.Fixed3D
                    : value == UIElementBorderStyle.Solid || value == UIElementBorderStyle.Dotted ? BorderStyle.FixedSingle
                    : BorderStyle.None;
            }
        }

        public Color ImageTransparentColor
        {
            get => look.ImageTransparentColor;
            set { look.ImageTransparentColor = value; look.Apply(); }
        }
    }
}
