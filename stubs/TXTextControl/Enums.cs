// Stand-in for TX Text Control .NET for Windows Forms: the enumerations its callers name.
using System;

namespace TXTextControl
{
    /// <summary>Formats that Load and Save read and write.</summary>
    public enum StreamType
    {
        PlainText = 1,
        RichTextFormat = 2
    }

    /// <summary>How the control lays out its text. Page views wrap at the page's text width.</summary>
    public enum ViewMode
    {
        Draft = 0,
        DraftMode = Draft,
        NormalViewWithoutMargins = 1,
        Document = 2,
        PageView = 3,
        PageView_Fast = 4,
        ReadOnly = 5
    }

    /// <summary>Whether the user may change the text.</summary>
    public enum EditMode
    {
        Edit = 0,
        ReadAndSelect = 1,
        ReadOnly = 2
    }

    public enum BorderStyle
    {
        None = 0,
        FixedSingle = 1,
        Fixed3D = 2
    }

    /// <summary>Any value but None underlines.</summary>
    public enum FontUnderlineStyle
    {
        None = 0,
        Single = 1,
        SingleThick = 2
    }

    public enum HorizontalAlignment
    {
        Left = 0,
        Right = 1,
        Center = 2
    }

    [Flags]
    public enum FindOptions
    {
        None = 0,
        MatchCase = 1,
        Reverse = 2,
        NoMessageBox = 4
    }
}
