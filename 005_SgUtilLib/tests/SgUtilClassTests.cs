using System;
using System.Diagnostics;
using System.IO;
using System.Windows.Forms;
using Microsoft.VisualBasic.CompilerServices;
using SgUtilLib;
using Xunit;

namespace SgUtilLib.Tests
{
    /// <summary>
    /// The process tests start copies of the machine's sleep program under names of their own,
    /// so that no other process can match them, and end those copies afterwards.
    /// </summary>
    public class SgUtilClassTests : IDisposable
    {
        private readonly string folder = Path.Combine(Path.GetTempPath(), "sgutil-tests-" + Guid.NewGuid().ToString("N"));
        private readonly System.Collections.Generic.List<Process> started = new System.Collections.Generic.List<Process>();

        public SgUtilClassTests()
        {
            Directory.CreateDirectory(folder);
        }

        public void Dispose()
        {
            foreach (Process p in started)
            {
                if (!p.HasExited)
                {
                    p.Kill();
                    p.WaitForExit();
                }
                p.Dispose();
            }
            Directory.Delete(folder, true);
        }

        private static string UniqueName()
        {
            return "sgk" + Guid.NewGuid().ToString("N").Substring(0, 8);
        }

        /// <summary>Starts a copy of sleep named name; it runs for a minute unless ended.</summary>
        private Process StartSleeper(string name)
        {
            string program = Path.Combine(folder, name);
            File.Copy(File.Exists("/bin/sleep") ? "/bin/sleep" : "/usr/bin/sleep", program);
            using (var chmod = Process.Start("chmod", "u+x \"" + program + "\""))
                chmod.WaitForExit();
            var p = Process.Start(new ProcessStartInfo(program, "60") { UseShellExecute = false });
            started.Add(p);
            return p;
        }

        private static bool OnUnix
        {
            get { return Path.DirectorySeparatorChar == '/'; }
        }

