/*
 * Runs AudioHelper's Main against a three-device text list and checks both the list's mute fields
 * and the log that Main writes. Most tests call Main through reflection in this process, and one
 * starts it as a separate mono process. The constructor writes the list into a fresh temporary
 * folder and points AUDIOSWITCHER_DEVICES and XDG_DATA_HOME at it. Dispose restores both variables
 * and deletes the folder. These variables belong to the whole process, so each test relies on the
 * constructor having run first.
 */
using System;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Threading.Tasks;
using Xunit;

namespace AudioHelper.Tests
{
    /// <summary>
    /// Runs AudioHelper's Main over a device list of the test's own (named to the AudioSwitcher
    /// stand-in by AUDIOSWITCHER_DEVICES) and reads the log it writes to
    /// LocalApplicationData/AudioScribeData/AudioHelper.log, which Mono places under
    /// XDG_DATA_HOME: each test points that at a folder of its own.
    /// </summary>
    public class ProgramTests : IDisposable
    {
        /// <summary>
        /// The '#' line is skipped by the list reader. Only Microphone is a Default capture device,
        /// which lets the fallback test tell it apart from Line In. Speakers is a playback device
        /// whose name matches "speakers".
        /// </summary>
        private const string Devices =
            "# name | interface | kind | default | mute\n" +
            "Microphone|USB Audio Device|Capture|Default|Unmuted\n" +
            "Line In|High Definition Audio Device|Capture||Unmuted\n" +
            "Speakers|High Definition Audio Device|Playback|Default|Unmuted\n";

        private readonly string folder = Path.Combine(Path.GetTempPath(), "audiohelper-tests-" + Guid.NewGuid().ToString("N"));
        private readonly string devicesFile;
        /// <summary>
        /// Both variables are read while the fields are initialised, before the constructor
        /// overwrites them, so Dispose can put them back. A null saved value removes the variable.
        /// </summary>
        private readonly string savedDevices = Environment.GetEnvironmentVariable("AUDIOSWITCHER_DEVICES");
        private readonly string savedDataHome = Environment.GetEnvironmentVariable("XDG_DATA_HOME");

        public ProgramTests()
        {
            Directory.CreateDirectory(folder);
            devicesFile = Path.Combine(folder, "devices.txt");
            File.WriteAllText(devicesFile, Devices);
            Environment.SetEnvironmentVariable("AUDIOSWITCHER_DEVICES", devicesFile);
            // The log then lands under folder/data, so deleting the folder in Dispose also removes
            // it.
            Environment.SetEnvironmentVariable("XDG_DATA_HOME", Path.Combine(folder, "data"));
        }

        public void Dispose()
        {
            Environment.SetEnvironmentVariable("AUDIOSWITCHER_DEVICES", savedDevices);
            Environment.SetEnvironmentVariable("XDG_DATA_HOME", savedDataHome);
            Directory.Delete(folder, true);
        }

