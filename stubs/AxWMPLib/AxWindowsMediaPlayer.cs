// Stand-in for the Windows Media Player ActiveX control (AxWMPLib.AxWindowsMediaPlayer). ActiveX
// can't be hosted on Mono, so this is a plain control: it opens the file set as its URL, reports
// the length from its WAV header, and keeps position, rate, volume, balance, mute and play state as
// the code sets them; media played to its end stops there and goes back to its start, as the control
// does. It renders no sound and no picture.
using System;
using System.ComponentModel;
using System.Windows.Forms;
using MediaStandIn;
using WMPLib;

namespace AxWMPLib
{
    public class AxWindowsMediaPlayer : Control, ISupportInitialize
    {
        private readonly MediaClock _clock = new MediaClock();
        private readonly Controls _controls;
        private readonly Settings _settings = new Settings();
        private Media _media;
        private WMPPlayState _state = WMPPlayState.wmppsUndefined;

        public AxWindowsMediaPlayer()
        {
            _controls = new Controls(this);
            _settings.Clock = _clock;
        }

        /// <summary>The designer's saved control state; kept, nothing is read from it.</summary>
        public AxHost.State OcxState { get; set; }

        public void BeginInit() { }
        public void EndInit() { }

        public IWMPControls Ctlcontrols => _controls;
        public IWMPSettings settings => _settings;

        /// <summary>The open media, or Nothing when no URL is set.</summary>
        public IWMPMedia currentMedia => _media;

        /// <summary>Setting it opens the file, and starts it when settings.autoStart is on.</summary>
        public string URL
        {
            get => _clock.File;
            set
            {
                _clock.Open(value);
                _media = _clock.File.Length == 0 ? null : new Media(_clock.Duration);
                _state = _media == null ? WMPPlayState.wmppsUndefined : WMPPlayState.wmppsReady;
                if (_media != null && _settings.autoStart) _controls.play();
            }
        }

        public WMPPlayState playState
        {
            get
            {
                Settle();
                return _state;
            }
        }

        /// <summary>
        /// Media that has played to its end has stopped, and its position is back at the start,
        /// whether or not anything looked at the player meanwhile.
        /// </summary>
        private void Settle()
        {
            if (_state != WMPPlayState.wmppsPlaying || !_clock.Ended) return;
            _clock.Stop();
            _state = WMPPlayState.wmppsStopped;
        }

        private sealed class Controls : IWMPControls
        {
            private readonly AxWindowsMediaPlayer _player;
            public Controls(AxWindowsMediaPlayer player) { _player = player; }

            public double currentPosition
            {
                get { _player.Settle(); return _player._clock.Position; }
                set { _player.Settle(); _player._clock.Position = value; }
            }

            public void play()
            {
                if (_player._media == null) return;
                _player.Settle();
                _player._clock.Start();
                _player._state = WMPPlayState.wmppsPlaying;
            }

            public void pause()
            {
                if (_player._media == null) return;
                _player.Settle();
                _player._clock.Pause();
                _player._state = WMPPlayState.wmppsPaused;
            }
        }

        private sealed class Settings : IWMPSettings
        {
            private double _rate = 1.0;
            internal MediaClock Clock;
            public bool autoStart { get; set; } = true;
            public int balance { get; set; }
            public bool mute { get; set; }
            public int volume { get; set; } = 50;
            public double rate
            {
                get => _rate;
                set { _rate = value; if (Clock != null) Clock.Rate = value; }
            }
        }

        private sealed class Media : IWMPMedia
        {
            public Media(double duration) { this.duration = duration; }
            public double duration { get; }
        }
    }
}
