// Stand-in for Infragistics.Win.UltraWinToolbars.UltraToolbarsManager (Infragistics' WinForms
// toolbars, not served here): the component that holds a form's tools and toolbars, shows the
// toolbars as framework ToolStrips and MenuStrips in its top dock area, and raises ToolClick with
// the tool when a tool is clicked, its shortcut is pressed, or a state button's Checked changes.
// A disabled tool raises no ToolClick when it is clicked or its shortcut is pressed.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace Infragistics.Win.UltraWinToolbars
{
    public class UltraToolbarsManager : Component, ISupportInitialize
    {
        private readonly Dictionary<string, List<ToolItem>> items = new Dictionary<string, List<ToolItem>>(StringComparer.OrdinalIgnoreCase);
        [ThreadStatic] private static List<UltraToolbarsManager> managers;
        [ThreadStatic] private static ShortcutFilter shortcutFilter;
        private Control dockWithinContainer;
        private Appearance appearance;
        private int initializing;
        private bool disposed;

        public UltraToolbarsManager()
        {
            Tools = new RootToolsCollection(this);
            Toolbars = new UltraToolbarsCollection(this);
            ToolbarSettings = new ToolbarSettings();
            ToolbarSettings.Changed += (s, e) => OnStructureChanged();
        }

        public UltraToolbarsManager(IContainer container) : this()
        {
            container?.Add(this);
        }

        public event ToolClickEventHandler ToolClick;

        public event BeforeToolbarListDropdownEventHandler BeforeToolbarListDropdown;

        public RootToolsCollection Tools { get; }

        public UltraToolbarsCollection Toolbars { get; }

        /// <summary>Settings for every toolbar that its own Settings leave at Default.</summary>
        public ToolbarSettings ToolbarSettings { get; }

        /// <summary>The form or control whose keys the tools' shortcuts answer.</summary>
        public Control DockWithinContainer
        {
            get => dockWithinContainer;
            set
            {
                dockWithinContainer = value;
                if (value == null) { managers?.Remove(this); return; }
                if (shortcutFilter == null)
                {
                    managers = new List<UltraToolbarsManager>();
                    shortcutFilter = new ShortcutFilter();
                    Application.AddMessageFilter(shortcutFilter);
                }
                if (!managers.Contains(this)) managers.Add(this);
                value.Disposed += (s, e) => managers?.Remove(this);
            }
        }

        public Type DockWithinContainerBaseType { get; set; }

        public int DesignerFlags { get; set; }

        public Appearance Appearance
        {
            get => appearance;
            set { appearance = value; OnStructureChanged(); }
        }

        public Size ImageSizeLarge { get; set; } = new Size(32, 32);

        public Size ImageSizeSmall { get; set; } = new Size(16, 16);

        public bool UseLargeImagesOnToolbar { get; set; }

        public bool ShowShortcutsInToolTips { get; set; }

        /// <summary>Kept for the designer: the bars here can't be dragged anyway.</summary>
        public bool LockToolbars { get; set; }

        public int ShowFullMenusDelay { get; set; }

        public bool ShowQuickCustomizeButton { get; set; } = true;

        public ToolbarStyle Style { get; set; }

        internal List<UltraToolbarsDockArea> DockAreas { get; } = new List<UltraToolbarsDockArea>();

        public void BeginInit() => initializing++;

        public void EndInit()
        {
            if (initializing > 0) initializing--;
            OnStructureChanged();
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && !disposed)
            {
                disposed = true;
                managers?.Remove(this);
            }
            base.Dispose(disposing);
        }

        internal void RaiseToolClick(ToolBase tool)
        {
            if (initializing == 0 && !disposed) ToolClick?.Invoke(this, new ToolClickEventArgs(tool));
        }

        /// <summary>What a click does: a state button toggles, which raises ToolClick; other tools raise it directly.</summary>
        private void PerformClick(ToolBase tool)
        {
            ToolBase root = tool.Root;
            if (!root.SharedProps.Enabled || root is PopupMenuTool) return;
            if (tool is StateButtonTool state) state.Checked = !state.Checked;
            else RaiseToolClick(tool);
        }

        /// <summary>Performs the enabled root tool whose shortcut is <paramref name="keys"/>.</summary>
        private bool ProcessShortcut(Keys keys)
        {
            if (disposed || initializing > 0) return false;
            ToolBase tool = Tools.FirstOrDefault(t => t.SharedProps.Shortcut != Shortcut.None
                && (Keys)t.SharedProps.Shortcut == keys && t.SharedProps.Enabled && !(t is PopupMenuTool));
            if (tool == null) return false;
            PerformClick(tool);
            return true;
        }

        /// <summary>Tools or toolbars were added, removed or restyled: the bars are built anew.</summary>
        internal void OnStructureChanged()
        {
            if (initializing > 0 || disposed) return;
            items.Clear();
            UltraToolbarsDockArea top = DockAreas.FirstOrDefault(a => a.DockedPosition == DockedPosition.Top) ?? DockAreas.FirstOrDefault();
            foreach (UltraToolbarsDockArea area in DockAreas)
                area.SetStrips(area == top ? Toolbars.Select(BuildStrip).ToList() : new List<ToolStrip>());
        }

        /// <summary>Tools were taken out: their items go, those of <paramref name="instance"/> only, or all of <paramref name="key"/>.</summary>
        internal void OnToolsRemoved(string key, ToolBase instance)
        {
            if (initializing > 0 || disposed || !items.TryGetValue(key, out List<ToolItem> list)) return;
            foreach (ToolItem item in list.Where(i => instance == null || i.Tool == instance).ToList())
            {
                item.Item.Owner?.Items.Remove(item.Item);
                item.Separator?.Owner?.Items.Remove(item.Separator);
                list.Remove(item);
            }
            foreach (UltraToolbarsDockArea area in DockAreas) area.LayoutStrips();
        }

        /// <summary>A toolbar was shown, hidden, moved or renamed.</summary>
        internal void OnToolbarLayoutChanged()
        {
            if (initializing > 0 || disposed) return;
            foreach (UltraToolbarsDockArea area in DockAreas)
            {
                foreach (ToolStrip strip in area.Controls.OfType<ToolStrip>()) strip.Text = ((UltraToolbar)strip.Tag).Text;
                area.LayoutStrips();
            }
        }

        /// <summary>A tool's caption, state, image or shortcut changed: its items show it at once.</summary>
        internal void OnToolStateChanged(string key)
        {
            if (key != null && items.TryGetValue(key, out List<ToolItem> list))
                foreach (ToolItem item in list) Show(item);
        }

        private ToolStrip BuildStrip(UltraToolbar toolbar)
        {
            bool menuBar = toolbar.IsMainMenuBar || toolbar.Tools.Count > 0 && toolbar.Tools.All(t => t.Root is PopupMenuTool);
            ToolStrip strip = menuBar ? new MenuStrip() : new Bar();
            strip.SuspendLayout();
            strip.Dock = DockStyle.None;
            strip.AutoSize = false;
            strip.GripStyle = ToolStripGripStyle.Hidden;
            strip.Name = toolbar.Key;
            strip.Text = toolbar.Text;
            strip.Tag = toolbar;
            strip.ShowItemToolTips = !menuBar;
            bool large = UsesLargeImages(toolbar);
            strip.ImageScalingSize = large ? ImageSizeLarge : ImageSizeSmall;
            // The overflow scales images as the bar does: Mono measures a tool where it is, and a tool
            // narrower in the overflow than on the bar would move to and fro at each layout.
            strip.OverflowButton.DropDown.ImageScalingSize = strip.ImageScalingSize;
            foreach (Appearance look in new[] { Appearance, ToolbarSettings.Appearance, toolbar.Settings.Appearance })
                look?.ApplyTo(strip);
            AddItems(strip.Items, toolbar.Tools, toolbar, !menuBar, 0);
            strip.ResumeLayout(false);
            return strip;
        }

        private void AddItems(ToolStripItemCollection target, ToolsCollection tools, UltraToolbar toolbar, bool onToolbar, int depth)
        {
            foreach (ToolBase tool in tools)
            {
                ToolStripSeparator separator = null;
                if (tool.InstanceProps.IsFirstInGroup && target.Count > 0)
                {
                    separator = new ToolStripSeparator();
                    target.Add(separator);
                }
                ToolStripItem ui;
                if (tool.Root is PopupMenuTool popup)
                {
                    var dropDown = onToolbar ? (ToolStripDropDownItem)new ToolStripDropDownButton() : new ToolStripMenuItem();
                    // A menu that holds itself is shown only to a small depth.
                    if (depth < 8) AddItems(dropDown.DropDownItems, popup.Tools, toolbar, false, depth + 1);
                    ui = dropDown;
                }
                else
                {
                    ui = onToolbar ? (ToolStripItem)new ToolStripButton() : new ToolStripMenuItem();
                    ToolBase clicked = tool;
                    // A tool clicked in the overflow closes it first, as a menu closes, or it stays over the tool's window.
                    ui.Click += (s, e) =>
                    {
                        if (ui.IsOnOverflow) ui.Owner.OverflowButton.HideDropDown();
                        PerformClick(clicked);
                    };
                }
                ui.Name = tool.Key;
                ui.Tag = tool;
                target.Add(ui);
                var item = new ToolItem { Tool = tool, Item = ui, Separator = separator, Toolbar = toolbar, OnToolbar = onToolbar };
                if (!items.TryGetValue(tool.Key, out List<ToolItem> list)) items[tool.Key] = list = new List<ToolItem>();
                list.Add(item);
                Show(item);
            }
        }

        /// <summary>Gives the framework item the tool's caption, image, state and shortcut.</summary>
        private void Show(ToolItem item)
        {
            ToolBase tool = item.Tool;
            SharedProps shared = tool.SharedProps;
            ToolStripItem ui = item.Item;
            bool visible = tool.InstanceProps.Visible == DefaultableBoolean.Default ? shared.Visible : tool.InstanceProps.Visible == DefaultableBoolean.True;
            string caption = tool.CaptionResolved;
            ui.Text = caption;
            ui.Enabled = shared.Enabled;
            ui.Visible = visible;
            if (item.Separator != null) item.Separator.Visible = visible;

            bool large = item.OnToolbar && UsesLargeImages(item.Toolbar);
            Image image = (large ? shared.AppearancesLarge.Image ?? shared.AppearancesSmall.Image
                : shared.AppearancesSmall.Image ?? shared.AppearancesLarge.Image);
            ui.Image = image;
            if (item.OnToolbar)
            {
                ToolDisplayStyle style = shared.DisplayStyle != ToolDisplayStyle.Default ? shared.DisplayStyle
                    : item.Toolbar.Settings.ToolDisplayStyle != ToolDisplayStyle.Default ? item.Toolbar.Settings.ToolDisplayStyle
                    : ToolbarSettings.ToolDisplayStyle;
                bool text = image == null || style == ToolDisplayStyle.TextOnlyAlways || style == ToolDisplayStyle.ImageAndText
                    || style == ToolDisplayStyle.ImageAndTextVertical || style == ToolDisplayStyle.ImageAndTextOnRightAllLevels;
                // An image that shows nothing (the placeholder of a missing one) leaves the caption to be shown, as no image does.
                ui.DisplayStyle = image == null || style == ToolDisplayStyle.TextOnlyAlways ? ToolStripItemDisplayStyle.Text
                    : text ? ToolStripItemDisplayStyle.ImageAndText : IsBlank(image) ? ToolStripItemDisplayStyle.Text : ToolStripItemDisplayStyle.Image;
                ui.TextImageRelation = style == ToolDisplayStyle.ImageAndTextVertical ? TextImageRelation.ImageAboveText : TextImageRelation.ImageBeforeText;
            }

            bool isChecked = tool is StateButtonTool state && state.Checked;
            if (ui is ToolStripButton button) button.Checked = isChecked;
            else if (ui is ToolStripMenuItem menuItem && !(tool.Root is PopupMenuTool)) menuItem.Checked = isChecked;

            string keys = shared.Shortcut == Shortcut.None ? null : new KeysConverter().ConvertToString((Keys)shared.Shortcut);
            if (ui is ToolStripMenuItem entry && !(tool.Root is PopupMenuTool)) entry.ShortcutKeyDisplayString = keys;
            string tip = caption.Replace("&&", "\u0001").Replace("&", "").Replace("\u0001", "&");
            ui.ToolTipText = ShowShortcutsInToolTips && keys != null ? tip + " (" + keys + ")" : tip;
        }

        private static bool IsBlank(Image image) => image is Bitmap bitmap
            && Enumerable.Range(0, bitmap.Width * bitmap.Height).All(i => bitmap.GetPixel(i % bitmap.Width, i / bitmap.Width).A == 0);

        private bool UsesLargeImages(UltraToolbar toolbar) =>
            toolbar.Settings.UseLargeImages.Resolve(ToolbarSettings.UseLargeImages.Resolve(UseLargeImagesOnToolbar));

        /// <summary>A right click on the bars: the list of toolbars, to show or hide them, unless a handler cancels it.</summary>
        internal void ShowToolbarList(UltraToolbarsDockArea area, Point location)
        {
            var e = new BeforeToolbarListDropdownEventArgs();
            BeforeToolbarListDropdown?.Invoke(this, e);
            if (e.Cancel) return;
            var list = new ContextMenuStrip();
            foreach (UltraToolbar toolbar in Toolbars.Where(t => t.ShowInToolbarList
                && t.Settings.AllowHiding.Resolve(ToolbarSettings.AllowHiding.Resolve(true))))
            {
                UltraToolbar shown = toolbar;
                var entry = new ToolStripMenuItem(toolbar.Text) { Checked = toolbar.Visible };
                entry.Click += (s, a) => shown.Visible = !shown.Visible;
                list.Items.Add(entry);
            }
            if (list.Items.Count == 0) list.Dispose();
            else list.Show(area, location);
        }

        /// <summary>
        /// A toolbar laid out twice each time: as a tool moves from the overflow to the bar, Mono lays
        /// out the overflow's old tools over the bar's layout, which the second layout, moving no tool,
        /// puts right.
        /// </summary>
        private sealed class Bar : ToolStrip
        {
            protected override void OnLayout(LayoutEventArgs e)
            {
                base.OnLayout(e);
                base.OnLayout(e);
            }
        }

        /// <summary>One framework item that shows one tool instance.</summary>
        private sealed class ToolItem
        {
            public ToolBase Tool;
            public ToolStripItem Item;
            public ToolStripSeparator Separator;
            public UltraToolbar Toolbar;
            public bool OnToolbar;
        }

        /// <summary>
        /// Catches key presses before the focused control, for the tools' shortcuts: the manager of
        /// the innermost container that holds the focused control and has the shortcut performs it.
        /// </summary>
        private sealed class ShortcutFilter : IMessageFilter
        {
            private const int WM_KEYDOWN = 0x100, WM_SYSKEYDOWN = 0x104;

            public bool PreFilterMessage(ref Message m)
            {
                if (m.Msg != WM_KEYDOWN && m.Msg != WM_SYSKEYDOWN || managers == null) return false;
                Keys keys = ((Keys)(int)(long)m.WParam & Keys.KeyCode) | Control.ModifierKeys;
                for (Control target = Control.FromChildHandle(m.HWnd); target != null; target = target.Parent)
                    foreach (UltraToolbarsManager manager in managers.ToList())
                        if (manager.dockWithinContainer == target && manager.ProcessShortcut(keys)) return true;
                return false;
            }
        }
    }
}
