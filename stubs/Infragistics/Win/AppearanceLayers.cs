// Part of the stand-in for Infragistics' WinForms controls (not served here): shows a control's
// Appearance objects (for example Appearance under CheckedAppearance under HotTrackingAppearance)
// on the framework control itself, over the values that the control was given directly.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;

namespace Infragistics.Win
{
    internal sealed class AppearanceLayers
    {
        private readonly Control control;
        private readonly Func<Appearance[]> layers;
        private readonly HashSet<Appearance> watched = new HashSet<Appearance>();
        private readonly Slot<Color> back = new Slot<Color>(), fore = new Slot<Color>();
        private readonly Slot<Image> backgroundImage = new Slot<Image>(), image = new Slot<Image>();
        private readonly Slot<Font> font = new Slot<Font>();
        private Image transparentSource;
        private Bitmap transparentCopy;
        private readonly Slot<ContentAlignment> textAlign = new Slot<ContentAlignment>(), imageAlign = new Slot<ContentAlignment>();

        /// <param name="layers">The appearances in force, lowest first; null entries are skipped.</param>
        public AppearanceLayers(Control control, Func<Appearance[]> layers)
        {
            this.control = control;
            this.layers = layers;
        }

        /// <summary>Makes the image's pixels of this colour transparent (Color.Empty: none).</summary>
        public Color ImageTransparentColor { get; set; } = Color.Empty;

        /// <summary>Shows the appearances in force on the control, and again whenever one of them changes.</summary>
        public void Apply()
        {
            Appearance[] list = layers();
            foreach (Appearance a in list)
                if (a != null && watched.Add(a)) a.Changed += (s, e) => Apply();

            Color b = back.Own(control.BackColor), f = fore.Own(control.ForeColor);
            Image bg = backgroundImage.Own(control.BackgroundImage);
            Font fn = font.Own(control.Font);
            Image img = image.Own(GetImage());
            ContentAlignment ta = textAlign.Own(GetTextAlign()), ia = imageAlign.Own(GetImageAlign());
            ImageLayout layout = control.BackgroundImageLayout;
            foreach (Appearance a in list)
            {
                if (a == null) continue;
                if (!a.BackColor.IsEmpty) b = a.BackColor;
                if (!a.ForeColor.IsEmpty) f = a.ForeColor;
                if (a.ImageBackground != null)
                {
                    bg = a.ImageBackground;
                    layout = a.ImageBackgroundStyle == ImageBackgroundStyle.Tiled ? ImageLayout.Tile : ImageLayout.Stretch;
                }
                fn = a.FontData.Apply(fn);
                Image ai = a.ResolveImage(GetImageList());
                if (ai != null) img = ai;
                ta = a.TextAlign(ta);
                ia = a.ImageAlign(ia);
            }

            if (b == Color.Transparent && !SupportsTransparency()) b = control.Parent?.BackColor ?? SystemColors.Control;
            if (control.BackColor != b) control.BackColor = b;
            back.Applied(control.BackColor);
            if (control.ForeColor != f) control.ForeColor = f;
            fore.Applied(control.ForeColor);
            if (control.BackgroundImage != bg)
            {
                control.BackgroundImage = bg;
                control.BackgroundImageLayout = layout;
            }
            backgroundImage.Applied(control.BackgroundImage);
            if (!Equals(control.Font, fn)) control.Font = fn;
            font.Applied(control.Font);
            if (img != null && !ImageTransparentColor.IsEmpty && img != image.Last)
            {
                if (img != transparentSource)
                {
                    transparentSource = img;
                    transparentCopy = new Bitmap(img);
                    transparentCopy.MakeTransparent(ImageTransparentColor);
                }
                img = transparentCopy;
            }
            if (GetImage() != img) SetImage(img);
            image.Applied(GetImage());
            if (GetTextAlign() != ta) SetTextAlign(ta);
            textAlign.Applied(GetTextAlign());
            if (GetImageAlign() != ia) SetImageAlign(ia);
            imageAlign.Applied(GetImageAlign());
        }

        private bool SupportsTransparency() => !(control is TextBoxBase) && !(control is ListControl) && !(control is UpDownBase);

        private ImageList GetImageList() => control is Label l ? l.ImageList : control is ButtonBase bb ? bb.ImageList : null;

        private Image GetImage() => control is Label l ? l.Image : control is ButtonBase bb ? bb.Image : null;

        private void SetImage(Image value)
        {
            if (control is Label l) l.Image = value;
            else if (control is ButtonBase bb) bb.Image = value;
        }

        private ContentAlignment GetTextAlign()
        {
            if (control is Label l) return l.TextAlign;
            if (control is ButtonBase bb) return bb.TextAlign;
            if (control is TextBox tb)
                return tb.TextAlign == HorizontalAlignment.Right ? ContentAlignment.TopRight
                    : tb.TextAlign == HorizontalAlignment.Center ? ContentAlignment.TopCenter : ContentAlignment.TopLeft;
            return ContentAlignment.TopLeft;
        }

        private void SetTextAlign(ContentAlignment value)
        {
            if (control is Label l) l.TextAlign = value;
            else if (control is ButtonBase bb) bb.TextAlign = value;
            else if (control is TextBox tb)
            {
                const ContentAlignment right = ContentAlignment.TopRight | ContentAlignment.MiddleRight | ContentAlignment.BottomRight;
                const ContentAlignment center = ContentAlignment.TopCenter | ContentAlignment.MiddleCenter | ContentAlignment.BottomCenter;
                tb.TextAlign = (value & right) != 0 ? HorizontalAlignment.Right : (value & center) != 0 ? HorizontalAlignment.Center : HorizontalAlignment.Left;
            }
        }

        private ContentAlignment GetImageAlign() =>
            control is Label l ? l.ImageAlign : control is ButtonBase bb ? bb.ImageAlign : ContentAlignment.MiddleCenter;

        private void SetImageAlign(ContentAlignment value)
        {
            if (control is Label l) l.ImageAlign = value;
            else if (control is ButtonBase bb) bb.ImageAlign = value;
        }

        /// <summary>One property: the control's own value, and the value last shown over it.</summary>
        private sealed class Slot<T>
        {
            private bool applied;
            private T own;

            public T Last { get; private set; }

            /// <summary>The control's own value: the current one, unless it is still the one shown last.</summary>
            public T Own(T current)
            {
                if (!applied || !Equals(current, Last)) own = current;
                return own;
            }

            public void Applied(T shown)
            {
                Last = shown;
                applied = true;
            }
        }
    }
}
