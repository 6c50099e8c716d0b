// Stand-in for the PrimS.Telnet client (PrimS.Telnet.Client), over the framework's TcpClient: it
// connects when made, answers the server's option offers by refusing them, logs in by answering
// the name and password prompts, and writes raw bytes.
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.Net.Sockets;
using System.Text;
using System.Threading;

namespace PrimS.Telnet
{
    public class Client : IDisposable
    {
        private const byte IAC = 255, DONT = 254, DO = 253, WONT = 252, WILL = 251, SB = 250, SE = 240;

        private readonly TcpClient _tcp;
        private readonly NetworkStream _stream;
        private readonly CancellationToken _token;

        /// <summary>Connects to the host and port; throws when the connection can't be made.</summary>
        public Client(string hostName, int port, CancellationToken token)
        {
            _token = token;
            _tcp = new TcpClient();
            _tcp.Connect(hostName, port);
            _stream = _tcp.GetStream();
        }

        public bool IsConnected => _tcp.Connected;

        /// <summary>
        /// Answers the server's first prompt (one ending in ':') with the user name and the next with
        /// the password, each followed by lineFeed, then waits for the terminator. Every line
        /// received is added to lines. True when the terminator came within timeoutMs.
        /// </summary>
        public bool TryLogin(string userName, string password, int timeoutMs, List<string> lines, string terminator, string lineFeed)
        {
            var clock = Stopwatch.StartNew();
            var text = new StringBuilder();
            try
            {
                foreach (string answer in new[] { userName, password })
                {
                    if (!ReadUntil(text, t => t.TrimEnd().EndsWith(":"), clock, timeoutMs, lines)) return false;
                    text.Clear();
                    WriteRawBytes(Encoding.ASCII.GetBytes(answer + lineFeed));
                }
                return ReadUntil(text, t => t.Contains(terminator), clock, timeoutMs, lines);
            }
            catch (IOException)
            {
                return false;
            }
        }

        public void WriteRawBytes(byte[] data) => _stream.Write(data, 0, data.Length);

        public void Dispose()
        {
            _stream.Dispose();
            _tcp.Close();
        }

        /// <summary>Reads text (options refused, not kept) until done says so or the time is up.</summary>
        private bool ReadUntil(StringBuilder text, Func<string, bool> done, Stopwatch clock, int timeoutMs, List<string> lines)
        {
            var buffer = new byte[1024];
            while (!done(text.ToString()))
            {
                if (_token.IsCancellationRequested || clock.ElapsedMilliseconds >= timeoutMs) return false;
                if (!_stream.DataAvailable)
                {
                    Thread.Sleep(10);
                    continue;
                }
                int n = _stream.Read(buffer, 0, buffer.Length);
                if (n == 0) return false;
                int lineStart = text.Length;
                for (int i = 0; i < n; i++)
                {
                    if (buffer[i] != IAC) { text.Append((char)buffer[i]); continue; }
                    if (++i >= n) break;
                    byte verb = buffer[i];
                    if ((verb == DO || verb == WILL) && i + 1 < n)
                        WriteRawBytes(new[] { IAC, verb == DO ? WONT : DONT, buffer[++i] });
                    else if (verb == DONT || verb == WONT) i++;
                    else if (verb == SB)
                    {
                        while (i + 1 < n && !(buffer[i] == IAC && buffer[i + 1] == SE)) i++;
                        i++;
                    }
                    else if (verb == IAC) text.Append((char)IAC);
                }
                lines?.AddRange(text.ToString(lineStart, text.Length - lineStart)
                    .Split(new[] { '\r', '\n' }, StringSplitOptions.RemoveEmptyEntries));
            }
            return true;
        }
    }
}
