// Stand-in for Infragistics.Win.UltraWinGrid.UltraGridLayout and its settings objects
// (UltraGridOverride, GroupByBox, AddNewBox, BandsCollection, BandsSerializer, RowScrollRegion)
// of Infragistics' WinForms grid, not served here. The layout also binds the data source: it
// reads the list through the framework's ListBindingHelper, makes band 0's columns from the item
// properties and one row per item, and tells its grid or combo when it has to be shown again.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Windows.Forms;

namespace Infragistics.Win.UltraWinGrid
{
    /// <summary>What a layout tells the control that shows it.</summary>
    internal interface ILayoutHost
    {
        /// <summary>The layout, a band, column or row changed how the data is shown.</summary>
        void LayoutChanged();

        /// <summary>A cell's value was written.</summary>
        void CellValueChanged(UltraGridCell cell);

        UltraGridRow ActiveRow { get; set; }
        bool IsSelected(UltraGridRow row);
        void SetSelected(UltraGridRow row, bool selected);
        object EditText(UltraGridCell cell);
        void Refresh(UltraGridRow row);

        /// <summary>Colours changed: paint again without rebuilding.</summary>
        void Repaint();
    }

    public class UltraGridLayout
    {
        private Appearance appearance;
        private IList list;
        private IBindingList notifyingList;
        private int suspend;

        internal UltraGridLayout(ILayoutHost host)
        {
            Host = host;
            Bands = new BandsCollection(this);
            BandsSerializer = new BandsSerializer(this);
            Rows = new RowsCollection(this);
        }

        internal ILayoutHost Host { get; }

        public BandsCollection Bands { get; }
        public BandsSerializer BandsSerializer { get; }
        public UltraGridOverride Override { get; } = new UltraGridOverride();
        public GroupByBox GroupByBox { get; } = new GroupByBox();
        public AddNewBox AddNewBox { get; } = new AddNewBox();

        public Appearance Appearance
        {
            get => appearance ?? (Appearance = new Appearance());
            set { appearance = value; if (value != null) value.Changed += (s, e) => Changed(); Changed(); }
        }

        internal bool HasAppearance => appearance != null;

        public AutoFitStyle AutoFitStyle { get => autoFitStyle; set { autoFitStyle = value; Changed(); } }
        private AutoFitStyle autoFitStyle;
        public UIElementBorderStyle BorderStyle { get; set; }
        public DefaultableBoolean CaptionVisible { get; set; }
        public bool ForceSerialization { get; set; }
        public int MaxColScrollRegions { get; set; }
        public int MaxRowScrollRegions { get; set; }
        public ScrollBounds ScrollBounds { get; set; }
        public ScrollStyle ScrollStyle { get; set; }
        public TabNavigation TabNavigation { get; set; }
        public ViewStyle ViewStyle { get; set; }
        public ViewStyleBand ViewStyleBand { get; set; }

        /// <summary>The rows of band 0, in their shown (sorted) order.</summary>
        internal RowsCollection Rows { get; }

        /// <summary>Tells the host to show the layout again, unless a bind is running.</summary>
        internal void Changed()
        {
            if (suspend == 0) Host?.LayoutChanged();
        }

        /// <summary>Band 0, which the bound list's items fill.</summary>
        internal UltraGridBand RootBand => Bands.Count > 0 ? Bands[0] : null;

        /// <summary>The override value that the band sets, else the layout's.</summary>
        internal T Resolve<T>(UltraGridBand band, Func<UltraGridOverride, T> read, T unset)
        {
            if (band != null && !Equals(read(band.Override), unset)) return read(band.Override);
            return read(Override);
        }

        /// <summary>
        /// Binds <paramref name="dataSource"/>: band 0 gets a column per item property (a list of
        /// strings or numbers gets one column, "Value", that holds the item itself) and a row per item.
        /// Columns whose key stays keep their settings. The host raises InitializeLayout and
        /// InitializeRow afterwards.
        /// </summary>
        internal void Bind(object dataSource, string dataMember)
        {
            suspend++;
            try
            {
                if (notifyingList != null) notifyingList.ListChanged -= OnListChanged;
                notifyingList = null;
                list = ResolveList(dataSource, dataMember);
                UltraGridBand band = RootBand;
                if (band == null)
                {
                    band = new UltraGridBand(dataMember ?? "", -1);
                    Bands.Add(band);
                }
                band.BindColumns(ItemProperties(list));
                Rows.Rebuild(list);
                notifyingList = list as IBindingList;
                if (notifyingList != null) notifyingList.ListChanged += OnListChanged;
            }
            finally { suspend--; }
        }

