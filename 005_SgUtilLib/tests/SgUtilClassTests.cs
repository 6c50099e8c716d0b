/*
 * Tests SgUtilClass through ISgUtil: finding and ending processes by program name, telling whether
 * another run of the same program is live, and writing timestamped log lines. Dispose ends any
 * sleeper still running, waits for it, and then deletes the test's folder. The process tests
 * return early unless the path separator is '/', so on other systems they pass without checking
 * anything.
 */
using System;
using System.CodeDom.Compiler;
using System.Diagnostics;
using System.IO;
using Microsoft.CSharp;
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
            // The name is sgk plus eight hex digits, 11 characters in all, which is short enough
            // that Linux keeps it whole as the process name.
            return "sgk" + Guid.NewGuid().ToString("N").Substring(0, 8);
        }

        /// <summary>Starts a copy of sleep named name; it runs for a minute unless ended.</summary>
        private Process StartSleeper(string name)
        {
            string program = Path.Combine(folder, name);
            // sleep is copied from /bin, or from /usr/bin if /bin has none, so a real program runs
            // under the new file name.
            File.Copy(File.Exists("/bin/sleep") ? "/bin/sleep" : "/usr/bin/sleep", program);
            // The copy is given the user execute bit, and the test waits for chmod so the bit is
            // set before the copy starts.
            using (var chmod = Process.Start("chmod", "u+x \"" + program + "\""))
                chmod.WaitForExit();
            // The argument 60 makes it sleep for a minute, and UseShellExecute false starts the
            // file directly.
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
            // The same sleeper still matches in upper case with .EXE and under a Windows path,
            // although its file has no extension.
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

            // This name is 28 characters long, so only the command line holds it whole.
            Assert.True(new SgUtilClass().IsProcessRunning(name + ".exe"));
        }

        [Fact]
        public void IsProcessRunning_IsFalseForAProgramThatIsNotRunning()
        {
            ISgUtil util = new SgUtilClass();

            Assert.False(util.IsProcessRunning(UniqueName() + ".exe"));
            // Empty and null names find no process and don't throw.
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

            // The first argument names the program. The other two are passed as null and as an
            // empty string.
            util.KillProcesses(doomed + ".exe", null, "");

            // WaitForExit(5000) returns true only if the victim ended within five seconds.
            Assert.True(victim.WaitForExit(5000));
            Assert.False(util.IsProcessRunning(doomed));
            // The bystander shares the sgk prefix, yet it must still be running.
            Assert.False(bystander.HasExited);
            Assert.True(util.IsProcessRunning(spared));
        }

        [Fact]
        public void PreviousInstance_SeesAnotherRunOfTheSameProgram()
        {
            if (!OnUnix) return;
            // A program of its own name that asks, as a program does at its start, whether it runs already.
            string name = UniqueName();
            string program = Path.Combine(folder, name + ".exe");
            string library = Path.Combine(folder, "SgUtilLib.dll");
            // The library is copied beside the compiled program so that mono can load it when the
            // program runs.
            File.Copy(typeof(SgUtilClass).Assembly.Location, library);
            var options = new CompilerParameters(new[] { library }, program) { GenerateExecutable = true };
            CompilerResults compiled = new CSharpCodeProvider().CompileAssemblyFromSource(options,
                "class P { static int Main() { return new SgUtilLib.SgUtilClass().PreviousInstance() ? 1 : 0; } }");
            Assert.False(compiled.Errors.HasErrors);

            // Before the sleeper starts, the program finds no earlier run and exits 0. Once the
            // sleeper runs under the program's name less .exe, it exits 1.
            Assert.Equal(0, RunToEnd(program));
            StartSleeper(name);
            Assert.Equal(1, RunToEnd(program));
        }

        private static int RunToEnd(string program)
        {
            using (Process p = Process.Start(new ProcessStartInfo("mono", "\"" + program + "\"") { UseShellExecute = false }))
            {
                p.WaitForExit();
                return p.ExitCode;
            }
        }

        [Fact]
        public void LogMessage_AppendsTimedLines_AndLeavesTheMessage()
        {
            // The log lies in the user's local application data, which Mono takes from XDG_DATA_HOME.
            string saved = Environment.GetEnvironmentVariable("XDG_DATA_HOME");
            // XDG_DATA_HOME is changed only around construction, so the log path must already be
            // fixed when SgUtilClass is built.
            Environment.SetEnvironmentVariable("XDG_DATA_HOME", folder);
            ISgUtil util;
            try
            {
                util = new SgUtilClass();
            }
            finally
            {
                Environment.SetEnvironmentVariable("XDG_DATA_HOME", saved);
            }
            string first = "Dictation started", second = null;

            util.LogMessage(ref first);
            util.LogMessage(ref second);

            Assert.Equal("Dictation started", first);
            // A null message comes back as an empty string, while a real message is left
            // unchanged.
            Assert.Equal("", second);
            string[] lines = File.ReadAllLines(Path.Combine(folder, "SgUtil", "SgUtil.log"));
            Assert.Equal(2, lines.Length);
            Assert.EndsWith(" Dictation started", lines[0]);
            // Each line starts with the date, the time to milliseconds and a space, followed by
            // the message.
            Assert.Matches(@"^\d{4}-\d\d-\d\d \d\d:\d\d:\d\d\.\d{3} ", lines[0]);
        }
    }
}
