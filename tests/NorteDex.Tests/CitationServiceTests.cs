using System.Reflection;
using System.ServiceProcess;
using CitationDataReader;
using Xunit;

namespace NorteDex.Tests
{
    public class CitationServiceTests
    {
        [Fact]
        public void OnStart_TakesItsStartArguments_AndOpensTheFourSettingsGroups()
        {
            var service = new NorteDex.CitationService();
            Assert.Equal("FENRIZA Citation Service", service.ServiceName);
            var onStart = typeof(ServiceBase).GetMethod("OnStart", BindingFlags.Instance | BindingFlags.NonPublic);

            // name, mode, setting group, interval (ms; a day, so no pass runs in the test)
            onStart.Invoke(service, new object[] { new[] { "Citation Service", "Test", "COUNTY", "86400000" } });

            Assert.Equal("Citation Service", CitationServiceSettingSingleton.GetInstance().ServiceName());
            Assert.Equal("Test", CitationServiceSettingSingleton.GetInstance().Mode());
            Assert.Equal("COUNTY", JailServiceSettingSingleton.GetInstance().SettingGroup());
            Assert.Equal("86400000", BondServiceSettingSingleton.GetInstance().Tick());
            Assert.Equal("Test", ProcessPaymentsSettingSingleton.GetInstance().Mode());
        }
    }
}
