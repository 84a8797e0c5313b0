using System;
using System.IO;
using System.Linq;
using System.Reflection;
using System.ServiceProcess;
using CitationDataReader;
using FENRIZA.AppServices.Encryption;
using Microsoft.Win32;
using Xunit;

namespace NorteDex.Tests
{
    public class CitationServiceTests
    {
        static CitationServiceTests()
        {
            // Mono keeps HKLM under MONO_REGISTRY_PATH when it is set: a folder of the test's own, not /etc/mono/registry
            Environment.SetEnvironmentVariable("MONO_REGISTRY_PATH", Path.Combine(Path.GetTempPath(), "012-registry-" + Guid.NewGuid().ToString("N")));
        }

        static void Start(NorteDex.CitationService service, params string[] args)
        {
            typeof(ServiceBase).GetMethod("OnStart", BindingFlags.Instance | BindingFlags.NonPublic).Invoke(service, new object[] { args });
        }

        [Fact]
        public void OnStart_TakesItsStartArguments_AndOpensTheFourSettingsGroups()
        {
            var service = new NorteDex.CitationService();
            Assert.Equal("FENRIZA Citation Service", service.ServiceName);

            // name, mode, setting group, interval (ms; a day, so no pass runs in the test)
            Start(service, "Citation Service", "Test", "COUNTY", "86400000");

            Assert.Equal("Citation Service", CitationServiceSettingSingleton.GetInstance().ServiceName());
            Assert.Equal("Test", CitationServiceSettingSingleton.GetInstance().Mode());
            Assert.Equal("COUNTY", JailServiceSettingSingleton.GetInstance().SettingGroup());
            Assert.Equal("86400000", BondServiceSettingSingleton.GetInstance().Tick());
            Assert.Equal("Test", ProcessPaymentsSettingSingleton.GetInstance().Mode());
        }

        [Fact]
        public void Tick_RunsItsSixPasses_EachReadingItsGroupsSettingsOverTheConnectionSeededInTheRegistry()
        {
            using (var sql = new RenreTia.Tests.FakeSqlServer { FailOn = "tblServiceSetting" })
            {
                // what the start script's seed step writes (encrypted), here pointing at the fake server; every
                // group falls back to this key
                using (var key = Registry.LocalMachine.CreateSubKey("SOFTWARE\\CyvoTra\\Benchmark Services"))
                {
                    key.SetValue("Test.ServerName", SymmetricEncryption.Encrypt("127.0.0.1," + sql.Port));
                    key.SetValue("Test.DatabaseName", SymmetricEncryption.Encrypt("Court"));
                    key.SetValue("Test.UserName", SymmetricEncryption.Encrypt("court"));
                    key.SetValue("Test.Password", SymmetricEncryption.Encrypt("secret"));
                }
                var service = new NorteDex.CitationService();
                Start(service, "Citation Service", "Test", "COUNTY", "86400000");

                // the timer's handler, as the timer calls it; each pass's first settings read fails, and that pass ends there
                typeof(NorteDex.CitationService).GetMethod("tmr_Tick", BindingFlags.Instance | BindingFlags.NonPublic).Invoke(service, new object[] { null, EventArgs.Empty });

                // citations, jail import, jail export, bond import, bond export, payments
                Assert.All(sql.Calls, c => Assert.Contains("FROM tblServiceSetting", c.Text));
                Assert.Equal(new[] { "Citation Service", "Jail Service", "Jail Service", "Bond Service", "Bond Service", "Payment Service" },
                    sql.Calls.Select(c => (string)c.Values["@ServiceName"]));
            }
        }
    }
}
