// Stand-in for Infragistics.Win.UltraWinGrid.UltraGridBand, UltraGridColumn, ColumnsCollection,
// ColumnEnumerator, SortedColumnsCollection, HeaderBase and ColumnHeader (Infragistics' WinForms
// grid, not served here): the columns of a bound list, with the settings that the programs give
// them, and the sort that their SortIndicator asks for.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Windows.Forms;

namespace Infragistics.Win.UltraWinGrid
{
    public class UltraGridBand
    {
        private bool colHeadersVisible = true;

        /// <summary>
        /// The parentIndex argument is ignored in this stub and the band gets no parent, unlike
        /// Infragistics, where it names the parent band.
        /// </summary>
        public UltraGridBand(string key, int parentIndex)
        {
            Key = key;
            Columns = new ColumnsCollection(this);
            SortedColumns = new SortedColumnsCollection(this);
        }

        public string Key { get; }
        public UltraGridLayout Layout { get; internal set; }
        public ColumnsCollection Columns { get; }
        public SortedColumnsCollection SortedColumns { get; }
        public UltraGridOverride Override { get; } = new UltraGridOverride();
        public string AddButtonCaption { get; set; }

        public bool ColHeadersVisible
        {
            get => colHeadersVisible;
            set { colHeadersVisible = value; Changed(); }
        }

        internal void Changed() => Layout?.Changed();

        /// <summary>A list-valued property would be a child band, which is not shown here.</summary>
        private static bool IsList(Type type) =>
            type != typeof(string) && type != typeof(byte[]) && (typeof(IList).IsAssignableFrom(type) || typeof(IListSource).IsAssignableFrom(type));

        /// <summary>Columns whose key is still a property keep their object and settings; the rest go; list-valued ones start hidden.</summary>
        internal void BindColumns(IList<PropertyDescriptor> props)
        {
            var old = Columns.All.ToDictionary(c => c.Key, StringComparer.OrdinalIgnoreCase);
            var cols = new List<UltraGridColumn>();
            foreach (PropertyDescriptor p in props)
            {
                if (!old.TryGetValue(p.Name, out UltraGridColumn col))
                    col = new UltraGridColumn(p.Name) { hidden = IsList(p.PropertyType) };
                col.Band = this;
                col.Property = p;
                cols.Add(col);
            }
            Columns.Reset(cols);
            SortedColumns.KeepOnly(cols);
        }
    }

    public class ColumnsCollection : IEnumerable
    {
        private readonly UltraGridBand band;
        private List<UltraGridColumn> columns = new List<UltraGridColumn>();

        /// <summary>The columns in their shown order (Header.VisiblePosition).</summary>
        internal List<UltraGridColumn> Ordered { get; private set; } = new List<UltraGridColumn>();

        internal ColumnsCollection(UltraGridBand band) { this.band = band; }

        public int Count => columns.Count;
        public UltraGridColumn this[int index] => columns[index];

        public UltraGridColumn this[string key]
        {
            get
            {
                int i = IndexOf(key);
                if (i < 0) throw new ArgumentException("Key not found: " + key, nameof(key));
                return columns[i];
            }
        }

        public bool Exists(string key) => IndexOf(key) >= 0;

        public int IndexOf(string key) => columns.FindIndex(c => string.Equals(c.Key, key, StringComparison.OrdinalIgnoreCase));

        public int IndexOf(UltraGridColumn column) => columns.IndexOf(column);

        public ColumnEnumerator GetEnumerator() => new ColumnEnumerator(columns);
        IEnumerator IEnumerable.GetEnumerator() => columns.GetEnumerator();

        internal void Reset(List<UltraGridColumn> cols)
        {
            var order = Ordered.Where(cols.Contains).ToList();
            order.AddRange(cols.Where(c => !order.Contains(c)));
            columns = cols;
            Ordered = order;
        }

        internal void Move(UltraGridColumn col, int position)
        {
            Ordered.Remove(col);
            Ordered.Insert(Math.Max(0, Math.Min(position, Ordered.Count)), col);
            band.Changed();
        }

        internal IEnumerable<UltraGridColumn> All => columns;
    }

    public class ColumnEnumerator : IEnumerator
    {
        private readonly List<UltraGridColumn> columns;
        private int index = -1;

        internal ColumnEnumerator(List<UltraGridColumn> columns) { this.columns = columns; }

        public UltraGridColumn Current => columns[index];
        object IEnumerator.Current => Current;
        public bool MoveNext() => ++index < columns.Count;
        public void Reset() => index = -1;
    }

