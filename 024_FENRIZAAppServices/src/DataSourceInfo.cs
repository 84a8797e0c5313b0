/*
 * Reads settings straight from the database named by the appSettings.* keys in the app config,
 * with a cache per instance. LoadConfiguration reads and checks those keys once. The indexer then
 * either loads every entry for the configured application and category on first use, or fetches
 * keys one at a time and stores each result, null included.
 */
using System;
using System.Data.SqlClient;
using System.Configuration;
using System.Collections;
using System.Globalization;


namespace FENRIZA.AppServices
{
	internal class DataSourceInfo
	{
		private bool m_checkedKeys= false;
		private DataRemoteType   m_remoteType;
		private System.Collections.Hashtable m_appSettings;
		private bool m_preloadAll = true;
		private string m_remoteEndpoint = String.Empty;
		private string m_connectionString = String.Empty;
		private string m_application = String.Empty;
		private string m_category = String.Empty;

		public DataSourceInfo()
		{
		}




		public DictionaryEntryCollection GetValues(string application,string category)
		{
			// Make sure configuration is loaded...
			LoadConfiguration();

			DictionaryEntryCollection entries = new DictionaryEntryCollection();

			// Only the Database type runs a query, and any other type returns the empty collection
			// created above.
			switch(m_remoteType)
			{
				case DataRemoteType.Database:
				using(DalAppSettings dalAppSettings = new DalAppSettings(m_connectionString))
				{
					entries = dalAppSettings.SelectAppSettings(application,category);
				}
					break;
			}

			return entries;
		}

		public object GetValue(string key,string application,string category)
		{			
			// Make sure configuration is loaded...
			LoadConfiguration();
			object val;

			switch(m_remoteType)
			{
				case DataRemoteType.Database:
					using(DalAppSettings dalAppSettings = new DalAppSettings(m_connectionString))
					{
						// The lookup uses the application and category read from configuration,
						// not this method's own arguments.
						val = dalAppSettings.SelectAppSetting(key,m_application,m_category);
					}
					break;
				// None and every type other than Database give null, which the indexer then caches
				// as a miss.
				default:
					return null;
			}

			return val;
		}



		private void LoadConfiguration()
		{
			// *** Have keys been checked?
			if(!m_checkedKeys) 
			{		
				// *** See what value we have?
				string setting = ConfigurationSettings.AppSettings["appSettings.RemoteType"];							
				// A missing or empty RemoteType sets None and returns before any other key is
				// read, so the other fields keep their defaults.
				if(setting == null || setting.Length == 0) 
				{
					m_remoteType = DataRemoteType.None;
					m_checkedKeys = true;
					return;
				}
				try 
				{
					// Enum.Parse is case-sensitive here, so the setting must match a
					// DataRemoteType name exactly, and an unknown name becomes an
					// ApplicationException.
					m_remoteType = (DataRemoteType) Enum.Parse( typeof(DataRemoteType), setting ) ;
				}
				catch(ArgumentException) 
				{
					throw new ApplicationException("Invalid appSettings.RemoteType specified");
				}

				// *** Get PreLoadAll
				setting = ConfigurationSettings.AppSettings["appSettings.PreloadAll"];
				try 
				{
					// Convert.ToBoolean returns false for a missing key, which turns preloading
					// off. A non-boolean string raises FormatException, which is swallowed, so the
					// default of true stays.
					m_preloadAll = Convert.ToBoolean(setting);			
				}
				catch(System.FormatException) {}

				// *** Get Connection String
				m_connectionString = ConfigurationSettings.AppSettings["appSettings.Database"];							
				m_remoteEndpoint = ConfigurationSettings.AppSettings["appSettings.Endpoint"];		
				m_application = ConfigurationSettings.AppSettings["appSettings.Application"];
				m_category = ConfigurationSettings.AppSettings["appSettings.Category"];

				if (m_application == null)
					m_application = String.Empty;

				if (m_category == null)
					m_category = String.Empty;

				// The flag is set before the type checks below, so a check that throws does so
				// only on the first call, and later calls skip all of this.
				m_checkedKeys = true;

				switch(m_remoteType)
				{
			
					case DataRemoteType.Database:
					
					// *** Verify we're good
						if(m_connectionString == null || m_connectionString.Length == 0) 
						{
							throw new ApplicationException("RemoteType:Database specified but no connection string indicated");
						}
						break;
			
					case DataRemoteType.Remoting:
						throw new NotImplementedException("RemoteType:Remoting is not implemented");
				
					case DataRemoteType.WebMethod:
					
					// *** Verify we're good
						if(m_remoteEndpoint == null || m_remoteEndpoint.Length == 0) 
						{
							throw new 
								ApplicationException(string.Format(
								CultureInfo.CurrentUICulture,"RemoteType:{0} specified but no endpoint indicated",
								m_remoteType));
						}
						break;
				}
			}
		}	
		/// <summary>
		/// With preloading on, a key missing from the loaded table returns null without a database
		/// call, because the early return accepts any key once the table exists.
		/// </summary>
		public object this[string key] 		
		{
			get 
			{				
				LoadConfiguration();
				// *** Do we have our substitution properties in memory?
				if(m_appSettings != null) 
				{
					// *** If pre-loading we should always have this in cache
					if(m_appSettings.ContainsKey(key) || m_preloadAll) 
						return m_appSettings[key];
				}

				// *** Initialize the local keys collection						
				if(m_appSettings == null) 
					m_appSettings = System.Collections.Hashtable.Synchronized(new Hashtable());

				// '** This is the preloaded scenario all settings are loaded now
				if(m_preloadAll) 
				{							 
					// *** Load the cache by retrieving all values
					switch(m_remoteType)
					{
						case DataRemoteType.Database:
							DictionaryEntryCollection entries = this.GetValues(m_application,m_category);
							foreach(System.Collections.DictionaryEntry entry in entries)
							{
								// Hashtable.Add throws if two returned rows share a key. If the
								// remote type is not Database, the table stays empty and every
								// lookup returns null.
								m_appSettings.Add(entry.Key,entry.Value);
							}
							break;
					}

					// *** return the value that was requested
					return m_appSettings[key];			
				}
				
				// On the per-key path the value is stored even when null, so ContainsKey is true
				// on the next request and the miss is served from the cache.
				object val =GetValue(key,m_application,m_category);

				// *** Add key to collections, also when no value was found
                    m_appSettings.Add(key, val);
				
				return val;
			} 
		}
	}
}
