/*
 * Sends an IMessage over SMTP with the settings object held in _settings. The interface's Send and
 * SendTest both go through SendEmail. SendEmail first calls the virtual OnBeforeSend hook, then
 * reads the settings once and builds a MailMessage from the message's destinations, subject, body
 * and attachment creators. It picks credentials by SMPType and returns False with a reason in serr
 * when the send fails. Message is a ready-made IMessage whose lists start empty.
 */
using System;
using System.Collections.Generic;
using System.Net;
using System.Net.Mail;
using GPI.Email;

namespace DORMERIX.Email
{
    /// <summary>
    /// Sends messages over SMTP with the server settings it is given (System.Net.Mail). Derived
    /// classes may refresh the settings in OnBeforeSend, which runs before every send.
    /// </summary>
    public class EmailCreator : IEmailCreator
    {
        /// <summary>
        /// Set by the constructor or SetSettings, and readable by an override of OnBeforeSend;
        /// SendEmail reads it only after that hook has run.
        /// </summary>
        protected IEmailserverSettings _settings;

        public EmailCreator(IEmailserverSettings settings)
        {
            _settings = settings;
        }

        public void SetSettings(IEmailserverSettings settings)
        {
            _settings = settings;
        }

        /// <summary>
        /// Called at the start of every SendEmail, before _settings is read and outside the try, so
        /// an exception thrown here reaches the caller instead of serr.
        /// </summary>
        protected virtual void OnBeforeSend()
        {
        }

        /// <summary>
        /// Callers holding only IEmailCreator get exactly the SendEmail behaviour.
        /// </summary>
        bool IEmailCreator.Send(IMessage msg, ref string serr)
        {
            return SendEmail(msg, ref serr);
        }

        /// <summary>
        /// Sends msg to all its destinations with its attachments. On success MessageSent is set and
        /// True returned; otherwise serr says why and False is returned.
        /// </summary>
        public bool SendEmail(IMessage msg, ref string serr)
        {
            OnBeforeSend();
            // Read once into a local, so the check below and the send use the same settings
            // object.
            IEmailserverSettings s = _settings;
            // No server name means nothing is built and MessageSent stays False.
            if (s == null || string.IsNullOrEmpty(s.SMTPServer))
            {
                serr = "No email server settings";
                return false;
            }
            try
            {
                using (MailMessage mm = new MailMessage())
                {
                    // An empty or malformed AddressFrom throws here, and its message is returned
                    // through serr.
                    mm.From = new MailAddress(s.AddressFrom);
                    if (msg.Destinations != null)
                    {
                        foreach (string d in msg.Destinations)
                        {
                            if (!string.IsNullOrWhiteSpace(d))
                                mm.To.Add(d.Trim());
                        }
                    }
                    // Returns before any attachment is created or any connection is opened.
                    if (mm.To.Count == 0)
                    {
                        serr = "The message has no destination";
                        return false;
                    }
                    mm.Subject = msg.Subject ?? "";
                    mm.Body = msg.Body ?? "";
                    if (msg.LstAtachmentObjects != null)
                    {
                        foreach (IAttachmentCreator ac in msg.LstAtachmentObjects)
                        {
                            // Each creator builds its attachment only now, at send time, and a
                            // null result is skipped; added attachments are disposed together with
                            // mm.
                            Attachment a = ac.CreateAttachment();
                            if (a != null)
                                mm.Attachments.Add(a);
                        }
                    }
                    using (SmtpClient client = new SmtpClient(s.SMTPServer, s.SMPTPort))
                    {
                        client.DeliveryMethod = SmtpDeliveryMethod.Network;
                        // SSL follows WithIdAnd_SSL alone, whatever SMPType is.
                        client.EnableSsl = s.WithIdAnd_SSL;
                        // DefaultSMPT sends without credentials; both other types sign in with the
                        // user name and decrypted password.
                        if (s.SMPType == SMPTType.DefaultSMPT)
                        {
                            client.UseDefaultCredentials = false;
                        }
                        else
                        {
                            client.Credentials = new NetworkCredential(s.SMTPUserName, s.DecryptedPassword);
                        }
                        client.Send(mm);
                    }
                }
                // Reached only after client.Send has returned without throwing.
                msg.MessageSent = true;
                return true;
            }
            catch (Exception ex)
            {
                // Adds only the first inner exception's message to the outer one.
                serr = ex.InnerException == null ? ex.Message : ex.Message + " " + ex.InnerException.Message;
                return false;
            }
        }

        /// <summary>Sends a short test message from the site to one address.</summary>
        public bool SendTest(string sitename, string destination, ref string serr, string testmessage = "", string testfooter = "")
        {
            Message m = new Message();
            m.AddDestination(destination);
            m.Subject = "Test email from " + sitename;
            // With no text given, the body reads "This is a test email from Site."; a footer goes
            // on its own line after it.
            m.Body = (string.IsNullOrEmpty(testmessage) ? "This is a test email from " + sitename + "." : testmessage)
                + (string.IsNullOrEmpty(testfooter) ? "" : Environment.NewLine + testfooter);
            return SendEmail(m, ref serr);
        }

        /// <summary>A message to build up and send.</summary>
        public class Message : IMessage
        {
            /// <summary>
            /// The lists start empty, so the Add methods work on a new Message without further
            /// setup.
            /// </summary>
            public List<string> Destinations { get; set; } = new List<string>();
            public string Subject { get; set; } = "";
            public string Body { get; set; } = "";
            public bool MessageSent { get; set; }
            public List<IAttachmentCreator> LstAtachmentObjects { get; set; } = new List<IAttachmentCreator>();

            public void AddDestination(string address)
            {
                Destinations.Add(address);
            }

            public void AddDestination(IEmailUser user)
            {
                // The address is added as it is; a blank one is later dropped by SendEmail.
                Destinations.Add(user.EmailAddress);
            }

            public void AddAttachment(IAttachmentCreator attachment)
            {
                LstAtachmentObjects.Add(attachment);
            }
        }
    }
}
