// Stand-in for Infragistics.Win.UltraWinGrid.UltraGridRow, UltraGridCell, RowsCollection,
// CellsCollection, Selected and SelectedRowsCollection (Infragistics' WinForms grid, not served
// here): a row stands for one item of the bound list, and a cell reads and writes that item's
// property.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Globalization;
using System.Linq;

namespace Infragistics.Win.UltraWinGrid
{
    public class RowsCollection : IEnumerable<UltraGridRow>
    {
        private readonly UltraGridLayout layout;
        private List<UltraGridRow> rows = new List<UltraGridRow>();

        internal RowsCollection(UltraGridLayout layout) { this.layout = layout; }

        public int Count => rows.Count;
        public UltraGridRow this[int index] => rows[index];

        /// <summary>The row that shows item <paramref name="listIndex"/> of the bound list.</summary>
        public UltraGridRow GetRowWithListIndex(int listIndex) => rows.FirstOrDefault(r => r.ListIndex == listIndex);

        internal int IndexOf(UltraGridRow row) => rows.IndexOf(row);

        internal void Rebuild(IList list)
        {
            var built = new List<UltraGridRow>(list.Count);
            // Rows are made only for the items of band 0's list, with no child rows for related
            // lists, unlike the Infragistics grid, which shows the rows of child bands under each
            // parent row.
            for (int i = 0; i < list.Count; i++) built.Add(new UltraGridRow(layout, i));
            rows = built;
            Sort();
        }

        /// <summary>Orders the rows by the root band's sorted columns; equal rows keep their list order.</summary>
        internal void Sort()
        {
            UltraGridBand band = layout.RootBand;
            if (band == null || band.SortedColumns.Count == 0)
            {
                rows = rows.OrderBy(r => r.ListIndex).ToList();
                return;
            }
            var keys = band.SortedColumns.ToList();
            var sorted = rows.ToList();
            sorted.Sort((a, b) =>
            {
                foreach (UltraGridColumn c in keys)
                {
                    int n = CompareCells(a.Cells[c], b.Cells[c]);
                    if (n != 0) return c.SortIndicator == SortIndicator.Descending ? -n : n;
                }
                return a.ListIndex.CompareTo(b.ListIndex);
            });
            rows = sorted;
        }

        private static int CompareCells(UltraGridCell x, UltraGridCell y)
        {
            if (x.Column.SortComparer != null) return x.Column.SortComparer.Compare(x, y);
            object a = x.Value, b = y.Value;
            bool na = a == null || a is DBNull, nb = b == null || b is DBNull;
            if (na || nb) return na == nb ? 0 : na ? -1 : 1;
            if (a.GetType() == b.GetType() && a is IComparable ca) return ca.CompareTo(b);
            return string.Compare(x.Text, y.Text, StringComparison.CurrentCultureIgnoreCase);
        }

        public IEnumerator<UltraGridRow> GetEnumerator() => rows.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }

    public class UltraGridRow
    {
        private readonly UltraGridLayout layout;
        private bool hidden;
        private int height = -1;

        internal UltraGridRow(UltraGridLayout layout, int listIndex)
        {
            this.layout = layout;
            ListIndex = listIndex;
            Band = layout.RootBand;
            Cells = new CellsCollection(this);
        }

        public UltraGridBand Band { get; }
        public CellsCollection Cells { get; }

        /// <summary>The item of the bound list that the row shows.</summary>
        public object ListObject => layout.ItemAt(ListIndex);
        public int ListIndex { get; }

        /// <summary>The row's place among the rows, in their shown order.</summary>
        public int Index => layout.Rows.IndexOf(this);

        public bool Hidden { get => hidden; set { hidden = value; layout.Changed(); } }

        public int Height
        {
            get => height;
            set { height = value; layout.Changed(); }
        }

        public bool Selected
        {
            get => layout.Host != null && layout.Host.IsSelected(this);
            set => layout.Host?.SetSelected(this, value);
        }

        public bool Activated
        {
            get => layout.Host != null && layout.Host.ActiveRow == this;
            set
            {
                if (layout.Host == null) return;
                if (value) layout.Host.ActiveRow = this;
                else if (layout.Host.ActiveRow == this) layout.Host.ActiveRow = null;
            }
        }

        internal UltraGridLayout Layout => layout;

        /// <summary>Reads the item again and shows it.</summary>
        public void Refresh() => layout.Host?.Refresh(this);
    }

    public class CellsCollection : IEnumerable<UltraGridCell>
    {
        private readonly UltraGridRow row;
        private readonly Dictionary<UltraGridColumn, UltraGridCell> cells = new Dictionary<UltraGridColumn, UltraGridCell>();

        internal CellsCollection(UltraGridRow row) { this.row = row; }

