// Stand-in helper shared by the media player stand-ins (Windows Media Player and the VLC plug-in;
// AxAXVLC links this file): it reads a media file's length from its WAV header and keeps the play
// position the way a player's clock would, without rendering any sound.
using System;
using System.Diagnostics;
using System.IO;

namespace MediaStandIn
{
    internal sealed class MediaClock
    {
        private readonly Stopwatch _watch = new Stopwatch();
        private double _startPosition;
        private double _rate = 1.0;

        /// <summary>The open file, or "" when none is open.</summary>
        public string File { get; private set; } = "";

        /// <summary>The length in seconds read from the file's WAV header; 0 when it has none.</summary>
        public double Duration { get; private set; }

        public bool Running => _watch.IsRunning;

        private bool _ended;

        /// <summary>True once a run has reached the end of the media.</summary>
        public bool Ended
        {
            get { double unused = Position; return _ended; }
            private set => _ended = value;
        }

        /// <summary>Opens the file: reads its length and puts the position at its start, stopped.</summary>
        public void Open(string file)
        {
            Stop();
            File = file ?? "";
            Duration = File.Length > 0 ? WaveSeconds(File) : 0;
            _startPosition = 0;
            Ended = false;
        }

        public void Close() => Open("");

        public double Rate
        {
            get => _rate;
            set { double p = Position; _rate = value; Restart(p); }
        }

        /// <summary>Seconds from the start; it advances at the rate while running and stops at the end.</summary>
        public double Position
        {
            get
            {
                double p = _startPosition + _watch.Elapsed.TotalSeconds * _rate;
                if (Duration > 0 && p >= Duration)
                {
                    _watch.Reset();
                    _startPosition = Duration;
                    _ended = true;
                    return Duration;
                }
                return p < 0 ? 0 : p;
            }
            set
            {
                double p = value < 0 ? 0 : value;
                if (Duration > 0 && p > Duration) p = Duration;
                Ended = false;
                Restart(p);
            }
        }

        public void Start()
        {
            if (File.Length == 0 || _watch.IsRunning) return;
            if (_ended || (Duration > 0 && _startPosition >= Duration)) _startPosition = 0;
            Ended = false;
            _watch.Restart();
        }

        /// <summary>Stops the clock and keeps the position.</summary>
        public void Pause()
        {
            double p = Position;
            _watch.Reset();
            _startPosition = p;
        }

        public void Stop()
        {
            _watch.Reset();
            _startPosition = 0;
        }

        private void Restart(double position)
        {
            bool running = _watch.IsRunning;
            _watch.Reset();
            _startPosition = position;
            if (running) _watch.Start();
        }

        private static string Id(BinaryReader reader) => System.Text.Encoding.ASCII.GetString(reader.ReadBytes(4));

        /// <summary>
        /// The length of a RIFF/WAVE file: the "data" chunk's size over the "fmt " chunk's average
        /// bytes per second. 0 for a file that is missing, unreadable or not a WAV file.
        /// </summary>
        public static double WaveSeconds(string file)
        {
            try
            {
                using (var reader = new BinaryReader(new FileStream(file, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)))
                {
                    if (Id(reader) != "RIFF") return 0;
                    reader.ReadUInt32();
                    if (Id(reader) != "WAVE") return 0;
                    uint bytesPerSecond = 0;
                    while (reader.BaseStream.Position + 8 <= reader.BaseStream.Length)
                    {
                        string id = Id(reader);
                        long size = reader.ReadUInt32();
                        long next = reader.BaseStream.Position + size + (size & 1);
                        if (id == "fmt " && size >= 12)
                        {
                            reader.ReadUInt16();               // format tag
                            reader.ReadUInt16();               // channels
                            reader.ReadUInt32();               // samples per second
                            bytesPerSecond = reader.ReadUInt32();
                        }
                        else if (id == "data")
                        {
                            // A header written before recording ended may claim more than the file holds.
                            long available = reader.BaseStream.Length - reader.BaseStream.Position;
                            if (size > available) size = available;
                            return bytesPerSecond == 0 ? 0 : (double)size / bytesPerSecond;
                        }
                        reader.BaseStream.Position = next;
                    }
                }
            }
            catch (IOException) { }
            catch (UnauthorizedAccessException) { }
            catch (ArgumentException) { }
            catch (NotSupportedException) { }
            return 0;
        }
    }
}