    /// <summary>The columns that the rows are sorted by, first key first.</summary>
    public class SortedColumnsCollection : IEnumerable<UltraGridColumn>
    {
        private readonly UltraGridBand band;
        private readonly List<UltraGridColumn> columns = new List<UltraGridColumn>();

        internal SortedColumnsCollection(UltraGridBand band) { this.band = band; }

        public int Count => columns.Count;
        public UltraGridColumn this[int index] => columns[index];

        public void Clear()
        {
            foreach (UltraGridColumn c in columns.ToList()) c.SetSortIndicator(SortIndicator.None, false);
            columns.Clear();
            Resort();
        }

        internal void Set(UltraGridColumn column, bool sorted)
        {
            columns.Remove(column);
            if (sorted) columns.Add(column);
            Resort();
        }

        internal void KeepOnly(List<UltraGridColumn> cols) => columns.RemoveAll(c => !cols.Contains(c));

        private void Resort()
        {
            if (band.Layout == null) return;
            band.Layout.Rows.Sort();
            band.Changed();
        }

        public IEnumerator<UltraGridColumn> GetEnumerator() => columns.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }

    public class UltraGridColumn
    {
        internal bool hidden;
        private int width = 100;
        private SortIndicator sortIndicator;
        private Activation cellActivation;
        private DefaultableBoolean cellMultiLine;
        private Control editorControl;
        private string format;
        private Appearance cellAppearance;

        public UltraGridColumn(string key)
        {
            Key = key;
            Header = new ColumnHeader(this);
        }

        public string Key { get; }
        public UltraGridBand Band { get; internal set; }
        public int Index => Band == null ? -1 : Band.Columns.IndexOf(this);
        public ColumnHeader Header { get; }

        /// <summary>The item property that the column shows.</summary>
        internal PropertyDescriptor Property { get; set; }

        internal Type DataType => Property?.PropertyType ?? typeof(object);

        public bool Hidden { get => hidden; set { hidden = value; Changed(); } }

        /// <summary>The width set, or the one the user has dragged the column to.</summary>
        public int Width
        {
            get => width;
            set { width = value; Changed(); }
        }

        internal void WidthFromView(int value) => width = value;

        public Activation CellActivation { get => cellActivation; set { cellActivation = value; Changed(); } }
        public DefaultableBoolean CellMultiLine { get => cellMultiLine; set { cellMultiLine = value; Changed(); } }
        public Control EditorControl { get => editorControl; set { editorControl = value; Changed(); } }
        public string Format { get => format; set { format = value; Changed(); } }
        public ColumnAutoSizeMode AutoSizeMode { get; set; }
        public bool TabStop { get; set; } = true;

        /// <summary>Compares two UltraGridCell objects of this column when the rows are sorted.</summary>
        public IComparer SortComparer { get; set; }

        public Appearance CellAppearance
        {
            get
            {
                if (cellAppearance == null)
                {
                    cellAppearance = new Appearance();
                    cellAppearance.Changed += (s, e) => Band?.Layout?.Host?.Repaint();
                }
                return cellAppearance;
            }
        }

        internal Appearance CellAppearanceIfSet => cellAppearance;

        public SortIndicator SortIndicator
        {
            get => sortIndicator;
            set => SetSortIndicator(value, true);
        }

        internal void SetSortIndicator(SortIndicator value, bool resort)
        {
            sortIndicator = value;
            if (resort) Band?.SortedColumns.Set(this, value == SortIndicator.Ascending || value == SortIndicator.Descending);
        }

        internal void Changed() => Band?.Changed();

        public override string ToString() => Key;
    }

    public class HeaderBase
    {
        private string caption;

        internal HeaderBase() { }

        /// <summary>The header text; the column's key until one is set.</summary>
        public string Caption
        {
            get => caption ?? DefaultCaption;
            set { caption = value; OnChanged(); }
        }

        internal virtual string DefaultCaption => "";
        internal virtual void OnChanged() { }
    }

    public class ColumnHeader : HeaderBase
    {
        private readonly UltraGridColumn column;

        internal ColumnHeader(UltraGridColumn column) { this.column = column; }

        public UltraGridColumn Column => column;

        internal override string DefaultCaption => column.Property?.DisplayName ?? column.Key;
        internal override void OnChanged() => column.Changed();

        /// <summary>The column's place among the shown columns; setting it moves the column there.</summary>
        public int VisiblePosition
        {
            get => column.Band == null ? 0 : column.Band.Columns.Ordered.IndexOf(column);
            set { if (column.Band != null) column.Band.Columns.Move(column, value); }
        }
    }
}