        [Fact]
        public void IsProcessRunning_FindsARunningProgram_WithOrWithoutExe()
        {
            if (!OnUnix) return;
            string name = UniqueName();
            StartSleeper(name);
            ISgUtil util = new SgUtilClass();

            Assert.True(util.IsProcessRunning(name));
            Assert.True(util.IsProcessRunning(name.ToUpperInvariant() + ".EXE"));
            Assert.True(util.IsProcessRunning(@"C:\Program Files\X\" + name + ".exe"));
        }

        [Fact]
        public void IsProcessRunning_FindsAProgramWhoseNameLinuxCutsShort()
        {
            if (!OnUnix) return;
            // Linux keeps 15 characters of a process name; the command line keeps it whole.
            string name = UniqueName() + "_with_a_long_name";
            StartSleeper(name);

            Assert.True(new SgUtilClass().IsProcessRunning(name + ".exe"));
        }

        [Fact]
        public void IsProcessRunning_IsFalseForAProgramThatIsNotRunning()
        {
            ISgUtil util = new SgUtilClass();

            Assert.False(util.IsProcessRunning(UniqueName() + ".exe"));
            Assert.False(util.IsProcessRunning(""));
            Assert.False(util.IsProcessRunning(null));
        }

        [Fact]
        public void KillProcesses_EndsTheNamedProgramsOnly()
        {
            if (!OnUnix) return;
            string doomed = UniqueName(), spared = UniqueName();
            Process victim = StartSleeper(doomed);
            Process bystander = StartSleeper(spared);
            ISgUtil util = new SgUtilClass();

            util.KillProcesses(doomed + ".exe", null, "");

            Assert.True(victim.WaitForExit(5000));
            Assert.False(util.IsProcessRunning(doomed));
            Assert.False(bystander.HasExited);
            Assert.True(util.IsProcessRunning(spared));
        }

        [Fact]
        public void KillProcesses_OfNamesNotRunning_DoesNothing()
        {
            new SgUtilClass().KillProcesses(UniqueName(), UniqueName() + ".exe", null);
        }

        [Fact]
        public void PreviousInstance_SeesAnotherProcessOfTheSameProgram()
        {
            if (!OnUnix) return;
            string name = UniqueName();
            var util = new SgUtilClass { ProgramName = name + ".exe" };
            Assert.False(util.PreviousInstance());

            Process other = StartSleeper(name);
            Assert.True(util.PreviousInstance());

            other.Kill();
            other.WaitForExit();
            Assert.False(util.PreviousInstance());
        }

        [Fact]
        public void PreviousInstance_DoesNotCountThisProcess()
        {
            string self;
            int selfId;
            using (Process me = Process.GetCurrentProcess())
            {
                self = me.ProcessName;
                selfId = me.Id;
            }

            Assert.Contains(selfId, ProcessNames.Find(self, false).ConvertAll(p => p.Id));
            Assert.DoesNotContain(selfId, ProcessNames.Find(self, true).ConvertAll(p => p.Id));
        }

        [Fact]
        public void LogMessage_AppendsTimedLines_AndLeavesTheMessage()
        {
            string log = Path.Combine(folder, "logs", "SgUtil.log");
            var util = new SgUtilClass { LogFile = log };
            string first = "Dictation started", second = null;

            util.LogMessage(ref first);
            util.LogMessage(ref second);

            Assert.Equal("Dictation started", first);
            Assert.Equal("", second);
            string[] lines = File.ReadAllLines(log);
            Assert.Equal(2, lines.Length);
            Assert.EndsWith(" Dictation started", lines[0]);
            Assert.Matches(@"^\d{4}-\d\d-\d\d \d\d:\d\d:\d\d\.\d{3} ", lines[0]);
        }

        [Fact]
        public void LogMessage_DefaultLogIsInLocalApplicationData()
        {
            Assert.Equal(
                Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "SgUtil", "SgUtil.log"),
                new SgUtilClass().LogFile);
        }

        [Fact]
        public void TabStops_FindsTheRichTextBoxByItsHandle_AndKeepsTextAndSelection()
        {
            using (var form = new Form())
            using (var box = new RichTextBox { Text = "Q.\tWhere were you?\nA.\tAt home." })
            {
                form.Controls.Add(box);
                box.CreateControl();
                box.Select(3, 5);
                ISgUtil util = new SgUtilClass();

                util.TabStops(box.Handle.ToInt32());

                Assert.Equal("Q.\tWhere were you?\nA.\tAt home.", box.Text);
                Assert.Equal(3, box.SelectionStart);
                Assert.Equal(5, box.SelectionLength);
            }
        }

        [Fact]
        public void TabStops_OfAHandleThatIsNoRichTextBox_DoesNothing()
        {
            using (var label = new Label())
            {
                label.CreateControl();
                ISgUtil util = new SgUtilClass();
                util.TabStops(label.Handle.ToInt32());
                util.TabStops(0);
            }
        }

        [Fact]
        public void TabStopPixels_AreEveryHalfInch()
        {
            int[] stops = SgUtilClass.TabStopPixels(96);
            Assert.Equal(32, stops.Length);
            Assert.Equal(48, stops[0]);
            Assert.Equal(96, stops[1]);
            Assert.Equal(32 * 48, stops[31]);
        }

        [Fact]
        public void DragonMembers_AnswerAsWithoutDragon()
        {
            ISgUtil util = new SgUtilClass();
            int major, minor;

            Assert.False(util.GetDragonVersion(out major, out minor));
            Assert.Equal(0, major);
            Assert.Equal(0, minor);
            Assert.False(util.HookOpenUser());
            util.UnhookOpenUser();
            Assert.False(util.ResultsBoxShowsReady("new paragraph"));
        }

        [Fact]
        public void CoClassInterface_MakesASgUtilClass()
        {
            SgUtil util = new SgUtil();

            Assert.IsType<SgUtilClass>(util);
            Assert.False(util.IsProcessRunning(UniqueName()));
        }

        [Fact]
        public void LateBoundCall_AsTheProgramMakesIt_Works()
        {
            // JobMgr holds the object as gSGUtil As Object and calls gSGUtil.IsProcessRunning(...).
            object gSGUtil = new SgUtilClass();

            object result = NewLateBinding.LateGet(gSGUtil, null, "IsProcessRunning",
                new object[] { UniqueName() + ".exe" }, null, null, null);

            Assert.Equal(false, result);
        }
    }
}
