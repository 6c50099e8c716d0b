// Stand-in for the event arguments of Infragistics.Win.UltraWinToolbars (Infragistics' WinForms
// toolbars, not served here): ToolClick hands on the tool that was clicked, and
// BeforeToolbarListDropdown lets a handler cancel the list of toolbars.
using System;
using System.ComponentModel;

namespace Infragistics.Win.UltraWinToolbars
{
    public delegate void ToolClickEventHandler(object sender, ToolClickEventArgs e);

    public delegate void BeforeToolbarListDropdownEventHandler(object sender, BeforeToolbarListDropdownEventArgs e);

    public class ToolEventArgs : EventArgs
    {
        public ToolEventArgs(ToolBase tool)
        {
            Tool = tool;
        }

        /// <summary>The tool the event is about: the instance that was clicked, or the tool whose state was set.</summary>
        public ToolBase Tool { get; }
    }

    public class ToolClickEventArgs : ToolEventArgs
    {
        public ToolClickEventArgs(ToolBase tool) : base(tool)
        {
        }
    }

    /// <summary>Raised before the list of toolbars opens on a right click; Cancel keeps it closed.</summary>
    public class BeforeToolbarListDropdownEventArgs : CancelEventArgs
    {
    }
}
