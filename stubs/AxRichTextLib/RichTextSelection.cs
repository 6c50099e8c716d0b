// Part of the stand-ins built over the framework's RichTextBox (the Rich Textbox and ATX45 ActiveX
// controls and Word's documents; AxATX45Lib and Microsoft.Office.Interop.Word link this file). On
// Mono a RichTextBox's SelectionLength counts each line break in the selection twice, and
// Select(start, length) over an earlier selection can select nothing. These helpers select and
// measure by the selected text itself, which is right on Mono and on Windows alike.
using System;
using System.Windows.Forms;

namespace RichTextStandIn
{
    internal static class RichTextSelection
    {
        /// <summary>Selects length characters from start, both kept inside the text.</summary>
        public static void Pick(this RichTextBox box, int start, int length)
        {
            start = Math.Max(0, Math.Min(start, box.TextLength));
            length = Math.Max(0, Math.Min(length, box.TextLength - start));
            box.Select(start, 0);
            if (length > 0) box.Select(start, length);
        }

        /// <summary>The number of characters selected.</summary>
        public static int PickedLength(this RichTextBox box) => box.SelectedText.Length;
    }
}
