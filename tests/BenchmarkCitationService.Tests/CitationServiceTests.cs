using System.Reflection;
using System.ServiceProcess;
using CitationDataReader;
using Xunit;

namespace BenchmarkCitationService.Tests
{
    public class CitationServiceTests
    {
        [Fact]
        public void OnStart_TakesItsStartArguments_AndOpensTheCitationSettings()
        {
            var service = new BenchmarkCitationService.CitationService();
            Assert.Equal("Benchmark Citation Service", service.ServiceName);
            var onStart = typeof(ServiceBase).GetMethod("OnStart", BindingFlags.Instance | BindingFlags.NonPublic);

            // name, mode, setting group, interval (ms; a day, so no pass runs in the test)
            onStart.Invoke(service, new object[] { new[] { "Citation Service", "Live", "CLAY", "86400000" } });

            Assert.Equal("Citation Service", CitationServiceSettingSingleton.GetInstance().ServiceName());
            Assert.Equal("Live", CitationServiceSettingSingleton.GetInstance().Mode());
            Assert.Equal("CLAY", CitationServiceSettingSingleton.GetInstance().SettingGroup());
        }
    }
}
