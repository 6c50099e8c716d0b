// Stand-in for Infragistics.Win.Appearance and FontData (Infragistics' WinForms controls, not
// served here): the look that a control, a status panel or a grid part takes on. A control that
// holds an Appearance applies it through ApplyTo and again whenever it changes.
using System;
using System.Drawing;
using System.Windows.Forms;

namespace Infragistics.Win
{
    public class Appearance
    {
        private Color backColor = Color.Empty, backColor2 = Color.Empty, borderColor = Color.Empty, foreColor = Color.Empty;
        private object image;
        private Image imageBackground;
        private HAlign textHAlign, imageHAlign;
        private VAlign textVAlign, imageVAlign;

        public Appearance()
        {
            FontData = new FontData();
            FontData.Changed += (s, e) => OnChanged();
        }

        /// <summary>Raised when any property of the appearance changes.</summary>
        public event EventHandler Changed;

        public Color BackColor { get => backColor; set { backColor = value; OnChanged(); } }
        public Color BackColor2 { get => backColor2; set { backColor2 = value; OnChanged(); } }
        /// <summary>
        /// Like BackGradientAlignment, ImageBackgroundStyle and TextTrimming, this is a plain
        /// property that raises no Changed, so setting it does not reach a control already shown;
        /// in Infragistics every appearance property reports its change to the owning control.
        /// </summary>
        public GradientStyle BackGradientStyle { get; set; }
        public GradientAlignment BackGradientAlignment { get; set; }
        public Color BorderColor { get => borderColor; set { borderColor = value; OnChanged(); } }
        public Color ForeColor { get => foreColor; set { foreColor = value; OnChanged(); } }
        public FontData FontData { get; }

        /// <summary>An Image, or an index into the owner's image list.</summary>
        public object Image { get => image; set { image = value; OnChanged(); } }
        public Image ImageBackground { get => imageBackground; set { imageBackground = value; OnChanged(); } }
        public ImageBackgroundStyle ImageBackgroundStyle { get; set; }
        public HAlign ImageHAlign { get => imageHAlign; set { imageHAlign = value; OnChanged(); } }
        public VAlign ImageVAlign { get => imageVAlign; set { imageVAlign = value; OnChanged(); } }
        public HAlign TextHAlign { get => textHAlign; set { textHAlign = value; OnChanged(); } }
        public VAlign TextVAlign { get => textVAlign; set { textVAlign = value; OnChanged(); } }
        public TextTrimming TextTrimming { get; set; }

        public string TextHAlignAsString
        {
            get => TextHAlign.ToString();
            set => TextHAlign = (HAlign)Enum.Parse(typeof(HAlign), value, true);
        }

        public string TextVAlignAsString
        {
            get => TextVAlign.ToString();
            set => TextVAlign = (VAlign)Enum.Parse(typeof(VAlign), value, true);
        }

        protected virtual void OnChanged() => Changed?.Invoke(this, EventArgs.Empty);

        /// <summary>The image that Image names: itself, or its index in <paramref name="list"/>.</summary>
        public Image ResolveImage(ImageList list = null)
        {
            if (image is Image img) return img;
            if (image is int i && list != null && i >= 0 && i < list.Images.Count) return list.Images[i];
            return null;
        }

        /// <summary>The content alignment that TextHAlign and TextVAlign give, or <paramref name="fallback"/>.</summary>
        public ContentAlignment TextAlign(ContentAlignment fallback) => Align(textHAlign, textVAlign, fallback);

        public ContentAlignment ImageAlign(ContentAlignment fallback) => Align(imageHAlign, imageVAlign, fallback);

        private static ContentAlignment Align(HAlign h, VAlign v, ContentAlignment fallback)
        {
            if (h == HAlign.Default && v == VAlign.Default) return fallback;
            int col = h == HAlign.Default ? ColumnOf(fallback) : (int)h - 1;
            int row = v == VAlign.Default ? RowOf(fallback) : (int)v - 1;
            return (ContentAlignment)(1 << (row * 4 + col));
        }

        private static int ColumnOf(ContentAlignment a) { int bit = BitOf(a); return bit % 4; }
        private static int RowOf(ContentAlignment a) { int bit = BitOf(a); return bit / 4; }
        private static int BitOf(ContentAlignment a) { int n = (int)a, bit = 0; while (n > 1) { n >>= 1; bit++; } return bit; }

        /// <summary>Gives a control the colours, font and background image that are set here.</summary>
        public void ApplyTo(Control control)
        {
            // BorderColor, BackColor2 and Image are not applied to the control here, while
            // Infragistics draws the border, the gradient's second colour and the image.
            if (!backColor.IsEmpty) control.BackColor = backColor;
            if (!foreColor.IsEmpty) control.ForeColor = foreColor;
            if (imageBackground != null)
            {
                control.BackgroundImage = imageBackground;
                control.BackgroundImageLayout = ImageBackgroundStyle == ImageBackgroundStyle.Tiled ? ImageLayout.Tile : ImageLayout.Stretch;
            }
            Font font = FontData.Apply(control.Font);
            if (!Equals(font, control.Font)) control.Font = font;
        }
    }

    /// <summary>The font part of an Appearance.</summary>
    public class FontData
    {
        /// <summary>
        /// Only boldness and size are kept in this stub; Infragistics' FontData also carries the
        /// face name and the italic, underline and strikeout settings.
        /// </summary>
        private string boldAsString;
        private float sizeInPoints;

        internal event EventHandler Changed;

        public string BoldAsString
        {
            get => boldAsString;
            set { boldAsString = value; Changed?.Invoke(this, EventArgs.Empty); }
        }

        public float SizeInPoints
        {
            get => sizeInPoints;
            set { sizeInPoints = value; Changed?.Invoke(this, EventArgs.Empty); }
        }

        /// <summary><paramref name="font"/> with the boldness and size set here.</summary>
        public Font Apply(Font font)
        {
            bool bold;
            bool setBold = bool.TryParse(boldAsString, out bold);
            if (!setBold && sizeInPoints <= 0) return font;
            FontStyle style = setBold ? (bold ? font.Style | FontStyle.Bold : font.Style & ~FontStyle.Bold) : font.Style;
            float size = sizeInPoints > 0 ? sizeInPoints : font.SizeInPoints;
            if (style == font.Style && size == font.SizeInPoints) return font;
            return new Font(font.FontFamily, size, style, GraphicsUnit.Point);
        }
    }
}
