// The zip and unzip controls driven as 004's OldZip drives its zip component, with their events
// coming through the wrappers' own sinks (AxdzactxctrlEventMulticaster, AxduzactxctrlEventMulticaster)
// to the hosts' events. Mono's AxHost hosts no ActiveX, so the settings go to the controls directly.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Runtime.InteropServices.ComTypes;
using AxDUZACTXLib;
using DUZACTXLib;
using DZACTXLib;
using Xunit;

namespace AxDZACTXLib.Tests
{
    /// <summary>
    /// Each test instance gets its own temp folder, named with a new GUID, and Dispose deletes that
    /// folder with everything the zip and unzip runs wrote there.
    /// </summary>
    public class ZipControlTests : IDisposable
    {
        private readonly string msRoot = Path.Combine(Path.GetTempPath(), "dzactx-" + Guid.NewGuid().ToString("N"));
        private readonly Axdzactxctrl mHost = new Axdzactxctrl();
        /// <summary>
        /// mZip does the zipping. mHost never hosts it and only raises the events that the
        /// multicaster forwards to it.
        /// </summary>
        private readonly dzactxctrl mZip = new dzactxctrl();
        private readonly List<string> mMajor = new List<string>();
        private readonly List<string> mMinor = new List<string>();

        public ZipControlTests()
        {
            Directory.CreateDirectory(msRoot);
            // Connecting the multicaster as mZip's _dzactxEvents sink is what turns the control's
            // callbacks into mHost's ZipMajorStatus and ZipMinorStatus events.
            Advise(mZip, typeof(_dzactxEvents), new AxdzactxctrlEventMulticaster(mHost));
            // Each status event is recorded as item name, colon and percent, so an entry looks
            // like a path ending in a.rtf:100.
            mHost.ZipMajorStatus += (s, e) => mMajor.Add(e.itemName + ":" + e.percent);
            mHost.ZipMinorStatus += (s, e) => mMinor.Add(e.itemName + ":" + e.percent);
        }

        public void Dispose()
        {
            Directory.Delete(msRoot, true);
        }

        /// <summary>Connects a sink as AxHost.ConnectionPointCookie does.</summary>
        private static void Advise(IConnectionPointContainer control, Type events, object sink)
        {
            Guid iid = events.GUID;
            control.FindConnectionPoint(ref iid, out IConnectionPoint cp);
            cp.Advise(sink, out int _);
        }

        /// <summary>OldZip's Clear, AddFile of each file and Build, on the zip control.</summary>
        private void ZipAsOldZip(string sZipFile, IEnumerable<string> files)
        {
            // Setting ActionDZ runs the action at once. It is first set to DZA_NUL and set to
            // DZA_ADD only after every other property is in place.
            mZip.ActionDZ = (short)CDZipNET.DZACTION.DZA_NUL;
            mZip.TempPath = msRoot;
            mZip.ItemList = "";
            // Each path is quoted and padded with spaces, so a name that contains a space, such as
            // a b.job, stays one item.
            foreach (string sFile in files) mZip.ItemList += " \"" + sFile + "\" ";
            mZip.ZIPFile = sZipFile;
            mZip.MinorStatusFlag = true;
            mZip.MajorStatusFlag = true;
            mZip.QuietFlag = true;
            mZip.ActionDZ = (short)CDZipNET.DZACTION.DZA_ADD;
        }

        private string[] MakeFolder()
        {
            // The folder name has a space, one file sits in a subfolder, and a.rtf is 100000
            // bytes. a.wav holds the byte values 0 to 255 repeated, because the cast keeps the low
            // byte, so 256 becomes 0.
            string sFolder = Path.Combine(msRoot, "Job 1");
            Directory.CreateDirectory(Path.Combine(sFolder, "Audio"));
            File.WriteAllText(Path.Combine(sFolder, "a b.job"), "job text");
            File.WriteAllText(Path.Combine(sFolder, "a.rtf"), new string('x', 100000));
            File.WriteAllBytes(Path.Combine(sFolder, "Audio", "a.wav"), Enumerable.Range(0, 5000).Select(i => (byte)i).ToArray());
            return Directory.GetFiles(sFolder, "*", SearchOption.AllDirectories);
        }

        [Fact]
        public void FolderZipsAndUnzipsBackWithStatusEvents()
        {
            string[] files = MakeFolder();
            string sZipFile = Path.Combine(msRoot, "Export.Set-1.zip");

            ZipAsOldZip(sZipFile, files);

            Assert.Equal((short)CDZipNET.ZIPRESPONSE.ZR_OK, mZip.ErrorCode);
            Assert.True(File.Exists(sZipFile));
            // There is one major status event per file plus one more, so three files give four
            // events, and the last one is at 100 percent.
            Assert.Equal(files.Length + 1, mMajor.Count);
            Assert.EndsWith(":100", mMajor.Last());
            // The large a.rtf must get a minor status event that reaches 100 percent.
            Assert.Contains(mMinor, x => x.EndsWith("a.rtf:100"));

            var unzip = new duzactxctrl();
            var host = new Axduzactxctrl();
            var extracted = new List<string>();
            // The unzip control is wired to its own host in the same way, and only its major
            // status events are recorded.
            Advise(unzip, typeof(_duzactxEvents), new AxduzactxctrlEventMulticaster(host));
            host.UnZipMajorStatus += (s, e) => extracted.Add(e.itemName + ":" + e.percent);
            string sOut = Path.Combine(msRoot, "out");
            unzip.ZIPFile = sZipFile;
            unzip.Destination = sOut;
            unzip.MajorStatusFlag = true;
            // As with zipping, this assignment starts the extraction into sOut, so it comes after
            // the other settings.
            unzip.ActionDZ = (short)UNZIPACTION.UNZIP_EXTRACT;

            Assert.Equal((short)CDZipNET.ZIPRESPONSE.ZR_OK, unzip.ErrorCode);
            Assert.Equal(files.Length + 1, extracted.Count);
            foreach (string sFile in files)
            {
                // Members keep their full path less the root, as 004's Unzip expects.
                string sBack = Path.Combine(sOut, sFile.Substring(Path.GetPathRoot(sFile).Length));
                // Each extracted file must match its source byte for byte.
                Assert.Equal(File.ReadAllBytes(sFile), File.ReadAllBytes(sBack));
            }
        }
    }
}
