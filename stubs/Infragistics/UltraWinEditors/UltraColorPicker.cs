// Stand-in for Infragistics.Win.UltraWinEditors.UltraColorPicker (Infragistics' WinForms
// controls, not served here): a framework Button that shows its Color as a swatch beside the
// colour's name, and lets the user choose another through the framework's ColorDialog.
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace Infragistics.Win.UltraWinEditors
{
    public class UltraColorPicker : Button, ISupportInitialize
    {
        private Color color = Color.Empty;
        private string text = "";

        public Color Color
        {
            get => color;
            set
            {
                color = value;
                Text = value.IsEmpty ? "" : value.IsNamedColor ? value.Name : $"{value.R}, {value.G}, {value.B}";
            }
        }

        /// <summary>The colour's name, drawn beside the swatch (the button itself draws no text).</summary>
        public override string Text
        {
            get => text;
            set
            {
                text = value ?? "";
                Invalidate();
            }
        }

        /// <summary>False: a colour always stays chosen; the dialog gives no way to clear it.</summary>
        public bool Nullable { get; set; } = true;

        protected override void OnClick(EventArgs e)
        {
            using (var dialog = new ColorDialog { Color = color, FullOpen = true })
                if (dialog.ShowDialog(FindForm()) == DialogResult.OK) Color = dialog.Color;
            base.OnClick(e);
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            int side = Math.Max(0, ClientSize.Height - 8);
            var swatch = new Rectangle(4, 4, side, side);
            if (!color.IsEmpty)
                using (var brush = new SolidBrush(color)) e.Graphics.FillRectangle(brush, swatch);
            e.Graphics.DrawRectangle(SystemPens.ControlDark, swatch);
            TextRenderer.DrawText(e.Graphics, text, Font, new Rectangle(swatch.Right + 4, 0, Math.Max(0, ClientSize.Width - swatch.Right - 8), ClientSize.Height),
                Enabled ? ForeColor : SystemColors.GrayText, TextFormatFlags.VerticalCenter | TextFormatFlags.Left | TextFormatFlags.EndEllipsis);
        }

        void ISupportInitialize.BeginInit() { }

        void ISupportInitialize.EndInit() { }
    }
}
