// Stand-in for the DynaZip zip ActiveX control's interop (DZACTXLib): the control interface that
// part 003's Axdzactxctrl forwards to, its event interface, and the control itself, which zips
// through the work in ZipWork.cs. It shows no window: QuietFlag, AllQuiet and ExtProgTitle are
// kept only, and so are the settings for memory-to-memory zipping (ZIPString, MemoryBlock,
// MemoryBlockSize, UseEncodedBinary), volumes (MultiVolumeControl, IncludeVolumeFlag), archive
// repair (FixFlag, FixHarderFlag), DosifyFlag, ConvertLFtoCRLFFlag, OldAsLatestFlag,
// NoDirectoryEntriesFlag (no folder entries are stored), PathForTempFlag, ZipSubOptions,
// DiagnosticFlag, BackgroundProcessFlag and WaitSeconds (an action runs to its end before
// ActionDZ returns).
using System;
using System.IO;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.ComTypes;
using System.Windows.Forms;
using DynaZip;

namespace DZACTXLib
{
    public interface Idzactxctrl
    {
        bool AutoSize { get; set; }
        bool Enabled { get; set; }
        int Window { get; }
        bool Valid { get; set; }
        /// <summary>Setting it runs the action, numbered as CDZipNET.DZACTION; ErrorCode then holds the result.</summary>
        short ActionDZ { get; set; }
        bool AddCommentFlag { get; set; }
        bool AfterDateFlag { get; set; }
        bool BackgroundProcessFlag { get; set; }
        string Comment { get; set; }
        short CompressionFactor { get; set; }
        bool ConvertLFtoCRLFFlag { get; set; }
        string Date { get; set; }
        bool DeleteOriginalFlag { get; set; }
        bool DiagnosticFlag { get; set; }
        bool DontCompressTheseSuffixesFlag { get; set; }
        bool DosifyFlag { get; set; }
        string EncryptCode { get; set; }
        bool EncryptFlag { get; set; }
        /// <summary>The last action's result, numbered as CDZipNET.ZIPRESPONSE.</summary>
        short ErrorCode { get; set; }
        string ExcludeFollowing { get; set; }
        bool ExcludeFollowingFlag { get; set; }
        string ExtProgTitle { get; set; }
        bool FixFlag { get; set; }
        bool FixHarderFlag { get; set; }
        bool GrowExistingFlag { get; set; }
        string IncludeFollowing { get; set; }
        bool IncludeOnlyFollowingFlag { get; set; }
        bool IncludeSysandHiddenFlag { get; set; }
        bool IncludeVolumeFlag { get; set; }
        string ItemList { get; set; }
        bool MajorStatusFlag { get; set; }
        bool MessageCallbackFlag { get; set; }
        bool MinorStatusFlag { get; set; }
        int MultiVolumeControl { get; set; }
        bool NoDirectoryEntriesFlag { get; set; }
        bool NoDirectoryNamesFlag { get; set; }
        bool OldAsLatestFlag { get; set; }
        bool PathForTempFlag { get; set; }
        bool QuietFlag { get; set; }
        bool RecurseFlag { get; set; }
        bool RenameCallbackFlag { get; set; }
        string StoreSuffixes { get; set; }
        string TempPath { get; set; }
        string ZIPFile { get; set; }
        string ZIPString { get; set; }
        int ZipSubOptions { get; set; }
        int MemoryBlockSize { get; set; }
        object MemoryBlock { get; set; }
        int WaitSeconds { get; set; }
        bool AllQuiet { get; set; }
        bool UseEncodedBinary { get; set; }
        void About();
    }

    /// <summary>The zip control's events; a handler's changes to the by-ref values go back to the control.</summary>
    public interface _dzactxEvents
    {
        void ZipMemToMemCallback(ref int lAction, ref string lpMemBuf, ref int pdwSize, ref int dwTotalReadL, ref int dwTotalReadH, ref int dwTotalWrittenL, ref int dwTotalWrittenH, ref int plRet);
        void ZipRenameCallback(ref string itemName, ref int iDate, ref int iTime, ref int lAttrib, ref string origItemName, ref int rc);
        void ZipMessageCallback(ref int msgID, ref int mbType, ref int p1, ref int p2, ref string sz1, ref string sz2, ref int rc);
        void ZipMinorStatus(ref string ItemName, ref int Percent, ref int Cancel);
        void ZipMajorStatus(ref string ItemName, ref int Percent, ref int Cancel);
    }

