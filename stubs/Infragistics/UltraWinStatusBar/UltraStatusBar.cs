// Stand-in for Infragistics.Win.UltraWinStatusBar.UltraStatusBar (Infragistics' WinForms
// controls, not served here): a framework StatusStrip showing one item for each panel; a click on
// a StateButton or Command panel raises ButtonClick. The bar keeps the height it is given.
using System.Windows.Forms;

namespace Infragistics.Win.UltraWinStatusBar
{
    public class UltraStatusBar : StatusStrip
    {
        private DefaultableBoolean sizeGripVisible, useOsThemes;

        public UltraStatusBar()
        {
            AutoSize = false;
            Panels = new UltraStatusPanelsCollection(this);
        }

        public event PanelEventHandler ButtonClick;

        public UltraStatusPanelsCollection Panels { get; }

        public DefaultableBoolean SizeGripVisible
        {
            get => sizeGripVisible;
            set { sizeGripVisible = value; SizingGrip = value.Resolve(true); }
        }

        /// <summary>False: the bar is drawn in its own colours, so the panels' appearances show unchanged.</summary>
        public DefaultableBoolean UseOsThemes
        {
            get => useOsThemes;
            set
            {
                useOsThemes = value;
                RenderMode = value.Resolve(true) ? ToolStripRenderMode.ManagerRenderMode : ToolStripRenderMode.Professional;
            }
        }

        internal void OnButtonClick(UltraStatusPanel panel) => ButtonClick?.Invoke(this, new PanelEventArgs(panel));
    }

    public delegate void PanelEventHandler(object sender, PanelEventArgs e);

    public class PanelEventArgs : System.EventArgs
    {
        public PanelEventArgs(UltraStatusPanel panel) { Panel = panel; }

        public UltraStatusPanel Panel { get; }
    }

    public enum PanelSizingMode { Default, Fixed, Automatic, Spring, Adjustable }

    public enum PanelStyle { Default, Progress, ProgressBar, StateButton, Command }
}
