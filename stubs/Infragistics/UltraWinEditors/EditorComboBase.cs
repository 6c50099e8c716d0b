// Part of the stand-in for Infragistics' WinForms editors (not served here): the drop-down list
// that UltraComboEditor and UltraFontNameEditor share, a framework ComboBox over a list of
// ValueListItems. Items from a DataSource show its DisplayMember and hold its ValueMember.
using System;
using System.Collections;
using System.ComponentModel;
using System.Linq;
using System.Windows.Forms;

namespace Infragistics.Win.UltraWinEditors
{
    public abstract class EditorComboBase : ComboBox, ISupportInitialize
    {
        private DropDownStyle dropDownStyle;
        private ValueListSortStyle sortStyle;
        private object lastValue;
        private ValueListItem lastChosen;

        protected EditorComboBase()
        {
            Items = new ValueListItemsCollection();
            Items.Changed += (s, e) => ShowItems();
        }

        /// <summary>Raised when Value changes, by a choice from the list or by typing.</summary>
        public event EventHandler ValueChanged;

        public new ValueListItemsCollection Items { get; }

        /// <summary>Fills the list with one item for each element of a list (an array, for example).</summary>
        public new object DataSource
        {
            get => dataSource;
            set
            {
                dataSource = value;
                ValueListItem[] items = value is IEnumerable list && !(value is string)
                    ? list.Cast<object>().Select(o => new ValueListItem { DataValue = Member(o, valueMember), DisplayText = Convert.ToString(Member(o, displayMember.Length > 0 ? displayMember : valueMember)) }).ToArray()
                    : new ValueListItem[0];
                Items.Clear();
                Items.AddRange(items);
            }
        }
        private object dataSource;
        private string displayMember = "", valueMember = "";

        /// <summary>The property of each DataSource element that its item shows (else the ValueMember, else the element itself).</summary>
        public new string DisplayMember
        {
            get => displayMember;
            set { displayMember = value ?? ""; Rebind(); }
        }

        /// <summary>The property of each DataSource element that its item holds as its DataValue (the element itself while none is named).</summary>
        public new string ValueMember
        {
            get => valueMember;
            set { valueMember = value ?? ""; Rebind(); }
        }

        private static object Member(object element, string name)
        {
            PropertyDescriptor property = name.Length == 0 || element == null ? null : TypeDescriptor.GetProperties(element).Find(name, true);
            return property == null ? element : property.GetValue(element);
        }

        /// <summary>The items made again from DataSource by the new members; the item at the same place stays selected.</summary>
        private void Rebind()
        {
            if (dataSource == null) return;
            int index = SelectedIndex;
            DataBind();
            if (index >= 0 && index < base.Items.Count) SelectedIndex = index;
        }

        /// <summary>Fills the items anew from DataSource, which may have changed since it was set.</summary>
        public void DataBind() => DataSource = dataSource;

        public new DropDownStyle DropDownStyle
        {
            get => dropDownStyle;
            set
            {
                dropDownStyle = value;
                base.DropDownStyle = value == DropDownStyle.DropDownList ? ComboBoxStyle.DropDownList : ComboBoxStyle.DropDown;
            }
        }

        /// <summary>True: text typed in that names no item is undone when the editor is left (back to the last item chosen).</summary>
        public bool LimitToList { get; set; }

        /// <summary>False: the editor is not left empty while it has items.</summary>
        public bool Nullable { get; set; } = true;

        public ValueListSortStyle SortStyle
        {
            get => sortStyle;
            set { sortStyle = value; ShowItems(); }
        }

        public new ValueListItem SelectedItem
        {
            get => base.SelectedItem as ValueListItem;
            set => base.SelectedItem = value;
        }

        /// <summary>The chosen item's DataValue, or the text typed in when it names no item.</summary>
        public object Value
        {
            get
            {
                ValueListItem item = SelectedItem;
                if (item == null || item.DisplayText != Text) item = FindByText(Text);
                if (item != null) return item.DataValue;
                return Text.Length == 0 ? null : Text;
            }
            set
            {
                ValueListItem item = Items.FirstOrDefault(i => Equals(i.DataValue, value))
                    ?? Items.FirstOrDefault(i => string.Equals(i.DisplayText, Convert.ToString(value), StringComparison.OrdinalIgnoreCase));
                if (item != null) SelectedItem = item;
                else
                {
                    SelectedIndex = -1;
                    Text = Convert.ToString(value);
                }
            }
        }

        private void ShowItems()
        {
            ValueListItem selected = SelectedItem;
            var shown = sortStyle == ValueListSortStyle.Ascending
                ? Items.OrderBy(i => i.DisplayText, StringComparer.CurrentCultureIgnoreCase).ToArray()
                : Items.ToArray();
            BeginUpdate();
            base.Items.Clear();
            base.Items.AddRange(shown);
            EndUpdate();
            if (selected != null && base.Items.Contains(selected)) base.SelectedItem = selected;
        }

        private ValueListItem FindByText(string text) =>
            Items.FirstOrDefault(i => string.Equals(i.DisplayText, text, StringComparison.CurrentCultureIgnoreCase));

        protected override void OnValidating(CancelEventArgs e)
        {
            if (base.DropDownStyle == ComboBoxStyle.DropDown && SelectedItem?.DisplayText != Text)
            {
                ValueListItem match = FindByText(Text);
                if (match != null) SelectedItem = match;
                else if ((LimitToList && Text.Length > 0) || (!Nullable && Text.Length == 0))
                {
                    ValueListItem back = lastChosen != null && Items.Contains(lastChosen) ? lastChosen : Nullable ? null : Items.FirstOrDefault();
                    if (back != null) SelectedItem = back;
                    Text = back?.DisplayText ?? "";
                }
            }
            base.OnValidating(e);
        }

        protected override void OnSelectedIndexChanged(EventArgs e)
        {
            base.OnSelectedIndexChanged(e);
            if (SelectedItem != null) lastChosen = SelectedItem;
            RaiseIfValueChanged();
        }

        protected override void OnTextChanged(EventArgs e)
        {
            base.OnTextChanged(e);
            RaiseIfValueChanged();
        }

        private void RaiseIfValueChanged()
        {
            object value = Value;
            if (Equals(value, lastValue)) return;
            lastValue = value;
            ValueChanged?.Invoke(this, EventArgs.Empty);
        }

        void ISupportInitialize.BeginInit() { }

        void ISupportInitialize.EndInit() { }
    }
}
