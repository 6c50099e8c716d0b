// Part of the stand-ins built over the framework's RichTextBox (the Rich Textbox and ATX45 ActiveX
// controls and Word's documents; AxATX45Lib and Microsoft.Office.Interop.Word link this file). On
// Mono a RichTextBox's SelectionLength counts each line break in the selection twice, and
// Select(start, length) over an earlier selection can select nothing. These helpers select and
// measure by the selected text itself, which is right on Mono and on Windows alike. Mono's RichTextBox
// also reads RTF's \page and \sect as plain paragraph marks and writes no break back: BreaksIn and
// BreaksOut carry both breaks through reading and writing as characters that it keeps. It ends the
// RTF it writes with one \par more than the text holds, which it reads back as one more paragraph;
// LastParOut drops that one.
using System;
using System.Text.RegularExpressions;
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

        /// <summary>A section break as a RichTextBox holds it; a page break is held as a form feed.</summary>
        public const char SectionBreak = '\x1c';

        /// <summary>The RTF with each \page as a form feed and each \sect as SectionBreak.</summary>
        public static string BreaksIn(string rtf) => Regex.Replace(rtf, @"\\\\|\\(page|sect)(?![a-z])-?\d* ?",
            m => m.Groups[1].Value == "page" ? @"\'0c" : m.Groups[1].Value == "sect" ? @"\'1c" : m.Value);

        /// <summary>The RTF that a RichTextBox wrote, with its form feeds and SectionBreaks as \page and \sect.</summary>
        public static string BreaksOut(string rtf) => rtf.Replace("\f", @"\page ").Replace(SectionBreak.ToString(), @"\sect ");

        /// <summary>The RTF that a RichTextBox wrote, less its last \par, so that it reads back with the same paragraphs.</summary>
        public static string LastParOut(string rtf) => rtf.Remove(rtf.LastIndexOf(@"\par", StringComparison.Ordinal), 4);
    }
}
