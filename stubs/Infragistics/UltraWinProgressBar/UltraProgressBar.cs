// Stand-in for Infragistics.Win.UltraWinProgressBar.UltraProgressBar (Infragistics' WinForms
// controls, not served here): the framework ProgressBar, whose Maximum and Value the code sets.
using System.Windows.Forms;

namespace Infragistics.Win.UltraWinProgressBar
{
    public class UltraProgressBar : ProgressBar
    {
    }
}
