// Stand-in for Infragistics.Win.ValidateCheckStateEventArgs (Infragistics' WinForms controls,
// not served here): raised before a check editor takes a new state; a handler may change the
// state that it takes.
using System;
using System.Windows.Forms;

namespace Infragistics.Win
{
    public delegate void ValidateCheckStateEventHandler(object sender, ValidateCheckStateEventArgs e);

    public class ValidateCheckStateEventArgs : EventArgs
    {
        public ValidateCheckStateEventArgs(CheckState currentCheckState, CheckState newCheckState)
        {
            CurrentCheckState = currentCheckState;
            NewCheckState = newCheckState;
        }

        public CheckState CurrentCheckState { get; }

        /// <summary>The state the editor is about to take; a handler may replace it.</summary>
        public CheckState NewCheckState { get; set; }
    }
}
