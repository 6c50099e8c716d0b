// Stand-in for Infragistics.Win.UltraWinTabControl.UltraTab, its collection, pages, events and
// style (Infragistics' WinForms controls, not served here). A tab shows as a framework TabPage of
// its control: its own UltraTabPageControl, or a blank page of a tab strip. A hidden tab's page is
// taken out of the control.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Windows.Forms;

namespace Infragistics.Win.UltraWinTabControl
{
    public class UltraTab
    {
        private string text = "";
        private bool visible = true, enabled = true;
        private UltraTabPageControl tabPage;
        private TabPage blankPage;

        internal UltraTabControlBase Owner { get; set; }

        /// <summary>The page shown while the tab is selected.</summary>
        internal TabPage Page => (TabPage)tabPage ?? (blankPage ?? (blankPage = new TabPage()));

        public string Key { get; set; }

        public string Text
        {
            get => text;
            set { text = value ?? ""; Owner?.ShowTabs(); }
        }

        public bool Visible
        {
            get => visible;
            set { visible = value; Owner?.ShowTabs(); }
        }

        /// <summary>False: the tab's page is greyed and the user cannot select the tab.</summary>
        public bool Enabled
        {
            get => enabled;
            set { enabled = value; Owner?.ShowTabs(); }
        }

        /// <summary>The tab's width in pixels; kept only, as the framework's tabs take the width of their text.</summary>
        public int FixedWidth { get; set; }

        public UltraTabPageControl TabPage
        {
            get => tabPage;
            set { tabPage = value; Owner?.ShowTabs(); }
        }
    }

    /// <summary>The controls shown while one tab of an UltraTabControl is selected.</summary>
    public class UltraTabPageControl : TabPage
    {
    }

    /// <summary>The controls shown under every tab; it moves into the selected tab's page.</summary>
    public class UltraTabSharedControlsPage : Panel
    {
    }

    public class UltraTabsCollection : IEnumerable<UltraTab>
    {
        private readonly UltraTabControlBase owner;
        private readonly List<UltraTab> tabs = new List<UltraTab>();

        internal UltraTabsCollection(UltraTabControlBase owner) { this.owner = owner; }

        public int Count => tabs.Count;

        public UltraTab this[int index] => tabs[index];

        /// <summary>The tab with this key.</summary>
        public UltraTab this[string key] =>
            tabs.FirstOrDefault(t => t.Key == key) ?? throw new ArgumentException($"No tab has the key '{key}'.", nameof(key));

        public void AddRange(UltraTab[] newTabs)
        {
            foreach (UltraTab tab in newTabs)
            {
                tab.Owner = owner;
                tabs.Add(tab);
            }
            owner.ShowTabs();
        }

        public bool Contains(UltraTab tab) => tabs.Contains(tab);

        public IEnumerator<UltraTab> GetEnumerator() => tabs.GetEnumerator();

        IEnumerator IEnumerable.GetEnumerator() => tabs.GetEnumerator();
    }

    public delegate void SelectedTabChangingEventHandler(object sender, SelectedTabChangingEventArgs e);

    public delegate void SelectedTabChangedEventHandler(object sender, SelectedTabChangedEventArgs e);

    /// <summary>Raised before another tab is selected; Cancel keeps the current one.</summary>
    public class SelectedTabChangingEventArgs : CancelEventArgs
    {
        public SelectedTabChangingEventArgs(UltraTab tab) { Tab = tab; }

        /// <summary>The tab about to be selected.</summary>
        public UltraTab Tab { get; }
    }

    public class SelectedTabChangedEventArgs : EventArgs
    {
        public SelectedTabChangedEventArgs(UltraTab tab, UltraTab previousSelectedTab)
        {
            Tab = tab;
            PreviousSelectedTab = previousSelectedTab;
        }

        /// <summary>The tab now selected.</summary>
        public UltraTab Tab { get; }

        public UltraTab PreviousSelectedTab { get; }
    }

    public enum UltraTabControlStyle { Default, Office2010Backstage }
}
