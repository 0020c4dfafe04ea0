/*
 * Tests EmailCreator against a minimal SMTP peer on the loopback address. Each peer listens on an
 * OS-chosen port, serves one connection on a background task, and records every command line and
 * the DATA body. Each test sends through EmailCreator and then waits on the peer's Served task
 * before inspecting what it recorded. The tests cover a full send with an attachment, a refused
 * recipient, and SendTest with settings that are null or supplied in OnBeforeSend.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Net;
using System.Net.Mail;
using System.Net.Sockets;
using System.Text;
using System.Threading.Tasks;
using DORMERIX.Email;
using GPI.Email;
using Xunit;

namespace CSTests.DORMERIX
{
    public class EmailCreatorTests
    {
        /// <summary>A one-connection SMTP peer on 127.0.0.1 that records the commands and the message data.</summary>
        class SmtpPeer
        {
            readonly TcpListener _listener = new TcpListener(IPAddress.Loopback, 0);
            public readonly List<string> Commands = new List<string>();
            public string Data = "";
            public string RcptReply = "250 OK";
            public Task Served;
            public int Port { get { return ((IPEndPoint)_listener.LocalEndpoint).Port; } }

            public SmtpPeer()
            {
                _listener.Start();
                // Serving starts as soon as the peer is built, so the port is ready before the
                // test connects. Commands and Data are filled on that task, so tests wait on
                // Served before reading them.
                Served = Task.Run(() => Serve());
            }

            void Serve()
            {
                using (TcpClient c = _listener.AcceptTcpClient())
                using (NetworkStream ns = c.GetStream())
                using (var r = new StreamReader(ns, Encoding.ASCII))
                using (var w = new StreamWriter(ns, Encoding.ASCII) { NewLine = "\r\n", AutoFlush = true })
                {
                    w.WriteLine("220 localhost test peer");
                    string line;
                    // Every line is recorded, including any AUTH. RCPT gets RcptReply, and every
                    // command not handled below gets "250 OK".
                    while ((line = r.ReadLine()) != null)
                    {
                        Commands.Add(line);
                        string cmd = line.Split(' ')[0].ToUpperInvariant();
                        if (cmd == "EHLO" || cmd == "HELO") w.WriteLine("250 localhost");
                        else if (cmd == "RCPT") w.WriteLine(RcptReply);
                        else if (cmd == "DATA")
                        {
                            w.WriteLine("354 go ahead");
                            var sb = new StringBuilder();
                            while ((line = r.ReadLine()) != null && line != ".") sb.Append(line).Append("\n");
                            Data = sb.ToString();
                            w.WriteLine("250 queued");
                        }
                        else if (cmd == "QUIT") { w.WriteLine("221 bye"); break; }
                        else w.WriteLine("250 OK");
                    }
                }
                // Only one client is ever accepted. Once it quits or disconnects, the port is
                // closed.
                _listener.Stop();
            }
        }

        class Settings : IEmailserverSettings
        {
            public string SMTPServer { get; set; } = "127.0.0.1";
            /// <summary>
            /// An empty user name with the default type is expected to send without authenticating,
            /// as the AUTH check below relies on.
            /// </summary>
            public string SMTPUserName { get; set; } = "";
            public string DecryptedPassword { get; set; } = "";
            public int SMPTPort { get; set; }
            public SMPTType SMPType { get; set; } = SMPTType.DefaultSMPT;
            public string AddressFrom { get; set; } = "venue@example.com";
            public bool WithIdAnd_SSL { get; set; }
        }

        class TextAttachment : IAttachmentCreator
        {
            public string Name { get { return "calls.csv"; } }
            public Attachment CreateAttachment()
            {
                return new Attachment(new MemoryStream(Encoding.ASCII.GetBytes("zone,calls\nBar,3\n")), Name, "text/csv");
            }
        }

        class User : IEmailUser
        {
            public string EmailAddress { get { return "manager@example.com"; } }
        }

        [Fact]
        public void Send_delivers_the_message_with_its_attachment_to_the_SMTP_server()
        {
            var peer = new SmtpPeer();
            IEmailCreator ec = new EmailCreator(new Settings { SMPTPort = peer.Port });
            var m = new EmailCreator.Message { Subject = "Daily report", Body = "See attached." };
            m.AddDestination(new User());
            m.AddAttachment(new TextAttachment());
            string serr = "";

            // Passing serr as the assertion message shows the sender's error text if the send
            // fails.
            Assert.True(ec.Send(m, ref serr), serr);
            Assert.True(peer.Served.Wait(10000));
            Assert.Equal("", serr);
            Assert.True(m.MessageSent);
            Assert.Contains(peer.Commands, c => c.StartsWith("MAIL FROM:<venue@example.com>", StringComparison.OrdinalIgnoreCase));
            Assert.Contains(peer.Commands, c => c.StartsWith("RCPT TO:<manager@example.com>", StringComparison.OrdinalIgnoreCase));
            Assert.DoesNotContain(peer.Commands, c => c.StartsWith("AUTH", StringComparison.OrdinalIgnoreCase));
            Assert.Contains("Subject: Daily report", peer.Data);
            Assert.Contains("calls.csv", peer.Data);
            // Matching the attachment's base64 form shows the CSV bytes went out as an encoded
            // part and not just as a file name.
            Assert.Contains(Convert.ToBase64String(Encoding.ASCII.GetBytes("zone,calls\nBar,3\n")), peer.Data.Replace("\n", ""));
        }

        [Fact]
        public void A_refused_recipient_comes_back_in_serr_and_the_message_stays_unsent()
        {
            // A 550 reply to RCPT makes SendEmail return false, put the error in serr and leave
            // MessageSent false.
            var peer = new SmtpPeer { RcptReply = "550 no such user" };
            var ec = new EmailCreator(new Settings { SMPTPort = peer.Port });
            var m = new EmailCreator.Message { Subject = "s", Body = "b" };
            m.AddDestination("nobody@example.com");
            string serr = "";

            Assert.False(ec.SendEmail(m, ref serr));
            Assert.NotEqual("", serr);
            Assert.False(m.MessageSent);
        }

        class RefreshingCreator : EmailCreator
        {
            readonly IEmailserverSettings _fresh;
            /// <summary>
            /// The base settings are null. OnBeforeSend supplies the real ones just before sending,
            /// which is what lets this SendTest go where the plain null-settings creator fails.
            /// </summary>
            public RefreshingCreator(IEmailserverSettings fresh) : base(null) { _fresh = fresh; }
            protected override void OnBeforeSend() { SetSettings(_fresh); }
        }

        [Fact]
        public void Settings_missing_or_set_in_OnBeforeSend_decide_whether_a_test_mail_goes()
        {
            string serr = "";
            // With null settings, SendTest fails with this message before any connection is made,
            // so no peer is needed.
            Assert.False(new EmailCreator(null).SendTest("Venue", "a@example.com", ref serr));
            Assert.Equal("No email server settings", serr);

            var peer = new SmtpPeer();
            serr = "";
            Assert.True(new RefreshingCreator(new Settings { SMPTPort = peer.Port }).SendTest("Venue", "a@example.com", ref serr, "", "footer"), serr);
            Assert.True(peer.Served.Wait(10000));
            Assert.Contains("Subject: Test email from Venue", peer.Data);
            Assert.Contains("footer", peer.Data);
        }
    }
}
