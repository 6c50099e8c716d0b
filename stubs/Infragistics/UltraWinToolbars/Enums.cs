// Stand-in for the enumerations of Infragistics.Win.UltraWinToolbars (Infragistics' WinForms
// toolbars, not served here): only the values that the programs name, each with a Default where
// a setting may be left unset.
namespace Infragistics.Win.UltraWinToolbars
{
    /// <summary>The edge of the form that a dock area covers.</summary>
    public enum DockedPosition { Top, Bottom, Left, Right }

    public enum GrabHandleStyle { Default, Hidden }

    /// <summary>Whether a tool shows its image, its caption or both.</summary>
    public enum ToolDisplayStyle
    {
        Default,
        ImageOnlyOnToolbars,
        TextOnlyAlways,
        ImageAndText,
        ImageAndTextVertical,
        ImageAndTextOnRightAllLevels
    }

    public enum ToolbarStyle { Default, Office2003, Office2007 }
}
