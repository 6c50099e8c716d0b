// Stand-in for Infragistics.Win.UltraWinEditors.UltraFontNameEditor (Infragistics' WinForms
// controls, not served here): a framework ComboBox listing the installed font families by name;
// Value is the chosen name.
using System.Drawing;
using System.Linq;

namespace Infragistics.Win.UltraWinEditors
{
    public class UltraFontNameEditor : EditorComboBase
    {
        public UltraFontNameEditor()
        {
            Items.AddRange(FontFamily.Families.Select(f => new ValueListItem { DataValue = f.Name }).ToArray());
        }
    }
}
