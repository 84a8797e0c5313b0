/*
 * Checks SendEmail.SendSMTP against the in-process SmtpSink. One test delivers a full message and
 * searches its DATA text; the other shows that a message with no recipients is refused.
 */
using System.Net.Mail;
using FENRIZA.Utilities.Misc;
using Xunit;

namespace FENRIZA.Utilities.Tests
{
#pragma warning disable 618
    public class SendEmailTests
    {
        [Fact]
        public void SendSMTP_DeliversToTheServerWithLineBreaksInTheSubjectFlattened()
        {
            using (var sink = new SmtpSink())
            {
                // The subject holds a CR and an LF, and the assertion expects each to become a
                // space, so "Docket\r\nupdate" arrives as "Docket  update" with two spaces.
                var mail = new SendEmail
                {
                    EmailSmtpServer = "127.0.0.1",
                    EmailSmtpPort = sink.Port,
                    EmailFrom = new MailAddress("clerk@localhost"),
                    EmailTo = new MailAddressCollection { new MailAddress("judge@localhost") },
                    EmailSubject = "Docket\r\nupdate",
                    EmailBody = "Hearing moved.",
                    EmailBodyIsHtml = false,
                    EmailBodyEncoding = System.Text.Encoding.ASCII,
                };

                Assert.True(mail.SendSMTP());
                var data = sink.Data;
                Assert.Contains("Subject: Docket  update", data);
                Assert.Contains("Hearing moved.", data);
                Assert.Contains("judge@localhost", data);
            }
        }

        [Fact]
        public void SendSMTP_WithoutRecipientsReturnsFalse()
        {
            var mail = new SendEmail { EmailFrom = new MailAddress("clerk@localhost"), EmailSubject = "x" };
            // With no EmailTo set, the call returns false instead of throwing.
            Assert.False(mail.SendSMTP());
        }
    }
#pragma warning restore 618
}
