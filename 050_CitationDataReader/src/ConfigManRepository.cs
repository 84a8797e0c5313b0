/*
 * Reads the connection string and named settings from the application's appSettings section,
 * turning a missing key into an empty string instead of null.
 */
using System.Configuration;

namespace CitationDataReader
{
    public class ConfigManRepository : ISettingRepository
    {
        public string GetConnectionStringFromRegistry(string subKey)
        {
            throw new System.NotImplementedException();
        }

        public string GetConnectionStringFromRegistry()
        {
            // The connection string comes from the fixed CourtConnectionString app setting, not
            // from the connectionStrings section.
            return ConfigurationManager.AppSettings["CourtConnectionString"] ?? "";
        }

        public string GetServiceSetting(string key)
        {
            return ConfigurationManager.AppSettings[key] ?? "";
        }

        public string GetCitationSetting(string key)
        {
            return ConfigurationManager.AppSettings[key] ?? "";
        }

        public void SetServiceSetting(string key, string value)
        {
            throw new System.NotImplementedException();
        }
    }
}
