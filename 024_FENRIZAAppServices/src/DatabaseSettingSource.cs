/*
 * Reads and writes keyed settings held in a database, scoped by an application and a category
 * given once in the constructor. Every database call goes through a DalAppSettings object that is
 * created and disposed within that call. GetValue(key) reads from an in-memory cache that
 * LoadValues fills on first use with up to four tables, searched from most specific to least.
 * Lookups for any other category or application bypass the cache and query directly. The write
 * methods clear the cache so that the next cached read reloads it, while ClearCache reloads it at
 * once.
 */
using System;
using System.Collections;
using System.Data.SqlClient;
using FENRIZA.AppServices;

namespace FENRIZA.AppServices{
    public class DatabaseSettingSource : ISettingSource {
        string _connectionString;
        /// <summary>
        /// Category and application are stored lowercased, and the empty string means that one is
        /// not configured.
        /// </summary>
        string _category = String.Empty;
        string _application = String.Empty;
        /// <summary>
        /// Maps a scope key (application+category, category, application or empty) to a Hashtable
        /// of setting key to value. Null means the cache is not loaded yet, or the last load found
        /// the connection invalid.
        /// </summary>
        Hashtable _cache = null;

        /// <summary>
        /// Each argument has the form name=value, where the name is connectionstring, category or
        /// application, matched after trimming and lowercasing. Unknown names are ignored, and a
        /// later duplicate overwrites an earlier one.
        /// </summary>
        public DatabaseSettingSource(params string[] args) {
            if (args == null || args.Length == 0)
                throw new ArgumentException(
                    "Invalid arguments for DatabaseSettingSource constructor");
            foreach (string s in args) {
                // Splitting on '=' and then joining every piece after the first keeps any '='
                // inside the value. "connectionstring=Server=s;Password=a=b" splits into five
                // pieces and rejoins as "Server=s;Password=a=b". An argument with no '=' gives an
                // empty value.
                string[] values = s.Split( new char[] { '=' });
                switch(values[0].Trim().ToLower()) {
                    case "connectionstring" :
                        _connectionString = String.Join("=",
                            values, 1, values.Length -1);
                        break;
                    case "category" :
                        _category = String.Join("=", values, 1, values.Length -1).ToLower();
                        break;
                    case "application" :
                        _application = String.Join("=", values, 1, values.Length -1).ToLower();
                        break;
                }

            }
            if (String.IsNullOrEmpty(_connectionString)) {
                throw new ArgumentException(
                    "The connection string was not set in the DatabaseSettingSource constructor",
                    "args");
            }
        }

        public string ConnectionString {
            get { return _connectionString; }
        }

        public string Server {
            get {
                // Takes the first ';'-separated piece that contains "data source" in any case and
                // returns the text between its first and second '='. For "Data Source=srv;..."
                // this is "srv", and spaces around the value are kept. With no such piece the
                // result is "Unknown".
                string[] pieces = _connectionString.Split(new char[] { ';' });
                foreach (string s in pieces) {
                    if (s.ToLower().IndexOf("data source") >= 0) {
                        string[] pair = s.Split(new char[] {'='});
                        if (pair.Length > 1) {
                            return pair[1];
                        }
                    }
                }
                return "Unknown";
            }
        }

        public object GetValue(string key) {
            // Loads lazily. If the connection is invalid the cache stays null, so this returns
            // null and the next call tries to load again.
            if (_cache == null)
                LoadValues();
            if (_cache == null)
                return null;

            // Searches from most specific to least: application+category, then category, then
            // application, then the unscoped table, and the first table holding the key wins. With
            // application "web" and category "prod" the first key is "webprod". With only a
            // category set, the first two lookups use the same table; with neither set, all four
            // use the empty-string table.
            string appCategoryKey = _application + _category;
            Hashtable table = _cache[appCategoryKey] as Hashtable;
            if (table != null && table.Contains(key))
                return table[key];
            table = _cache[_category] as Hashtable;
            if (table != null && table.Contains(key))
                return table[key];
            table = _cache[_application] as Hashtable;
            if (table != null && table.Contains(key))
                return table[key];
            table = _cache[String.Empty] as Hashtable;
            if (table != null && table.ContainsKey(key))
                return table[key];
            return null;
        }

        public object GetValue(string key, string category) {
            if (_cache == null)
                LoadValues();
            // The comparison is case-sensitive against the lowercased configured category, so
            // "Prod" takes this direct path even when "prod" is configured. The direct query
            // ignores the application and returns the first entry whose key matches exactly.
            if (_category != category) {
                /* This item isn't cached, so do a direct lookup */
                using (DalAppSettings dalAppSettings = new DalAppSettings(_connectionString)) {
                foreach(DictionaryEntry e in dalAppSettings.SelectAppSettings(String.Empty, category)) {
                        if (e.Key as string == key)
                            return e.Value;
                    }
                    return null;
                }
            }

            if (_cache == null)
                return null;
            // After a successful load a table always exists under _category: it is the first block
            // when no application is set and the category block otherwise. So this returns only
            // that scope's value and does not fall back to broader scopes.
            Hashtable table = _cache[category] as Hashtable;
            return table[key];
        }

        public object GetValue(string key, string category, string application) {
            // Only the configured pair is answered from the cache with the full precedence search.
            // Any other pair makes one uncached query for that exact key, application and
            // category.
            if (application == _application && category == _category)
                return GetValue(key);

