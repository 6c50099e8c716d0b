// Stand-in for Infragistics.Win.UltraWinGrid.UltraGrid (Infragistics' WinForms grid, not served
// here), over the framework's DataGridView. The layout (bands, columns, rows and cells) is the
// grid's own model of the bound list; the DataGridView shows it: one shown column per column not
// hidden, in VisiblePosition order, and one shown row per row, whose cells take their text and
// colours from the model as they are painted. Edits that the user commits are written to the
// list item between BeforeCellUpdate and AfterCellUpdate, as are values that the program sets.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace Infragistics.Win.UltraWinGrid
{
    public class UltraGrid : DataGridView, ILayoutHost
    {
        private readonly SelectedRowsCollection selectedRows = new SelectedRowsCollection();
        private object dataSource;
        private UltraGridRow activeRow;
        private UltraGridCell activeCell;
        private bool syncing, syncPending, syncPosted, binding, settingEditor;
        private int updateDepth;
        private Control editor;
        private string editorText; // the text the editor was given

        public UltraGrid()
        {
            DisplayLayout = new UltraGridLayout(this);
            DisplayLayout.RowsReset += (s, e) => { RaiseInitializeRows(false); SyncView(); };
            Selected = new Selected(selectedRows);
            ActiveRowScrollRegion = new RowScrollRegion(FirstRowInView);
            AutoGenerateColumns = false;
            AllowUserToAddRows = false;
            AllowUserToDeleteRows = false;
            AllowUserToResizeRows = false;
            RowHeadersWidth = 24;
            BackgroundColor = SystemColors.Window;
        }

        public event InitializeLayoutEventHandler InitializeLayout;
        public event InitializeRowEventHandler InitializeRow;
        public event BeforeCellUpdateEventHandler BeforeCellUpdate;
        public event CellEventHandler AfterCellUpdate;
        public event CellEventHandler CellChange;
        public event DoubleClickRowEventHandler DoubleClickRow;
        public event AfterSelectChangeEventHandler AfterSelectChange;
        public event EventHandler AfterRowActivate;
        public event EventHandler AfterExitEditMode;

        /// <summary>Keys pressed in the grid, also while a cell's editor has the focus.</summary>
        public new event KeyEventHandler KeyDown;
        public new event KeyPressEventHandler KeyPress;
        public new event KeyEventHandler KeyUp;

        public UltraGridLayout DisplayLayout { get; }

        /// <summary>The rows of band 0 in their shown order.</summary>
        public new RowsCollection Rows => DisplayLayout.Rows;

        public Selected Selected { get; }
        public RowScrollRegion ActiveRowScrollRegion { get; }

        /// <summary>Kept; a committed cell edit is written to the item at once.</summary>
        public UpdateMode UpdateMode { get; set; }

        /// <summary>Binds the list (an array, list, DataTable, DataView …): InitializeLayout, then InitializeRow for each row. Nothing empties the grid.</summary>
        public new object DataSource
        {
            get => dataSource;
            set { dataSource = value; Bind(); }
        }

        public void DataBind() => Bind();

        public void BeginUpdate() => updateDepth++;

        public void EndUpdate()
        {
            if (updateDepth > 0) updateDepth--;
            if (updateDepth == 0 && syncPending) SyncView();
        }

        /// <summary>Writes a pending cell edit to the item; the cell stays in edit mode.</summary>
        public void UpdateData()
        {
            if (IsCurrentCellInEditMode) CommitEdit(DataGridViewDataErrorContexts.Commit);
        }

        public bool PerformAction(UltraGridAction action)
        {
            switch (action)
            {
                case UltraGridAction.EnterEditMode:
                    return CurrentCell != null && (IsCurrentCellInEditMode || BeginEdit(true));
                case UltraGridAction.ExitEditMode:
                    return !IsCurrentCellInEditMode || EndEdit();
            }
            return false;
        }

        public UltraGridRow ActiveRow
        {
            get => activeRow;
            set
            {
                if (value == activeRow) return;
                activeRow = value;
                activeCell = value == null || activeCell == null ? null : value.Cells[activeCell.Column];
                ShowCurrent();
                AfterRowActivate?.Invoke(this, EventArgs.Empty);
            }
        }

        public UltraGridCell ActiveCell
        {
            get => activeCell;
            internal set
            {
                bool rowChanged = value?.Row != activeRow;
                activeCell = value;
                activeRow = value?.Row;
                ShowCurrent();
                if (rowChanged) AfterRowActivate?.Invoke(this, EventArgs.Empty);
            }
        }

        private void Bind()
        {
            if (IsCurrentCellInEditMode) CancelEdit();
            activeRow = null;
            activeCell = null;
            selectedRows.Clear();
            binding = true;
            try
            {
                DisplayLayout.Bind(dataSource, "");
                if (dataSource != null) InitializeLayout?.Invoke(this, new InitializeLayoutEventArgs(DisplayLayout));
                DisplayLayout.Rows.Sort();
                RaiseInitializeRows(false);
            }
            finally { binding = false; }
            SyncView();
        }

        private void RaiseInitializeRows(bool again)
        {
            if (InitializeRow == null) return;
            foreach (UltraGridRow row in DisplayLayout.Rows.ToList()) InitializeRow(this, new InitializeRowEventArgs(row, again));
        }

        void ILayoutHost.LayoutChanged()
        {
            syncPending = true;
            if (binding || syncing || updateDepth > 0 || !IsHandleCreated || syncPosted) return;
            syncPosted = true;
            BeginInvoke((MethodInvoker)(() => { syncPosted = false; if (syncPending) SyncView(); }));
        }

        void ILayoutHost.CellValueChanged(UltraGridCell cell) => RefreshRow(cell.Row);
        void ILayoutHost.Refresh(UltraGridRow row) => RefreshRow(row);
        void ILayoutHost.Repaint() { if (IsHandleCreated) Invalidate(); }
        bool ILayoutHost.IsSelected(UltraGridRow row) => selectedRows.Contains(row);

        void ILayoutHost.SetSelected(UltraGridRow row, bool selected)
        {
            if (selected == selectedRows.Contains(row)) return;
            var rows = selectedRows.Where(r => r != row).ToList();
            if (selected) rows.Add(row);
            selectedRows.Set(rows);
            DataGridViewRow shown = ViewRow(row);
            if (shown == null) return;
            syncing = true;
            try { shown.Selected = selected; }
            catch (InvalidOperationException) { }
            finally { syncing = false; }
        }

        object ILayoutHost.EditText(UltraGridCell cell)
        {
            if (!IsCurrentCellInEditMode || CellAt(CurrentCell) != cell) return null;
            return CurrentCell.EditedFormattedValue ?? "";
        }

        /// <summary>The editor's text box while <paramref name="cell"/> is edited.</summary>
        internal TextBoxBase EditorSelection(UltraGridCell cell) =>
            IsCurrentCellInEditMode && CellAt(CurrentCell) == cell ? EditingControl as TextBoxBase : null;

        private void RefreshRow(UltraGridRow row)
        {
            DataGridViewRow shown = ViewRow(row);
            if (shown == null) return;
            if (!(IsCurrentCellInEditMode && CurrentCell.RowIndex == shown.Index)) StoreChecks(shown);
            if (IsHandleCreated) InvalidateRow(shown.Index);
        }

        private DataGridViewRow ViewRow(UltraGridRow row) =>
            row == null ? null : base.Rows.Cast<DataGridViewRow>().FirstOrDefault(r => r.Tag == row);

        /// <summary>The topmost row in view, by the model's order, which a sort changes before it is shown.</summary>
        private UltraGridRow FirstRowInView()
        {
            int top = syncPending ? 0 : Math.Max(0, FirstDisplayedScrollingRowIndex);
            return DisplayLayout.Rows.Where(r => !r.Hidden).Skip(top).FirstOrDefault();
        }

        private UltraGridRow RowAt(int index) => index >= 0 && index < base.Rows.Count ? base.Rows[index].Tag as UltraGridRow : null;

        private UltraGridCell CellAt(int rowIndex, int columnIndex)
        {
            UltraGridRow row = RowAt(rowIndex);
            if (row == null || columnIndex < 0 || columnIndex >= Columns.Count) return null;
            return Columns[columnIndex].Tag is UltraGridColumn col ? row.Cells[col] : null;
        }

        private UltraGridCell CellAt(DataGridViewCell cell) => cell == null ? null : CellAt(cell.RowIndex, cell.ColumnIndex);

        private T Setting<T>(Func<UltraGridOverride, T> read, T unset) => DisplayLayout.Resolve(DisplayLayout.RootBand, read, unset);

        /// <summary>Shows the model again: columns, rows, the active cell and the selection.</summary>
        private void SyncView()
        {
            syncPending = true;
            if (syncing || binding || updateDepth > 0) return;
            if (IsCurrentCellInEditMode && !EndEdit()) return; // shown again when the edit ends
            syncPending = false;
            syncing = true;
            try
            {
                UltraGridBand band = DisplayLayout.RootBand;
                base.Rows.Clear();
                Columns.Clear();
                if (DisplayLayout.HasAppearance && !DisplayLayout.Appearance.BackColor.IsEmpty) BackgroundColor = DisplayLayout.Appearance.BackColor;
                ColumnHeadersVisible = band == null || band.ColHeadersVisible;
                RowHeadersVisible = Setting(o => o.RowSelectors, DefaultableBoolean.Default) != DefaultableBoolean.False;
                CellClickAction click = Setting(o => o.CellClickAction, CellClickAction.Default);
                SelectType rowSelect = Setting(o => o.SelectTypeRow, SelectType.Default);
                ReadOnly = Setting(o => o.AllowUpdate, DefaultableBoolean.Default) == DefaultableBoolean.False || click == CellClickAction.RowSelect;
                SelectionMode = click == CellClickAction.RowSelect ? DataGridViewSelectionMode.FullRowSelect
                    : rowSelect == SelectType.None ? DataGridViewSelectionMode.CellSelect : DataGridViewSelectionMode.RowHeaderSelect;
                EditMode = click == CellClickAction.Edit || click == CellClickAction.EditAndSelectText ? DataGridViewEditMode.EditOnEnter : DataGridViewEditMode.EditOnKeystrokeOrF2;
                MultiSelect = rowSelect != SelectType.Single && rowSelect != SelectType.None && Setting(o => o.MaxSelectedRows, 0) != 1;
                int rowHeight = Setting(o => o.DefaultRowHeight, -1);
                if (rowHeight > 0) RowTemplate.Height = rowHeight;
                if (band == null) return;

                var shown = band.Columns.Ordered.Where(c => !c.Hidden).ToList();
                AllowColSizing sizing = Setting(o => o.AllowColSizing, AllowColSizing.Default);
                foreach (UltraGridColumn col in shown) Columns.Add(MakeColumn(col, sizing));
                if (DisplayLayout.AutoFitStyle == AutoFitStyle.ExtendLastColumn && Columns.Count > 0)
                    Columns[Columns.Count - 1].AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;
                if (Columns.Count == 0) return;

                var rows = DisplayLayout.Rows.Where(r => !r.Hidden).ToList();
                if (rows.Count > 0) base.Rows.Add(rows.Count);
                for (int i = 0; i < rows.Count; i++)
                {
                    base.Rows[i].Tag = rows[i];
                    if (rows[i].Height > 0) base.Rows[i].Height = rows[i].Height;
                    StoreChecks(base.Rows[i]);
                }
                // Adding the rows may have begun an edit of the first cell before it had its row.
                if (IsCurrentCellInEditMode && RefreshEdit()) editorText = EditingControl?.Text;
                ShowCurrentCore();
                ClearSelection();
                foreach (UltraGridRow row in selectedRows) { DataGridViewRow r = ViewRow(row); if (r != null) r.Selected = true; }
            }
            finally { syncing = false; }
        }

        private DataGridViewColumn MakeColumn(UltraGridColumn col, AllowColSizing sizing)
        {
            DataGridViewColumn shown;
            if (col.EditorControl is UltraCombo)
            {
                var box = new DataGridViewComboBoxColumn { DisplayStyle = DataGridViewComboBoxDisplayStyle.Nothing, FlatStyle = FlatStyle.Flat };
                box.Items.AddRange(ComboTexts(col));
                shown = box;
            }
            else if (col.DataType == typeof(bool) || col.DataType == typeof(bool?))
                shown = new DataGridViewCheckBoxColumn();
            else
                shown = new DataGridViewTextBoxColumn();
            shown.Name = col.Key;
            shown.HeaderText = col.Header.Caption;
            shown.Width = Math.Max(col.Width, 5);
            shown.Tag = col;
            shown.SortMode = DataGridViewColumnSortMode.Programmatic;
            shown.ReadOnly = col.CellActivation != Activation.AllowEdit || col.Property == null || col.Property.IsReadOnly;
            if (sizing == AllowColSizing.None) shown.Resizable = DataGridViewTriState.False;
            if (col.CellMultiLine == DefaultableBoolean.True) shown.DefaultCellStyle.WrapMode = DataGridViewTriState.True;
            if (col.SortIndicator == SortIndicator.Ascending) shown.HeaderCell.SortGlyphDirection = SortOrder.Ascending;
            else if (col.SortIndicator == SortIndicator.Descending) shown.HeaderCell.SortGlyphDirection = SortOrder.Descending;
            return shown;
        }

        /// <summary>What a combo column's cells list: the texts of its combo's rows as they are now, then the column's other texts.</summary>
        private object[] ComboTexts(UltraGridColumn col)
        {
            var texts = ((UltraCombo)col.EditorControl).ItemTexts().ToList();
            texts.AddRange(DisplayLayout.Rows.Select(r => r.Cells[col].Text).Where(t => !texts.Contains(t)).Distinct());
            return texts.ToArray();
        }

        /// <summary>A combo cell about to be edited lists its combo's rows as they are now, which the program may have filled after the grid was bound.</summary>
        protected override void OnCellBeginEdit(DataGridViewCellCancelEventArgs e)
        {
            if (base.Rows[e.RowIndex].Cells[e.ColumnIndex] is DataGridViewComboBoxCell box && Columns[e.ColumnIndex].Tag is UltraGridColumn col && col.EditorControl is UltraCombo)
            {
                box.Items.Clear();
                box.Items.AddRange(ComboTexts(col));
            }
            base.OnCellBeginEdit(e);
        }

        /// <summary>Shows the active cell set by the program; where a click selects whole rows, the row shown as selected is selected.</summary>
        private void ShowCurrent()
        {
            syncing = true;
            try { ShowCurrentCore(); }
            finally { syncing = false; }
            if (SelectionMode == DataGridViewSelectionMode.FullRowSelect && !syncPending)
                selectedRows.Set(SelectedRows.Cast<DataGridViewRow>().Select(r => r.Tag).OfType<UltraGridRow>());
        }

        private void ShowCurrentCore()
        {
            DataGridViewRow row = ViewRow(activeRow);
            DataGridViewCell cell = null;
            if (row != null && Columns.Count > 0)
            {
                int col = activeCell == null ? -1 : Columns.Cast<DataGridViewColumn>().ToList().FindIndex(c => c.Tag == activeCell.Column);
                cell = row.Cells[col >= 0 ? col : Columns.Cast<DataGridViewColumn>().First(c => c.Visible).Index];
            }
            try { if (CurrentCell != cell) CurrentCell = cell; }
            catch (InvalidOperationException) { }
            if (cell == null) ClearSelection();
        }

        /// <summary>The DataGridView moves to its first cell when it gets a handle or a binding context; the model's active cell stays.</summary>
        protected override void OnHandleCreated(EventArgs e)
        {
            syncing = true;
            try { base.OnHandleCreated(e); }
            finally { syncing = false; }
            if (syncPending) SyncView();
            else ShowCurrent();
        }

        protected override void OnBindingContextChanged(EventArgs e)
        {
            bool was = syncing;
            syncing = true;
            try { base.OnBindingContextChanged(e); }
            finally { syncing = was; }
            if (!was) ShowCurrent();
        }

        protected override void OnCellFormatting(DataGridViewCellFormattingEventArgs e)
        {
            UltraGridCell cell = CellAt(e.RowIndex, e.ColumnIndex);
            if (cell != null)
            {
                object value = cell.Value;
                if (Columns[e.ColumnIndex] is DataGridViewCheckBoxColumn)
                    e.Value = Checked(value);
                else
                    e.Value = cell.Format(value);
                e.FormattingApplied = true;
                ApplyAppearance(cell, e.RowIndex, e.CellStyle);
            }
            base.OnCellFormatting(e);
        }

        private static bool Checked(object value) =>
            value is bool b ? b : value != null && !(value is DBNull) && bool.TryParse(value.ToString(), out b) && b;

        /// <summary>
        /// Check box cells are painted from their stored value, not their formatted one, so they
        /// hold the item's value; every other cell is painted from the model as it is formatted.
        /// </summary>
        private void StoreChecks(DataGridViewRow shown)
        {
            if (!(shown?.Tag is UltraGridRow row)) return;
            bool was = syncing;
            syncing = true;
            try
            {
                foreach (DataGridViewColumn c in Columns)
                    if (c is DataGridViewCheckBoxColumn && c.Tag is UltraGridColumn col) shown.Cells[c.Index].Value = Checked(row.Cells[col].Value);
            }
            finally { syncing = was; }
        }

        /// <summary>Reads the items again and paints them.</summary>
        public override void Refresh()
        {
            if (!syncPending && !IsCurrentCellInEditMode) foreach (DataGridViewRow r in base.Rows) StoreChecks(r);
            base.Refresh();
        }

        /// <summary>Row, alternate-row, column, cell and active-row colours, each over the one before.</summary>
        private void ApplyAppearance(UltraGridCell cell, int shownIndex, DataGridViewCellStyle style)
        {
            UltraGridBand band = cell.Row.Band;
            void Apply(Appearance a)
            {
                if (a == null) return;
                if (!a.BackColor.IsEmpty) style.BackColor = a.BackColor;
                if (!a.ForeColor.IsEmpty) style.ForeColor = a.ForeColor;
            }
            Apply(DisplayLayout.Override.CellAppearanceIfSet);
            Apply(band?.Override.CellAppearanceIfSet);
            Apply(DisplayLayout.Override.RowAppearanceIfSet);
            Apply(band?.Override.RowAppearanceIfSet);
            if (shownIndex % 2 == 1)
            {
                Apply(DisplayLayout.Override.RowAlternateAppearanceIfSet);
                Apply(band?.Override.RowAlternateAppearanceIfSet);
            }
            Apply(cell.Column.CellAppearanceIfSet);
            Apply(cell.AppearanceIfSet);
            if (cell.Row == activeRow)
            {
                Apply(DisplayLayout.Override.ActiveRowAppearanceIfSet);
                if (cell == activeCell) Apply(DisplayLayout.Override.ActiveCellAppearanceIfSet);
            }
        }

        /// <summary>A committed edit: BeforeCellUpdate may cancel it; else the item takes it, then AfterCellUpdate and InitializeRow follow.</summary>
        protected override void OnCellParsing(DataGridViewCellParsingEventArgs e)
        {
            UltraGridCell cell = CellAt(e.RowIndex, e.ColumnIndex);
            if (cell == null || syncing) { base.OnCellParsing(e); return; }
            object edited = e.Value;
            e.ParsingApplied = true;
            CommitUserValue(cell, edited);
            e.Value = Columns[e.ColumnIndex] is DataGridViewCheckBoxColumn ? (object)Checked(cell.Value) : null;
        }

        /// <summary>
        /// Where the DataGridView stores an edit without raising CellParsing, the stored value is taken the same way.
        /// Mono stores the editor's text at every commit: it is an edit only where the user changed it.
        /// </summary>
        protected override void OnCellValueChanged(DataGridViewCellEventArgs e)
        {
            base.OnCellValueChanged(e);
            UltraGridCell cell = CellAt(e.RowIndex, e.ColumnIndex);
            if (cell == null || syncing) return;
            DataGridViewCell shown = base.Rows[e.RowIndex].Cells[e.ColumnIndex];
            object edited = shown.Value;
            if (shown is DataGridViewCheckBoxCell)
            {
                CommitUserValue(cell, edited);
                StoreChecks(shown.OwningRow);
                return;
            }
            if (edited == null) return;
            syncing = true;
            try { shown.Value = null; }
            finally { syncing = false; }
            if (EditingControl == null || EditingControl.Text != editorText) CommitUserValue(cell, edited);
        }

        private void CommitUserValue(UltraGridCell cell, object text)
        {
            object value;
            try { value = cell.Column.Property == null ? text : UltraGridCell.Convert(text, cell.Column.Property); }
            catch (Exception ex) when (ex is FormatException || ex is InvalidCastException || ex is OverflowException || ex is NotSupportedException || ex is ArgumentException)
            {
                return;
            }
            UpdateCell(cell, value);
        }

        /// <summary>A value set by the program: the editor shows it while the cell is edited, and the item takes it as it takes an edit.</summary>
        internal void SetCellValue(UltraGridCell cell, object value)
        {
            if (cell.Column.Property != null) value = UltraGridCell.Convert(value, cell.Column.Property);
            if (IsCurrentCellInEditMode && CellAt(CurrentCell) == cell && EditingControl != null)
            {
                settingEditor = true;
                try { EditingControl.Text = cell.Format(value); }
                finally { settingEditor = false; }
            }
            UpdateCell(cell, value);
        }

        private void UpdateCell(UltraGridCell cell, object value)
        {
            if (Equals(value, cell.Value)) return;
            var before = new BeforeCellUpdateEventArgs(cell, value);
            BeforeCellUpdate?.Invoke(this, before);
            if (before.Cancel) return;
            cell.WriteValue(value);
            AfterCellUpdate?.Invoke(this, new CellEventArgs(cell));
            InitializeRow?.Invoke(this, new InitializeRowEventArgs(cell.Row, true));
            RefreshRow(cell.Row);
        }

        protected override void OnCurrentCellChanged(EventArgs e)
        {
            base.OnCurrentCellChanged(e);
            if (syncing) return;
            UltraGridCell cell = CellAt(CurrentCell);
            bool rowChanged = cell?.Row != activeRow;
            activeCell = cell;
            activeRow = cell?.Row;
            if (rowChanged) AfterRowActivate?.Invoke(this, EventArgs.Empty);
        }

        protected override void OnSelectionChanged(EventArgs e)
        {
            base.OnSelectionChanged(e);
            if (syncing) return;
            selectedRows.Set(SelectedRows.Cast<DataGridViewRow>().Select(r => r.Tag).OfType<UltraGridRow>());
            AfterSelectChange?.Invoke(this, new AfterSelectChangeEventArgs(typeof(UltraGridRow)));
        }

        protected override void OnEditingControlShowing(DataGridViewEditingControlShowingEventArgs e)
        {
            base.OnEditingControlShowing(e);
            DetachEditor();
            editor = e.Control;
            editorText = editor.Text;
            editor.TextChanged += OnEditorTextChanged;
            editor.KeyDown += OnEditorKeyDown;
            editor.KeyPress += OnEditorKeyPress;
            editor.KeyUp += OnEditorKeyUp;
        }

        private void DetachEditor()
        {
            if (editor == null) return;
            editor.TextChanged -= OnEditorTextChanged;
            editor.KeyDown -= OnEditorKeyDown;
            editor.KeyPress -= OnEditorKeyPress;
            editor.KeyUp -= OnEditorKeyUp;
            editor = null;
        }

        private void OnEditorKeyDown(object sender, KeyEventArgs e) => KeyDown?.Invoke(this, e);
        private void OnEditorKeyPress(object sender, KeyPressEventArgs e) => KeyPress?.Invoke(this, e);
        private void OnEditorKeyUp(object sender, KeyEventArgs e) => KeyUp?.Invoke(this, e);

        protected override void OnKeyDown(KeyEventArgs e)
        {
            KeyDown?.Invoke(this, e);
            if (!e.Handled) base.OnKeyDown(e);
        }

        protected override void OnKeyPress(KeyPressEventArgs e)
        {
            KeyPress?.Invoke(this, e);
            if (!e.Handled) base.OnKeyPress(e);
        }

        protected override void OnKeyUp(KeyEventArgs e)
        {
            KeyUp?.Invoke(this, e);
            if (!e.Handled) base.OnKeyUp(e);
        }

        private void OnEditorTextChanged(object sender, EventArgs e)
        {
            if (activeCell != null && IsCurrentCellInEditMode && !settingEditor) CellChange?.Invoke(this, new CellEventArgs(activeCell));
        }

        /// <summary>A click on a check box cell toggles it in the editor: CellChange, as for typing.</summary>
        protected override void OnCellContentClick(DataGridViewCellEventArgs e)
        {
            base.OnCellContentClick(e);
            if (CurrentCell is DataGridViewCheckBoxCell && IsCurrentCellInEditMode && activeCell != null)
                CellChange?.Invoke(this, new CellEventArgs(activeCell));
        }

        protected override void OnCellEndEdit(DataGridViewCellEventArgs e)
        {
            DetachEditor();
            base.OnCellEndEdit(e);
            AfterExitEditMode?.Invoke(this, EventArgs.Empty);
            if (syncPending && IsHandleCreated) ((ILayoutHost)this).LayoutChanged();
        }

        /// <summary>
        /// The focus leaving a cell in edit for another control of the form: Mono ends the edit by taking
        /// out the cell's editor, the active control of the grid's container, which then takes the
        /// form's focus back into itself, so that the control clicked got no keys. That control gets it.
        /// </summary>
        protected override void OnLeave(EventArgs e)
        {
            Form form = IsCurrentCellInEditMode ? FindForm() : null;
            Control target = form?.ActiveControl;
            base.OnLeave(e);
            if (target != null && !(target is ContainerControl) && form.ActiveControl != target) target.Focus();
        }

        /// <summary>
        /// Escape in a cell in edit: Mono cancels the edit by taking out the cell's editor, which had the
        /// focus, and leaves the focus on nothing, so that the control clicked next got no keys. The grid
        /// keeps it, as when an edit ends.
        /// </summary>
        protected override bool ProcessDataGridViewKey(KeyEventArgs e)
        {
            bool editing = IsCurrentCellInEditMode;
            bool done = base.ProcessDataGridViewKey(e);
            if (editing && e.KeyCode == Keys.Escape && !IsCurrentCellInEditMode) Focus();
            return done;
        }

        protected override void OnColumnWidthChanged(DataGridViewColumnEventArgs e)
        {
            base.OnColumnWidthChanged(e);
            if (!syncing && e.Column.Tag is UltraGridColumn col) col.WidthFromView(e.Column.Width);
        }

        /// <summary>SortSingle sorts by the clicked column alone, SortMulti adds it to the sort while Ctrl or Shift is held.</summary>
        protected override void OnColumnHeaderMouseClick(DataGridViewCellMouseEventArgs e)
        {
            base.OnColumnHeaderMouseClick(e);
            HeaderClickAction action = Setting(o => o.HeaderClickAction, HeaderClickAction.Default);
            if (action == HeaderClickAction.Select || !(Columns[e.ColumnIndex].Tag is UltraGridColumn col)) return;
            SortIndicator next = col.SortIndicator == SortIndicator.Ascending ? SortIndicator.Descending : SortIndicator.Ascending;
            bool keep = action == HeaderClickAction.SortMulti && (ModifierKeys & (Keys.Control | Keys.Shift)) != 0;
            if (!keep) foreach (UltraGridColumn other in col.Band.SortedColumns.ToList()) if (other != col) other.SortIndicator = SortIndicator.None;
            col.SortIndicator = next;
            SyncView();
        }

        protected override void OnCellDoubleClick(DataGridViewCellEventArgs e)
        {
            base.OnCellDoubleClick(e);
            UltraGridRow row = RowAt(e.RowIndex);
            if (row != null) DoubleClickRow?.Invoke(this, new DoubleClickRowEventArgs(row));
        }

        protected override void OnDataError(bool displayErrorDialogIfNoHandler, DataGridViewDataErrorEventArgs e)
        {
            e.ThrowException = false;
        }
    }
}
