/*
 * Stand-in for AudioSwitcher.AudioApi.CoreAudio, which speaks to the Windows Core Audio devices
 * and isn't served here. It has only the members AudioHelper calls. Its devices are the lines of a
 * text file: the file that the environment variable AUDIOSWITCHER_DEVICES names, or else
 * AudioSwitcher.Devices.txt beside this assembly. Each line reads
 *   name | interface name | Capture or Playback | Default or blank | Muted or Unmuted
 * and lines starting with # are comments. Muting a device writes its new state back to its line.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Threading.Tasks;

namespace AudioSwitcher.AudioApi.CoreAudio
{
    public class CoreAudioController
    {
        internal const string DevicesVariable = "AUDIOSWITCHER_DEVICES";
        internal const string DevicesFileName = "AudioSwitcher.Devices.txt";

        private readonly string devicesFile;

        public CoreAudioController()
        {
            devicesFile = Environment.GetEnvironmentVariable(DevicesVariable);
            if (string.IsNullOrEmpty(devicesFile))
            {
                // CodeBase, not Location: a shadow-copied assembly is loaded from elsewhere.
                string assembly = new Uri(typeof(CoreAudioController).Assembly.CodeBase).LocalPath;
                devicesFile = Path.Combine(Path.GetDirectoryName(assembly), DevicesFileName);
            }
        }

        /// <summary>Every device of the list, in its order. A missing list throws FileNotFoundException.</summary>
        public IEnumerable<CoreAudioDevice> GetDevices()
        {
            if (!File.Exists(devicesFile))
                throw new FileNotFoundException("The AudioSwitcher stand-in's device list was not found.", devicesFile);
            var devices = new List<CoreAudioDevice>();
            string[] lines = File.ReadAllLines(devicesFile);
            for (int i = 0; i < lines.Length; i++)
            {
                string line = lines[i].Trim();
                if (line.Length == 0 || line.StartsWith("#"))
                    continue;
                string[] fields = line.Split('|');
                if (fields.Length != 5)
                    throw new FormatException($"{devicesFile}, line {i + 1}: expected 5 fields separated by '|': {line}");
                devices.Add(new CoreAudioDevice(this, i,
                    fields[0].Trim(), fields[1].Trim(),
                    Is(fields[2], "Capture", "Playback", i),
                    Is(fields[3], "Default", "", i)));
                Is(fields[4], "Muted", "Unmuted", i);
            }
            return devices;
        }

        private bool Is(string field, string yes, string no, int line)
        {
            field = field.Trim();
            if (string.Equals(field, yes, StringComparison.OrdinalIgnoreCase))
                return true;
            if (string.Equals(field, no, StringComparison.OrdinalIgnoreCase))
                return false;
            throw new FormatException($"{devicesFile}, line {line + 1}: '{field}' is neither '{yes}' nor '{no}'.");
        }

        /// <summary>Writes a device's mute state into its line of the list.</summary>
        internal void WriteMuted(int line, bool muted)
        {
            lock (this)
            {
                string[] lines = File.ReadAllLines(devicesFile);
                string[] fields = lines[line].Split('|');
                fields[4] = muted ? "Muted" : "Unmuted";
                lines[line] = string.Join("|", fields);
                File.WriteAllLines(devicesFile, lines);
            }
        }
    }

    public class CoreAudioDevice
    {
        private readonly CoreAudioController controller;
        private readonly int line;
        private readonly string interfaceName;
        private readonly bool isDefault;

        internal CoreAudioDevice(CoreAudioController controller, int line, string name, string interfaceName,
            bool isCapture, bool isDefault)
        {
            this.controller = controller;
            this.line = line;
            Name = name;
            this.interfaceName = interfaceName;
            IsCaptureDevice = isCapture;
            this.isDefault = isDefault;
        }

        /// <summary>The device's own name, such as "Microphone".</summary>
        public string Name { get; }

        /// <summary>The name with its interface, such as "Microphone (USB Audio Device)".</summary>
        public string FullName
        {
            get { return interfaceName.Length == 0 ? Name : $"{Name} ({interfaceName})"; }
        }

        public bool IsCaptureDevice { get; }

        public bool IsPlaybackDevice
        {
            get { return !IsCaptureDevice; }
        }

        public bool IsDefaultDevice
        {
            get { return isDefault; }
        }

        /// <summary>Mutes or unmutes the device; the task gives the new mute state.</summary>
        public Task<bool> MuteAsync(bool mute)
        {
            controller.WriteMuted(line, mute);
            return Task.FromResult(mute);
        }
    }
}
