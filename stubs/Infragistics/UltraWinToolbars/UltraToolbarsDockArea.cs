// Stand-in for Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea (Infragistics' WinForms
// toolbars, not served here): the strip along one edge of the form where the manager shows its
// toolbars, each as a framework ToolStrip or MenuStrip, one row of bars under the other. A bar
// too wide for the area shows its last tools under its overflow button.
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;

namespace Infragistics.Win.UltraWinToolbars
{
    public class UltraToolbarsDockArea : Control
    {
        private readonly List<ToolStrip> strips = new List<ToolStrip>();
        private DockedPosition dockedPosition;
        private UltraToolbarsManager toolbarsManager;
        private bool layingOut;

        public UltraToolbarsDockArea()
        {
            Dock = DockStyle.Top;
        }

        public DockedPosition DockedPosition
        {
            get => dockedPosition;
            set
            {
                dockedPosition = value;
                Dock = value == DockedPosition.Top ? DockStyle.Top
                    : value == DockedPosition.Bottom ? DockStyle.Bottom
                    : value == DockedPosition.Left ? DockStyle.Left : DockStyle.Right;
                toolbarsManager?.OnStructureChanged();
            }
        }

        public UltraToolbarsManager ToolbarsManager
        {
            get => toolbarsManager;
            set
            {
                toolbarsManager?.DockAreas.Remove(this);
                toolbarsManager = value;
                if (value == null) return;
                value.DockAreas.Add(this);
                value.OnStructureChanged();
            }
        }

        /// <summary>Replaces the bars shown here. The old ones go later, as one of them may be raising the click that got here.</summary>
        internal void SetStrips(IList<ToolStrip> newStrips)
        {
            var old = strips.ToList();
            SuspendLayout();
            foreach (ToolStrip strip in old) Controls.Remove(strip);
            strips.Clear();
            strips.AddRange(newStrips);
            foreach (ToolStrip strip in newStrips)
            {
                strip.MouseUp += OnStripMouseUp;
                Controls.Add(strip);
            }
            ResumeLayout(false);
            LayoutStrips();
            if (old.Count == 0) return;
            if (IsHandleCreated && !IsDisposed) BeginInvoke((Action)(() => old.ForEach(s => s.Dispose())));
            else old.ForEach(s => s.Dispose());
        }

        /// <summary>Puts the visible bars in rows by DockedRow, side by side by DockedColumn, and fits the area's height to them.</summary>
        internal void LayoutStrips()
        {
            if (layingOut) return;
            layingOut = true;
            try { LayoutRows(); }
            finally { layingOut = false; }
        }

        private void LayoutRows()
        {
            int y = 0;
            var visible = strips.Where(s => ((UltraToolbar)s.Tag).Visible).ToList();
            foreach (ToolStrip strip in strips) strip.Visible = visible.Contains(strip);
            foreach (var row in visible.GroupBy(s => ((UltraToolbar)s.Tag).DockedRow).OrderBy(g => g.Key))
            {
                var bars = row.OrderBy(s => ((UltraToolbar)s.Tag).DockedColumn).ToList();
                int x = 0, height = 0;
                for (int i = 0; i < bars.Count; i++)
                {
                    var size = bars[i].GetPreferredSize(System.Drawing.Size.Empty);
                    if (x > 0 && x + size.Width > Width)
                    {
                        // A bar that doesn't fit beside the others goes on a row of its own.
                        y += height;
                        x = height = 0;
                    }
                    // The last bar takes the rest of the row; a bar wider than the area shows its overflow button.
                    // It keeps its height: Mono gives a bar's own height and padding as its preferred height.
                    int width = i == bars.Count - 1 ? Width - x : Math.Min(size.Width, Width - x);
                    bars[i].SetBounds(x, y, Math.Max(width, 1), bars[i].Height);
                    x += width;
                    height = Math.Max(height, bars[i].Height);
                }
                y += height;
            }
            if (Dock == DockStyle.Top || Dock == DockStyle.Bottom)
            {
                if (Height != y) Height = y;
            }
            else if (strips.Count == 0 && Width != 0) Width = 0;
        }

        protected override void OnResize(EventArgs e)
        {
            base.OnResize(e);
            if (strips.Count > 0) LayoutStrips();
        }

        protected override void OnMouseUp(MouseEventArgs e)
        {
            base.OnMouseUp(e);
            if (e.Button == MouseButtons.Right) toolbarsManager?.ShowToolbarList(this, e.Location);
        }

        private void OnStripMouseUp(object sender, MouseEventArgs e)
        {
            var strip = (ToolStrip)sender;
            if (e.Button == MouseButtons.Right && strip.GetItemAt(e.Location) == null)
                toolbarsManager?.ShowToolbarList(this, PointToClient(strip.PointToScreen(e.Location)));
        }
    }
}
