/*
 * A caller sets the message and server properties, then calls Send once per message, optionally
 * with relay settings. Send copies the addresses, attachments and body settings into a new
 * MailMessage, chooses the host, sets SSL and credentials on one SmtpClient, and sends
 * synchronously. The port comes from EmailSmtpPort whichever host is chosen.
 */
using System.Net;
using System.Net.Mail;
using System.Text;

namespace FENRIZA.Shared.Utilities
{
    /// <summary>
    /// One message and the SMTP server it goes to. Send(tsl) sends it once, through the TLS relay named in
    /// the properties when SendEmailViaTSL is set, else through EmailSmtpServer.
    /// </summary>
    public class SendEmail
    {
        public string EmailSmtpServer { get; set; }
        /// <summary>
        /// The relay host uses this port as well, so a relay on another port needs this set.
        /// </summary>
        public int EmailSmtpPort { get; set; } = 25;
        public string EmailSmtpUsername { get; set; }
        public string EmailSmtpPassword { get; set; }
        public bool EmailSmtpSSL { get; set; }
        public MailAddress EmailFrom { get; set; }
        public MailAddressCollection EmailTo { get; set; }
        public MailAddressCollection EmailCc { get; set; }
        public MailAddressCollection EmailBcc { get; set; }
        public Attachment[] EmailAttachment { get; set; }
        public string EmailSubject { get; set; }
        public string EmailBody { get; set; }
        public Encoding EmailBodyEncoding { get; set; }
        public bool EmailBodyIsHtml { get; set; }
        public MailPriority EmailPriority { get; set; } = MailPriority.Normal;

        /// <summary>Builds and sends the message; false when there is no recipient. SMTP errors are thrown.</summary>
        public bool Send(cEmailTslProperties tEmailTslProperties)
        {
            // A message with only Cc or Bcc addresses is not built or sent.
            if (EmailTo == null || EmailTo.Count == 0)
                return false;

            // Disposing the message also disposes the attachments added to it, so the
            // EmailAttachment objects cannot be sent again after this call.
            using (MailMessage message = new MailMessage())
            {
                message.From = EmailFrom;
                foreach (MailAddress address in EmailTo)
                    message.To.Add(address);
                if (EmailCc != null)
                    foreach (MailAddress address in EmailCc)
                        message.CC.Add(address);
                if (EmailBcc != null)
                    foreach (MailAddress address in EmailBcc)
                        message.Bcc.Add(address);
                if (EmailAttachment != null)
                    foreach (Attachment attachment in EmailAttachment)
                        message.Attachments.Add(attachment);
                // MailMessage rejects a subject holding a line break, so each CR or LF becomes a
                // space: "Late\r\nfiling" turns into "Late  filing". A null subject becomes empty.
                message.Subject = (EmailSubject ?? string.Empty).Replace("\n", " ").Replace("\r", " ");
                message.Body = EmailBody;
                if (EmailBodyEncoding != null)
                    message.BodyEncoding = EmailBodyEncoding;
                message.IsBodyHtml = EmailBodyIsHtml;
                message.Priority = EmailPriority;

                // If the relay flag is set but the domain name is empty, the message goes through
                // EmailSmtpServer instead.
                bool viaTsl = tEmailTslProperties != null && tEmailTslProperties.SendEmailViaTSL
                    && !string.IsNullOrEmpty(tEmailTslProperties.SendEmailViaTSLDomainName);
                string host = viaTsl ? tEmailTslProperties.SendEmailViaTSLDomainName : EmailSmtpServer;
                using (SmtpClient smtp = new SmtpClient(host, EmailSmtpPort))
                {
                    smtp.EnableSsl = EmailSmtpSSL || (tEmailTslProperties != null && tEmailTslProperties.SendEmailViaTSLSmtpSSL);
                    // Default credentials win over EmailSmtpUsername; with neither, the client
                    // sends no login.
                    if (tEmailTslProperties != null && tEmailTslProperties.SendEmailViaTSLUseDefaultCredentials)
                        smtp.UseDefaultCredentials = true;
                    else if (!string.IsNullOrEmpty(EmailSmtpUsername))
                        smtp.Credentials = new NetworkCredential(EmailSmtpUsername, EmailSmtpPassword);
                    // A failure here throws past the return, so true means the send finished
                    // without error.
                    smtp.Send(message);
                }
            }
            return true;
        }
    }
}
