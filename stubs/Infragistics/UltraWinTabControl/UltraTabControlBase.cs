// Part of the stand-in for Infragistics' WinForms tab controls (not served here): what
// UltraTabControl and UltraTabStripControl share, a framework TabControl that shows the visible
// tabs, keeps the shared controls page in the page shown (a blank one while no tab is visible),
// and raises SelectedTabChanging (which may cancel) and SelectedTabChanged when the user or the
// code selects another tab. A tab is selected at the start, by the user or by the code; a tab
// made visible later is not.
using System;
using System.ComponentModel;
using System.Linq;
using System.Windows.Forms;

namespace Infragistics.Win.UltraWinTabControl
{
    public abstract class UltraTabControlBase : TabControl, ISupportInitialize
    {
        private UltraTab selected;
        private UltraTabSharedControlsPage sharedControlsPage;
        private readonly TabPage noTabPage = new TabPage();
        private bool initializing;
        private int showing;

        protected UltraTabControlBase()
        {
            Tabs = new UltraTabsCollection(this);
        }

        public event SelectedTabChangingEventHandler SelectedTabChanging;

        public event SelectedTabChangedEventHandler SelectedTabChanged;

        public UltraTabsCollection Tabs { get; }

        /// <summary>The selected tab; a hidden tab is not selected, and the events are raised only for a change.</summary>
        public new UltraTab SelectedTab
        {
            get => selected;
            set
            {
                if (value == selected || (value != null && (!value.Visible || !Tabs.Contains(value)))) return;
                if (!initializing)
                {
                    var args = new SelectedTabChangingEventArgs(value);
                    SelectedTabChanging?.Invoke(this, args);
                    if (args.Cancel) return;
                }
                ShowSelected(value);
                SetSelected(value);
            }
        }

        /// <summary>The tab the user works in: the selected one.</summary>
        public UltraTab ActiveTab => selected;

        public UltraTabSharedControlsPage SharedControlsPage
        {
            get => sharedControlsPage;
            set
            {
                sharedControlsPage = value;
                if (value != null) value.Dock = DockStyle.Fill;
                ShowTabs();
            }
        }

        /// <summary>
        /// Brings the framework pages in line with the tabs: the visible ones, in order, with their
        /// texts, or the blank page for the shared controls while none is visible. A hidden selected
        /// tab gives way to the first visible one.
        /// </summary>
        internal void ShowTabs()
        {
            UltraTab keep;
            showing++;
            try
            {
                TabPage[] pages = Tabs.Where(t => t.Visible).Select(t => t.Page).ToArray();
                if (pages.Length == 0 && sharedControlsPage != null) pages = new[] { noTabPage };
                if (!TabPages.Cast<TabPage>().SequenceEqual(pages))
                {
                    TabPages.Clear();
                    TabPages.AddRange(pages);
                }
                foreach (UltraTab tab in Tabs)
                {
                    if (tab.Page.Text != tab.Text) tab.Page.Text = tab.Text;
                    tab.Page.Enabled = tab.Enabled;
                }
                keep = selected != null && selected.Visible && Tabs.Contains(selected) ? selected
                    : selected != null || initializing ? Tabs.FirstOrDefault(t => t.Visible) : null;
                if (keep != null) base.SelectedTab = keep.Page;
            }
            finally
            {
                showing--;
            }
            SetSelected(keep);
        }

        private void ShowSelected(UltraTab tab)
        {
            showing++;
            try
            {
                if (tab != null) base.SelectedTab = tab.Page;
            }
            finally
            {
                showing--;
            }
        }

        private void SetSelected(UltraTab tab)
        {
            UltraTab previous = selected;
            selected = tab;
            PlaceSharedControls();
            if (tab != previous && !initializing) SelectedTabChanged?.Invoke(this, new SelectedTabChangedEventArgs(tab, previous));
        }

        private void PlaceSharedControls()
        {
            TabPage page = selected?.Page ?? base.SelectedTab;
            if (sharedControlsPage == null || page == null || sharedControlsPage.Parent == page) return;
            page.Controls.Add(sharedControlsPage);
            sharedControlsPage.SendToBack();
        }

        /// <summary>A tab the user clicked: asks SelectedTabChanging, and goes back to the old tab when it cancels.</summary>
        protected override void OnSelectedIndexChanged(EventArgs e)
        {
            base.OnSelectedIndexChanged(e);
            if (showing > 0) return;
            UltraTab tab = Tabs.FirstOrDefault(t => t.Visible && t.Page == base.SelectedTab);
            if (tab == selected) return;
            bool cancel = tab != null && !tab.Enabled;
            if (!cancel && !initializing)
            {
                var args = new SelectedTabChangingEventArgs(tab);
                SelectedTabChanging?.Invoke(this, args);
                cancel = args.Cancel;
            }
            if (cancel) ShowSelected(selected);
            else SetSelected(tab);
        }

        /// <summary>Takes the shared controls page, which the designer adds to Controls, as SharedControlsPage.</summary>
        protected override Control.ControlCollection CreateControlsInstance() => new TabControls(this);

        void ISupportInitialize.BeginInit() => initializing = true;

        void ISupportInitialize.EndInit()
        {
            ShowTabs();
            initializing = false;
        }

        private sealed class TabControls : TabControl.ControlCollection
        {
            private readonly UltraTabControlBase owner;

            public TabControls(UltraTabControlBase owner) : base(owner) { this.owner = owner; }

            public override void Add(Control value)
            {
                if (value is UltraTabSharedControlsPage page) owner.SharedControlsPage = page;
                else base.Add(value);
            }
        }
    }
}
