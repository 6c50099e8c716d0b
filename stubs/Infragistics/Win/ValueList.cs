// Stand-in for Infragistics.Win.ValueListItem and its collection (Infragistics' WinForms
// controls, not served here): the items of an option set or combo editor, each a data value
// with the text it shows.
using System;
using System.Collections;
using System.Collections.Generic;

namespace Infragistics.Win
{
    public class ValueListItem
    {
        private string displayText;

        public ValueListItem() { }

        public object DataValue { get; set; }

        /// <summary>The text shown; the data value's text while none is set.</summary>
        public string DisplayText
        {
            get => displayText ?? Convert.ToString(DataValue);
            set => displayText = value;
        }

        public override string ToString() => DisplayText;
    }

    public class ValueListItemsCollection : IEnumerable<ValueListItem>
    {
        private readonly List<ValueListItem> items = new List<ValueListItem>();

        /// <summary>Raised after items are added or removed.</summary>
        public event EventHandler Changed;

        public int Count => items.Count;

        public ValueListItem this[int index] => items[index];

        public int IndexOf(ValueListItem item) => items.IndexOf(item);

        public ValueListItem Add(ValueListItem item)
        {
            items.Add(item);
            OnChanged();
            return item;
        }

        public void AddRange(ValueListItem[] newItems)
        {
            items.AddRange(newItems);
            OnChanged();
        }

        public void Remove(ValueListItem item)
        {
            if (items.Remove(item)) OnChanged();
        }

        public void Clear()
        {
            items.Clear();
            OnChanged();
        }

        public IEnumerator<ValueListItem> GetEnumerator() => items.GetEnumerator();

        IEnumerator IEnumerable.GetEnumerator() => items.GetEnumerator();

        private void OnChanged() => Changed?.Invoke(this, EventArgs.Empty);
    }
}
