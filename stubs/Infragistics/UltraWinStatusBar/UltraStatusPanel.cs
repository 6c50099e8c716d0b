// Stand-in for Infragistics.Win.UltraWinStatusBar.UltraStatusPanel and its collection
// (Infragistics' WinForms controls, not served here): each panel is shown by a framework
// ToolStripStatusLabel in the bar. A Progress panel draws its ProgressBarInfo; a StateButton panel
// toggles Checked when clicked and shows KeyStateInfo's OnText or OffText.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace Infragistics.Win.UltraWinStatusBar
{
    /// <summary>
    /// Keeps the panel's settings in fields and pushes them to its PanelItem label when they
    /// change: Text, Style, Checked and the KeyStateInfo texts go through ShowText, SizingMode and
    /// Width go through ShowSize, and Appearance goes through ShowAppearance, which also runs on
    /// the Appearance's Changed event. A Width below zero, as the starting -1 is, leaves the label
    /// sized to its text. The font and image come from the panel's Bar, so the collection's
    /// AddRange sets Bar, adds the label to the bar's Items, then reapplies the appearance.
    /// ProgressBarInfo setters only invalidate the label, whose OnPaint draws the bar from Minimum,
    /// Maximum and Value.
    /// </summary>
    public class UltraStatusPanel
    {
        private readonly PanelItem item;
        private Appearance appearance;
        private PanelSizingMode sizingMode;
        private PanelStyle style;
        private Size padding;
        private string text = "";
        private bool isChecked;
        private int width = -1;

        public UltraStatusPanel()
        {
            item = new PanelItem(this);
            KeyStateInfo = new KeyStateInfo(this);
            ProgressBarInfo = new ProgressBarInfo(item);
            ShowSize();
        }

        internal ToolStripStatusLabel Item => item;

        internal UltraStatusBar Bar { get; set; }

        public string Key { get; set; }

        public string Text
        {
            get => text;
            set { text = value ?? ""; ShowText(); }
        }

        public bool Visible
        {
            get => item.Available;
            set => item.Available = value;
        }

        public bool Enabled
        {
            get => item.Enabled;
            set => item.Enabled = value;
        }

        /// <summary>The state of a StateButton panel.</summary>
        public bool Checked
        {
            get => isChecked;
            set
            {
                isChecked = value;
                ShowText();
            }
        }

        public PanelStyle Style
        {
            get => style;
            set { style = value; ShowText(); }
        }

        public PanelSizingMode SizingMode
        {
            get => sizingMode;
            set { sizingMode = value; ShowSize(); }
        }

        public int Width
        {
            get => item.Width;
            set { width = value; ShowSize(); }
        }

        /// <summary>The space between the panel's border and its text, across and down.</summary>
        public Size Padding
        {
            get => padding;
            set
            {
                padding = value;
                item.Padding = new Padding(value.Width, value.Height, value.Width, value.Height);
            }
        }

        /// <summary>Kept only: a status label shows its text on one line.</summary>
        public DefaultableBoolean WrapText { get; set; }

        public KeyStateInfo KeyStateInfo { get; }

        public ProgressBarInfo ProgressBarInfo { get; }

        /// <summary>The panel's look; one is made on first use.</summary>
        public Appearance Appearance
        {
            get
            {
                if (appearance == null) Appearance = new Appearance();
                return appearance;
            }
            set
            {
                appearance = value;
                if (value != null) value.Changed += (s, e) => { if (s == appearance) ShowAppearance(); };
                ShowAppearance();
            }
        }

        internal void ShowText()
        {
            bool button = style == PanelStyle.StateButton || style == PanelStyle.Command;
            string shown = style == PanelStyle.StateButton ? (isChecked ? KeyStateInfo.OnText : KeyStateInfo.OffText) : null;
            item.Text = string.IsNullOrEmpty(shown) ? text : shown;
            item.BorderSides = button ? ToolStripStatusLabelBorderSides.All : ToolStripStatusLabelBorderSides.None;
            item.BorderStyle = isChecked && style == PanelStyle.StateButton ? Border3DStyle.SunkenOuter : Border3DStyle.RaisedInner;
            item.Invalidate();
        }

        private void ShowSize()
        {
            item.Spring = sizingMode == PanelSizingMode.Spring;
            item.AutoSize = sizingMode == PanelSizingMode.Spring || sizingMode == PanelSizingMode.Automatic || width < 0;
            if (!item.AutoSize) item.Width = width;
        }

        internal void ShowAppearance()
        {
            Appearance a = appearance;
            item.BackColor = a?.BackColor ?? Color.Empty;
            item.ForeColor = a?.ForeColor ?? Color.Empty;
            item.TextAlign = a?.TextAlign(ContentAlignment.MiddleLeft) ?? ContentAlignment.MiddleLeft;
            item.Image = a?.ResolveImage(Bar?.ImageList);
            Font baseFont = Bar?.Font ?? Control.DefaultFont;
            Font font = a == null ? baseFont : a.FontData.Apply(baseFont);
            if (!Equals(item.Font, font)) item.Font = font;
        }

        /// <summary>Shows the panel in the bar; a click on a button panel toggles it and raises ButtonClick.</summary>
        private sealed class PanelItem : ToolStripStatusLabel
        {
            private readonly UltraStatusPanel panel;

            public PanelItem(UltraStatusPanel panel) { this.panel = panel; }

            protected override void OnClick(EventArgs e)
            {
                base.OnClick(e);
                if (panel.style == PanelStyle.StateButton) panel.Checked = !panel.Checked;
                if (panel.style == PanelStyle.StateButton || panel.style == PanelStyle.Command) panel.Bar?.OnButtonClick(panel);
            }

            protected override void OnPaint(PaintEventArgs e)
            {
                if (panel.style != PanelStyle.Progress && panel.style != PanelStyle.ProgressBar)
                {
                    base.OnPaint(e);
                    return;
                }
                ProgressBarInfo info = panel.ProgressBarInfo;
                var bounds = new Rectangle(1, 2, Width - 3, Height - 5);
                int range = info.Maximum - info.Minimum;
                double done = range <= 0 ? 0 : Math.Max(0, Math.Min(1, (info.Value - info.Minimum) / (double)range));
                e.Graphics.FillRectangle(SystemBrushes.Window, bounds);
                e.Graphics.FillRectangle(SystemBrushes.Highlight, new Rectangle(bounds.X, bounds.Y, (int)(bounds.Width * done), bounds.Height));
                e.Graphics.DrawRectangle(SystemPens.ControlDark, bounds);
                string label = string.IsNullOrEmpty(info.Label) ? $"{(int)(done * 100)}%" : info.Label;
                TextRenderer.DrawText(e.Graphics, label, Font, bounds, ForeColor.IsEmpty ? SystemColors.ControlText : ForeColor,
                    TextFormatFlags.HorizontalCenter | TextFormatFlags.VerticalCenter | TextFormatFlags.EndEllipsis);
            }
        }
    }

    /// <summary>The texts of a StateButton panel, and its toggled state.</summary>
    public class KeyStateInfo
    {
        private readonly UltraStatusPanel panel;
        private string onText, offText;

        internal KeyStateInfo(UltraStatusPanel panel) { this.panel = panel; }

        public string OnText
        {
            get => onText;
            set { onText = value; panel.ShowText(); }
        }

        public string OffText
        {
            get => offText;
            set { offText = value; panel.ShowText(); }
        }

        public bool Toggled
        {
            get => panel.Checked;
            set => panel.Checked = value;
        }
    }

    /// <summary>The bar that a Progress panel draws.</summary>
    public class ProgressBarInfo
    {
        private readonly ToolStripItem item;
        private int minimum, maximum = 100, value;
        private string label;

        internal ProgressBarInfo(ToolStripItem item) { this.item = item; }

        public int Minimum { get => minimum; set { minimum = value; item.Invalidate(); } }

        public int Maximum { get => maximum; set { maximum = value; item.Invalidate(); } }

        public int Value { get => value; set { this.value = value; item.Invalidate(); } }

        /// <summary>The text drawn over the bar; the percentage done while none is set.</summary>
        public string Label { get => label; set { label = value; item.Invalidate(); } }
    }

    public class UltraStatusPanelsCollection : IEnumerable<UltraStatusPanel>
    {
        private readonly UltraStatusBar bar;
        private readonly List<UltraStatusPanel> panels = new List<UltraStatusPanel>();

        internal UltraStatusPanelsCollection(UltraStatusBar bar) { this.bar = bar; }

        public int Count => panels.Count;

        public UltraStatusPanel this[int index] => panels[index];

        /// <summary>The panel with this key.</summary>
        public UltraStatusPanel this[string key] =>
            panels.FirstOrDefault(p => p.Key == key) ?? throw new ArgumentException($"No status panel has the key '{key}'.", nameof(key));

        public void AddRange(UltraStatusPanel[] newPanels)
        {
            foreach (UltraStatusPanel panel in newPanels)
            {
                panel.Bar = bar;
                panels.Add(panel);
                bar.Items.Add(panel.Item);
                panel.ShowAppearance();
            }
        }

        public IEnumerator<UltraStatusPanel> GetEnumerator() => panels.GetEnumerator();

        IEnumerator IEnumerable.GetEnumerator() => panels.GetEnumerator();
    }
}
