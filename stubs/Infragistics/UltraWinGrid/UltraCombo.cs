// Stand-in for Infragistics.Win.UltraWinGrid.UltraCombo (Infragistics' WinForms grid combo, not
// served here), over the framework's ComboBox. The bound list gets a layout and rows as in the
// grid; the drop-down lists each row by its DisplayMember text, and the selected row, Value (the
// row's ValueMember value) and Text always agree. A DropDown combo also takes text that is no
// row's; its Value is then that text.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Windows.Forms;

namespace Infragistics.Win.UltraWinGrid
{
    public class UltraCombo : ComboBox, ILayoutHost, ISupportInitialize
    {
        private object dataSource;
        private string displayMember = "", valueMember = "";
        private UltraComboStyle dropDownStyle = UltraComboStyle.DropDown;
        private UltraGridRow selectedRow;
        private object lastValue;
        private bool filling, binding;

        public UltraCombo()
        {
            DisplayLayout = new UltraGridLayout(this);
            DisplayLayout.RowsReset += (s, e) => Fill();
            Textbox = new ComboTextBox(this);
        }

        public event InitializeLayoutEventHandler InitializeLayout;
        public event RowSelectedEventHandler RowSelected;
        public event EventHandler ValueChanged;

        public UltraGridLayout DisplayLayout { get; }

        /// <summary>The rows of the bound list, in the order the drop-down lists them.</summary>
        public RowsCollection Rows => DisplayLayout.Rows;

        /// <summary>The text part of the combo.</summary>
        public ComboTextBox Textbox { get; }

        public new object DataSource
        {
            get => dataSource;
            set { dataSource = value; DataBind(); }
        }

        /// <summary>Binds the list again and raises InitializeLayout; the row whose value was selected stays selected.</summary>
        public void DataBind()
        {
            object keep = selectedRow == null ? null : ValueOf(selectedRow);
            binding = true;
            try
            {
                DisplayLayout.Bind(dataSource, "");
                if (dataSource != null) InitializeLayout?.Invoke(this, new InitializeLayoutEventArgs(DisplayLayout));
                DisplayLayout.Rows.Sort();
            }
            finally { binding = false; }
            selectedRow = keep == null ? null : Rows.FirstOrDefault(r => Matches(ValueOf(r), keep));
            Fill();
        }

        public new string DisplayMember
        {
            get => displayMember;
            set { displayMember = value ?? ""; Fill(); }
        }

        public new string ValueMember
        {
            get => valueMember;
            set { valueMember = value ?? ""; Fill(); }
        }

        public new UltraComboStyle DropDownStyle
        {
            get => dropDownStyle;
            set
            {
                dropDownStyle = value;
                base.DropDownStyle = value == UltraComboStyle.DropDownList ? ComboBoxStyle.DropDownList : ComboBoxStyle.DropDown;
            }
        }

        public EmbeddableElementDisplayStyle DisplayStyle { get; set; }
        public DefaultableBoolean UseFlatMode { get; set; }
        public bool LimitToList { get; set; }
        public CharacterCasing CharacterCasing { get; set; }

        public UltraGridRow ActiveRow => selectedRow;

        public UltraGridRow SelectedRow
        {
            get => selectedRow;
            set => SelectRow(value);
        }

        /// <summary>The selected row's ValueMember value; with no row selected, a DropDown combo's text.</summary>
        public object Value
        {
            get
            {
                if (selectedRow != null) return ValueOf(selectedRow);
                return dropDownStyle == UltraComboStyle.DropDown && base.Text.Length > 0 ? base.Text : null;
            }
            set
            {
                UltraGridRow row = value == null ? null : Rows.FirstOrDefault(r => Matches(ValueOf(r), value));
                if (row != null) { SelectRow(row); return; }
                SelectRow(null);
                if (dropDownStyle == UltraComboStyle.DropDown) SetTextQuietly(value?.ToString() ?? "");
                RaiseValueChanged();
            }
        }

        /// <summary>Setting the text selects the row shown by that text; a DropDown combo keeps any other text.</summary>
        public override string Text
        {
            get => base.Text;
            set
            {
                if (filling) { base.Text = value; return; }
                UltraGridRow row = value == null ? null : Rows.FirstOrDefault(r => TextOf(r) == value);
                if (row != null) { SelectRow(row); return; }
                SelectRow(null);
                if (dropDownStyle == UltraComboStyle.DropDown) SetTextQuietly(value ?? "");
                RaiseValueChanged();
            }
        }

        /// <summary>The texts that the drop-down lists, for a grid column that edits through this combo.</summary>
        internal IEnumerable<string> ItemTexts() => Rows.Select(TextOf);

        private UltraGridColumn Column(string key)
        {
            UltraGridBand band = DisplayLayout.RootBand;
            return band != null && key.Length > 0 && band.Columns.Exists(key) ? band.Columns[key] : null;
        }

