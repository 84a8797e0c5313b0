using System;
using System.Collections;
using System.Collections.Generic;
using Xunit;

// AppSetting, FileLog and Http.Get share the static settings of the config file.
[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace FENRIZA.AppServices.Tests
{
    /// <summary>
    /// A setting source named in App.config's deployments section: it holds the "name=value"
    /// strings that AppSettingsConfiguration passes to a source's constructor.
    /// </summary>
    public class ParameterSettingSource : ISettingSource
    {
        private readonly Dictionary<string, string> _values = new Dictionary<string, string>();

        public ParameterSettingSource(params string[] args)
        {
            foreach (string arg in args)
            {
                int eq = arg.IndexOf('=');
                _values[arg.Substring(0, eq)] = arg.Substring(eq + 1);
            }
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
        public string[] GetApplications() { return new string[] { (string)GetValue("application") }; }
        public bool ReadOnly { get { return true; } }
        public void ClearCache() { }
    }
}
