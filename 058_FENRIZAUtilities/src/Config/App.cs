/*
 * Rebuilds the executable's connectionStrings section from encrypted values kept under a fixed
 * HKEY_LOCAL_MACHINE registry key. CreateConnectionStringEntriesForServices clears the section and
 * adds two entries built by CreateNewConnectionString: a plain SqlClient string and an Entity
 * Framework EntityClient string. Each entry reads the Test or Live value set and decrypts it with
 * SymmetricEncryption. The method then saves the file and refreshes the cached section.
 */
using System;
using System.Configuration;
using Microsoft.Win32;
using FENRIZA.Utilities.Encryption;
//-----------------------------------------------------------------------------------------------------------

namespace FENRIZA.Utilities.Config
{
    /// <summary>
    /// Contains the application specific settings, which change per installation.
    /// </summary>
    public class App
    {
        /// <summary>
        /// The private constructor blocks instances, so the class is used only through its static
        /// members.
        /// </summary>
        private App() { }

        public static void CreateConnectionStringEntriesForServices()
        {

            Configuration config = ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.None);
            ConnectionStringsSection mainSection = config.ConnectionStrings;
            ConnectionStringSettings mainConn = CreateNewConnectionString(false);
            // Both entries are built before Save, so an ArgumentException from either build leaves
            // the file on disk unchanged.
            mainSection.ConnectionStrings.Clear();
            mainSection.ConnectionStrings.Add(mainConn);
            ConnectionStringSettings edmxConn = CreateNewConnectionString(true);
            mainSection.ConnectionStrings.Add(edmxConn);

            // RefreshSection makes later ConfigurationManager reads in this process load the saved
            // section instead of the cached one.
            config.Save(ConfigurationSaveMode.Modified);            
            ConfigurationManager.RefreshSection("connectionStrings");

        }

        private static ConnectionStringSettings CreateNewConnectionString(bool edmxVersion)
        {
            ConnectionStringSettings nConn = new ConnectionStringSettings();
            // If the key does not exist, OpenSubKey returns null and the first GetValue call below
            // throws NullReferenceException.
            RegistryKey rk = Registry.LocalMachine.OpenSubKey("SOFTWARE\\Pioneer Technology Group\\Benchmark Services");

            string server = string.Empty;
            string dbName = string.Empty;
            string username = string.Empty;
            string password = string.Empty;
            
            // A missing ConnectionInUse value defaults to "Test". The comparison ignores case, so
            // "LIVE" selects Live and any other value selects Test.
            string connType = rk.GetValue("ConnectionInUse", "Test").ToString();
            string prefix = connType.ToLower() == "live" ? "Live" : "Test";

            // Value names take the form "<prefix>.ServerName", for example "Live.ServerName". A
            // missing value becomes "" and fails the check below.
            server = rk.GetValue(string.Format("{0}.ServerName", prefix), "").ToString();
            dbName = rk.GetValue(string.Format("{0}.DatabaseName", prefix), "").ToString();
            username = rk.GetValue(string.Format("{0}.UserName", prefix), "").ToString();
            password = rk.GetValue(string.Format("{0}.Password", prefix), "").ToString();

            // The check runs on the stored encrypted text, not on decrypted values. A blank or
            // whitespace value in any of the four throws.
            if (string.IsNullOrEmpty(server) ||
                string.IsNullOrWhiteSpace(server) ||
                string.IsNullOrEmpty(dbName) ||
                string.IsNullOrWhiteSpace(dbName) ||
                string.IsNullOrEmpty(username) ||
                string.IsNullOrWhiteSpace(username) ||
                string.IsNullOrEmpty(password) ||
                string.IsNullOrWhiteSpace(password))
            {
                throw new ArgumentException("Connection String Values for [" + connType + "] are missing or invalid");
            }

            else
            {
                if (edmxVersion)
                {
                    nConn.Name = "BenchmarkMainModuleUnitOfWork";

                    // The provider connection string sits inside doubled quotes in the verbatim
                    // string and enables multiple active result sets.
                    nConn.ConnectionString =
                        string.Format(@"metadata=res://Benchmark.Infrastructure.Data.MainModule/Model.BenchmarkDataModel.csdl|res://Benchmark.Infrastructure.Data.MainModule/Model.BenchmarkDataModel.ssdl|res://Benchmark.Infrastructure.Data.MainModule/Model.BenchmarkDataModel.msl;provider=System.Data.SqlClient;provider connection string=""data source={0};initial catalog={1};persist security info=True;user id={2};password={3};multipleactiveresultsets=True;App=EntityFramework""",
                        SymmetricEncryption.Decrypt(server),
                        SymmetricEncryption.Decrypt(dbName),
                        SymmetricEncryption.Decrypt(username),
                        SymmetricEncryption.Decrypt(password)
                        );

                    nConn.ProviderName = "System.Data.EntityClient";

                }
                else
                {
                    nConn.Name = "BenchmarkConnectionString";

                    // ProviderName is not set on this entry. It carries a 180-second connect
                    // timeout and a pool of 25 to 10000 connections.
                    nConn.ConnectionString =
                       string.Format(@"Data Source={0};Initial Catalog={1};User ID={2};Password={3};Connect Timeout=180;Max Pool Size=10000;Min pool Size=25;",
                       SymmetricEncryption.Decrypt(server),
                       SymmetricEncryption.Decrypt(dbName),
                       SymmetricEncryption.Decrypt(username),
                       SymmetricEncryption.Decrypt(password)
                       );
                }

                return nConn;

            }
            
        }

       
    }

}