        /// <summary>The bound list's item at <paramref name="index"/>, read when asked for, as a bound control does.</summary>
        internal object ItemAt(int index) => list != null && index >= 0 && index < list.Count ? list[index] : null;

        /// <summary>Rows are added, removed or reset when the bound list says so.</summary>
        internal event EventHandler RowsReset;

        private void OnListChanged(object sender, ListChangedEventArgs e)
        {
            if (e.ListChangedType == ListChangedType.ItemChanged && e.NewIndex >= 0)
            {
                UltraGridRow row = Rows.GetRowWithListIndex(e.NewIndex);
                if (row != null) Host?.Refresh(row);
                return;
            }
            if (e.ListChangedType == ListChangedType.PropertyDescriptorAdded || e.ListChangedType == ListChangedType.PropertyDescriptorDeleted
                || e.ListChangedType == ListChangedType.PropertyDescriptorChanged)
                RootBand?.BindColumns(ItemProperties(list));
            Rows.Rebuild(list);
            RowsReset?.Invoke(this, EventArgs.Empty);
            Changed();
        }

        private static IList ResolveList(object dataSource, string dataMember)
        {
            if (dataSource == null) return new object[0];
            object o = ListBindingHelper.GetList(dataSource, dataMember ?? "");
            if (o is IList l) return l;
            if (o is IEnumerable e && !(o is string)) return e.Cast<object>().ToList();
            return o == null ? new object[0] : new[] { o };
        }

        /// <summary>The item properties, or the single Value column for a list of plain values.</summary>
        private static List<PropertyDescriptor> ItemProperties(IList list)
        {
            Type itemType = ListBindingHelper.GetListItemType(list);
            if (itemType == typeof(object) && list.Count > 0 && list[0] != null) itemType = list[0].GetType();
            if (itemType.IsPrimitive || itemType.IsEnum || itemType == typeof(string) || itemType == typeof(decimal) || itemType == typeof(DateTime))
                return new List<PropertyDescriptor> { new ItemValueDescriptor(itemType) };
            PropertyDescriptorCollection props = list is ITypedList || list.Count == 0 || itemType != typeof(object)
                ? ListBindingHelper.GetListItemProperties(list)
                : TypeDescriptor.GetProperties(list[0]);
            return props.Cast<PropertyDescriptor>().Where(p => p.IsBrowsable).ToList();
        }

        /// <summary>The one column of a list of plain values: the item itself.</summary>
        private sealed class ItemValueDescriptor : PropertyDescriptor
        {
            private readonly Type type;
            internal ItemValueDescriptor(Type type) : base("Value", null) { this.type = type; }
            public override Type ComponentType => typeof(object);
            public override bool IsReadOnly => true;
            public override Type PropertyType => type;
            public override bool CanResetValue(object component) => false;
            public override object GetValue(object component) => component;
            public override void ResetValue(object component) { }
            public override void SetValue(object component, object value) { }
            public override bool ShouldSerializeValue(object component) => false;
        }
    }

    /// <summary>Settings that a band takes from here unless it sets its own.</summary>
    public class UltraGridOverride
    {
        private Appearance activeCellAppearance, activeRowAppearance, cardAreaAppearance, cellAppearance, groupByRowAppearance,
            headerAppearance, rowAlternateAppearance, rowAppearance, templateAddRowAppearance;

        public Appearance ActiveCellAppearance { get => activeCellAppearance ?? (activeCellAppearance = new Appearance()); set => activeCellAppearance = value; }
        public Appearance ActiveRowAppearance { get => activeRowAppearance ?? (activeRowAppearance = new Appearance()); set => activeRowAppearance = value; }
        public Appearance CardAreaAppearance { get => cardAreaAppearance ?? (cardAreaAppearance = new Appearance()); set => cardAreaAppearance = value; }
        public Appearance CellAppearance { get => cellAppearance ?? (cellAppearance = new Appearance()); set => cellAppearance = value; }
        public Appearance GroupByRowAppearance { get => groupByRowAppearance ?? (groupByRowAppearance = new Appearance()); set => groupByRowAppearance = value; }
        public Appearance HeaderAppearance { get => headerAppearance ?? (headerAppearance = new Appearance()); set => headerAppearance = value; }
        public Appearance RowAlternateAppearance { get => rowAlternateAppearance ?? (rowAlternateAppearance = new Appearance()); set => rowAlternateAppearance = value; }
        public Appearance RowAppearance { get => rowAppearance ?? (rowAppearance = new Appearance()); set => rowAppearance = value; }
        public Appearance TemplateAddRowAppearance { get => templateAddRowAppearance ?? (templateAddRowAppearance = new Appearance()); set => templateAddRowAppearance = value; }

