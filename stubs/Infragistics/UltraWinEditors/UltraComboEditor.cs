// Stand-in for Infragistics.Win.UltraWinEditors.UltraComboEditor (Infragistics' WinForms
// controls, not served here): a framework ComboBox over ValueListItems (see EditorComboBase).
namespace Infragistics.Win.UltraWinEditors
{
    public class UltraComboEditor : EditorComboBase
    {
    }
}
