using System;
using System.Collections.Generic;
using System.Xml;
using BMCMS.Common;
using FENRIZA.AppServices;

namespace BMCMS.Tests
{
    /// <summary>
    /// The service's app settings for a test: the test's values first (the court database on the
    /// fake SQL Server of 127.0.0.1), then the appSettings of the test dll's config file. The file is
    /// read once, directly: under Mono, once Benchmark.Data has opened WebConfigurationManager, the
    /// process's configuration system is a web one and ConfigurationManager.AppSettings is empty
    /// outside a web host. ConfigurationHelper (the service's other settings reader) gets the same
    /// values through its SharedSettings.
    /// </summary>
    public sealed class ServiceSettings : ISettingSource, IDisposable
    {
        private static readonly Dictionary<string, string> FileSettings = ReadFileSettings();
        private readonly Dictionary<string, string> _values = new Dictionary<string, string>(FileSettings, StringComparer.OrdinalIgnoreCase);
        private readonly ISettingSource[] _previous;
        private readonly Dictionary<string, string> _previousShared;

        public ServiceSettings(params string[] keysAndValues)
        {
            for (int i = 0; i + 1 < keysAndValues.Length; i += 2)
                _values[keysAndValues[i]] = keysAndValues[i + 1];
            _previous = AppSetting.GetSources();
            _previousShared = ConfigurationHelper.SharedSettings;
            AppSetting.SetSources(new ISettingSource[] { this });
            ConfigurationHelper.SharedSettings = _values;
        }

        public void Dispose()
        {
            AppSetting.SetSources(_previous);
            ConfigurationHelper.SharedSettings = _previousShared;
        }

        private static Dictionary<string, string> ReadFileSettings()
        {
            var settings = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);
            var doc = new XmlDocument();
            doc.Load(AppDomain.CurrentDomain.SetupInformation.ConfigurationFile);
            foreach (XmlElement add in doc.SelectNodes("/configuration/appSettings/add"))
                settings[add.GetAttribute("key")] = add.GetAttribute("value");
            return settings;
        }

        public object GetValue(string key)
        {
            string value;
            return _values.TryGetValue(key, out value) ? value : null;
        }

        public object GetValue(string key, string category) { return GetValue(key); }
        public object GetValue(string key, string category, string application) { return GetValue(key); }
        public DictionaryEntryCollection GetValues(string category, string application) { return new DictionaryEntryCollection(); }
        public string[] GetApplicationCategories(string application) { return new string[0]; }
        public string[] GetCategories() { return new string[0]; }
        public string[] GetApplications() { return new string[0]; }
        public bool ReadOnly { get { return true; } }
        public void ClearCache() { }
    }
}
