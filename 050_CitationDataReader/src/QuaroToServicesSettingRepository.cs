using Microsoft.Win32;
using FENRIZA.AppServices.Encryption;
using FENRIZA.AppServices.ServiceSettings;
using System;

namespace CitationDataReader
{
	/// <summary>
	/// Reads the connection details from HKLM under the given subkey and the settings from the
	/// database table for _serviceName.
	/// </summary>
	public class QuaroToServicesSettingRepository : ISettingRepository
	{
		/// <summary>
		/// From the App.Config
		/// </summary>
		public string _serviceName = "Citation Service";

		/// <summary>
		/// From the App.Config
		/// </summary>
		public string _mode = "Test";

		// serviceKey is the SubKey to look at for the registry values
		private string _serviceKey = "Benchmark Services";


		/// <param name="serviceName">App.config serviceName parameter for the County service that is running</param>
		/// <param name="mode">App.config mode parameter for this service</param>
		/// <param name="serviceKey">The Registry Key for this service that is storing the Registry entries</param>
		public QuaroToServicesSettingRepository(string serviceName, string mode, string serviceKey)
		{
			_serviceName = serviceName;
			_mode = mode;
			_serviceKey = serviceKey;
		}

		public string GetConnectionStringFromRegistry()
		{
			return GetConnectionStringFromRegistry(_serviceKey);
		}

		/// <summary>
		/// Gets a connection string from Windows Registry
		/// </summary>
		/// <param name="subKey">
		/// Can be null or empty, "Benchmark Services" should only be used for Debugging,
		/// otherwise the code should pass the Registry Key that was provided from the App.Config file
		/// Examples would be:
		/// "Benchmark Services"
		/// "Benchmark County Service"
		/// "Benchmark Retry Citation Services"
		/// </param>
		public string GetConnectionStringFromRegistry(string subKey = "Benchmark Services")
		{
			// A blank subKey and a missing subKey both fall back to the shared "Benchmark
			// Services" key. An exception is thrown only when that key is missing as well.
			if (string.IsNullOrWhiteSpace(subKey))
			{
				subKey = "Benchmark Services";
			}

			string Conn = string.Empty;
			string key = string.Format("SOFTWARE\\CyvoTra\\{0}", subKey);

			RegistryKey regkey1 = Registry.LocalMachine;
			RegistryKey regkey2 = regkey1.OpenSubKey(key);
			try
			{
				if (regkey2 == null)
				{
					//Fallback to "Benchmark Services"
					regkey2 = regkey1.OpenSubKey("SOFTWARE\\CyvoTra\\Benchmark Services");
				}

				if (regkey2 == null)
				{
					throw new ArgumentNullException("Connection Info", "Registry Setup Missing");
				}

				Conn = "Data Source={0};Initial Catalog={1};User ID={2};Password={3};Connect Timeout=180;Max Pool Size=10000;Min pool Size=25;";
				string serverName = "";
				string db = "";
				string sqlUser = "";
				string sqlPassword = "";

				// Any mode other than "Live", in any letter case, reads the Test values.
				if (string.Equals("Live", this._mode, StringComparison.CurrentCultureIgnoreCase))
				{
					serverName = regkey2.GetValue("Live.ServerName", "").ToString();
					db = regkey2.GetValue("Live.DatabaseName", "").ToString();
					sqlUser = regkey2.GetValue("Live.UserName", "").ToString();
					sqlPassword = regkey2.GetValue("Live.Password", "").ToString();
				}
				else
				{
					serverName = regkey2.GetValue("Test.ServerName", "").ToString();
					db = regkey2.GetValue("Test.DatabaseName", "").ToString();
					sqlUser = regkey2.GetValue("Test.UserName", "").ToString();
					sqlPassword = regkey2.GetValue("Test.Password", "").ToString();
				}

				string _serverName = "";
				string _db = "";
				string _sqlUser = "";
				string _sqlPassword = "";

				// The stored values are encrypted, so a missing registry value reaches Decrypt as
				// "".
				_serverName = SymmetricEncryption.Decrypt(serverName);
				_db = SymmetricEncryption.Decrypt(db);
				_sqlUser = SymmetricEncryption.Decrypt(sqlUser);
				_sqlPassword = SymmetricEncryption.Decrypt(sqlPassword);

				return string.Format(Conn, _serverName, _db, _sqlUser, _sqlPassword);
			}
			finally
			{
				if (regkey1 != null)
				{
					regkey1.Close();
					regkey1.Dispose();
				}

				if (regkey2 != null)
				{
					regkey2.Close();
					regkey2.Dispose();
				}
			}
		}

		/// <summary>
		/// Gets a specific service setting from the database
		/// </summary>
		/// <param name="key">Setting to look for in the database settings table for the this.ServiceName</param>
		public string GetServiceSetting(string key)
		{
			// Each call builds a new connection string from the registry and opens its own
			// Settings instance.
			using (Settings s = new Settings(GetConnectionStringFromRegistry(), this._serviceName))
			{
				return s.AsString(key, "");
			}
		}

		/// <summary>
		/// Sets a specific service setting in the database
		/// </summary>
		/// <param name="key">Setting to look for in the database settings table for the this.ServiceName</param>
		public void SetServiceSetting(string key, string value)
		{
			using (Settings s = new Settings(GetConnectionStringFromRegistry(), this._serviceName))
			{
				s.SetServiceSetting(key, value);
			}
		}
	}
}
