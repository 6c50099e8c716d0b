// Stand-in for the collections of Infragistics.Win.UltraWinToolbars (Infragistics' WinForms
// toolbars, not served here): the manager's root tools, the tools of a toolbar or menu, and the
// manager's toolbars. Keys are matched without regard to case.
using System;
using System.Collections;
using System.Collections.Generic;

namespace Infragistics.Win.UltraWinToolbars
{
    /// <summary>The tools of one toolbar or one menu: instances of the manager's root tools.</summary>
    public class ToolsCollection : IEnumerable<ToolBase>
    {
        private readonly List<ToolBase> items = new List<ToolBase>();
        private readonly object owner;

        internal ToolsCollection(object owner)
        {
            this.owner = owner;
        }

        internal UltraToolbarsManager Manager => owner is UltraToolbarBase toolbar ? toolbar.Manager : ((ToolBase)owner).Manager;

        public int Count => items.Count;

        public ToolBase this[int index] => items[index];

        public ToolBase this[string key] => Find(key) ?? throw new ArgumentException("No tool keyed '" + key + "' here.", nameof(key));

        public bool Exists(string key) => Find(key) != null;

        /// <summary>Places a new instance of the manager's tool <paramref name="key"/> at the end.</summary>
        public ToolBase AddTool(string key) => InsertTool(items.Count, key);

        /// <summary>Places a new instance of the manager's tool <paramref name="key"/> at <paramref name="index"/>.</summary>
        public ToolBase InsertTool(int index, string key)
        {
            ToolBase root = Manager?.Tools.Find(key) ?? throw new ArgumentException("The toolbars manager has no tool keyed '" + key + "'.", nameof(key));
            ToolBase instance = root.CreateInstance();
            items.Insert(index, instance);
            instance.Owner = this;
            Manager.OnStructureChanged();
            return instance;
        }

        /// <summary>Places the given instances at the end, as the designer does.</summary>
        public void AddRange(ToolBase[] tools)
        {
            foreach (ToolBase tool in tools)
            {
                items.Add(tool);
                tool.Owner = this;
            }
            Manager?.OnStructureChanged();
        }

        public void Remove(ToolBase tool)
        {
            UltraToolbarsManager manager = Manager;
            if (!items.Remove(tool)) return;
            tool.Owner = null;
            manager?.OnToolsRemoved(tool.Key, tool);
        }

        internal int IndexOf(ToolBase tool) => items.IndexOf(tool);

        internal ToolBase Find(string key) => items.Find(t => string.Equals(t.Key, key, StringComparison.OrdinalIgnoreCase));

        /// <summary>Takes out every instance of <paramref name="key"/>, without a rebuild.</summary>
        internal void RemoveKey(string key) =>
            items.RemoveAll(t => string.Equals(t.Key, key, StringComparison.OrdinalIgnoreCase));

        public IEnumerator<ToolBase> GetEnumerator() => items.GetEnumerator();

        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }

    /// <summary>The manager's tools, one root tool a key.</summary>
    public class RootToolsCollection : IEnumerable<ToolBase>
    {
        private readonly List<ToolBase> items = new List<ToolBase>();
        private readonly Dictionary<string, ToolBase> byKey = new Dictionary<string, ToolBase>(StringComparer.OrdinalIgnoreCase);
        private readonly UltraToolbarsManager manager;

        internal RootToolsCollection(UltraToolbarsManager manager)
        {
            this.manager = manager;
        }

        public int Count => items.Count;

        public ToolBase this[int index] => items[index];

        public ToolBase this[string key] => Find(key) ?? throw new ArgumentException("The toolbars manager has no tool keyed '" + key + "'.", nameof(key));

        public bool Exists(string key) => key != null && byKey.ContainsKey(key);

        public void Add(ToolBase tool)
        {
            Insert(tool);
            manager.OnStructureChanged();
        }

        public void AddRange(ToolBase[] tools)
        {
            foreach (ToolBase tool in tools) Insert(tool);
            manager.OnStructureChanged();
        }

        /// <summary>Takes the tool out of the manager, with every instance of it on toolbars and in menus.</summary>
        public void Remove(ToolBase tool)
        {
            if (tool == null || !items.Remove(tool)) return;
            byKey.Remove(tool.Key);
            foreach (UltraToolbar toolbar in manager.Toolbars) toolbar.Tools.RemoveKey(tool.Key);
            foreach (ToolBase other in items)
                if (other is PopupMenuTool popup) popup.Tools.RemoveKey(tool.Key);
            tool.RootManager = null;
            manager.OnToolsRemoved(tool.Key, null);
        }

        internal ToolBase Find(string key) => key != null && byKey.TryGetValue(key, out ToolBase tool) ? tool : null;

        internal int IndexOf(ToolBase tool) => items.IndexOf(tool);

        private void Insert(ToolBase tool)
        {
            if (Exists(tool.Key)) throw new ArgumentException("The toolbars manager already has a tool keyed '" + tool.Key + "'.", nameof(tool));
            items.Add(tool);
            byKey.Add(tool.Key, tool);
            tool.RootManager = manager;
        }

        public IEnumerator<ToolBase> GetEnumerator() => items.GetEnumerator();

        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }

    /// <summary>The manager's toolbars.</summary>
    public class UltraToolbarsCollection : IEnumerable<UltraToolbar>
    {
        private readonly List<UltraToolbar> items = new List<UltraToolbar>();
        private readonly UltraToolbarsManager manager;

        internal UltraToolbarsCollection(UltraToolbarsManager manager)
        {
            this.manager = manager;
        }

        public int Count => items.Count;

        public UltraToolbar this[int index] => items[index];

        public UltraToolbar this[string key] => Find(key) ?? throw new ArgumentException("The toolbars manager has no toolbar keyed '" + key + "'.", nameof(key));

        public bool Exists(string key) => Find(key) != null;

        /// <summary>Adds an empty toolbar keyed <paramref name="key"/> and returns it.</summary>
        public UltraToolbar AddToolbar(string key)
        {
            if (Exists(key)) throw new ArgumentException("The toolbars manager already has a toolbar keyed '" + key + "'.", nameof(key));
            var toolbar = new UltraToolbar(key);
            Insert(toolbar);
            manager.OnStructureChanged();
            return toolbar;
        }

        public void AddRange(UltraToolbar[] toolbars)
        {
            foreach (UltraToolbar toolbar in toolbars) Insert(toolbar);
            manager.OnStructureChanged();
        }

        private void Insert(UltraToolbar toolbar)
        {
            items.Add(toolbar);
            toolbar.Manager = manager;
        }

        private UltraToolbar Find(string key) => items.Find(t => string.Equals(t.Key, key, StringComparison.OrdinalIgnoreCase));

        public IEnumerator<UltraToolbar> GetEnumerator() => items.GetEnumerator();

        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }
}
