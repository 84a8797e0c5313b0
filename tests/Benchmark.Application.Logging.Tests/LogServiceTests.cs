/*
 * Checks that LogService.Configure sends a caller's log lines to a file in the logs-test folder,
 * named after the current date and the caller's ID. It also checks that a restart on the same day
 * appends to that file instead of replacing it.
 */
using System;
using System.IO;
using Benchmark.Application.Logging;
using Xunit;

namespace Benchmark.Application.Logging.Tests
{
    public class LogServiceTests
    {
        [Fact]
        public void Configure_SendsTheCallersLinesToItsOwnDatedFileInTheLoggingFolder()
        {
            ILogService service = new LogService();
            service.Configure(4711);
            service.Logger().Info("jail service call");

            var now = DateTime.Now;
            // Month and day are not zero-padded, and the ID follows an underscore.
            string path = Path.Combine("logs-test", $"{now.Month}{now.Day}{now.Year}_4711.log");
            // Shutdown flushes and closes log4net's appenders, so the file is complete before it
            // is read.
            log4net.LogManager.Shutdown();
            Assert.True(File.Exists(path));
            string text = File.ReadAllText(path);
            Assert.Contains("jail service call", text);
            Assert.Contains("Benchmark.Application.Logging", text);
        }

        [Fact]
        public void Configure_after_a_restart_the_same_day_appends_to_the_existing_dated_file()
        {
            var now = DateTime.Now;
            string path = Path.Combine("logs-test", $"{now.Month}{now.Day}{now.Year}_4712.log");
            Directory.CreateDirectory("logs-test");
            File.WriteAllText(path, "earlier run" + Environment.NewLine);
            // Reconfigures log4net from the app config, since another test may have shut it down.
            log4net.Config.XmlConfigurator.Configure();

            ILogService service = new LogService();
            service.Configure(4712);
            service.Logger().Info("after restart");

            // FileShare.ReadWrite lets the file be read while the appender still holds it open for
            // writing.
            using (var reader = new StreamReader(new FileStream(path, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)))
                Assert.Contains("after restart", reader.ReadToEnd());
        }
    }
}