        public int Count => row.Band?.Columns.Count ?? 0;
        public UltraGridCell this[int index] => this[row.Band.Columns[index]];
        public UltraGridCell this[string key] => this[row.Band.Columns[key]];

        public UltraGridCell this[UltraGridColumn column]
        {
            get
            {
                if (!cells.TryGetValue(column, out UltraGridCell cell)) cells[column] = cell = new UltraGridCell(row, column);
                return cell;
            }
        }

        public IEnumerator<UltraGridCell> GetEnumerator()
        {
            for (int i = 0; i < Count; i++) yield return this[i];
        }

        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }

    public class UltraGridCell
    {
        private Appearance appearance;

        internal UltraGridCell(UltraGridRow row, UltraGridColumn column)
        {
            Row = row;
            Column = column;
        }

        public UltraGridRow Row { get; }
        public UltraGridColumn Column { get; }

        private ILayoutHost Host => Row.Layout.Host;

        /// <summary>The item's property value; a value set is converted to the property's type and written to the item (in a grid, as an edit is).</summary>
        public object Value
        {
            get => Column.Property?.GetValue(Row.ListObject);
            set
            {
                if (Host is UltraGrid grid) { grid.SetCellValue(this, value); return; }
                WriteValue(value);
                Host?.CellValueChanged(this);
            }
        }

        internal void WriteValue(object value)
        {
            PropertyDescriptor p = Column.Property;
            if (p == null || p.IsReadOnly) return;
            p.SetValue(Row.ListObject, Convert(value, p));
        }

        internal static object Convert(object value, PropertyDescriptor p)
        {
            Type type = Nullable.GetUnderlyingType(p.PropertyType) ?? p.PropertyType;
            if (value == null || value is DBNull || type.IsInstanceOfType(value)) return value;
            if (value is string s && p.Converter != null && p.Converter.CanConvertFrom(typeof(string)))
                return s.Length == 0 && !type.IsValueType ? null : p.Converter.ConvertFromString(null, CultureInfo.CurrentCulture, s);
            return System.Convert.ChangeType(value, type, CultureInfo.CurrentCulture);
        }

        /// <summary>The value as shown: the editor's text while the cell is edited, else the value formatted.</summary>
        public string Text
        {
            get
            {
                object editing = Host?.EditText(this);
                if (editing != null) return editing.ToString();
                return Format(Value);
            }
        }

        internal string Format(object value)
        {
            if (value == null || value is DBNull)
                return Row.Layout.Resolve(Row.Band, o => o.NullText, null) ?? "";
            if (!string.IsNullOrEmpty(Column.Format) && value is IFormattable f) return f.ToString(Column.Format, CultureInfo.CurrentCulture);
            return value.ToString();
        }

        public Appearance Appearance
        {
            get
            {
                if (appearance == null)
                {
                    appearance = new Appearance();
                    appearance.Changed += (s, e) => Row.Layout.Host?.Repaint();
                }
                return appearance;
            }
        }

        internal Appearance AppearanceIfSet => appearance;

        public bool IsInEditMode => Host?.EditText(this) != null;

        public void Activate()
        {
            if (Host is UltraGrid grid) grid.ActiveCell = this;
            else if (Host != null) Host.ActiveRow = Row;
        }

        /// <summary>The start of the editor's selection while the cell is edited.</summary>
        public int SelStart
        {
            get => (Host as UltraGrid)?.EditorSelection(this)?.SelectionStart ?? 0;
            set { var t = (Host as UltraGrid)?.EditorSelection(this); if (t != null) t.SelectionStart = value; }
        }

        public int SelLength
        {
            get => (Host as UltraGrid)?.EditorSelection(this)?.SelectionLength ?? 0;
            set { var t = (Host as UltraGrid)?.EditorSelection(this); if (t != null) t.SelectionLength = value; }
        }
    }

    /// <summary>What the user has selected in a grid.</summary>
    public class Selected
    {
        internal Selected(SelectedRowsCollection rows) { Rows = rows; }

        public SelectedRowsCollection Rows { get; }
    }

    /// <summary>The selected rows, in their shown order.</summary>
    public class SelectedRowsCollection : IEnumerable<UltraGridRow>
    {
        private readonly List<UltraGridRow> rows = new List<UltraGridRow>();

        public int Count => rows.Count;
        public UltraGridRow this[int index] => rows[index];

        internal bool Contains(UltraGridRow row) => rows.Contains(row);

        internal void Set(IEnumerable<UltraGridRow> selected)
        {
            rows.Clear();
            rows.AddRange(selected.OrderBy(r => r.Index));
        }

        public void Clear() => rows.Clear();

        public IEnumerator<UltraGridRow> GetEnumerator() => rows.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }
}
