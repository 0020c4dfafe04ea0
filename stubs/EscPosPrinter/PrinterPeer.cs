// Stand-in for an ESC/POS ticket printer reached over TCP (the device is not to be had here).
// It listens on 127.0.0.1, answers each real-time status request (DLE EOT n) with one status byte
// and keeps the other bytes of each connection as one printed ticket.
using System;
using System.Collections.Generic;
using System.IO;
using System.Net;
using System.Net.Sockets;
using System.Threading;

namespace EscPosPrinter
{
    public class PrinterPeer : IDisposable
    {
        private readonly TcpListener _listener = new TcpListener(IPAddress.Loopback, 0);
        private readonly List<byte[]> _tickets = new List<byte[]>();

        /// <summary>The byte answered to every status request; 0x12 is online with no error and paper in.</summary>
        public byte Status { get; set; } = 0x12;
        public int Port { get; }

        public PrinterPeer()
        {
            _listener.Start();
            Port = ((IPEndPoint)_listener.LocalEndpoint).Port;
            new Thread(Accept) { IsBackground = true }.Start();
        }

        /// <summary>The tickets printed so far, each the non-status bytes of one connection.</summary>
        public List<byte[]> Tickets { get { lock (_tickets) return new List<byte[]>(_tickets); } }

        private void Accept()
        {
            try
            {
                while (true)
                {
                    var c = _listener.AcceptTcpClient();
                    new Thread(() => Serve(c)) { IsBackground = true }.Start();
                }
            }
            catch (Exception) { }
        }

        private void Serve(TcpClient c)
        {
            var ticket = new MemoryStream();
            try
            {
                using (c)
                {
                    var s = c.GetStream();
                    var pending = new List<byte>();
                    var buf = new byte[4096];
                    int n;
                    while ((n = s.Read(buf, 0, buf.Length)) > 0)
                    {
                        for (int i = 0; i < n; i++) pending.Add(buf[i]);
                        // DLE EOT n asks for one status byte; a partial request waits for more bytes.
                        while (pending.Count > 0)
                        {
                            if (pending[0] == 0x10 && pending.Count > 1 && pending[1] == 0x04)
                            {
                                if (pending.Count < 3) break;
                                pending.RemoveRange(0, 3);
                                s.WriteByte(Status);
                            }
                            else if (pending[0] == 0x10 && pending.Count == 1) break;
                            else { ticket.WriteByte(pending[0]); pending.RemoveAt(0); }
                        }
                    }
                }
            }
            catch (IOException) { }
            if (ticket.Length > 0) lock (_tickets) _tickets.Add(ticket.ToArray());
        }

        public void Dispose() => _listener.Stop();
    }
}
