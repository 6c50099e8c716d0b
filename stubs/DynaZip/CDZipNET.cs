// Stand-in for the DynaZip zip component's .NET form (CDZipNET), which 004's OldZip zips through:
// set ZIPFile and ItemList, then ActionDZ = DZA_ADD runs the zip before it returns and leaves its
// result in ErrorCode; ZipMajorStatus and ZipMinorStatus report it while it runs. The work is
// ZipWork.cs's. It shows no window, so QuietFlag is kept only.
using System;
using System.IO;
using DynaZip;

public class CDZipNET : IStatusSink
{
    public enum DZACTION
    {
        DZA_NUL = 0,
        /// <summary>Adds the items of ItemList to the archive ZIPFile.</summary>
        DZA_ADD = 1,
    }

    public enum ZIPRESPONSE
    {
        ZR_OK = Response.OK,
        /// <summary>The item list named nothing to zip.</summary>
        ZR_NOFILES = Response.NoFiles,
        /// <summary>An item of the list doesn't exist.</summary>
        ZR_FILENOTFOUND = Response.FileNotFound,
        /// <summary>A status handler cancelled; the new archive is removed.</summary>
        ZR_CANCEL = Response.Cancel,
        /// <summary>The archive couldn't be read or written.</summary>
        ZR_ERROR = Response.Error,
        /// <summary>ActionDZ was set while an action was still running.</summary>
        ZR_BUSY = Response.Busy,
        /// <summary>No archive named, or an unknown action.</summary>
        ZR_BADPARAM = Response.BadParam,
    }

    /// <summary>A status event; a handler that sets Cancel to non-zero stops the action.</summary>
    public delegate void ZipStatusEventHandler(string ItemName, int Percent, ref int Cancel);

    public event ZipStatusEventHandler ZipMajorStatus;
    public event ZipStatusEventHandler ZipMinorStatus;

    public string ZIPFile { get; set; } = "";
    public string ItemList { get; set; } = "";
    public string TempPath { get; set; } = "";
    public bool MajorStatusFlag { get; set; }
    public bool MinorStatusFlag { get; set; }
    public bool QuietFlag { get; set; }
    public ZIPRESPONSE ErrorCode { get; private set; }

    private DZACTION mAction;
    private bool mfRunning;

    public DZACTION ActionDZ
    {
        get => mAction;
        set
        {
            if (mfRunning) { ErrorCode = ZIPRESPONSE.ZR_BUSY; return; }
            mAction = value;
            if (value == DZACTION.DZA_NUL) return;
            mfRunning = true;
            try
            {
                ErrorCode = value == DZACTION.DZA_ADD
                    ? (ZIPRESPONSE)ZipWork.Add(new WorkSettings { ZipFile = ZIPFile, ItemList = ItemList, TempPath = TempPath }, this)
                    : ZIPRESPONSE.ZR_BADPARAM;
            }
            finally { mfRunning = false; }
        }
    }

    bool IStatusSink.Major(string sItem, int iPercent)
    {
        int iCancel = 0;
        if (MajorStatusFlag) ZipMajorStatus?.Invoke(sItem, iPercent, ref iCancel);
        return iCancel != 0;
    }

    bool IStatusSink.Minor(string sItem, int iPercent)
    {
        int iCancel = 0;
        if (MinorStatusFlag) ZipMinorStatus?.Invoke(sItem, iPercent, ref iCancel);
        return iCancel != 0;
    }

    void IStatusSink.Message(Response code, string sText, string sItem) { }

    string IStatusSink.Rename(string sItem, string sOriginal, DateTime dt, FileAttributes attributes) => sItem;
}
