using System;
using System.Configuration;
using System.IO;
using FENRIZA.Utilities.Config;
using FENRIZA.Utilities.Encryption;
using Microsoft.Win32;
using Xunit;

namespace FENRIZA.Utilities.Tests
{
    /// <summary>
    /// Config.App reads HKLM\SOFTWARE\Pioneer Technology Group\Benchmark Services through Mono's
    /// file-backed registry. The test seeds that key (in a private registry folder) with
    /// encrypted values, as an installer would.
    /// </summary>
    public class RegistryConnectionStringTests
    {
        private const string KeyPath = "SOFTWARE\\Pioneer Technology Group\\Benchmark Services";

        static RegistryConnectionStringTests()
        {
            // Mono keeps HKLM under MONO_REGISTRY_PATH when it is set; a folder of the test's own
            // keeps the run from needing write access to /etc/mono/registry.
            var dir = Path.Combine(Path.GetTempPath(), "058-registry-" + Guid.NewGuid().ToString("N"));
            Directory.CreateDirectory(dir);
            Environment.SetEnvironmentVariable("MONO_REGISTRY_PATH", dir);
        }

        private static void Seed(string inUse, string server)
        {
            Registry.LocalMachine.DeleteSubKeyTree(KeyPath, false);
            using (var key = Registry.LocalMachine.CreateSubKey(KeyPath))
            {
                key.SetValue("ConnectionInUse", inUse);
                key.SetValue("Live.ServerName", SymmetricEncryption.Encrypt(server));
                key.SetValue("Live.DatabaseName", SymmetricEncryption.Encrypt("Benchmark"));
                key.SetValue("Live.UserName", SymmetricEncryption.Encrypt("svc"));
                key.SetValue("Live.Password", SymmetricEncryption.Encrypt("secret"));
            }
        }

        [Fact]
        public void CreateConnectionStringEntriesForServices_WritesBothEntriesFromTheLiveValues()
        {
            Seed("LIVE", "127.0.0.1");
            // The job rewrites this program's own config file; the test puts it back afterwards.
            var configFile = AppDomain.CurrentDomain.SetupInformation.ConfigurationFile;
            var original = File.ReadAllText(configFile);
            try
            {
                App.CreateConnectionStringEntriesForServices();

                var saved = ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.None).ConnectionStrings.ConnectionStrings;
                var main = saved["BenchmarkConnectionString"];
                var edmx = saved["BenchmarkMainModuleUnitOfWork"];
                Assert.StartsWith("Data Source=127.0.0.1;Initial Catalog=Benchmark;User ID=svc;Password=secret;", main.ConnectionString);
                Assert.Equal("System.Data.EntityClient", edmx.ProviderName);
                Assert.Contains("provider connection string=\"data source=127.0.0.1;initial catalog=Benchmark;", edmx.ConnectionString);
            }
            finally
            {
                File.WriteAllText(configFile, original);
                ConfigurationManager.RefreshSection("connectionStrings");
            }
        }

        [Fact]
        public void CreateConnectionStringEntriesForServices_TestSettingsMissingThrows()
        {
            // Any value but "live" selects the Test.* values, which are not seeded.
            Seed("Test", "127.0.0.1");

            var ex = Assert.Throws<ArgumentException>(() => App.CreateConnectionStringEntriesForServices());
            Assert.Contains("[Test]", ex.Message);
        }
    }
}
