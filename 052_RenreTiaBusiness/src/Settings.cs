/*
 * Provides static typed readers for string, boolean, 32-bit and 64-bit integer values over the
 * FENRIZA settings store. Callers pass the connection string on every call, so they never hold a
 * store instance themselves.
 */
using FENRIZA.AppServices.ServiceSettings;

namespace RenreTia.Business
{
    /// <summary>
    /// Every reader opens a fresh settings store scoped to the "RenreTia" service and disposes it
    /// before returning, so no store is held between calls.
    /// </summary>
    class Settings
    {
        /// <summary>
        /// Every reader passes this name, so all lookups go to the same service's settings.
        /// </summary>
        private const string ServiceName = "RenreTia";

        /// <summary>
        /// Passes defaultValue to the store's own reader, which decides when a setting counts as
        /// missing.
        /// </summary>
        internal static string AsString(string connectionString, string settingName, string defaultValue = "")
        {
            using (FENRIZA.AppServices.ServiceSettings.Settings settings = new FENRIZA.AppServices.ServiceSettings.Settings(connectionString, ServiceName))
            {
                return settings.AsString(settingName, defaultValue);
            }
        }

        /// <summary>
        /// How a stored value becomes true or false is left to the store's AsBoolean.
        /// </summary>
        internal static bool AsBoolean(string connectionString, string settingName, bool defaultValue = false)
        {
            using (FENRIZA.AppServices.ServiceSettings.Settings settings = new FENRIZA.AppServices.ServiceSettings.Settings(connectionString, ServiceName))
            {
                return settings.AsBoolean(settingName, defaultValue);
            }
        }

        internal static int AsInt32(string connectionString, string settingName, int defaultValue = 0)
        {
            using (FENRIZA.AppServices.ServiceSettings.Settings settings = new FENRIZA.AppServices.ServiceSettings.Settings(connectionString, ServiceName))
            {
                return settings.AsInt32(settingName, defaultValue);
            }
        }

        internal static long AsInt64(string connectionString, string settingName, long defaultValue = 0)
        {
            using (FENRIZA.AppServices.ServiceSettings.Settings settings = new FENRIZA.AppServices.ServiceSettings.Settings(connectionString, ServiceName))
            {
                return settings.AsInt64(settingName, defaultValue);
            }
        }
    }
}
