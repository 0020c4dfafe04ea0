// Stand-in for the GSM SMS gateway that 034_YeaStarConnection talks to; the device cannot be had
// here. A TCP peer on 127.0.0.1 that speaks the manager protocol the client uses: it greets with the
// manager banner, checks "Action: login" against its user and secret, answers "gsm show spans" /
// "gsm show span N" with its span status, and takes "gsm send sms <port> <number> "<text>" <id>",
// recording the message and reporting it sent with an UpdateSMS event; Push() writes an incoming SMS event.
// Actions are blocks of "Name: value" lines ended by a blank line. Drop() closes every connection, as a
// gateway restart would.
using System;
using System.Collections.Generic;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Threading;

namespace SmsGateway
{
    public sealed class SentSms
    {
        public int Port;
        public string Number;
        public string Text;
        public string Id;
    }

    public sealed class GatewayPeer : IDisposable
    {
        private readonly TcpListener _listener;
        private readonly List<TcpClient> _clients = new List<TcpClient>();
        private readonly string _user;
        private readonly string _secret;
        private readonly int _span;
        private volatile bool _closed;

        public readonly List<SentSms> Sent = new List<SentSms>();
        public int Logins;
        public int FailedLogins;
        public int SpanQueries;

        public GatewayPeer(string user, string secret, int span)
        {
            _user = user;
            _secret = secret;
            _span = span;
            _listener = new TcpListener(IPAddress.Loopback, 0);
            _listener.Start();
            new Thread(AcceptLoop) { IsBackground = true }.Start();
        }

        public int Port { get { return ((IPEndPoint)_listener.LocalEndpoint).Port; } }

        private void AcceptLoop()
        {
            while (!_closed)
            {
                TcpClient c;
                try { c = _listener.AcceptTcpClient(); }
                catch (Exception) { return; }
                lock (_clients) _clients.Add(c);
                new Thread(() => Serve(c)) { IsBackground = true }.Start();
            }
        }

        private void Serve(TcpClient c)
        {
            bool loggedIn = false;
            var pending = new StringBuilder();
            var buff = new byte[4096];
            try
            {
                NetworkStream s = c.GetStream();
                Write(s, "Asterisk Call Manager/1.1\r\n");
                while (true)
                {
                    int n = s.Read(buff, 0, buff.Length);
                    if (n <= 0) break;
                    pending.Append(Encoding.ASCII.GetString(buff, 0, n).Replace("\r", ""));
                    string text = pending.ToString();
                    int end;
                    while ((end = text.IndexOf("\n\n", StringComparison.Ordinal)) >= 0)
                    {
                        Handle(s, text.Substring(0, end), ref loggedIn);
                        text = text.Substring(end + 2);
                    }
                    pending.Clear().Append(text);
                }
            }
            catch (Exception) { }
            finally
            {
                lock (_clients) _clients.Remove(c);
                c.Close();
            }
        }

        private void Handle(NetworkStream s, string block, ref bool loggedIn)
        {
            var fields = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);
            foreach (string line in block.Split('\n'))
            {
                int i = line.IndexOf(':');
                if (i > 0 && !fields.ContainsKey(line.Substring(0, i).Trim()))
                    fields[line.Substring(0, i).Trim()] = line.Substring(i + 1).Trim();
            }
            string action;
            fields.TryGetValue("Action", out action);
            if (string.Equals(action, "login", StringComparison.OrdinalIgnoreCase))
            {
                string u, p;
                fields.TryGetValue("Username", out u);
                fields.TryGetValue("Secret", out p);
                loggedIn = u == _user && p == _secret;
                if (loggedIn)
                {
                    Interlocked.Increment(ref Logins);
                    Write(s, "Response: Success\r\nMessage: Authentication accepted\r\n\r\n");
                }
                else
                {
                    Interlocked.Increment(ref FailedLogins);
                    Write(s, "Response: Error\r\nMessage: Authentication failed\r\n\r\n");
                }
                return;
            }
            // Actions other than login and smscommand get no reply in this stub, while Asterisk's
            // manager answers an unknown action with an error response; no reply here carries the
            // ActionID the client sent, which the manager echoes.
            if (!string.Equals(action, "smscommand", StringComparison.OrdinalIgnoreCase)) return;
            if (!loggedIn)
            {
                Write(s, "Response: Error\r\nMessage: Permission denied\r\n\r\n");
                return;
            }
            string command;
            fields.TryGetValue("command", out command);
            command = command ?? "";
            // Every span query, whatever span number it names, gets the same single line about the
            // span passed to the constructor, always up and active.
            if (command.StartsWith("gsm show span", StringComparison.OrdinalIgnoreCase))
            {
                Interlocked.Increment(ref SpanQueries);
                Write(s, "Response: Follows\r\nPrivilege: Command\r\nGSM span " + _span +
                         ": Power on, Provisioned, Up, Active\r\n--END COMMAND--\r\n\r\n");
                return;
            }
            if (command.StartsWith("gsm send sms ", StringComparison.OrdinalIgnoreCase))
            {
                // gsm send sms <port> <number> "<url-encoded text>" <id>
                string rest = command.Substring("gsm send sms ".Length);
                int q1 = rest.IndexOf('"'), q2 = rest.LastIndexOf('"');
                string[] head = rest.Substring(0, q1 < 0 ? rest.Length : q1).Trim().Split(' ');
                var sms = new SentSms
                {
                    Port = int.Parse(head[0]),
                    Number = head.Length > 1 ? head[1] : "",
                    Text = q2 > q1 ? Uri.UnescapeDataString(rest.Substring(q1 + 1, q2 - q1 - 1).Replace('+', ' ')) : "",
                    Id = q2 >= 0 ? rest.Substring(q2 + 1).Trim() : ""
                };
                lock (Sent) Sent.Add(sms);
                Write(s, "Response: Follows\r\nPrivilege: Command\r\n--END COMMAND--\r\n\r\n");
                // The sent report is immediate and fixed: Status is 1 only when the port given
                // equals the constructor's span, else 0, and Smsc is always +0.
                Write(s, "Event: UpdateSMS\r\nPrivilege: all,smscommand\r\nID: " + sms.Id +
                         "\r\nSmsc: +0\r\nStatus: " + (sms.Port == _span ? "1" : "0") + "\r\n--END SMS EVENT--\r\n\r\n");
                return;
            }
            Write(s, "Response: Error\r\nMessage: Unknown command\r\n\r\n");
        }

        private static void Write(NetworkStream s, string text)
        {
            byte[] b = Encoding.ASCII.GetBytes(text);
            s.Write(b, 0, b.Length);
        }

        /// <summary>Writes a block to every open connection, as the gateway does when an SMS comes in.</summary>
        public void Push(string text)
        {
            lock (_clients)
                foreach (var c in _clients) Write(c.GetStream(), text);
        }

        /// <summary>Closes every open connection; the peer keeps listening.</summary>
        public void Drop()
        {
            lock (_clients)
            {
                foreach (var c in _clients) c.Close();
                _clients.Clear();
            }
        }

        public void Dispose()
        {
            _closed = true;
            _listener.Stop();
            Drop();
        }
    }
}
