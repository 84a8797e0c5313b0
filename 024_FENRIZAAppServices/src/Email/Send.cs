/*
 * Builds and sends one MailMessage per call through SmtpClient. Each method creates its own
 * message and client, so no state is shared between calls. Two Message overloads send plain-text
 * mail with attachments loaded from file paths; the second adds port, credentials, TLS and an
 * optional reply-to. Two CaseEmail overloads send HTML mail from MailAddress objects with
 * ready-made Attachment objects. In every overload except the first, an empty port means 25, and
 * credentials are attached only when a username is given.
 */
using System;
using System.Collections.Generic;
using System.Net.Mail;
using System.Net;

namespace FENRIZA.AppServices.Email
{
    public class Send
    {
        /// <summary>
        /// Private constructor; all members are static.
        /// </summary>
        private Send() { }

        /// <summary>
        /// Sends through the client's default port without credentials. attachments must not be
        /// null, because its Length is read; pass an empty array for none.
        /// </summary>
        public static void Message(string smtpServer,
                                    string fromAddress, 
                                    string toAddress,
                                    string subject, 
                                    string body, 
                                    string[] attachments)
        {
            MailMessage msg = new MailMessage(fromAddress, toAddress);
            msg.Body = body;
            msg.Subject = subject;
            msg.IsBodyHtml = false;

            if (attachments.Length > 0)
            {
                foreach (string file in attachments)
                {
                    // Each path is opened as a file when the Attachment is built, so a missing
                    // file throws before anything is sent.
                    Attachment attch = new Attachment(file);
                    msg.Attachments.Add(attch);
                }
            }

            SmtpClient smtp = new SmtpClient(smtpServer);
            smtp.Send(msg);
        }

        public static void Message(string smtpServer,
                                    string port,
                                    string username,
                                    string password,
                                    string domain,
                                    string fromAddress,
                                    string toAddress,
                                    string subject,
                                    string body,
                                    string[] attachments,
                                    bool usetls = false,
                                    string replyTo = null)
        {
            MailMessage msg = new MailMessage(fromAddress, toAddress);
            msg.Body = body;
            msg.Subject = subject;
            msg.IsBodyHtml = false;

            if (!string.IsNullOrEmpty(replyTo)) {
                msg.ReplyTo = new MailAddress(replyTo);
            }

            if (attachments.Length > 0)
            {
                foreach (string file in attachments)
                {
                    Attachment attch = new Attachment(file);
                    msg.Attachments.Add(attch);
                }
            }

            // The port arrives as text: null or empty gives 25, "587" gives 587, and non-numeric
            // text makes Convert.ToInt32 throw FormatException. usetls maps onto EnableSsl.
            SmtpClient smtp = new SmtpClient(smtpServer, string.IsNullOrEmpty(port) ? 25 : Convert.ToInt32(port))
            {
                EnableSsl = usetls
            };

            if (!string.IsNullOrEmpty(username))
            {
                // Without a username the client sends with no credentials at all.
                smtp.Credentials = new NetworkCredential(username, password, domain);
            }

            smtp.Send(msg);
        }

        /// <summary>
        /// HTML variant with one optional cc string and one optional attachment.
        /// </summary>
        public static void
        CaseEmail(string smtpServer,
                  string port,
                  string username,
                  string password,
                  string domain,
                  MailAddress fromAddress,
                  MailAddress toAddresses,
                  string subject,
                  string body,
                  string cc = null,
                  Attachment attachment = null,
                  bool usetls = false)
        {
            MailMessage msg = new MailMessage()
            {
                From = fromAddress
            };

            msg.To.Add(toAddresses);
            if (!string.IsNullOrEmpty(cc)) {
                // MailAddressCollection.Add parses the string, so several comma-separated
                // addresses can be given here.
                msg.CC.Add(cc);
            }

            if (attachment != null) {
                msg.Attachments.Add(attachment);
            }

            msg.Subject = subject;
            msg.Body = body;
            msg.IsBodyHtml = true;

            SmtpClient smtp = new SmtpClient(smtpServer, string.IsNullOrEmpty(port) ? 25 : Convert.ToInt32(port)) {
                EnableSsl = usetls
            };

            if (!string.IsNullOrEmpty(username)) {
                smtp.Credentials = new NetworkCredential(username, password, domain);
            }

            smtp.Send(msg);
        }

        public static void CaseEmail(string smtpServer,
                                     string port,
                                     string username,
                                     string password,
                                     string domain,
                                     MailAddress fromAddress,
                                     MailAddress toAddresses,
                                     MailAddress replyToAddress,
                                     string subject,
                                     string body,
                                     List<Attachment> attachments = null,
                                     bool usetls = false)
        {
            MailMessage msg = new MailMessage()
            {
                From = fromAddress
            };

            msg.To.Add(toAddresses);

            // Assigned unconditionally, unlike the reply-to in Message, which is set only when
            // non-empty.
            msg.ReplyTo = replyToAddress;

            if (attachments != null) {
                // The Attachment objects are added as given rather than read from files, so the
                // caller controls their content streams.
                foreach (Attachment attachment in attachments) {
                    msg.Attachments.Add(attachment);
                }
            }

            msg.Subject = subject;
            msg.Body = body;
            msg.IsBodyHtml = true;

            SmtpClient smtp = new SmtpClient(smtpServer, string.IsNullOrEmpty(port) ? 25 : Convert.ToInt32(port)) {
                EnableSsl = usetls
            };

            if (!string.IsNullOrEmpty(username)) {
                smtp.Credentials = new NetworkCredential(username, password, domain);
            }

            smtp.Send(msg);
        }
    }
}
