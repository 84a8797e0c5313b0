/*
 * Sends one email built from the settings held in this object's fields, which the constructor
 * fills with defaults. Send checks SendEmailViaTSL and either builds a MailMessage for SmtpClient
 * itself (SendSMTP) or copies every setting into FENRIZA.Shared.Utilities.SendEmail and hands the
 * send to it (SendTSL). Send_NoRetry follows the SMTP path without resending. The Email field is
 * rebuilt at the start of each SMTP send and reused for any resend. If EmailTo is null, every path
 * returns false before anything is sent.
 */
using System;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Web.UI.HtmlControls;
using System.Net.Mail;
using FENRIZA.Utilities.Log;
using FENRIZA.Shared.Utilities;

namespace FENRIZA.Utilities.Misc
{
    // ====================================================================================
    // This is to be used only for Dratarel.
    // ====================================================================================

    [Obsolete("This is to be used only for Dratarel.")]
    public class SendEmail
    {
        private MailAddress emailFrom;
        public MailAddress EmailFrom
        {
            get { return emailFrom; }
            set { emailFrom = value; }
        }

        /// <summary>
        /// Null is the default, and while it stays null every send method returns false. An empty
        /// collection is not rejected here.
        /// </summary>
        private MailAddressCollection emailTo;
        public MailAddressCollection EmailTo
        {
            get { return emailTo; }
            set { emailTo = value; }
        }

        private MailAddressCollection emailCc;
        public MailAddressCollection EmailCc
        {
            get { return emailCc; }
            set { emailCc = value; }
        }

        private MailAddressCollection emailBcc;
        public MailAddressCollection EmailBcc
        {
            get { return emailBcc; }
            set { emailBcc = value; }
        }

        /// <summary>
        /// Each attachment is added to the message as it stands. The TSL path copies the references
        /// into a new array, so both senders share the same Attachment objects.
        /// </summary>
        private Attachment[] emailAttachment;
        public Attachment[] EmailAttachment
        {
            get { return emailAttachment; }
            set { emailAttachment = value; }
        }

        private string emailSubject;
        public string EmailSubject
        {
            get { return emailSubject; }
            set { emailSubject = value; }
        }

        private string emailBody;
        public string EmailBody
        {
            get { return emailBody; }
            set { emailBody = value; }
        }

        /// <summary>
        /// Defaults to Encoding.Default and is passed to the message unchanged on both paths.
        /// </summary>
        private System.Text.Encoding emailBodyEncoding;
        public System.Text.Encoding EmailBodyEncoding
        {
            get { return emailBodyEncoding; }
            set { emailBodyEncoding = value; }
        }

        private bool emailBodyIsHtml;
        public bool EmailBodyIsHtml
        {
            get { return emailBodyIsHtml; }
            set { emailBodyIsHtml = value; }
        }

        private MailPriority emailPriority;
        public MailPriority EmailPriority
        {
            get { return emailPriority; }
            set { emailPriority = value; }
        }

        /// <summary>
        /// Used as given by the SMTP paths. SendTSL first copies it and then replaces it with
        /// SendEmailViaTSLDomainName.
        /// </summary>
        private string emailSmtpServer;
        public string EmailSmtpServer
        {
            get { return emailSmtpServer; }
            set { emailSmtpServer = value; }
        }

        private int emailSmtpPort;
        public int EmailSmtpPort
        {
            get { return emailSmtpPort; }
            set { emailSmtpPort = value; }
        }

        private string emailSmtpUsername;
        public string EmailSmtpUsername
        {
            get { return emailSmtpUsername; }
            set { emailSmtpUsername = value; }
        }

        private string emailSmtpPassword;
        public string EmailSmtpPassword
        {
            get { return emailSmtpPassword; }
            set { emailSmtpPassword = value; }
        }

        private bool emailSmtpSSL;
        public bool EmailSmtpSSL
        {
            get { return emailSmtpSSL; }
            set { emailSmtpSSL = value; }
        }

        /// <summary>
        /// When set, the first send and any resend use SendAsync, and the method returns true as
        /// soon as the send is queued. Errors that happen later, during delivery, are not seen by
        /// these try blocks.
        /// </summary>
        private bool emailSendAsync;
        public bool EmailSendAsync
        {
            get { return emailSendAsync; }
            set { emailSendAsync = value; }
        }

