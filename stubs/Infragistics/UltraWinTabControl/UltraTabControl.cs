// Stand-in for Infragistics.Win.UltraWinTabControl.UltraTabControl (Infragistics' WinForms
// controls, not served here): tabs that each show their own UltraTabPageControl (see
// UltraTabControlBase).
using System.Drawing;

namespace Infragistics.Win.UltraWinTabControl
{
    public class UltraTabControl : UltraTabControlBase
    {
        private readonly AppearanceLayers look;
        private Appearance appearance;

        public UltraTabControl()
        {
            look = new AppearanceLayers(this, () => new[] { appearance });
        }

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
    }
}
