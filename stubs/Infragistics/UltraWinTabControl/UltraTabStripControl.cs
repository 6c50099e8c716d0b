// Stand-in for Infragistics.Win.UltraWinTabControl.UltraTabStripControl (Infragistics' WinForms
// controls, not served here): a row of tabs over one page of shared controls, which shows under
// whichever tab is selected (see UltraTabControlBase); the code reloads the page's contents on
// SelectedTabChanged.
using System.Collections.Generic;
using System.Windows.Forms;

namespace Infragistics.Win.UltraWinTabControl
{
    public class UltraTabStripControl : UltraTabControlBase
    {
        public UltraTabStripControl()
        {
            SharedControls = new SharedControlsCollection(this);
        }

        /// <summary>The controls that show under every tab: those on the shared controls page.</summary>
        public SharedControlsCollection SharedControls { get; }

        /// <summary>The look of the tabs; kept only, as the framework draws its own tabs.</summary>
        public UltraTabControlStyle Style { get; set; }

        /// <summary>Kept only, as the framework draws its own tabs.</summary>
        public DefaultableBoolean UseOsThemes { get; set; }

        public class SharedControlsCollection : List<Control>
        {
            private readonly UltraTabStripControl owner;

            internal SharedControlsCollection(UltraTabStripControl owner) { this.owner = owner; }

            /// <summary>Puts the controls on the shared controls page (where the designer has already put them).</summary>
            public new void AddRange(IEnumerable<Control> controls)
            {
                foreach (Control control in controls)
                {
                    Add(control);
                    if (owner.SharedControlsPage != null && control.Parent != owner.SharedControlsPage)
                        owner.SharedControlsPage.Controls.Add(control);
                }
            }
        }
    }
}
