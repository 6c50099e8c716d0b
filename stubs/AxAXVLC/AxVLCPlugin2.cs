// Stand-in for the VideoLAN VLC ActiveX plug-in v2 (AxAXVLC.AxVLCPlugin2). ActiveX can't be hosted
// on Mono, so this is a plain control: its playlist holds the media locations added to it, playing
// an item opens that file and reports its length from the WAV header, and position, time, rate,
// volume, mute and play state are kept as the code sets them. It renders no sound or picture.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.IO;
using System.Windows.Forms;
using MediaStandIn;

namespace AxAXVLC
{
    public class AxVLCPlugin2 : Control, ISupportInitialize
    {
        private readonly MediaClock _clock = new MediaClock();
        private readonly VlcInput _input;

        public AxVLCPlugin2()
        {
            _input = new VlcInput(_clock);
            playlist = new VlcPlaylist(_clock);
        }

        /// <summary>The designer's saved control state; kept, nothing is read from it.</summary>
        public AxHost.State OcxState { get; set; }

        public void BeginInit() { }
        public void EndInit() { }

        /// <summary>0 to 200; 100 is the media's own level.</summary>
        public int Volume { get; set; } = 100;

        public VlcAudio audio { get; } = new VlcAudio();

        public VlcPlaylist playlist { get; }

        /// <summary>The playing (or paused) media, or Nothing when none is open.</summary>
        public VlcInput input => _clock.File.Length == 0 ? null : _input;
    }

    public class VlcAudio
    {
        public bool mute { get; set; }
    }

    public class VlcInput
    {
        private readonly MediaClock _clock;
        internal VlcInput(MediaClock clock) { _clock = clock; }

        /// <summary>Where play stands, as a fraction of the length (0 to 1).</summary>
        public double Position
        {
            get => _clock.Duration > 0 ? _clock.Position / _clock.Duration : 0;
            set => _clock.Position = value * _clock.Duration;
        }

        /// <summary>Where play stands, in milliseconds.</summary>
        public double Time
        {
            get => _clock.Position * 1000;
            set => _clock.Position = value / 1000;
        }

        /// <summary>The media's length, in milliseconds.</summary>
        public double length => _clock.Duration * 1000;

        public double rate
        {
            get => _clock.Rate;
            set => _clock.Rate = value;
        }
    }

    public class VlcPlaylist
    {
        private readonly MediaClock _clock;
        internal VlcPlaylist(MediaClock clock)
        {
            _clock = clock;
            items = new VlcPlaylistItems();
        }

        public VlcPlaylistItems items { get; }

        /// <summary>Adds a media location (a file path or file:/// URL) and returns its id.</summary>
        public int add(string mrl)
        {
            items.Locations.Add(mrl);
            return items.Locations.Count - 1;
        }

        /// <summary>Opens the item's file and plays it from the start.</summary>
        public void playItem(int id)
        {
            if (id < 0 || id >= items.Locations.Count) return;
            _clock.Open(PathOf(items.Locations[id]));
            _clock.Start();
        }

        public void togglePause()
        {
            if (_clock.Running) _clock.Pause(); else _clock.Start();
        }

        public bool isPlaying => _clock.Running && !_clock.Ended;

        private static string PathOf(string mrl)
        {
            const string scheme = "file:///";
            if (!mrl.StartsWith(scheme, StringComparison.OrdinalIgnoreCase)) return mrl;
            string path = mrl.Substring(scheme.Length);
            return Path.IsPathRooted(path) || Path.DirectorySeparatorChar == '\\' ? path : "/" + path;
        }
    }

    public class VlcPlaylistItems
    {
        internal readonly List<string> Locations = new List<string>();

        public void clear() => Locations.Clear();
    }
}
