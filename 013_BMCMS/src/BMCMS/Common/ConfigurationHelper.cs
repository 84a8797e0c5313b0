/*
 * Reads a named app setting from the web configuration when UtiltyMethods reports a web
 * application, and from the process configuration otherwise. If the key is missing there, it falls
 * back to the SharedSettings dictionary. A key found nowhere yields an empty string instead of
 * null.
 */
using System.Collections.Generic;
using System.Configuration;
using System.Web.Configuration;

namespace BMCMS.Common
{
    /// <summary>
    /// ConfigurationHelper
    /// </summary>
    public class ConfigurationHelper
    {
        /// <summary>
        /// GetSetting
        /// </summary>
        /// <param name="elementName"></param>
        /// <returns></returns>
        public static string GetSetting(string elementName)
        {
            string retVal = string.Empty;
            try
            {
                if (UtiltyMethods.IsWebApplication())
                {
                    retVal = System.Web.Configuration.WebConfigurationManager.AppSettings[elementName];
                }
                else
                {
                    retVal = System.Configuration.ConfigurationManager.AppSettings[elementName];
                }

                // Shared settings are used only when the configuration has no such key, so a key
                // present there with an empty value still wins. A null name skips the lookup
                // because Dictionary rejects null keys.
                if (retVal == null && _sharedSettings != null && elementName != null)
                {
                    _sharedSettings.TryGetValue(elementName, out retVal);
                }

                if (retVal == null)
                {
                    retVal = string.Empty;
                }
            }
            catch (ConfigurationException confEx)
            {
                throw confEx;
            }
            return retVal;
        }

        /// <summary>
        /// SharedSettings
        /// </summary>
        private static Dictionary<string, string> _sharedSettings;

        static ConfigurationHelper()
        {}

        /// <summary>
        /// Null turns the fallback off; the dictionary is held by reference, so entries added later
        /// are seen by GetSetting.
        /// </summary>
        public static Dictionary<string, string> SharedSettings
        {
            get
            {
                return _sharedSettings;
            }
            set
            {
                _sharedSettings = value;
            }
        }
    }
}
