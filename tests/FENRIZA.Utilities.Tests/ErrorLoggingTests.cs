/*
 * Checks that ErrorLogging mails an error through the SMTP server and port it is given, and that
 * ShouldSend compares an event level with a threshold.
 */
using System.Diagnostics;
using FENRIZA.Utilities.Log;
using Xunit;

namespace FENRIZA.Utilities.Tests
{
#pragma warning disable 618
    public class ErrorLoggingTests
    {
        [Fact]
        public void EmailErrorMessage_SendsThroughTheConfiguredSmtpServer()
        {
            using (var sink = new SmtpSink())
            {
                // These settings are static, so they stay set after this test for any later caller
                // in the same run.
                ErrorLogging.SmtpServerAddress = "127.0.0.1";
                ErrorLogging.SmtpPort = sink.Port;
                ErrorLogging.ToEmail = "errors@localhost";

                // The send must report success, and the captured message data must contain the
                // recipient and the subject line.
                Assert.True(ErrorLogging.EmailErrorMessage("Error: disk full", "Source Url: N/A"));
                var data = sink.Data;
                Assert.Contains("errors@localhost", data);
                Assert.Contains("Subject: Error: disk full", data);
            }
        }

        [Fact]
        public void ShouldSend_SendsOnlyAtOrAboveTheThreshold()
        {
            // TraceEventType values fall as severity rises, with Critical at 1, Error at 2,
            // Warning at 4 and Information at 8. So Critical passes a Warning threshold, while
            // Information, and Warning against Error, do not.
            Assert.True(ErrorLogging.ShouldSend(TraceEventType.Critical, TraceEventType.Warning));
            Assert.False(ErrorLogging.ShouldSend(TraceEventType.Information, TraceEventType.Warning));
            Assert.False(ErrorLogging.ShouldSend(TraceEventType.Warning, TraceEventType.Error));
            Assert.True(ErrorLogging.ShouldSend(TraceEventType.Verbose, TraceEventType.Information));
        }
    }
#pragma warning restore 618
}
