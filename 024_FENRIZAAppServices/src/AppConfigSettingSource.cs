/*
 * Serves settings from the application configuration file's appSettings section through
 * ISettingSource, looking up every value by key alone. Categories and applications are ignored,
 * and the source reports a single empty-string category and a single empty-string application.
 * Nothing is cached and nothing can be written, so ClearCache has no work to do.
 */
using System;
using System.Collections;
using System.Configuration;
using FENRIZA.AppServices;

namespace FENRIZA.AppServices{

    public class AppConfigSettingSource : ISettingSource {
        /// <summary>
        /// Constructor - arguments are ignored
        /// </summary>
        public AppConfigSettingSource(params string[] args) {
        }

        public object GetValue(string key) {
            // Returns null when the key is absent, as the AppSettings collection does.
            return ConfigurationSettings.AppSettings[key];
        }

        public object GetValue(string key, string category) {
            return GetValue(key);
        }

        public object GetValue(string key, string category, string application) {
            return GetValue(key);
        }

        public DictionaryEntryCollection GetValues(string category, string application) {
            DictionaryEntryCollection d = new DictionaryEntryCollection();
            // Only the empty category and application hold values here, so any other pair yields
            // an empty collection.
            if (category.Length > 0 || application.Length > 0)
                return d;
            foreach (string i in ConfigurationSettings.AppSettings.Keys) {
                DictionaryEntry e = new DictionaryEntry(i,
                    ConfigurationSettings.AppSettings[i]);
                d.Add(e);
            }
            
            return d;
        }


        public string[] GetApplicationCategories(string application) {
            // Any application other than the empty string, including null, has no categories.
            if (application == String.Empty)
                return GetCategories();
            return new String[0];
        }

        public string[] GetCategories() {
            return new String[]{String.Empty};
        }

        public string[] GetApplications() {
            return new String[]{String.Empty};
        }

        public bool ReadOnly {
            get { return true; }
        }

        public void ClearCache() { }
    }
}