            using (DalAppSettings dalAppSettings = new DalAppSettings(_connectionString)) {
                return dalAppSettings.SelectAppSetting(key, application, category);
            }
        }

        public DictionaryEntryCollection GetValues(string category, string application) {
            using (DalAppSettings dalAppSettings = new DalAppSettings(_connectionString)) {
                return dalAppSettings.SelectAppSettings(application, category);
            }
        }

        public string[] GetApplicationCategories(string application) {
            using (DalAppSettings dalAppSettings = new DalAppSettings(_connectionString)) {
                return dalAppSettings.GetCategories(application);
            }
        }

        public string[] GetCategories() {
            using (DalAppSettings dalAppSettings = new DalAppSettings(_connectionString)) {
                return dalAppSettings.GetCategories();
            }
}

        public string[] GetApplications() {
            using (DalAppSettings dalAppSettings = new DalAppSettings(_connectionString)) {
                return dalAppSettings.GetApplications();
            }
        }

        public bool ReadOnly {
            get { return false; }
        }

        public void ClearCache() {
            // Reloads at once instead of only clearing, so the database is read even if no value
            // is requested afterwards.
            LoadValues();
        }

        /// <summary>
        /// Returns the row count reported by DalAppSettings. The cache is cleared only after the
        /// insert returns, so if the insert throws, the old cached values stay in use.
        /// </summary>
        public int AddValue(string key, string application,
            string category, string value, string comment){
            int rows = 0;
            using (DalAppSettings dalAppSettings = new DalAppSettings(_connectionString)) {
                rows = dalAppSettings.InsertAppSetting(key, application, category, value, comment);
            }
            // Force a refresh from the db
            _cache = null;
            return rows;

        }

        public int UpdateValue(string key, string application,
            string category, string value, string comment){
            int rows = 0;
            using (DalAppSettings dalAppSettings = new DalAppSettings(_connectionString)) {
                rows = dalAppSettings.UpdateAppSetting(key, application, category, value, comment);
            }
            // Force a refresh from the db
            _cache = null;
            return rows;
        }

        public int UpdateSpecificValue(string key, string application,
            string category, string value, string comment) {
            int rows = 0;
            using (DalAppSettings dalAppSettings = new DalAppSettings(_connectionString)) {
                rows = dalAppSettings.UpdateSpecificAppSetting(key, application, category, value, comment);
            }
            // Force a refresh from the db
            _cache = null;
            return rows;
        }

        public int RemoveValue(string key, string application,
            string category){
            int rows = 0;
            using (DalAppSettings dalAppSettings = new DalAppSettings(_connectionString)) {
                rows = dalAppSettings.DeleteAppSetting(key, application, category);
            }
            // Force a refresh from the db
            _cache = null;
            return rows;
        }

        public int RemoveSpecificValue(string key, string application,
            string category) {
            int rows = 0;
            using (DalAppSettings dalAppSettings = new DalAppSettings(_connectionString)) {
                rows = dalAppSettings.DeleteSpecificAppSetting(key, application, category);
            }
            // Force a refresh from the db
            _cache = null;
            return rows;
        }

        /// <summary>
        /// Builds the whole cache over one connection. The application+category block is always
        /// loaded. The category-only block is loaded only when an application is set, and the
        /// application-only block only when a category is set, since otherwise either would repeat
        /// the first block. The unscoped block is loaded last unless neither scope is set.
        /// </summary>
        private void LoadValues() {
            // Assigned before the connection check, so it has to be reset to null on failure to
            // mark the cache as unloaded.
            _cache = new Hashtable();
            using (DalAppSettings dalAppSettings = new DalAppSettings(_connectionString)) {
                if (!dalAppSettings.IsConnectionValid) {
                    _cache = null;
                    return;
                }
                bool hasCategory = _category.Length > 0;
                bool hasApplication = _application.Length > 0;
                Hashtable block = new Hashtable();
                // Load application & category specific
                DictionaryEntryCollection settings =
                    dalAppSettings.SelectAppSettings(_application, _category);
                string applicationCategory = _application + _category;
                foreach (DictionaryEntry entry in settings) {
                    block[entry.Key] = entry.Value;
                }
                _cache[applicationCategory] = block;
                // With no application and no category, the first block already is the unscoped set
                // and is stored under the empty key.
                if (!hasApplication && !hasCategory) {
                    return; // No need to load more data
                }
                if (hasApplication) {
                    // Load category specific
                    block = new Hashtable();
                    settings = dalAppSettings.SelectAppSettings(String.Empty, _category);
                    applicationCategory = _category;
                    foreach (DictionaryEntry entry in settings) {
                        block[entry.Key] = entry.Value;
                    }
                    _cache[applicationCategory] = block;
                }
                if (hasCategory) {
                    // Load application specific
                    block = new Hashtable();
                    settings = dalAppSettings.SelectAppSettings(_application, String.Empty);
                    applicationCategory = _application;
                    foreach (DictionaryEntry entry in settings) {
                        block[entry.Key] = entry.Value;
                    }
                    _cache[applicationCategory] = block;
                }
                // Load non-application specific, non-category specific
                block = new Hashtable();
                settings = dalAppSettings.SelectAppSettings(String.Empty, String.Empty);
                foreach (DictionaryEntry entry in settings) {
                    block[entry.Key] = entry.Value;
                }
                _cache[String.Empty] = block;
            }
            return;
        }
    }
}