        /// <summary>
        /// The path is worked out on every read, so it follows whatever XDG_DATA_HOME the current
        /// test has set.
        /// </summary>
        private static string LogFile
        {
            get
            {
                return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData),
                    "AudioScribeData", "AudioHelper.log");
            }
        }

        /// <summary>Runs the program's Main in this process and gives the lines of its log.</summary>
        private static string[] Run(params string[] args)
        {
            // Main is looked up whether public or not. Its Task is waited on so that the log is
            // complete before it is read.
            MethodInfo main = Assembly.Load("AudioHelper").GetType("AudioHelper.Program")
                .GetMethod("Main", BindingFlags.Static | BindingFlags.NonPublic | BindingFlags.Public);
            ((Task)main.Invoke(null, new object[] { args })).GetAwaiter().GetResult();
            return File.ReadAllLines(LogFile);
        }

        private string DeviceLine(string name)
        {
            // The trailing '|' anchors the match to the whole name field. Single throws unless
            // exactly one line matches.
            return File.ReadAllLines(devicesFile).Single(l => l.StartsWith(name + "|"));
        }

        [Fact]
        public void PlaybackDeviceIsNoMatch()
        {
            // "speakers" names only a playback device, so nothing may be muted and the target
            // counts as not found.
            string[] log = Run("speakers", "true", "false");

            Assert.EndsWith("|Unmuted", DeviceLine("Speakers"));
            Assert.Contains(log, l => l.EndsWith(" - ERROR: targetDevice was not found."));
        }

        [Fact]
        public void NoMatch_WithoutFallback_MutesNothing_AndListsTheDevices()
        {
            string before = File.ReadAllText(devicesFile);

            string[] log = Run("headset", "true", "false");

            Assert.Equal(before, File.ReadAllText(devicesFile));
            Assert.Contains(log, l => l.EndsWith(" - ERROR: targetDevice was not found."));
            // One line per device, playback included, gives three lines.
            Assert.Equal(3, log.Count(l => l.Contains(" - Possible Device: ")));
            Assert.Contains(log, l => l.EndsWith(" - Possible Device: Full: Microphone (USB Audio Device), Partial: Microphone, Is Capture: True, Is Default: True, Is Playback: False"));
            Assert.DoesNotContain(log, l => l.Contains("awaiting MuteAsync"));
        }

        [Fact]
        public void NoMatch_WithFallback_MutesTheDefaultCaptureDeviceOnly()
        {
            string[] log = Run("headset", "true", "true");

            Assert.EndsWith("|Muted", DeviceLine("Microphone"));
            Assert.EndsWith("|Unmuted", DeviceLine("Line In"));
            Assert.EndsWith("|Unmuted", DeviceLine("Speakers"));
            Assert.Contains(log, l => l.EndsWith(" - ERROR: targetDevice was not found."));
            // Single proves that the default device is muted exactly once.
            Assert.Single(log, l => l.EndsWith(" - found default device and muteDefaultIfNotFound was true, awaiting MuteAsync with True."));
        }

        [Theory]
        [InlineData(new[] { "micro", "true", "false", "extra" }, 4)]
        public void WrongArgumentCount_IsLogged_AndTouchesNoDevice(string[] args, int count)
        {
            string before = File.ReadAllText(devicesFile);

            string[] log = Run(args);

            Assert.Equal(before, File.ReadAllText(devicesFile));
            // Only the argument-count error is logged, so Main stops before looking at any device.
            Assert.Single(log);
            Assert.EndsWith($" - ERROR: args.length was incorrect: {count}.", log[0]);
        }

        [Theory]
        [InlineData("yes", "false")]
        public void BadBooleanArgument_IsLogged_AndTouchesNoDevice(string mute, string fallback)
        {
            string before = File.ReadAllText(devicesFile);

            string[] log = Run("micro", mute, fallback);

            Assert.Equal(before, File.ReadAllText(devicesFile));
            // "yes" cannot be parsed as a Boolean. The FormatException is logged, and the list is
            // left as it was.
            Assert.Contains(log, l => l.Contains(" - ERROR: exception: System.FormatException"));
        }

        [Fact]
        public void EachRunReplacesTheLog()
        {
            Run("micro", "true", "false");
            // One argument logs a single count error. A single-line result shows that the first
            // run's log was replaced rather than appended to.
            string[] log = Run("micro");

            Assert.Single(log);
        }

        /// <summary>
        /// The README's start: the capture device whose full name starts with the prefix, in any
        /// case, is muted, and only it.
        /// </summary>
        [Fact]
        public void StartCommand_MutesTheDeviceFoundByPrefix()
        {
            // The program is started through mono, so this test runs only where '/' is the
            // directory separator.
            if (Path.DirectorySeparatorChar != '/') return;
            string exe = Path.Combine(Path.GetDirectoryName(new Uri(typeof(ProgramTests).Assembly.CodeBase).LocalPath), "AudioHelper.exe");
            var info = new ProcessStartInfo("mono", $"\"{exe}\" MICRO true false") { UseShellExecute = false, RedirectStandardError = true, RedirectStandardOutput = true };
            info.EnvironmentVariables["AUDIOSWITCHER_DEVICES"] = devicesFile;
            info.EnvironmentVariables["XDG_DATA_HOME"] = Path.Combine(folder, "data");

            using (Process p = Process.Start(info))
            {
                // Both pipes are read to the end before waiting, so a full pipe cannot stall the
                // child process.
                string output = p.StandardOutput.ReadToEnd() + p.StandardError.ReadToEnd();
                Assert.True(p.WaitForExit(60000));
                Assert.True(p.ExitCode == 0, output);
            }

            // "MICRO" in upper case still matches Microphone, and only its mute field changes.
            Assert.Equal("Microphone|USB Audio Device|Capture|Default|Muted", DeviceLine("Microphone"));
            Assert.EndsWith("|Unmuted", DeviceLine("Line In"));
            Assert.Contains(File.ReadAllLines(LogFile), l => l.EndsWith(" - found target device, awaiting MuteAsync with True."));
        }
    }
}
