// Stand-in for the "SpeechCAT Cloud" companion program, which SpeechCAT's Cloud class finds by its
// window title and drives with window messages: WM_COPYDATA hands it the cloud folder, the archive
// name and the path of a text file listing the files (one a line); WM_USER + 1 then uploads them
// (wParam 1: a transcript) and WM_USER + 2 downloads the archive. Windows can't pass messages between
// processes here, so the window is opened in SpeechCAT's own process (Open), where its messages reach
// this WndProc. SpeechCAT hands over the data of each request before its command, and a command acts
// on the data handed over once: Mono sends WM_USER + 1 to a window itself when the pointer enters it,
// which, with no request waiting, goes on to the form. The cloud behind it is a local folder (CloudFolder).
// A job is uploaded as the zip archive named, holding each listed file under its full path, and is
// downloaded by putting each file back at that path. A transcript's files are copied into the cloud
// folder as they are, to be read there. Each result is written as a line in the window.
using System;
using System.Collections.Generic;
using System.IO;
using System.IO.Compression;
using System.Runtime.InteropServices;
using System.Windows.Forms;

namespace SpeechCATCloud
{
    public class CloudWindow : Form
    {
        public const string Title = "SpeechCAT Cloud";

        private const int WM_COPYDATA = 0x4A;
        private const int WM_USER = 0x400;
        private const int WM_UPLOAD_JOB = WM_USER + 1;
        private const int WM_DOWNLOAD_JOB = WM_USER + 2;

        /// <summary>The layout SpeechCAT sends: three strings of 256 characters.</summary>
        [StructLayout(LayoutKind.Sequential, CharSet = CharSet.Unicode)]
        private struct CloudData
        {
            [MarshalAs(UnmanagedType.ByValTStr, SizeConst = 256)] public string sFileList;
            [MarshalAs(UnmanagedType.ByValTStr, SizeConst = 256)] public string sFileName;
            [MarshalAs(UnmanagedType.ByValTStr, SizeConst = 256)] public string sFolder;
        }

        [StructLayout(LayoutKind.Sequential)]
        private struct COPYDATASTRUCT
        {
            public IntPtr dwData;
            public int cbData;
            public IntPtr lpData;
        }

        private static CloudWindow mOpen;
        private readonly ListBox lstLog = new ListBox();
        private CloudData mData;
        private bool mfRequest;

        public CloudWindow()
        {
            Text = Title;
            ClientSize = new System.Drawing.Size(480, 160);
            lstLog.Dock = DockStyle.Fill;
            lstLog.HorizontalScrollbar = true;
            Controls.Add(lstLog);
            Log("Cloud folder: " + CloudFolder.Root);
        }

        /// <summary>
        /// Opens the companion's window, minimized, unless it is open already; call it on the
        /// thread that runs SpeechCAT's windows.
        /// </summary>
        public static CloudWindow Open()
        {
            if (mOpen == null || mOpen.IsDisposed)
            {
                mOpen = new CloudWindow { WindowState = FormWindowState.Minimized };
                mOpen.Show();
            }
            return mOpen;
        }

        protected override void WndProc(ref Message m)
        {
            switch (m.Msg)
            {
                case WM_COPYDATA:
                    var cds = (COPYDATASTRUCT)Marshal.PtrToStructure(m.LParam, typeof(COPYDATASTRUCT));
                    if (cds.cbData < Marshal.SizeOf(typeof(CloudData))) return;
                    mData = (CloudData)Marshal.PtrToStructure(cds.lpData, typeof(CloudData));
                    mfRequest = true;
                    m.Result = new IntPtr(1);
                    return;
                case WM_UPLOAD_JOB:
                    if (!mfRequest) break;
                    mfRequest = false;
                    Transfer(m.WParam.ToInt64() == 1 ? "Upload transcript" : "Upload", m.WParam.ToInt64() == 1);
                    return;
                case WM_DOWNLOAD_JOB:
                    if (!mfRequest) break;
                    mfRequest = false;
                    Transfer("Download", false);
                    return;
            }
            base.WndProc(ref m);
        }

        private void Transfer(string sWhat, bool fTranscript)
        {
            try
            {
                if (!CloudFolder.Granted)
                {
                    Log(sWhat + ": SpeechCAT Cloud has no permission to use " + CloudFolder.Root + " (Dropbox > Give Permission).");
                    return;
                }
                string sFolder = CloudFolder.Folder(mData.sFolder);
                if (sWhat == "Download")
                    Download(sFolder);
                else if (fTranscript)
                    CopyFiles(sFolder);
                else
                    Zip(sFolder);
            }
            catch (Exception ex)
            {
                Log(sWhat + " " + mData.sFileName + " failed: " + ex.Message);
            }
        }

        private List<string> ListedFiles()
        {
            var files = new List<string>();
            foreach (string sLine in File.ReadAllLines(mData.sFileList))
            {
                if (sLine.Trim().Length == 0) continue;
                if (File.Exists(sLine)) files.Add(sLine);
                else Log("Not found, left out: " + sLine);
            }
            return files;
        }

        private void Zip(string sFolder)
        {
            var files = ListedFiles();
            Directory.CreateDirectory(sFolder);
            string sZip = Path.Combine(sFolder, mData.sFileName);
            string sTmp = sZip + ".part";
            File.Delete(sTmp);
            using (ZipArchive zip = ZipFile.Open(sTmp, ZipArchiveMode.Create))
            {
                foreach (string sFile in files)
                    zip.CreateEntryFromFile(sFile, sFile);
            }
            File.Delete(sZip);
            File.Move(sTmp, sZip);
            Log(string.Format("Uploaded {0} ({1} files) to {2}", mData.sFileName, files.Count, sFolder));
        }

        private void CopyFiles(string sFolder)
        {
            var files = ListedFiles();
            Directory.CreateDirectory(sFolder);
            foreach (string sFile in files)
                File.Copy(sFile, Path.Combine(sFolder, Path.GetFileName(sFile)), true);
            Log(string.Format("Uploaded the transcript of {0} ({1} files) to {2}", mData.sFileName, files.Count, sFolder));
        }

        private void Download(string sFolder)
        {
            string sZip = Path.Combine(sFolder, mData.sFileName);
            if (!File.Exists(sZip))
            {
                Log("Download: " + mData.sFileName + " is not in " + sFolder);
                return;
            }
            int iCount = 0;
            using (ZipArchive zip = ZipFile.OpenRead(sZip))
            {
                foreach (ZipArchiveEntry entry in zip.Entries)
                {
                    string sFile = entry.FullName;
                    string sDir = Path.GetDirectoryName(sFile);
                    if (!string.IsNullOrEmpty(sDir)) Directory.CreateDirectory(sDir);
                    entry.ExtractToFile(sFile, true);
                    iCount++;
                }
            }
            Log(string.Format("Downloaded {0} ({1} files) from {2}", mData.sFileName, iCount, sFolder));
        }

        private void Log(string sLine)
        {
            lstLog.Items.Add(DateTime.Now.ToString("HH:mm:ss") + "  " + sLine);
            lstLog.TopIndex = lstLog.Items.Count - 1;
        }
    }
}
