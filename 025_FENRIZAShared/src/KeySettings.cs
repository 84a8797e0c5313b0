using System;
using System.Configuration;
using System.Security.Cryptography;
using System.Text;

namespace FENRIZA.Shared
{
    /// <summary>
    /// Reads the pass phrases of the assembly's ciphers from the appSettings of the running program's
    /// config file. A missing setting stops the call: no cipher here runs on a built-in key.
    /// </summary>
    internal static class KeySettings
    {
        internal static string PassPhrase(string settingName)
        {
            string value = ConfigurationManager.AppSettings[settingName];
            if (string.IsNullOrEmpty(value))
                value = FromConfigFile(settingName);
            if (string.IsNullOrEmpty(value))
                throw new ConfigurationErrorsException("The appSetting '" + settingName + "' (pass phrase) is not set.");
            return value;
        }

        /// <summary>
        /// Reads the setting straight from the program's config file. Under Mono, creating some crypto providers resets
        /// ConfigurationManager.AppSettings to the machine-wide settings, which hold none of these.
        /// </summary>
        private static string FromConfigFile(string settingName)
        {
            string file = AppDomain.CurrentDomain.SetupInformation.ConfigurationFile;
            if (string.IsNullOrEmpty(file) || !System.IO.File.Exists(file))
                return null;
            ExeConfigurationFileMap map = new ExeConfigurationFileMap { ExeConfigFilename = file };
            Configuration config = ConfigurationManager.OpenMappedExeConfiguration(map, ConfigurationUserLevel.None);
            KeyValueConfigurationElement element = config.AppSettings.Settings[settingName];
            return element == null ? null : element.Value;
        }

        /// <summary>Derives key bytes of the given length from the named pass phrase (PBKDF2, salt from the setting name).</summary>
        internal static byte[] Derive(string settingName, int length)
        {
            byte[] salt = Encoding.UTF8.GetBytes("FENRIZA.Shared:" + settingName);
            using (Rfc2898DeriveBytes derive = new Rfc2898DeriveBytes(PassPhrase(settingName), salt, 1000))
            {
                return derive.GetBytes(length);
            }
        }
    }
}
