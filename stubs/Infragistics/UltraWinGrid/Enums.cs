// Stand-in for the enumerations of Infragistics.Win.UltraWinGrid (Infragistics' WinForms grid,
// not served here): only the values that the programs name, each with a Default where a grid
// setting may be left unset.
namespace Infragistics.Win.UltraWinGrid
{
    public enum Activation { AllowEdit, ActivateOnly, NoEdit, Disabled }

    public enum AllowAddNew { Default, No, Yes }

    public enum AllowColMoving { Default, NotAllowed, WithinBand }

    public enum AllowColSizing { Default, None, Free, Synchronized }

    public enum AllowColSwapping { Default, NotAllowed, WithinBand }

    public enum AllowGroupMoving { Default, NotAllowed, WithinBand }

    public enum AllowGroupSwapping { Default, NotAllowed, WithinBand }

    public enum AutoFitStyle { None, ResizeAllColumns, ExtendLastColumn }

    public enum CellClickAction { Default, Edit, EditAndSelectText, RowSelect, CellSelect }

    public enum ColumnAutoSizeMode { Default, None, VisibleRows, AllRowsInBand }

    public enum HeaderClickAction { Default, Select, SortSingle, SortMulti }

    public enum RowSizing { Default, Fixed, Free, AutoFixed, AutoFree }

    public enum RowSizingArea { Default, RowSelectorsOnly, RowBordersOnly, EntireRow }

    public enum ScrollBounds { ScrollToLastItem, ScrollToFill }

    public enum ScrollStyle { Deferred, Immediate }

    public enum SelectType { Default, None, Single, Extended, SingleAutoDrag, ExtendedAutoDrag }

    public enum ShowBandLabels { All, None, ColumnBar, Never }

    public enum SortIndicator { Default, None, Ascending, Descending, Disabled }

    public enum TabNavigation { NextCell, NextControl, NextControlOnLastCell }

    public enum UltraComboStyle { DropDown, DropDownList }

    public enum UltraGridAction { EnterEditMode, ExitEditMode }

    /// <summary>
    /// The grid in this stub keeps this setting but ignores it: each committed cell edit is written
    /// to the list item at once. In Infragistics, OnRowChange and the other modes put the write off
    /// until that moment.
    /// </summary>
    public enum UpdateMode { OnRowChange, OnCellChange, OnUpdate, OnRowChangeOrLostFocus, OnCellChangeOrLostFocus }

    public enum ViewStyle { SingleBand, MultiBand, Single = SingleBand }

    public enum ViewStyleBand { Vertical, Horizontal, OutlookGroupBy }
}
