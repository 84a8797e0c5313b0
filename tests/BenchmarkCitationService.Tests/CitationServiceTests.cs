using System;
using System.IO;
using System.Linq;
using System.Reflection;
using System.ServiceProcess;
using CitationDataReader;
using FENRIZA.AppServices.Encryption;
using Microsoft.Win32;
using Xunit;

namespace BenchmarkCitationService.Tests
{
    public class CitationServiceTests
    {
        static CitationServiceTests()
        {
            // Mono keeps HKLM under MONO_REGISTRY_PATH when it is set: a folder of the test's own, not /etc/mono/registry
            Environment.SetEnvironmentVariable("MONO_REGISTRY_PATH", Path.Combine(Path.GetTempPath(), "046-registry-" + Guid.NewGuid().ToString("N")));
        }

        static void Start(CitationService service, params string[] args)
        {
            typeof(ServiceBase).GetMethod("OnStart", BindingFlags.Instance | BindingFlags.NonPublic).Invoke(service, new object[] { args });
        }

        [Fact]
        public void OnStart_TakesItsStartArguments_AndOpensTheCitationSettings()
        {
            var service = new BenchmarkCitationService.CitationService();
            Assert.Equal("Benchmark Citation Service", service.ServiceName);

            // name, mode, setting group, interval (ms; a day, so no pass runs in the test)
            Start(service, "Citation Service", "Live", "CLAY", "86400000");

            Assert.Equal("Citation Service", CitationServiceSettingSingleton.GetInstance().ServiceName());
            Assert.Equal("Live", CitationServiceSettingSingleton.GetInstance().Mode());
            Assert.Equal("CLAY", CitationServiceSettingSingleton.GetInstance().SettingGroup());
        }

        [Fact]
        public void Tick_ReadsItsSettingsFromTblServiceSetting_OverTheConnectionSeededInTheRegistry()
        {
            using (var sql = new RenreTia.Tests.FakeSqlServer { FailOn = "tblServiceSetting" })
            {
                // what the start script's seed step writes (encrypted), here pointing at the fake server
                using (var key = Registry.LocalMachine.CreateSubKey("SOFTWARE\\CyvoTra\\Benchmark Citation Service"))
                {
                    key.SetValue("Test.ServerName", SymmetricEncryption.Encrypt("127.0.0.1," + sql.Port));
                    key.SetValue("Test.DatabaseName", SymmetricEncryption.Encrypt("Court"));
                    key.SetValue("Test.UserName", SymmetricEncryption.Encrypt("court"));
                    key.SetValue("Test.Password", SymmetricEncryption.Encrypt("secret"));
                }
                var service = new BenchmarkCitationService.CitationService();
                Start(service, "Citation Service", "Test", "CLAY", "86400000");

                // the timer's handler, as the timer calls it; the settings read fails, and the pass ends there
                typeof(CitationService).GetMethod("tmr_Tick", BindingFlags.Instance | BindingFlags.NonPublic).Invoke(service, new object[] { null, EventArgs.Empty });

                var read = Assert.Single(sql.Calls);
                Assert.Contains("FROM tblServiceSetting", read.Text);
                Assert.Equal("Citation Service", read.Values["@ServiceName"]);
                Assert.Equal("partyID", read.Values["@SettingName"]);
            }
        }
    }
}