        /// <summary>
        /// Read only by SendSMTP. Send_NoRetry ignores it.
        /// </summary>
        private bool emailTryAgainOnFailure;
        public bool EmailTryAgainOnFailure
        {
            get { return emailTryAgainOnFailure; }
            set { emailTryAgainOnFailure = value; }
        }

        /// <summary>
        /// Milliseconds passed to Thread.Sleep before a resend, so the calling thread is blocked
        /// for that time. The default is 5000. A value of -1 sleeps forever, and any other negative
        /// value throws.
        /// </summary>
        private int emailTryAgainDelayTime;
        public int EmailTryAgainDelayTime
        {
            get { return emailTryAgainDelayTime; }
            set { emailTryAgainDelayTime = value; }
        }

        /// <summary>
        /// Replaced with a new MailMessage at the start of each SMTP send. A resend reuses the
        /// instance already built.
        /// </summary>
        private MailMessage Email;

        /// <summary>
        /// Only SendEmailViaTSL is read here, and a null argument throws. SendSMTP ignores the TSL
        /// properties, while SendTSL passes them on.
        /// </summary>
        public bool Send(FENRIZA.Shared.cEmailTslProperties tEmailTslProperties)
        {
            bool bReturn = false;
            if (!tEmailTslProperties.SendEmailViaTSL)
            {
                bReturn = SendSMTP();
            }
            else
            {
                bReturn = SendTSL(tEmailTslProperties);
            }
            return bReturn;
        }
        public bool SendSMTP()
        {
            Email = new MailMessage();
            Email.From = emailFrom;
            if (emailTo != null)
            {
                foreach (MailAddress Address in emailTo)
                    Email.To.Add(Address);
            }
            else
                return false;
            if (emailCc != null)
            {
                foreach (MailAddress Address in emailCc)
                    Email.CC.Add(Address);
            }
            if (emailBcc != null)
            {
                foreach (MailAddress Address in emailBcc)
                    Email.Bcc.Add(Address);
            }
            if (emailAttachment != null)
            {
                for (int i = 0; i < emailAttachment.Length; i++)
                    Email.Attachments.Add(emailAttachment[i]);
            }
            // Each CR and LF becomes one space, so "a\r\nb" becomes "a  b" with two spaces. A
            // subject set to null throws here.
            Email.Subject = emailSubject.Replace("\n", " ").Replace("\r", " ");
            Email.Body = emailBody;
            Email.BodyEncoding = emailBodyEncoding;
            Email.IsBodyHtml = emailBodyIsHtml;
            Email.Priority = emailPriority;
            SmtpClient Smtp = new SmtpClient(emailSmtpServer, emailSmtpPort);
            // Credentials are always attached, including the default empty user name and password.
            Smtp.Credentials = new System.Net.NetworkCredential(emailSmtpUsername, emailSmtpPassword);
            Smtp.EnableSsl = emailSmtpSSL;

            // Check for SMTP exceptions like problems with sending the message or authentication
            // SmtpStatusCode.MailboxBusy is a temporary issue - not a failure - 
            // use TSL for a reliable method.  
            bool bReturn = true;
            try
            {
                // Send email 
                object objWaitCallBack = "";

                // The empty-string user token is only what SendAsync hands back to completion
                // handlers. It carries no data.
                if (emailSendAsync)
                    Smtp.SendAsync(Email, objWaitCallBack);
                else
                    Smtp.Send(Email);
                // The bReturn value set above matters only when one of the catch blocks below
                // runs.
                return true;
            }
            catch (SmtpFailedRecipientsException vException)
            {
                // Only recipient failures are caught, and any other exception leaves
                // this method. The whole message goes to every recipient again, once for each
                // recipient whose status is MailboxUnavailable or MailboxBusy. With the default
                // delay, two busy recipients mean two resends and ten seconds of sleep. The result
                // reflects the last recipient handled.
                for (int i = 0; i < vException.InnerExceptions.Length; i++)
                {
                    // Reset to false for each failed recipient. A recipient with any status other
                    // than the two handled below leaves it false.
                    bReturn = false;
                    SmtpStatusCode status = vException.InnerExceptions[i].StatusCode;
                    if (status == SmtpStatusCode.MailboxUnavailable ||
                        status == SmtpStatusCode.MailboxBusy)
                    {
                        try
                        {
                            if (emailTryAgainOnFailure)
                            {
                                // Runs only on the retry path. Each retryable recipient adds one
                                // full delay before its resend.
                                System.Threading.Thread.Sleep(emailTryAgainDelayTime);

                                object objWaitCallBack = "";

                                if (EmailSendAsync)
                                    Smtp.SendAsync(Email, objWaitCallBack);
                                else
                                    Smtp.Send(Email);
                                bReturn = true;
                            }
                        }
                        catch (Exception ex)
                        {
                            //Log Error.
                            ErrorLogging.LogException(ex);
                            bReturn = false;
                        }
                    }
                }
            }
            catch (SmtpFailedRecipientException vException)
            {
                // This catch has to follow the plural one, because SmtpFailedRecipientsException
                // derives from SmtpFailedRecipientException and C# rejects a base-type catch
                // placed first.
                bReturn = false;
                SmtpStatusCode status = vException.StatusCode;
                // A single failed recipient gets at most one resend, and only if retries are
                // enabled and the status is MailboxUnavailable or MailboxBusy. Otherwise the
                // method returns false without logging.
                if (emailTryAgainOnFailure && (status == SmtpStatusCode.MailboxUnavailable ||
                    status == SmtpStatusCode.MailboxBusy))
                {
                    try
                    {
                        System.Threading.Thread.Sleep(emailTryAgainDelayTime);

                        object objWaitCallBack = "";

                        if (EmailSendAsync)
                            Smtp.SendAsync(Email, objWaitCallBack);
                        else
                            Smtp.Send(Email);
                        bReturn = true;
                    }
                    catch (Exception ex)
                    {
                        //Log Error.
                        ErrorLogging.LogException(ex);
                        bReturn = false;
                    }
                }
            }

            // Reached only after a recipient failure, because a send that succeeds returns true
            // inside the try block.
            return bReturn;
        }
        /// <summary>
        /// This method generates a Transport Security Layer Email, instead of a standard SMTP
        /// </summary>
        public bool SendTSL(FENRIZA.Shared.cEmailTslProperties tEmailTslProperties)
        {
            // The settings are copied field by field into the shared sender. Port and credentials
            // come from this object, while the server and the SSL flag are overwritten further
            // down from the TSL properties.
            FENRIZA.Shared.Utilities.SendEmail tSendEmail = new FENRIZA.Shared.Utilities.SendEmail();
            tSendEmail.EmailSmtpServer = emailSmtpServer;
            tSendEmail.EmailSmtpPort = emailSmtpPort;
            tSendEmail.EmailSmtpUsername = emailSmtpUsername;
            tSendEmail.EmailSmtpPassword = EmailSmtpPassword;
            tSendEmail.EmailFrom = emailFrom;

            if (emailTo != null)
            {
                // A collection is created only when the target has none, so these addresses are
                // appended to any it already holds. The same pattern is used for Cc and Bcc.
                if (tSendEmail.EmailTo == null)
                {
                    tSendEmail.EmailTo = new MailAddressCollection();
                }
                foreach (MailAddress _Address in emailTo)
                    tSendEmail.EmailTo.Add(_Address);
            }
            else
                return false;

            if (emailCc != null)
            {
                if (tSendEmail.EmailCc == null)
                {
                    tSendEmail.EmailCc = new MailAddressCollection();
                }
                foreach (MailAddress _Address in emailCc)
                    tSendEmail.EmailCc.Add(_Address);
            }
            if (emailBcc != null)
            {
                if (tSendEmail.EmailBcc == null)
                {
                    tSendEmail.EmailBcc = new MailAddressCollection();
                }
                foreach (MailAddress _Address in emailBcc)
                    tSendEmail.EmailBcc.Add(_Address);
            }
            if (emailAttachment != null)
            {
                // The array is new, but its elements are the same Attachment objects as in
                // emailAttachment.
                Attachment[] _Attachments = new Attachment[emailAttachment.Length];
                for (int i = 0; i < emailAttachment.Length; i++)
                    _Attachments[i] = emailAttachment[i];
                tSendEmail.EmailAttachment = _Attachments;
            }
            // Uses the same CR and LF to space replacement as the SMTP path, so both senders
            // receive identical subjects.
            tSendEmail.EmailSubject = emailSubject.Replace("\n", " ").Replace("\r", " ");
            tSendEmail.EmailBody = emailBody;
            tSendEmail.EmailBodyEncoding = emailBodyEncoding;
            tSendEmail.EmailBodyIsHtml = emailBodyIsHtml;
            tSendEmail.EmailPriority = emailPriority;

            // Prefer TSL settings over SMTP Server settings.
            tSendEmail.EmailSmtpServer = tEmailTslProperties.SendEmailViaTSLDomainName;
            // Only the server and SSL come from the TSL properties. Port, user name and password
            // stay as set on this object.
            tSendEmail.EmailSmtpSSL = tEmailTslProperties.SendEmailViaTSLSmtpSSL;

            // perform operation
            bool bReturn = false;
            try
            {
                // The same TSL properties object is passed on. Whatever this call returns is not
                // used: the method reports true whenever it does not throw.
                tSendEmail.Send(tEmailTslProperties);
                bReturn = true;
            }
            catch (Exception ex)
            {
                bReturn = false;
                //Log Error.
                ErrorLogging.LogException(ex);
            }
            // False means the shared sender threw, and the exception has already been logged.
            return bReturn;
        }

