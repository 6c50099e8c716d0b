// Part of the stand-in for the Microsoft Comm Control (AxMSCommLib): Mono's SerialPort can't open a
// pseudo-terminal (it always sets the DTR line, which a pseudo-terminal lacks), so on Linux such a
// device is opened through the C library instead, in raw mode, without blocking.
using System;
using System.Runtime.InteropServices;

namespace AxMSCommLib
{
    internal sealed class UnixTerminal : IDisposable
    {
        private const int O_RDWR = 2, O_NOCTTY = 0x100, O_NONBLOCK = 0x800, TCSANOW = 0;

        [DllImport("libc", SetLastError = true)] private static extern int open(string path, int flags);
        [DllImport("libc", SetLastError = true)] private static extern IntPtr read(int fd, byte[] buffer, IntPtr count);
        [DllImport("libc", SetLastError = true)] private static extern IntPtr write(int fd, byte[] buffer, IntPtr count);
        [DllImport("libc")] private static extern int close(int fd);
        [DllImport("libc")] private static extern int tcgetattr(int fd, byte[] termios);
        [DllImport("libc")] private static extern void cfmakeraw(byte[] termios);
        [DllImport("libc")] private static extern int tcsetattr(int fd, int when, byte[] termios);

        private int _fd;

        private UnixTerminal(int fd) { _fd = fd; }

        /// <summary>The opened terminal, or null where the device can't be opened or is no terminal.</summary>
        public static UnixTerminal TryOpen(string path)
        {
            if (Environment.OSVersion.Platform != PlatformID.Unix) return null;
            int fd = open(path, O_RDWR | O_NOCTTY | O_NONBLOCK);
            if (fd < 0) return null;
            var termios = new byte[256];    // larger than the C library's struct termios
            if (tcgetattr(fd, termios) != 0) { close(fd); return null; }
            cfmakeraw(termios);
            tcsetattr(fd, TCSANOW, termios);
            return new UnixTerminal(fd);
        }

        /// <summary>Reads what is waiting; 0 when nothing is.</summary>
        public int Read(byte[] buffer)
        {
            long n = (long)read(_fd, buffer, (IntPtr)buffer.Length);
            return n > 0 ? (int)n : 0;
        }

        public void Write(byte[] data)
        {
            int done = 0;
            while (done < data.Length)
            {
                byte[] rest = new byte[data.Length - done];
                Array.Copy(data, done, rest, 0, rest.Length);
                long n = (long)write(_fd, rest, (IntPtr)rest.Length);
                if (n > 0) done += (int)n;
                else if (Marshal.GetLastWin32Error() == 11) System.Threading.Thread.Sleep(10); // EAGAIN: full
                else throw new System.IO.IOException("Write failed on the terminal");
            }
        }

        public void Dispose()
        {
            if (_fd >= 0) close(_fd);
            _fd = -1;
        }
    }
}
