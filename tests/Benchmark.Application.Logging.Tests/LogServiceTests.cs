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
            string path = Path.Combine("logs-test", $"{now.Month}{now.Day}{now.Year}_4711.log");
            log4net.LogManager.Shutdown();
            Assert.True(File.Exists(path));
            string text = File.ReadAllText(path);
            Assert.Contains("jail service call", text);
            Assert.Contains("Benchmark.Application.Logging", text);
        }
    }
}
