// Stand-in for the shared enumerations of Infragistics.Win (Infragistics' WinForms controls,
// not served here): only the values that the programs name, each with a Default where a property
// may be left unset.
namespace Infragistics.Win
{
    public enum DefaultableBoolean { Default, True, False }

    public enum HAlign { Default, Left, Center, Right }

    public enum VAlign { Default, Top, Middle, Bottom }

    public enum UIElementBorderStyle { Default, None, Solid, Inset, Dotted, InsetSoft }

    public enum UIElementButtonStyle { Default, Button, FlatBorderless, Automatic }

    public enum EditCheckStyle { Default, Check, Button, Switch, Custom }

    public enum EmbeddableElementDisplayStyle { Default, Standard }

    public enum DropDownStyle { Default, DropDown, DropDownList }

    public enum GradientStyle { Default, None, Horizontal, Vertical }

    public enum GradientAlignment { Default, Element }

    public enum HeaderStyle { Default, WindowsXPCommand }

    public enum ImageBackgroundStyle { Default, Stretched, Tiled }

    public enum TextTrimming { Default, None, EllipsisCharacter }

    public enum ValueListSortStyle { None, Ascending }

    internal static class DefaultableBooleanExtensions
    {
        /// <summary>The flag's value, or <paramref name="fallback"/> while it is Default.</summary>
        internal static bool Resolve(this DefaultableBoolean value, bool fallback) =>
            value == DefaultableBoolean.Default ? fallback : value == DefaultableBoolean.True;
    }
}
