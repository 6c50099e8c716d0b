// Stand-in for the Microsoft Comm Control (AxMSCommLib.AxMSComm), a plain control over the
// framework's System.IO.Ports.SerialPort. Port n is the device named by the environment variable
// COMn when it is set (for example COM3=/tmp/ttyV0, a pseudo-terminal made by socat), else "COMn"
// on Windows and /dev/ttyS(n-1) elsewhere. A reader thread takes in what arrives and watches the
// CTS, DSR and CD lines; OnComm is raised on the thread that opened the port, as the control does.
// A pseudo-terminal, which Mono's SerialPort can't open, is opened as a UnixTerminal; it has no
// lines and ignores Settings.
using System;
using System.ComponentModel;
using System.IO;
using System.IO.Ports;
using System.Text;
using System.Threading;
using System.Windows.Forms;
using MSCommLib;

namespace AxMSCommLib
{
    public class AxMSComm : Control, ISupportInitialize
    {
        private static readonly Encoding Bytes = Encoding.GetEncoding(1252); // one char per byte, in the ANSI code page that Asc and Chr use

        private readonly SerialPort _port = new SerialPort();
        private readonly StringBuilder _received = new StringBuilder();
        private UnixTerminal _tty;
        private Thread _reader;
        private volatile bool _reading;
        private SynchronizationContext _context;
        private bool _cts, _dsr, _cd;

        public event EventHandler OnComm;

        /// <summary>The designer's saved control state; kept, nothing is read from it.</summary>
        public AxHost.State OcxState { get; set; }

        public void BeginInit() { }
        public void EndInit() { }

        public short CommPort { get; set; } = 1;

        /// <summary>"baud,parity,data bits,stop bits", for example "9600,N,8,1".</summary>
        public string Settings
        {
            get => _port.BaudRate + "," + "NOEMS"[(int)_port.Parity] + "," + _port.DataBits + "," +
                   (_port.StopBits == StopBits.OnePointFive ? "1.5" : ((int)_port.StopBits).ToString());
            set
            {
                string[] part = value.Split(',');
                _port.BaudRate = int.Parse(part[0].Trim());
                _port.Parity = (Parity)"NOEMS".IndexOf(char.ToUpperInvariant(part[1].Trim()[0]));
                _port.DataBits = int.Parse(part[2].Trim());
                string stop = part[3].Trim();
                _port.StopBits = stop == "1.5" ? StopBits.OnePointFive : stop == "2" ? StopBits.Two : StopBits.One;
            }
        }

        public HandshakeConstants Handshaking
        {
            get => (HandshakeConstants)_port.Handshake;
            set => _port.Handshake = (Handshake)value;
        }

        public bool DTREnable
        {
            get => _port.DtrEnable;
            set => _port.DtrEnable = value;
        }

        /// <summary>How many characters a read of Input takes; 0 takes all that is waiting.</summary>
        public short InputLen { get; set; }

        /// <summary>How many waiting characters raise OnComm with comEvReceive; 0 raises none.</summary>
        public short RThreshold { get; set; }

        /// <summary>The event that OnComm is reporting.</summary>
        public short CommEvent { get; private set; }

        public bool PortOpen
        {
            get => _port.IsOpen || _tty != null;
            set
            {
                if (value == PortOpen) return;
                if (value) OpenPort(); else ClosePort();
            }
        }

        /// <summary>Takes the waiting characters (up to InputLen) as a string.</summary>
        public object Input
        {
            get
            {
                if (!PortOpen) throw new InvalidOperationException("Operation valid only when the port is open");
                lock (_received)
                {
                    int n = InputLen > 0 ? Math.Min(InputLen, _received.Length) : _received.Length;
                    string s = _received.ToString(0, n);
                    _received.Remove(0, n);
                    return s;
                }
            }
        }

        /// <summary>Writes a string (one byte a character) or a byte array to the port.</summary>
        public object Output
        {
            set
            {
                if (!PortOpen) throw new InvalidOperationException("Operation valid only when the port is open");
                byte[] data = value as byte[] ?? Bytes.GetBytes(Convert.ToString(value));
                if (_tty != null) _tty.Write(data); else _port.Write(data, 0, data.Length);
            }
        }

        public bool CTSHolding => Line(() => _port.CtsHolding);
        public bool DSRHolding => Line(() => _port.DsrHolding);
        public bool CDHolding => Line(() => _port.CDHolding);

        private static string PortNameOf(int port)
        {
            string named = Environment.GetEnvironmentVariable("COM" + port);
            if (!string.IsNullOrEmpty(named)) return named;
            return Path.DirectorySeparatorChar == '\\' ? "COM" + port : "/dev/ttyS" + (port - 1);
        }

        private void OpenPort()
        {
            _port.PortName = PortNameOf(CommPort);
            _port.ReadTimeout = 50;
            try
            {
                _port.Open();
            }
            catch (IOException)
            {
                _tty = UnixTerminal.TryOpen(_port.PortName);
                if (_tty == null) throw;
            }
            lock (_received) _received.Clear();
            _context = SynchronizationContext.Current;
            _cts = CTSHolding;
            _dsr = DSRHolding;
            _cd = CDHolding;
            _reading = true;
            _reader = new Thread(Read) { IsBackground = true, Name = "AxMSComm " + _port.PortName };
            _reader.Start();
        }

        private void ClosePort()
        {
            _reading = false;
            if (_reader != null && _reader != Thread.CurrentThread) _reader.Join(1000);
            _reader = null;
            if (_tty != null) _tty.Dispose(); else _port.Close();
            _tty = null;
        }

        private void Read()
        {
            var buffer = new byte[4096];
            while (_reading)
            {
                int n = 0;
                try
                {
                    if (_tty == null) n = _port.BaseStream.Read(buffer, 0, buffer.Length);
                    else if ((n = _tty.Read(buffer)) == 0) Thread.Sleep(20);
                }
                catch (TimeoutException) { }
                catch (Exception)
                {
                    if (!_reading) return;
                    Thread.Sleep(50);
                }
                if (n > 0)
                {
                    int waiting;
                    lock (_received) waiting = _received.Append(Bytes.GetString(buffer, 0, n)).Length;
                    if (RThreshold > 0 && waiting >= RThreshold) Raise(CommEventConstants.comEvReceive);
                }
                Watch(ref _cts, CTSHolding, CommEventConstants.comEvCTS);
                Watch(ref _dsr, DSRHolding, CommEventConstants.comEvDSR);
                Watch(ref _cd, CDHolding, CommEventConstants.comEvCD);
            }
        }

        private void Watch(ref bool last, bool now, CommEventConstants change)
        {
            if (now == last) return;
            last = now;
            Raise(change);
        }

        private void Raise(CommEventConstants what)
        {
            SendOrPostCallback fire = _ =>
            {
                if (!PortOpen) return;
                // Input may already have taken what an earlier notice announced.
                if (what == CommEventConstants.comEvReceive)
                    lock (_received) if (_received.Length == 0 || _received.Length < RThreshold) return;
                CommEvent = (short)what;
                OnComm?.Invoke(this, EventArgs.Empty);
            };
            if (_context != null) _context.Post(fire, null); else fire(null);
        }

        /// <summary>A line's state; false where the device (a pseudo-terminal, say) has no such line.</summary>
        private bool Line(Func<bool> read)
        {
            if (!_port.IsOpen) return false;
            try { return read(); }
            catch (IOException) { return false; }
            catch (InvalidOperationException) { return false; }
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing)
            {
                if (PortOpen) ClosePort();
                _port.Dispose();
            }
            base.Dispose(disposing);
        }
    }
}