        private UltraGridColumn FirstColumn()
        {
            UltraGridBand band = DisplayLayout.RootBand;
            if (band == null || band.Columns.Count == 0) return null;
            return band.Columns.Ordered.FirstOrDefault(c => !c.Hidden) ?? band.Columns[0];
        }

        private string TextOf(UltraGridRow row)
        {
            UltraGridColumn col = Column(displayMember) ?? Column(valueMember) ?? FirstColumn();
            return col == null ? row.ListObject?.ToString() ?? "" : row.Cells[col].Text;
        }

        private object ValueOf(UltraGridRow row)
        {
            UltraGridColumn col = Column(valueMember) ?? Column(displayMember) ?? FirstColumn();
            return col == null ? row.ListObject : row.Cells[col].Value;
        }

        private static bool Matches(object a, object b) =>
            Equals(a, b) || (a != null && b != null && string.Equals(a.ToString(), b.ToString(), StringComparison.Ordinal));

        private void SelectRow(UltraGridRow row)
        {
            if (row == selectedRow) return;
            selectedRow = row;
            ShowSelection();
            RowSelected?.Invoke(this, new RowSelectedEventArgs(row));
            RaiseValueChanged();
        }

        private void RaiseValueChanged()
        {
            object value = Value;
            if (Matches(value, lastValue) || (value == null && lastValue == null)) return;
            lastValue = value;
            ValueChanged?.Invoke(this, EventArgs.Empty);
        }

        private void SetTextQuietly(string text)
        {
            filling = true;
            try { base.Text = text; }
            finally { filling = false; }
        }

        /// <summary>Lists the rows again, by their current text, keeping the selection or the text typed (which selects its row if it has one).</summary>
        private void Fill()
        {
            if (binding) return;
            string typed = selectedRow == null && dropDownStyle == UltraComboStyle.DropDown ? base.Text : null;
            filling = true;
            try
            {
                BeginUpdate();
                Items.Clear();
                Items.AddRange(Rows.Select(r => (object)new Entry(r, TextOf(r))).ToArray());
                EndUpdate();
            }
            finally { filling = false; }
            if (typed != null) selectedRow = Rows.FirstOrDefault(r => TextOf(r) == typed);
            ShowSelection();
            if (typed != null && selectedRow == null) SetTextQuietly(typed);
            lastValue = Value;
        }

        private void ShowSelection()
        {
            filling = true;
            try
            {
                int index = selectedRow == null ? -1 : Rows.IndexOf(selectedRow);
                if (SelectedIndex != index) SelectedIndex = index;
            }
            finally { filling = false; }
        }

        protected override void OnSelectedIndexChanged(EventArgs e)
        {
            base.OnSelectedIndexChanged(e);
            if (filling) return;
            UltraGridRow row = SelectedIndex >= 0 && SelectedIndex < Items.Count ? ((Entry)Items[SelectedIndex]).Row : null;
            if (row != null) SelectRow(row);
        }

        /// <summary>Text typed into a DropDown combo: the row whose text it is becomes selected, else none.</summary>
        protected override void OnTextChanged(EventArgs e)
        {
            base.OnTextChanged(e);
            if (filling) return;
            if (selectedRow != null && TextOf(selectedRow) == base.Text) return;
            UltraGridRow row = Rows.FirstOrDefault(r => TextOf(r) == base.Text);
            if (row != selectedRow)
            {
                selectedRow = row;
                RowSelected?.Invoke(this, new RowSelectedEventArgs(row));
            }
            RaiseValueChanged();
        }

        void ILayoutHost.LayoutChanged() { if (!binding) Fill(); }
        void ILayoutHost.CellValueChanged(UltraGridCell cell) => Fill();
        void ILayoutHost.Refresh(UltraGridRow row) => Fill();
        void ILayoutHost.Repaint() => Invalidate();
        bool ILayoutHost.IsSelected(UltraGridRow row) => row != null && row == selectedRow;
        void ILayoutHost.SetSelected(UltraGridRow row, bool selected) { if (selected) SelectRow(row); else if (row == selectedRow) SelectRow(null); }
        object ILayoutHost.EditText(UltraGridCell cell) => null;
        UltraGridRow ILayoutHost.ActiveRow { get => selectedRow; set => SelectRow(value); }

        void ISupportInitialize.BeginInit() { }
        void ISupportInitialize.EndInit() { }

        /// <summary>A row as the drop-down lists it.</summary>
        private sealed class Entry
        {
            internal Entry(UltraGridRow row, string text) { Row = row; Text = text; }
            internal UltraGridRow Row { get; }
            private string Text { get; }
            public override string ToString() => Text;
        }

        /// <summary>The editable text part of an UltraCombo.</summary>
        public class ComboTextBox
        {
            private readonly UltraCombo combo;
            internal ComboTextBox(UltraCombo combo) { this.combo = combo; }

            public void SelectAll() => combo.SelectAll();
        }
    }
}
