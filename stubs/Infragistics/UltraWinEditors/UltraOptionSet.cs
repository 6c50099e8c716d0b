// Stand-in for Infragistics.Win.UltraWinEditors.UltraOptionSet (Infragistics' WinForms controls,
// not served here): a framework Panel holding one RadioButton for each item, stacked top to
// bottom (in further columns when the height runs out). Value is the checked item's DataValue;
// a change of the checked item raises ValueChanged.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace Infragistics.Win.UltraWinEditors
{
    public class UltraOptionSet : Panel, ISupportInitialize
    {
        private readonly AppearanceLayers look;
        private readonly List<RadioButton> buttons = new List<RadioButton>();
        private Appearance appearance, itemAppearance;
        private UIElementBorderStyle borderStyle;
        private DefaultableBoolean useFlatMode;
        private int checkedIndex = -1, itemSpacingHorizontal, itemSpacingVertical;
        private bool showing, initializing;

        public UltraOptionSet()
        {
            SetStyle(ControlStyles.SupportsTransparentBackColor, true);
            look = new AppearanceLayers(this, () => new[] { appearance });
            Items = new ValueListItemsCollection();
            Items.Changed += (s, e) => ShowItems();
        }

        public event EventHandler ValueChanged;

        public ValueListItemsCollection Items { get; }

        public Appearance Appearance
        {
            get
            {
                if (appearance == null) Appearance = new Appearance();
                return appearance;
            }
            set { appearance = value; look.Apply(); }
        }

        /// <summary>The look of each item.</summary>
        public Appearance ItemAppearance
        {
            get => itemAppearance;
            set { itemAppearance = value; ShowItems(); }
        }

        public Color BackColorInternal { get => BackColor; set => BackColor = value; }

        /// <summary>
        /// Only Inset and InsetSoft get a 3D border and only Solid and Dotted get a single line, so
        /// Dotted is drawn as a solid line here, unlike Infragistics, which draws it dotted; every
        /// other border style shows no border at all in this stub.
        /// </summary>
        public new UIElementBorderStyle BorderStyle
        {
            get => borderStyle;
            set
            {
                borderStyle = value;
                base.BorderStyle = value == UIElementBorderStyle.Inset || value == UIElementBorderStyle.InsetSoft ? System.Windows.Forms.BorderStyle.Fixed3D
                    : value == UIElementBorderStyle.Solid || value == UIElementBorderStyle.Dotted ? System.Windows.Forms.BorderStyle.FixedSingle
                    : System.Windows.Forms.BorderStyle.None;
            }
        }

        public DefaultableBoolean UseFlatMode
        {
            get => useFlatMode;
            set { useFlatMode = value; ShowItems(); }
        }

        public int ItemSpacingHorizontal
        {
            get => itemSpacingHorizontal;
            set { itemSpacingHorizontal = value; PlaceItems(); }
        }

        public int ItemSpacingVertical
        {
            get => itemSpacingVertical;
            set { itemSpacingVertical = value; PlaceItems(); }
        }

        /// <summary>The index of the checked item, -1 for none; kept when set before the items are added.</summary>
        public int CheckedIndex
        {
            get => checkedIndex;
            set
            {
                if (value == checkedIndex) return;
                checkedIndex = value;
                for (int i = 0; i < buttons.Count; i++) buttons[i].Checked = i == value;
                if (!initializing) ValueChanged?.Invoke(this, EventArgs.Empty);
            }
        }

        private ValueListItem CheckedItem => checkedIndex >= 0 && checkedIndex < Items.Count ? Items[checkedIndex] : null;

        /// <summary>The checked item's DataValue; setting it checks the item that holds it.</summary>
        public object Value
        {
            get => CheckedItem?.DataValue;
            set => CheckedIndex = Items.ToList().FindIndex(i => Equals(i.DataValue, value));
        }

        /// <summary>The checked item's text; setting it checks the item that shows it.</summary>
        public override string Text
        {
            get => CheckedItem?.DisplayText ?? base.Text;
            set
            {
                base.Text = value;
                int index = Items.ToList().FindIndex(i => i.DisplayText == value);
                if (index >= 0) CheckedIndex = index;
            }
        }

        private void ShowItems()
        {
            // The checked item stays checked when others are added or removed; an index set before
            // any item was shown is kept for the items to come.
            if (checkedIndex >= 0 && checkedIndex < buttons.Count)
                checkedIndex = Items.IndexOf((ValueListItem)buttons[checkedIndex].Tag);
            showing = true;
            SuspendLayout();
            foreach (RadioButton b in buttons)
            {
                Controls.Remove(b);
                b.Dispose();
            }
            buttons.Clear();
            for (int i = 0; i < Items.Count; i++)
            {
                var button = new RadioButton
                {
                    Text = Items[i].DisplayText,
                    Tag = Items[i],
                    AutoSize = true,
                    Checked = i == checkedIndex,
                    FlatStyle = useFlatMode == DefaultableBoolean.True ? FlatStyle.Flat : FlatStyle.Standard,
                    BackColor = Color.Transparent,
                };
                Appearance item = itemAppearance;
                if (item != null) new AppearanceLayers(button, () => new[] { item }).Apply();
                button.CheckedChanged += Button_CheckedChanged;
                buttons.Add(button);
                Controls.Add(button);
            }
            ResumeLayout();
            showing = false;
            PlaceItems();
        }

        private void Button_CheckedChanged(object sender, EventArgs e)
        {
            var button = (RadioButton)sender;
            if (!showing && button.Checked) CheckedIndex = buttons.IndexOf(button);
        }

        private void PlaceItems()
        {
            int x = itemSpacingHorizontal, y = 0, columnWidth = 0;
            foreach (RadioButton b in buttons)
            {
                Size size = b.PreferredSize;
                if (y > 0 && y + size.Height > ClientSize.Height)
                {
                    x += columnWidth + itemSpacingHorizontal;
                    y = 0;
                    columnWidth = 0;
                }
                b.Location = new Point(x, y);
                y += size.Height + itemSpacingVertical;
                columnWidth = Math.Max(columnWidth, size.Width);
            }
        }

        protected override void OnSizeChanged(EventArgs e)
        {
            base.OnSizeChanged(e);
            PlaceItems();
        }

        void ISupportInitialize.BeginInit() => initializing = true;

        void ISupportInitialize.EndInit() => initializing = false;
    }
}
