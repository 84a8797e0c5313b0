/*
 * Pins how AppSetting resolves values from the setting sources configured for this test assembly:
 * an earlier source overrides appSettings, missing keys fall back to defaults, and the connection
 * string key follows UseJudicialDB. One test builds a second AppDomain with its own configuration
 * to show that the deployment listing this machine's name selects the sources used. Other tests
 * cover the GetConfig section reader, DatabaseSettingSource's parameter parsing and FileLog's
 * appending. AppSetting is static, so a test that changes UseJudicialDB puts it back in finally.
 */
using System;
using System.IO;
using FENRIZA.AppServices.Logs;
using Xunit;

namespace FENRIZA.AppServices.Tests
{
    public class AppSettingTests
    {
        [Fact]
        public void Settings_come_from_the_configured_sources_in_order()
        {
            // first source (ParameterSettingSource) wins over appSettings for the same key
            Assert.Equal("FromFirstSource", AppSetting.AsString("SettingsGroup"));
            // Theme exists in the first source, so the supplied default Pioneer is not used.
            Assert.Equal("Civic", AppSetting.AsString("Theme", "Pioneer"));
            // keys only in appSettings fall through to the second source
            Assert.Equal("127.0.0.1", AppSetting.AsString("SmtpHost"));
            Assert.Equal(45, AppSetting.AsInt("CommandTimeout"));
            Assert.False(AppSetting.AsBoolean("SmtpTLS"));
            // The third argument compares to three decimal places.
            Assert.Equal(2.5, AppSetting.AsDouble("FeeRate"), 3);
            // the deployment's sources got its application name
            Assert.Contains("CourtTests", AppSetting.GetApplications());
            // Loading the sources is expected to leave the deployment type in the domain's data
            // under DeploymentType.
            Assert.Equal("development", AppDomain.CurrentDomain.GetData("DeploymentType"));
        }

        [Fact]
        public void The_deployment_of_this_machine_picks_its_setting_sources()
        {
            // a config of its own, in a domain of its own, so the sources of App.config stay loaded here
            string config = Path.Combine(Path.GetTempPath(), "deployments-" + Guid.NewGuid().ToString("N") + ".config");
            // The machine element uses Environment.MachineName, so this machine falls in the
            // production deployment and the production source (Court = Live) should be the one
            // used.
            File.WriteAllText(config,
                "<configuration><configSections>" +
                "<section name=\"deployments\" type=\"FENRIZA.AppServices.AppSettingsConfigurationSectionHandler, FENRIZA.AppServices\" />" +
                "</configSections><deployments>" +
                "<deployment name=\"production\"><machine name=\"" + Environment.MachineName + "\" /></deployment>" +
                "<deploymentType name=\"development\"><settingSource type=\"FENRIZA.AppServices.Tests.ParameterSettingSource, FENRIZA.AppServices.Tests\">" +
                "<parameter name=\"Court\" value=\"Test\" /></settingSource></deploymentType>" +
                "<deploymentType name=\"production\"><settingSource type=\"FENRIZA.AppServices.Tests.ParameterSettingSource, FENRIZA.AppServices.Tests\">" +
                "<parameter name=\"Court\" value=\"Live\" /></settingSource></deploymentType>" +
                "</deployments></configuration>");
            // The shared ApplicationBase lets the new domain load this test assembly and its
            // ParameterSettingSource.
            AppDomain domain = AppDomain.CreateDomain("deployments", null, new AppDomainSetup
            {
                ApplicationBase = AppDomain.CurrentDomain.BaseDirectory,
                ConfigurationFile = config
            });
            try
            {
                // ReadCourtSetting runs inside the new domain; its result comes back through
                // SetData and GetData because the two domains do not share static state.
                domain.DoCallBack(ReadCourtSetting);
                Assert.Equal("production", domain.GetData("DeploymentType"));
                Assert.Equal("Live", domain.GetData("Court"));
            }
            finally
            {
                AppDomain.Unload(domain);
                File.Delete(config);
            }
        }

        /// <summary>
        /// Static, so the callback carries no test instance into the other domain.
        /// </summary>
        private static void ReadCourtSetting()
        {
            AppDomain.CurrentDomain.SetData("Court", AppSetting.AsString("Court"));
        }

        [Fact]
        public void Missing_keys_give_defaults_and_Exists_reads_only_appSettings()
        {
            Assert.Equal("", AppSetting.AsString("NoSuchKey"));
            Assert.Equal("Pioneer", AppSetting.AsString("NoSuchKey", "Pioneer"));
            Assert.Equal(7, AppSetting.AsInt("NoSuchKey", 7));
            // Without a default, a missing key is expected to throw NullReferenceException rather
            // than return 0.
            Assert.Throws<NullReferenceException>(() => AppSetting.AsInt("NoSuchKey"));
            Assert.True(AppSetting.Exists("CommandTimeout"));
            // Theme resolves through AsString from the first source, yet Exists reports false,
            // since Exists looks only at appSettings.
            Assert.False(AppSetting.Exists("Theme"));
        }

        [Fact]
        public void ConnectionString_key_follows_UseJudicialDB_on_this_thread()
        {
            // Setting UseJudicialDB swaps the catalog in the returned connection string from Court
            // to Judicial.
            AppSetting.UseJudicialDB = true;
            try
            {
                Assert.Contains("Initial Catalog=Judicial", AppSetting.AsString("ConnectionString"));
            }
            finally
            {
                AppSetting.UseJudicialDB = false;
            }
            Assert.Contains("Initial Catalog=Court", AppSetting.AsString("ConnectionString"));
            Assert.Contains("Initial Catalog=Court", AppSetting.ConnectionString);
        }

        [Fact]
        public void GetConfig_reads_a_dictionary_section()
        {
            Assert.Equal(25, GetConfig.AsInt("courtOptions", "PageSize"));
            Assert.True(GetConfig.AsBoolean("courtOptions", "ShowArchived"));
            // A key missing from the section returns the given default.
            Assert.Equal("none", GetConfig.AsString("courtOptions", "Missing", "none"));
            // A missing section throws, and the message names that section.
            Exception ex = Assert.ThrowsAny<Exception>(() => GetConfig.AsString("noSection", "PageSize"));
            Assert.Contains("noSection", ex.Message);
        }

        [Fact]
        public void DatabaseSettingSource_parses_its_parameters_without_a_database()
        {
            DatabaseSettingSource source = new DatabaseSettingSource(
                "category=Civil", "application=BMCMS", "connectionstring=Data Source=127.0.0.1;Initial Catalog=Config");
            Assert.Equal("Data Source=127.0.0.1;Initial Catalog=Config", source.ConnectionString);
            Assert.Equal("127.0.0.1", source.Server);
            Assert.False(source.ReadOnly);
            // A source given only a category is refused with ArgumentException.
            Assert.Throws<ArgumentException>(() => new DatabaseSettingSource("category=Civil"));
        }

        [Fact]
        public void FileLog_appends_to_the_file_under_the_LogFile_setting()
        {
            Directory.CreateDirectory("logs-test");
            string path = Path.Combine("logs-test", "FENRIZA.AppServices.Tests.log");
            // Deleting first keeps lines from earlier runs out of the comparison; File.Delete does
            // not throw when the file is absent.
            File.Delete(path);

            FileLog.WriteEntry("first entry");
            FileLog.WriteEntry("second entry");

            // Each WriteEntry call is expected to add exactly one line, in call order.
            Assert.Equal(new[] { "first entry", "second entry" }, File.ReadAllLines(path));
        }
    }
}