        internal Appearance ActiveCellAppearanceIfSet => activeCellAppearance;
        internal Appearance ActiveRowAppearanceIfSet => activeRowAppearance;
        internal Appearance CellAppearanceIfSet => cellAppearance;
        internal Appearance HeaderAppearanceIfSet => headerAppearance;
        internal Appearance RowAlternateAppearanceIfSet => rowAlternateAppearance;
        internal Appearance RowAppearanceIfSet => rowAppearance;

        public AllowAddNew AllowAddNew { get; set; }
        public AllowColMoving AllowColMoving { get; set; }
        public AllowColSizing AllowColSizing { get; set; }
        public AllowColSwapping AllowColSwapping { get; set; }
        public DefaultableBoolean AllowDelete { get; set; }
        public DefaultableBoolean AllowGroupBy { get; set; }
        public AllowGroupMoving AllowGroupMoving { get; set; }
        public AllowGroupSwapping AllowGroupSwapping { get; set; }
        public DefaultableBoolean AllowUpdate { get; set; }
        public UIElementBorderStyle BorderStyleCell { get; set; }
        public UIElementBorderStyle BorderStyleRow { get; set; }
        public CellClickAction CellClickAction { get; set; }
        public int CellPadding { get; set; } = -1;
        public int DefaultRowHeight { get; set; } = -1;
        public HeaderClickAction HeaderClickAction { get; set; }
        public HeaderStyle HeaderStyle { get; set; }
        public int MaxSelectedRows { get; set; }
        public string NullText { get; set; }
        public HeaderStyle RowSelectorStyle { get; set; }
        public DefaultableBoolean RowSelectors { get; set; }
        public RowSizing RowSizing { get; set; }
        public RowSizingArea RowSizingArea { get; set; }
        public SelectType SelectTypeCell { get; set; }
        public SelectType SelectTypeCol { get; set; }
        public SelectType SelectTypeGroupByRow { get; set; }
        public SelectType SelectTypeRow { get; set; }
    }

    /// <summary>The area above the grid that columns are dragged into for grouping; only its settings are kept.</summary>
    public class GroupByBox
    {
        public Appearance Appearance { get; set; }
        public Appearance BandLabelAppearance { get; set; }
        public UIElementBorderStyle BorderStyle { get; set; }
        public bool Hidden { get; set; } = true;
        public string Prompt { get; set; }
        public Appearance PromptAppearance { get; set; }
        public ShowBandLabels ShowBandLabels { get; set; }
    }

    /// <summary>The add-row buttons area; only its prompt is kept.</summary>
    public class AddNewBox
    {
        public string Prompt { get; set; }
    }

    public class BandsCollection : IEnumerable<UltraGridBand>
    {
        private readonly List<UltraGridBand> bands = new List<UltraGridBand>();
        private readonly UltraGridLayout layout;

        internal BandsCollection(UltraGridLayout layout) { this.layout = layout; }

        public int Count => bands.Count;

        /// <summary>Band 0 is there before any data is bound, as the grid always has its root band.</summary>
        public UltraGridBand this[int index]
        {
            get
            {
                if (index == 0 && bands.Count == 0) Add(new UltraGridBand("", -1));
                return bands[index];
            }
        }
        public UltraGridBand this[string key] => bands.First(b => string.Equals(b.Key, key, StringComparison.OrdinalIgnoreCase));

        internal void Add(UltraGridBand band)
        {
            band.Layout = layout;
            bands.Add(band);
        }

        public IEnumerator<UltraGridBand> GetEnumerator() => bands.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }

    /// <summary>Takes the bands that a designer file made; the first stands for band 0 when data is bound.</summary>
    public class BandsSerializer
    {
        private readonly UltraGridLayout layout;
        internal BandsSerializer(UltraGridLayout layout) { this.layout = layout; }

        public void Add(UltraGridBand band)
        {
            if (layout.Bands.Count == 0) layout.Bands.Add(band);
        }
    }

    /// <summary>The scrolled part of the rows.</summary>
    public class RowScrollRegion
    {
        private readonly Func<UltraGridRow> firstRow;
        internal RowScrollRegion(Func<UltraGridRow> firstRow) { this.firstRow = firstRow; }

        /// <summary>The topmost row in view.</summary>
        public UltraGridRow FirstRow => firstRow();
    }
}