    /// <summary>
    /// The zip control. Connect a _dzactxEvents sink through IConnectionPointContainer, set the
    /// archive (ZIPFile) and the items (ItemList), then set ActionDZ to CDZipNET.DZACTION.DZA_ADD.
    /// </summary>
    [Guid("0e9d0e4f-7ab8-11d1-9400-00a0248f2ef0")]
    public class dzactxctrl : ControlBase<_dzactxEvents>, Idzactxctrl, IStatusSink
    {
        public bool AddCommentFlag { get; set; }
        public bool AfterDateFlag { get; set; }
        public bool BackgroundProcessFlag { get; set; }
        public string Comment { get; set; } = "";
        public short CompressionFactor { get; set; } = 6;
        public bool ConvertLFtoCRLFFlag { get; set; }
        public string Date { get; set; } = "";
        public bool DeleteOriginalFlag { get; set; }
        public bool DiagnosticFlag { get; set; }
        public bool DontCompressTheseSuffixesFlag { get; set; }
        public bool DosifyFlag { get; set; }
        public string EncryptCode { get; set; } = "";
        public bool EncryptFlag { get; set; }
        public string ExcludeFollowing { get; set; } = "";
        public bool ExcludeFollowingFlag { get; set; }
        public string ExtProgTitle { get; set; } = "";
        public bool FixFlag { get; set; }
        public bool FixHarderFlag { get; set; }
        public bool GrowExistingFlag { get; set; }
        public string IncludeFollowing { get; set; } = "";
        public bool IncludeOnlyFollowingFlag { get; set; }
        public bool IncludeSysandHiddenFlag { get; set; }
        public bool IncludeVolumeFlag { get; set; }
        public string ItemList { get; set; } = "";
        public int MultiVolumeControl { get; set; }
        public bool NoDirectoryEntriesFlag { get; set; }
        public bool NoDirectoryNamesFlag { get; set; }
        public bool OldAsLatestFlag { get; set; }
        public bool PathForTempFlag { get; set; }
        public bool RecurseFlag { get; set; }
        public string StoreSuffixes { get; set; } = "";
        public string TempPath { get; set; } = "";
        public string ZIPFile { get; set; } = "";
        public string ZIPString { get; set; } = "";
        public int ZipSubOptions { get; set; }
        public int MemoryBlockSize { get; set; }
        public object MemoryBlock { get; set; }
        public int WaitSeconds { get; set; }
        public bool UseEncodedBinary { get; set; }

        internal override Response Run(short iAction)
        {
            return iAction == (short)CDZipNET.DZACTION.DZA_ADD ? ZipWork.Add(Settings(), this) : Response.BadParam;
        }

        private WorkSettings Settings()
        {
            var s = new WorkSettings
            {
                ZipFile = ZIPFile, ItemList = ItemList, TempPath = TempPath, CompressionFactor = CompressionFactor,
                Recurse = RecurseFlag, NoDirectoryNames = NoDirectoryNamesFlag, DeleteOriginal = DeleteOriginalFlag,
                GrowExisting = GrowExistingFlag, IncludeSysAndHidden = IncludeSysandHiddenFlag,
                Password = EncryptFlag ? EncryptCode : "", Comment = AddCommentFlag ? Comment : null,
                IncludeOnly = IncludeOnlyFollowingFlag ? IncludeFollowing : null, Exclude = ExcludeFollowingFlag ? ExcludeFollowing : null,
                StoreSuffixes = DontCompressTheseSuffixesFlag ? StoreSuffixes : null,
            };
            if (AfterDateFlag && DateTime.TryParse(Date, out DateTime dt)) s.AfterDate = dt;
            return s;
        }

        public void About()
        {
            MessageBox.Show("Zip control (stand-in over DotNetZip)", "About");
        }

        bool IStatusSink.Major(string sItem, int iPercent)
        {
            int iCancel = 0;
            if (MajorStatusFlag) foreach (var sink in Sinks.All) sink.ZipMajorStatus(ref sItem, ref iPercent, ref iCancel);
            return iCancel != 0;
        }

        bool IStatusSink.Minor(string sItem, int iPercent)
        {
            int iCancel = 0;
            if (MinorStatusFlag) foreach (var sink in Sinks.All) sink.ZipMinorStatus(ref sItem, ref iPercent, ref iCancel);
            return iCancel != 0;
        }

        void IStatusSink.Message(Response code, string sText, string sItem)
        {
            int iId = (int)code, iType = 0, p1 = 0, p2 = 0, rc = 0;
            if (MessageCallbackFlag) foreach (var sink in Sinks.All) sink.ZipMessageCallback(ref iId, ref iType, ref p1, ref p2, ref sText, ref sItem, ref rc);
        }

        string IStatusSink.Rename(string sItem, string sOriginal, DateTime dt, FileAttributes attributes)
        {
            int iDate = DosDate(dt), iTime = DosTime(dt), iAttrib = (int)attributes, rc = 0;
            if (RenameCallbackFlag) foreach (var sink in Sinks.All) sink.ZipRenameCallback(ref sItem, ref iDate, ref iTime, ref iAttrib, ref sOriginal, ref rc);
            return sItem;
        }

    }
}