        /// <summary>
        /// Sends the email once without retrying on failure; uses TSL when it is configured.
        /// </summary>
        public bool Send_NoRetry(FENRIZA.Shared.cEmailTslProperties tEmailTslProperties)
        {
            // With TSL enabled, this delegates to Send and from there to SendTSL, so the no-retry
            // behaviour below applies only to direct SMTP.
            if (tEmailTslProperties.SendEmailViaTSL)
            {
                return Send(tEmailTslProperties);
            }

            Email = new MailMessage();
            Email.From = emailFrom;
            if (emailTo != null)
            {
                foreach (MailAddress _Address in emailTo)
                    Email.To.Add(_Address);
            }
            else
                return false;

            if (emailCc != null)
            {
                foreach (MailAddress _Address in emailCc)
                    Email.CC.Add(_Address);
            }
            if (emailBcc != null)
            {
                foreach (MailAddress _Address in emailBcc)
                    Email.Bcc.Add(_Address);
            }
            if (emailAttachment != null)
            {
                for (int i = 0; i < emailAttachment.Length; i++)
                    Email.Attachments.Add(emailAttachment[i]);
            }
            Email.Subject = emailSubject.Replace("\n", " ").Replace("\r", " ");
            Email.Body = emailBody;
            Email.BodyEncoding = emailBodyEncoding;
            Email.IsBodyHtml = emailBodyIsHtml;
            Email.Priority = emailPriority;
            SmtpClient Smtp = new SmtpClient(emailSmtpServer, emailSmtpPort);
            Smtp.Credentials = new System.Net.NetworkCredential(emailSmtpUsername, emailSmtpPassword);
            Smtp.EnableSsl = emailSmtpSSL;

            // Check for SMTP exceptions like problems with sending the message or authentication
            // SmtpStatusCode.MailboxBusy is a temporary issue - not a failure - 
            // use TSL for a reliable method.  
            bool bReturn = true;
            try
            {
                // Send email 
                object objWaitCallBack = "";

                // The flow here matches SendSMTP, including returning true right after SendAsync
                // is queued.
                if (emailSendAsync)
                    Smtp.SendAsync(Email, objWaitCallBack);
                else
                    Smtp.Send(Email);
                return true;
            }
            catch (SmtpFailedRecipientsException vException)
            {
                // A recipient failure is logged and reported as false, with no resend whatever
                // EmailTryAgainOnFailure says.
                bReturn = false;
                //Log Error.
                ErrorLogging.LogException(vException);
            }
            catch (Exception ex)
            {
                // Unlike SendSMTP, every other exception is caught here too, so this method
                // reports failures only through its return value.
                bReturn = false;
                //Log Error.
                ErrorLogging.LogException(ex);
            }
            return bReturn;
        }

        public SendEmail()
        {
            // This instance is not sent, because each SMTP send builds its own MailMessage.
            Email = new MailMessage();
            emailFrom = null;
            emailTo = null;
            emailBcc = null;
            emailCc = null;
            emailAttachment = null;
            emailSubject = "";
            emailBody = "";
            emailBodyEncoding = System.Text.Encoding.Default;
            emailBodyIsHtml = true;
            emailPriority = MailPriority.Normal;
            // The local loopback address is the SMTP server for SendSMTP and Send_NoRetry until a
            // caller sets EmailSmtpServer.
            emailSmtpServer = "127.0.0.1";
            emailSmtpPort = 25;
            emailSmtpUsername = "";
            emailSmtpPassword = "";
            emailSmtpSSL = false;
            emailSendAsync = false;
            emailTryAgainOnFailure = true;
            emailTryAgainDelayTime = 5000; //5 seconds
        }
    }
}
