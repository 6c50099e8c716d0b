// Stand-in for the DynaZip unzip ActiveX control's interop (DUZACTXLib): the control interface
// that part 007's Axduzactxctrl forwards to, its event interface (whose sink part 007 holds), and
// the control itself, which extracts through the work in ZipWork.cs. It shows no window: QuietFlag
// and AllQuiet are kept only, and it has no memory-to-memory action, so UnZipMemToMemCallback is
// never raised. The real control's class id isn't in the repository: the Guid below is this
// stand-in's own, and 007's wrapper names the same one.
using System;
using System.IO;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.ComTypes;
using System.Windows.Forms;
using DynaZip;

namespace DUZACTXLib
{
    /// <summary>The actions ActionDZ runs.</summary>
    public enum UNZIPACTION : short
    {
        UNZIP_NUL = 0,
        /// <summary>Extracts the members ItemList names (all when it is empty) into Destination.</summary>
        UNZIP_EXTRACT = 1,
    }

    public interface Iduzactxctrl
    {
        bool AutoSize { get; set; }
        bool Enabled { get; set; }
        int Window { get; }
        bool Valid { get; set; }
        /// <summary>Setting it runs the action (UNZIPACTION); ErrorCode then holds the result.</summary>
        short ActionDZ { get; set; }
        string ZIPFile { get; set; }
        /// <summary>Wildcard specs of the members to extract, blank-separated; empty means all.</summary>
        string ItemList { get; set; }
        string Destination { get; set; }
        bool OverWriteFlag { get; set; }
        bool NoDirectoryNamesFlag { get; set; }
        bool DecryptFlag { get; set; }
        string DecryptCode { get; set; }
        /// <summary>The last action's result, numbered as CDZipNET.ZIPRESPONSE.</summary>
        short ErrorCode { get; set; }
        bool MajorStatusFlag { get; set; }
        bool MinorStatusFlag { get; set; }
        bool MessageCallbackFlag { get; set; }
        bool RenameCallbackFlag { get; set; }
        bool QuietFlag { get; set; }
        bool AllQuiet { get; set; }
        void About();
    }

    /// <summary>The unzip control's events; a handler's changes to the by-ref values go back to the control.</summary>
    public interface _duzactxEvents
    {
        void UnZipMemToMemCallback(ref int lAction, ref string lpMemBuf, ref int pdwSize, ref int dwTotalReadL, ref int dwTotalReadH, ref int dwTotalWrittenL, ref int dwTotalWrittenH, ref int plRet);
        /// <summary>itemName is the path a member is extracted to; a handler may change it.</summary>
        void UnZipRenameCallback(ref string itemName, ref int iDate, ref int iTime, ref int lAttrib, ref string origItemName, ref int rc);
        void UnZipMessageCallback(ref int msgID, ref int mbType, ref int p1, ref int p2, ref string sz1, ref string sz2, ref int rc);
        void UnZipMinorStatus(ref string itemName, ref int percent, ref int cancel);
        void UnZipMajorStatus(ref string itemName, ref int percent, ref int cancel);
    }

    [Guid("dd91e884-5ca9-49a4-b1ec-4a4ffb8adf3f")]
    public class duzactxctrl : ControlBase<_duzactxEvents>, Iduzactxctrl, IStatusSink
    {
        public string ZIPFile { get; set; } = "";
        public string ItemList { get; set; } = "";
        public string Destination { get; set; } = "";
        public bool OverWriteFlag { get; set; }
        public bool NoDirectoryNamesFlag { get; set; }
        public bool DecryptFlag { get; set; }
        public string DecryptCode { get; set; } = "";

        internal override Response Run(short iAction)
        {
            if (iAction != (short)UNZIPACTION.UNZIP_EXTRACT) return Response.BadParam;
            return ZipWork.Extract(new WorkSettings
            {
                ZipFile = ZIPFile, ItemList = ItemList, Destination = Destination, Overwrite = OverWriteFlag,
                NoDirectoryNames = NoDirectoryNamesFlag, Password = DecryptFlag ? DecryptCode : "",
            }, this);
        }

        public void About()
        {
            MessageBox.Show("Unzip control (stand-in over DotNetZip)", "About");
        }

        bool IStatusSink.Major(string sItem, int iPercent)
        {
            int iCancel = 0;
            if (MajorStatusFlag) foreach (var sink in Sinks.All) sink.UnZipMajorStatus(ref sItem, ref iPercent, ref iCancel);
            return iCancel != 0;
        }

        bool IStatusSink.Minor(string sItem, int iPercent)
        {
            int iCancel = 0;
            if (MinorStatusFlag) foreach (var sink in Sinks.All) sink.UnZipMinorStatus(ref sItem, ref iPercent, ref iCancel);
            return iCancel != 0;
        }

        void IStatusSink.Message(Response code, string sText, string sItem)
        {
            int iId = (int)code, iType = 0, p1 = 0, p2 = 0, rc = 0;
            if (MessageCallbackFlag) foreach (var sink in Sinks.All) sink.UnZipMessageCallback(ref iId, ref iType, ref p1, ref p2, ref sText, ref sItem, ref rc);
        }

        string IStatusSink.Rename(string sItem, string sOriginal, DateTime dt, FileAttributes attributes)
        {
            int iDate = DosDate(dt), iTime = DosTime(dt), iAttrib = (int)attributes, rc = 0;
            if (RenameCallbackFlag) foreach (var sink in Sinks.All) sink.UnZipRenameCallback(ref sItem, ref iDate, ref iTime, ref iAttrib, ref sOriginal, ref rc);
            return sItem;
        }
    }
}
