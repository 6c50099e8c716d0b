// Stand-in for Infragistics.Win.UltraWinToolbars.UltraToolbar and its settings (Infragistics'
// WinForms toolbars, not served here): a toolbar or menu bar of the manager, shown as a strip in
// the manager's top dock area, in the order of DockedRow and then DockedColumn.
using System;
using System.Drawing;

namespace Infragistics.Win.UltraWinToolbars
{
    public class UltraToolbarBase
    {
        internal UltraToolbarBase(string key)
        {
            Key = key;
            Tools = new ToolsCollection(this);
        }

        public string Key { get; }

        public ToolsCollection Tools { get; }

        internal UltraToolbarsManager Manager { get; set; }
    }

    public class UltraToolbar : UltraToolbarBase
    {
        private int dockedRow, dockedColumn;
        private bool visible = true, isMainMenuBar;
        private string text;

        public UltraToolbar(string key) : base(key)
        {
            text = key;
            Settings = new ToolbarSettings();
            Settings.Changed += (s, e) => Manager?.OnStructureChanged();
        }

        /// <summary>The tools placed on this toolbar itself (the same collection as Tools).</summary>
        public ToolsCollection NonInheritedTools => Tools;

        public ToolbarSettings Settings { get; }

        public int DockedRow
        {
            get => dockedRow;
            set { dockedRow = value; Manager?.OnToolbarLayoutChanged(); }
        }

        public int DockedColumn
        {
            get => dockedColumn;
            set { dockedColumn = value; Manager?.OnToolbarLayoutChanged(); }
        }

        public bool Visible
        {
            get => visible;
            set { visible = value; Manager?.OnToolbarLayoutChanged(); }
        }

        public string Text
        {
            get => text;
            set { text = value; Manager?.OnToolbarLayoutChanged(); }
        }

        /// <summary>True shows the toolbar as the form's menu bar.</summary>
        public bool IsMainMenuBar
        {
            get => isMainMenuBar;
            set { isMainMenuBar = value; Manager?.OnStructureChanged(); }
        }

        /// <summary>Whether the list of toolbars (a right click on the bars) offers this toolbar.</summary>
        public bool ShowInToolbarList { get; set; } = true;

        /// <summary>Kept for the designer; toolbars here are always docked.</summary>
        public Size FloatingSize { get; set; }
    }

    /// <summary>Settings of one toolbar, or of all toolbars of a manager; Default defers to the manager's.</summary>
    public class ToolbarSettings
    {
        private DefaultableBoolean allowHiding, useLargeImages;
        private ToolDisplayStyle toolDisplayStyle;
        private Appearance appearance;

        internal event EventHandler Changed;

        public DefaultableBoolean AllowCustomize { get; set; }
        public DefaultableBoolean AllowDockBottom { get; set; }
        public DefaultableBoolean AllowDockLeft { get; set; }
        public DefaultableBoolean AllowDockRight { get; set; }
        public DefaultableBoolean AllowDockTop { get; set; }
        public DefaultableBoolean AllowFloating { get; set; }
        public GrabHandleStyle GrabHandleStyle { get; set; }

        /// <summary>False keeps the toolbar out of the list of toolbars, so it can't be hidden there.</summary>
        public DefaultableBoolean AllowHiding
        {
            get => allowHiding;
            set { allowHiding = value; OnChanged(); }
        }

        public DefaultableBoolean UseLargeImages
        {
            get => useLargeImages;
            set { useLargeImages = value; OnChanged(); }
        }

        public ToolDisplayStyle ToolDisplayStyle
        {
            get => toolDisplayStyle;
            set { toolDisplayStyle = value; OnChanged(); }
        }

        /// <summary>The colours of the bars.</summary>
        public Appearance Appearance
        {
            get => appearance;
            set { appearance = value; OnChanged(); }
        }

        private void OnChanged() => Changed?.Invoke(this, EventArgs.Empty);
    }
}
