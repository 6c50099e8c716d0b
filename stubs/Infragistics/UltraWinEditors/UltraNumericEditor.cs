// Stand-in for Infragistics.Win.UltraWinEditors.UltraNumericEditor (Infragistics' WinForms
// controls, not served here): a framework NumericUpDown (whole numbers) whose bounds are
// MinValue and MaxValue; text set in is the value read back.
using System;
using System.Globalization;
using System.Windows.Forms;

namespace Infragistics.Win.UltraWinEditors
{
    public class UltraNumericEditor : NumericUpDown
    {
        public object MaxValue
        {
            get => Maximum;
            set => Maximum = Convert.ToDecimal(value, CultureInfo.CurrentCulture);
        }

        public object MinValue
        {
            get => Minimum;
            set => Minimum = Convert.ToDecimal(value, CultureInfo.CurrentCulture);
        }

        public override string Text
        {
            get => base.Text;
            set
            {
                base.Text = value;
                if (decimal.TryParse(value, NumberStyles.Number, CultureInfo.CurrentCulture, out decimal number))
                    Value = Math.Max(Minimum, Math.Min(Maximum, number));
            }
        }
    }
}
