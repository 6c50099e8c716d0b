// Stand-in for the tools of Infragistics.Win.UltraWinToolbars (Infragistics' WinForms toolbars,
// not served here): ToolBase, ButtonTool, StateButtonTool, PopupMenuTool and their properties.
// A tool in the manager's Tools is the root tool of its key; a tool on a toolbar or in a menu is
// an instance of it, made by AddTool or handed to AddRange, that shares the root's SharedProps
// (caption, enabled, visible, images, shortcut), its checked state and its menu entries, and has
// its own InstanceProps.
using System;
using System.Windows.Forms;

namespace Infragistics.Win.UltraWinToolbars
{
    public abstract class ToolBase
    {
        private readonly SharedProps sharedProps;

        /// <summary>Set while this tool is a root tool in a manager's Tools.</summary>
        internal UltraToolbarsManager RootManager;

        /// <summary>The toolbar's or menu's collection that holds this instance.</summary>
        internal ToolsCollection Owner;

        protected ToolBase(string key)
        {
            Key = key;
            sharedProps = new SharedProps(this);
            InstanceProps = new InstanceProps(this);
        }

        public string Key { get; }

        /// <summary>The properties that every instance of the key shares: those of the root tool.</summary>
        public SharedProps SharedProps => Root.sharedProps;

        /// <summary>This tool's own shared properties, which are the key's once it is the root tool.</summary>
        public SharedProps SharedPropsInternal => sharedProps;

        public InstanceProps InstanceProps { get; }

        /// <summary>The position in the collection that holds the tool, or -1.</summary>
        public int Index => Owner != null ? Owner.IndexOf(this) : RootManager != null ? RootManager.Tools.IndexOf(this) : -1;

        /// <summary>The caption that is shown: the shared caption, or the key while none is set.</summary>
        public string CaptionResolved
        {
            get
            {
                string caption = SharedProps.Caption;
                return string.IsNullOrEmpty(caption) ? Key : caption;
            }
        }

        internal UltraToolbarsManager Manager => RootManager ?? Owner?.Manager;

        /// <summary>The manager's tool of this key, or this tool while there is none.</summary>
        internal ToolBase Root => RootManager != null ? this : Owner?.Manager?.Tools.Find(Key) ?? this;

        /// <summary>A new instance of this tool, to be placed on a toolbar or in a menu.</summary>
        internal abstract ToolBase CreateInstance();

        /// <summary>Shows a change of a property on every instance of the key.</summary>
        internal void OnStateChanged() => Manager?.OnToolStateChanged(Key);
    }

    public class ButtonTool : ToolBase
    {
        public ButtonTool(string key) : base(key)
        {
        }

        internal override ToolBase CreateInstance() => new ButtonTool(Key);
    }

    /// <summary>
    /// A button that stays pressed. A click toggles Checked, and every change of Checked, by a click
    /// or by the code, raises ToolClick once; setting the value it already has raises nothing.
    /// </summary>
    public class StateButtonTool : ToolBase
    {
        private bool isChecked;

        public StateButtonTool(string key) : base(key)
        {
        }

        /// <summary>The programs pass an empty option set: every state button toggles on its own.</summary>
        public StateButtonTool(string key, string optionSetKey) : base(key)
        {
        }

        public bool Checked
        {
            get => ((Root as StateButtonTool) ?? this).isChecked;
            set
            {
                StateButtonTool root = (Root as StateButtonTool) ?? this;
                if (root.isChecked == value) return;
                root.isChecked = value;
                OnStateChanged();
                Manager?.RaiseToolClick(this);
            }
        }

        internal override ToolBase CreateInstance() => new StateButtonTool(Key);
    }

    /// <summary>A menu; its instances on toolbars and in other menus all open the root tool's entries.</summary>
    public class PopupMenuTool : ToolBase
    {
        private readonly ToolsCollection tools;

        public PopupMenuTool(string key) : base(key)
        {
            tools = new ToolsCollection(this);
        }

        public ToolsCollection Tools => ((Root as PopupMenuTool) ?? this).tools;

        internal override ToolBase CreateInstance() => new PopupMenuTool(Key);
    }

    public class ToolPropsBase
    {
        private string caption;

        internal ToolPropsBase(ToolBase tool)
        {
            Tool = tool;
        }

        internal ToolBase Tool { get; }

        public string Caption
        {
            get => caption;
            set { caption = value; Tool.OnStateChanged(); }
        }
    }

    /// <summary>The properties of a tool that all its instances share.</summary>
    public class SharedProps : ToolPropsBase
    {
        private bool enabled = true, visible = true;
        private Shortcut shortcut;
        private ToolDisplayStyle displayStyle;

        internal SharedProps(ToolBase tool) : base(tool)
        {
            AppearancesLarge = new AppearancesHolder(tool);
            AppearancesSmall = new AppearancesHolder(tool);
        }

        public AppearancesHolder AppearancesLarge { get; }

        public AppearancesHolder AppearancesSmall { get; }

        public bool Enabled
        {
            get => enabled;
            set { enabled = value; Tool.OnStateChanged(); }
        }

        public bool Visible
        {
            get => visible;
            set { visible = value; Tool.OnStateChanged(); }
        }

        /// <summary>The key that performs the tool while focus is anywhere in the manager's container.</summary>
        public Shortcut Shortcut
        {
            get => shortcut;
            set { shortcut = value; Tool.OnStateChanged(); }
        }

        public ToolDisplayStyle DisplayStyle
        {
            get => displayStyle;
            set { displayStyle = value; Tool.OnStateChanged(); }
        }
    }

    /// <summary>The properties of one instance of a tool on one toolbar or in one menu.</summary>
    public class InstanceProps
    {
        private readonly ToolBase tool;
        private bool isFirstInGroup;
        private DefaultableBoolean visible;

        internal InstanceProps(ToolBase tool)
        {
            this.tool = tool;
        }

        /// <summary>True puts a separator before this instance.</summary>
        public bool IsFirstInGroup
        {
            get => isFirstInGroup;
            set { isFirstInGroup = value; tool.OnStateChanged(); }
        }

        /// <summary>True shows and False hides this instance only; Default leaves it to SharedProps.Visible.</summary>
        public DefaultableBoolean Visible
        {
            get => visible;
            set { visible = value; tool.OnStateChanged(); }
        }
    }

    /// <summary>Holds the appearance (chiefly the image) of a tool at one image size.</summary>
    public class AppearancesHolder
    {
        private readonly ToolBase tool;
        private Appearance appearance;

        internal AppearancesHolder(ToolBase tool)
        {
            this.tool = tool;
        }

        public Appearance Appearance
        {
            get
            {
                if (appearance == null) Appearance = new Appearance();
                return appearance;
            }
            set
            {
                if (appearance != null) appearance.Changed -= OnAppearanceChanged;
                appearance = value;
                if (appearance != null) appearance.Changed += OnAppearanceChanged;
                tool.OnStateChanged();
            }
        }

        internal System.Drawing.Image Image => appearance?.ResolveImage();

        private void OnAppearanceChanged(object sender, EventArgs e) => tool.OnStateChanged();
    }
}
