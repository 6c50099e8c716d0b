// Stand-in for the ATX45 rich-text control's type library (ATX45Lib): the constants the programs set.
using System;

namespace ATX45Lib
{
    /// <summary>In the order of System.Windows.Forms.HorizontalAlignment, which the stand-in casts it to.</summary>
    public enum enumAlignment
    {
        atxAlignLeft,
    }

    [Flags]
    public enum enumChangeEventMask
    {
        atxCursorLocationChanged = 0x10,
        atxSelectionChanged = 0x20,
    }

    /// <summary>How FileLoad and FileSave read and write FileName.</summary>
    public enum enumDataType
    {
        atxAsciiText,
        atxRichText,
    }

    /// <summary>Any other value makes the control read-only.</summary>
    public enum enumWriteProtect
    {
        atxWPWriteEnable,
    }
}
