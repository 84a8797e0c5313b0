using System;
using System.Runtime;
using System.Runtime.Remoting;
using System.Collections;
using System.Configuration;
using System.ComponentModel;
using System.Xml;
using System.Xml.XPath;
using System.Xml.Serialization;
using System.Globalization;
using System.Reflection;

namespace FENRIZA.AppServices
{
	/// <summary>
	/// Reads application settings from the configured setting sources.
	/// </summary>
	public class AppSetting
	{
		/// <summary>
		/// Filled once by LoadSources or replaced by SetSources; until then every public reader
		/// calls LoadSources first.
		/// </summary>
		private static ISettingSource[] _sources = null;
		private static object _lock = new object();
		/// <summary>
		/// Per thread: setting UseJudicialDB on one thread does not redirect connection-string
		/// lookups on other threads.
		/// </summary>
		[ThreadStatic] private static bool _useJudicialDB = false;
        /// <summary>
        /// Per thread as well, so each thread resolves and caches its own connection string on
        /// first read.
        /// </summary>
        [ThreadStatic] public static string _connectionString = String.Empty;

		/// <summary>
		/// Every member is static; an instance has no state of its own.
		/// </summary>
		public AppSetting()
		{
		}

        public static bool UseJudicialDB
        {
            get { return _useJudicialDB; }
            set { _useJudicialDB = value; }
        }

        public static string ConnectionString
        {
            get
            {
                // An empty string counts as unset, so a stored empty value is looked up again on
                // every read.
                if (_connectionString == null || _connectionString == String.Empty )
                {
                    // Goes through AsObject2, which skips the JudicialConnectionString swap, so
                    // this cached value never follows UseJudicialDB.
                    _connectionString = (String)AsObject2("Connectionstring", false);
                }
                return _connectionString;
            }
        }

        /// <summary>
		/// Reads an application setting from the first source available that returns
		/// an actual value. 
		/// </summary>
		/// <param name="key">Name of the entry to locate</param>
		/// <param name="application">Application name to associate with key</param>
		/// <param name="category">Category name to associated with key</param>
		/// <returns>Value of the key or null if none is found</returns>
		public static object GetValue(string key, string application, string category)
		{
			if (_sources == null)
				LoadSources();

			object val = null;
			// Sources are tried in array order and the first non-null value wins, so an earlier
			// source shadows later ones for the same key.
			foreach(ISettingSource src in _sources) 
			{
				val = src.GetValue(key, category, application);
				if (val != null)
					break;
			}

			return(val);
		}

		/// <summary>
		/// Loads a specific category of appSettings.
		/// </summary>
		/// <param name="application">The application name to associate with the value (for hierarchical sources)</param>
		/// <param name="category">Category name to associated with key</param>
		/// <returns>A dictionary collection</returns>
		public static DictionaryEntryCollection GetValues(string application, string category)
		{
			// Make sure configuration is loaded...
			if (_sources == null)
				LoadSources();
			
			System.Collections.Hashtable ht = new System.Collections.Hashtable();
			
			foreach(ISettingSource src in _sources) 
			{
				DictionaryEntryCollection dic = src.GetValues(category, application);
				if (dic != null)
				{
					foreach(DictionaryEntry entry in dic) 
					{
						// First source wins on duplicate keys, matching the single-key lookup
						// order in GetValue.
						if (!ht.ContainsKey(entry.Key))
							ht[entry.Key] = entry.Value;
					}
				}
			}

			// Entries are copied out of a Hashtable, so their order is not the source order.
			DictionaryEntryCollection entries = new DictionaryEntryCollection();
			System.Collections.IDictionaryEnumerator en = ht.GetEnumerator();
			while (en.MoveNext())
				entries.Add(en.Entry);
			
			return(entries);
		}
        public static object AsObject(string key)
        {
            // The flag is passed through, but AsObject does not throw for a missing key; callers
            // get null back.
            return AsObject(key, true);
        }
        /// <summary>
        /// Returns a value from the setting sources as an object.
        /// </summary>
        /// <param name="key">Key to search for</param>
        /// <returns>Object value</returns>
        private static object AsObject(string key, bool throwOnMissing)
        {
            // Case-insensitive match, so "ConnectionString" and "CONNECTIONSTRING" are both
            // redirected while UseJudicialDB is true on this thread.
            if (string.Compare("connectionstring", key, true) == 0 && UseJudicialDB)
            {
                key = "JudicialConnectionString";
            }
            if( _sources == null )
				LoadSources();
			
			object val = null;
            // Source lookups run under the shared lock, so only one thread reads from the sources
            // at a time.
            lock (_lock)
            {
                foreach (ISettingSource src in _sources)
                {
                    val = src.GetValue(key);
                    if (val != null)
                        break;
                }
            }

			return val;
        }
        private static object AsObject2(string key, bool throwOnMissing)
        {
            if (_sources == null)
                LoadSources();

            object val = null;
            lock (_lock)
            {
                foreach (ISettingSource src in _sources)
                {
                    val = src.GetValue(key);
                    if (val != null)
                        break;
                }
            }

            // Only this variant throws when throwOnMissing is true and no source has the key.
            if (val == null)
            {
                if (throwOnMissing)
                    throw new ApplicationException("Key not found in config file: " + key);
            }

            return val;
        }
        /// <summary>
        /// Returns a config file value as a string
        /// </summary>
        public static string AsString(string key)
        {
            // A missing key yields an empty string here, because Convert.ToString turns null into
            // "".
            return Convert.ToString(AsObject(key));
        }
        public static string AsString(string key, string defaultVal)
        {
            object val = AsObject(key, false);
            if (val != null)
                return val.ToString();
            return defaultVal;
        }
		/// <summary>
		/// Returns a value of any length as a string.
		/// </summary>
		/// <param name="key"></param>
		/// <returns></returns>
		public static string AsStringOfAnyLength(string key)
        {
            // A missing key throws NullReferenceException here, unlike AsString, which returns an
            // empty string.
            return AsObject(key).ToString();
        }
        /// <summary>
        /// Returns a value from the config file as an Int.
        /// </summary>
        public static int AsInt(string key)
        {
            // Parses with the current culture; a missing key throws NullReferenceException and
            // non-numeric text throws FormatException.
            return int.Parse(AsObject(key).ToString());
        }
        public static int AsInt(string key, int defaultVal)
        {
            object val = AsObject(key, false);
            if (val != null)
                return int.Parse(val.ToString());
            return defaultVal;
        }
		/// <summary>
		/// Returns a config file value as a boolean
		/// </summary>
		public static bool AsBoolean(string key)
        {
            // bool.Parse accepts only "True" or "False" in any letter case, ignoring surrounding
            // whitespace; "1" or "yes" throw FormatException.
            return bool.Parse(AsObject(key).ToString());
        }
        public static bool AsBoolean(string key, bool defaultVal)
        {
            object val = AsObject(key, false);
            if (val != null)
                return bool.Parse(val.ToString());
            return defaultVal;
        }
        public static double AsDouble(string key)
        {
            // Culture-dependent: "1.5" parses as 1.5 under en-US but fails or misparses where the
            // comma is the decimal separator.
            return double.Parse(AsObject(key).ToString());
        }
        public static double AsDouble(string key, double defaultVal)
        {
            object val = AsObject(key, false);
            if (val != null)
                return double.Parse(val.ToString());
            return defaultVal;
        }

		/// <summary>
		/// Checks whether a key exists
		/// </summary>
		/// <param name="key">
		/// The key name
		/// </param>
		/// <returns>
		/// True if the key is present in the appSettings section
		/// </returns>
		public static bool Exists(string key)
        {
			// Looks only at the config file appSettings section, not at the configured sources, so
			// a key held only in the database reports false.
			return( ConfigurationSettings.AppSettings[key] != null );
        }

		/// <summary>
		/// Clears all cache sets
		/// </summary>
		public static void ClearSettings()
		{
            lock (_lock)
            {
                // Assumes sources are already loaded; when _sources is still null this throws.
                foreach (ISettingSource src in _sources)
                    src.ClearCache();
            }
		}

		/// <summary>
		/// Looks for and handles any sources still in their serialized
		/// form. Forces instantiation of the serialized sources.
		/// </summary>
		private static void LoadSources()
		{
            // Two threads can both see null and enter here one after the other, so sources may be
            // built twice; the second result replaces the first.
            lock (_lock)
            {
                // *** Trigger the config file handler
                DeploymentInformationSectionHandler handler =
                    new DeploymentInformationSectionHandler();
                // Any failure is swallowed and _sources can stay null, which makes the next reader
                // call LoadSources again.
                try
                {
                    // *** This is the handler that serializes all settings sources
                    AppSettingsConfiguration cfg =
                        ConfigurationManager.GetSection("deployments") as AppSettingsConfiguration;

                    // *** Get the machine specific application name
                    string dep = null;
                    // The machine list is read from the same "deployments" section: through cfg when the
                    // settings handler reads it, else through the deployment handler.
                    DeploymentInformation dcfg = cfg != null ? cfg.Deployments : ConfigurationManager.GetSection("deployments") as DeploymentInformation;
                    if (dcfg != null)
                    {
                        dep = dcfg.GetDeploymentByMachine(Environment.MachineName);
                    }

                    // No match found - turn the process to development mode
                    if (dep == null)
                        dep = "development";

                    // Published on the AppDomain so other code can read the resolved deployment
                    // name under "DeploymentType".
                    AppDomain.CurrentDomain.SetData("DeploymentType", dep);

                    // no settings defined - use App.Config only by default
                    if (cfg == null)
                    {
                        // Default settings source is an AppSettings source
                        AppConfigSettingSource source = new AppConfigSettingSource(null);
                        // The fallback AppConfigSettingSource is built with a null argument.
                        _sources = new ISettingSource[] { source };
                    }
                    else
                        _sources = cfg.GetSources(dep);
                }
                catch (Exception)
                {
                }
            }
		}

		/// <summary>
		/// Sets alternate setting sources. Can be used to override the defaults settings
		/// used in the Appconfig file.
		/// </summary>
		/// <param name="source">An instance of a Setting Source to replace the global source(s). The new source replaces all existing sources.</param>
		public static void SetSources(ISettingSource[] sources)
		{
			// Rejects null and empty arrays so lookups always have at least one source to iterate.
			if (sources == null || sources.Length == 0)
				throw new ArgumentException("A valid array of SettingSources must be provided", "sources");

			// Replaces the array outside the lock, so a lookup already in progress keeps iterating
			// the old array.
			_sources = sources;
		}

		/// <summary>
		/// Gets a specific settings source by type from the list of sources. Returns the source of the given type name only.
		/// </summary>
		/// <param name="type">Type of the settings source</param>
		/// <returns>Setting Source or NULL if no source of that type is found.</returns>
		/// <example> 
		/// This sample shows how to call the GetSource method.
		/// <code>
		/// ISettingSource source = AppSetting.GetSource(typeof(AppConfigSettingSource));
		/// </code>
		/// </example>
		public static ISettingSource GetSource(Type type)
		{
			if (_sources == null)
				LoadSources();

			foreach(ISettingSource src in _sources)
			{
				// Exact type match only; a subclass of the requested type is not returned.
				if (src.GetType() == type)
					return src;
			}

			return null;
		}

		/// <summary>
		/// Returns the internal Settings sources array for more control over settings management.
		/// Use this method to customize advanced features like setting update behavior and
		/// general behavior of the engine.
		/// </summary>
		/// <example> 
		/// This sample shows how to call the GetSources method.
		/// <code>
		/// ISettingSource[] sources = AppSetting.GetSources();
		/// </code>
		/// </example>
		public static ISettingSource[] GetSources()
		{
			if (_sources == null)
				LoadSources();

			// Returns the live array, so changing its elements changes what every later lookup
			// sees.
			return _sources;
		}

		/// <summary>
		/// Returns a list of settings categories of an application from all sources.
		/// </summary>
		public static string[] GetApplicationCategories(string application)
		{
			if (_sources == null)
				LoadSources();

			ArrayList list = new ArrayList();
			foreach(ISettingSource src in _sources)
			{
				string[] cats = src.GetApplicationCategories(application);
				// Each source must return a non-null array; a null result throws
				// NullReferenceException.
				foreach(string cat in cats)
				{
					// Linear Contains keeps the first spelling seen and the order in which sources
					// report names; the matching is case-sensitive.
					if (!list.Contains(cat))
						list.Add(cat);
				}
			}

			return list.ToArray(typeof(string) ) as string[];											 
		}

		/// <summary>
		/// Returns a list of settings categories from all sources.
		/// </summary>
		public static string[] GetAllCategories()
		{
			if (_sources == null)
				LoadSources();

			ArrayList list = new ArrayList();
			foreach(ISettingSource src in _sources)
			{
				string[] cats = src.GetCategories();
				foreach(string cat in cats)
				{
					if (!list.Contains(cat))
						list.Add(cat);
				}
			}

			return list.ToArray(typeof(string) ) as string[];											 
		}

		/// <summary>
		/// Returns a list of applications from all sources
		/// </summary>
		public static string[] GetApplications()
		{
			if (_sources == null)
				LoadSources();

			ArrayList list = new ArrayList();
			foreach(ISettingSource src in _sources)
			{
				string[] apps = src.GetApplications();
				foreach(string app in apps)
				{
					if (!list.Contains(app))
						list.Add(app);
				}
			}

			return list.ToArray(typeof(string) ) as string[];											 
		}


	}

	/// <summary>
	/// Holds the setting sources and application names configured per deployment type.
	/// </summary>
	public class AppSettingsConfiguration
	{
		/// <summary>
		/// Keyed by the deployment name exactly as written in the XML, so lookups are
		/// case-sensitive.
		/// </summary>
		private System.Collections.Hashtable _deploymentSources = new System.Collections.Hashtable();
		private System.Collections.Hashtable _deploymentApplications = new System.Collections.Hashtable();

		/// <summary>
		/// The machine to deployment map of the deployment elements in the same section.
		/// </summary>
		public readonly DeploymentInformation Deployments;

		/// <summary>
		/// Creates the configuration from the configuration section
		/// </summary>
		/// <param name="section"></param>
		public AppSettingsConfiguration(System.Xml.XmlNode section) 
		{
			LoadXml(section);
			Deployments = new DeploymentInformation(section);
		}

		public string GetApplicationName(string deployment)
		{
			return _deploymentApplications[deployment] as string;
		}

		/// <summary>
		///Retrieve source setup
		/// </summary>
		/// <param name="deployment"></param>
		/// <returns></returns>
		public ISettingSource[] GetSources(string deployment)
		{
			// An unknown deployment makes the cast yield null and then throws
			// NullReferenceException.
			return (_deploymentSources[deployment] as ArrayList).ToArray(typeof(ISettingSource) ) as ISettingSource[];
		}

		/// <summary>
		/// Load setup from XML
		/// </summary>
		/// <param name="section"></param>
		private void LoadXml(System.Xml.XmlNode section)
		{
			// *** Retrieve all deployments
			XPathNodeIterator deployments = section.CreateNavigator().Select("./deploymentType");

			// *** For each deployment find all attached machines
			while(deployments.MoveNext())
			{
				string deployment = deployments.Current.GetAttribute("name","");

				// *** Find the application name
				XPathNodeIterator application = deployments.Current.Select("./applicationName");
				// Stays empty when a deployment has no applicationName element, and that empty
				// name is still passed to its sources.
				string appName = string.Empty;
				if (application.MoveNext())
				{
					appName =  application.Current.GetAttribute("name","");
					_deploymentApplications[deployment] = appName;
				}

				ArrayList sources = new ArrayList();

				// *** load Setting source
				XPathNodeIterator srcNodes = deployments.Current.Select("./settingSource");
				while(srcNodes.MoveNext())
				{
					string type = srcNodes.Current.GetAttribute("type","");
					XPathNodeIterator paramNodes = srcNodes.Current.Select("./parameter");

					ArrayList parameters = new ArrayList();
					// Every source constructor receives "category=<deployment>" and
					// "application=<appName>" first, followed by one "name=value" string per
					// parameter element.
					parameters.Add(String.Format(
						CultureInfo.CurrentUICulture,"{0}={1}", 
						"category",
						deployment)
						);
					parameters.Add(String.Format(
						CultureInfo.CurrentUICulture,"{0}={1}","application",
						appName)
						);
					
					while(paramNodes.MoveNext())
					{
						string name = paramNodes.Current.GetAttribute("name","");
						string val = paramNodes.Current.GetAttribute("value","");

						parameters.Add(String.Format(
							CultureInfo.CurrentUICulture,"{0}={1}",name,val));
					}
					// The strings are passed as separate constructor arguments, so the source type
					// needs a constructor that takes exactly that many parameters.
					object[] paramsObject = parameters.ToArray(typeof(object)) as object[];

					// Type.GetType resolves assembly-qualified names, or types in this assembly or
					// mscorlib; an unresolved name yields null and CreateInstance throws.
					ISettingSource source = Activator.CreateInstance(
						Type.GetType(type),
						BindingFlags.Instance | 
							BindingFlags.Public | 
							BindingFlags.NonPublic | 
							BindingFlags.CreateInstance,
							null,
						paramsObject,null) as ISettingSource;
						
					
					// Sources keep their XML document order, which sets lookup priority.
					sources.Add(source);
				}
        
                _deploymentSources[deployment] = sources;
			}
		}
	}

	/// <summary>
	/// This class provide the ConfigurationSectionHandler interface and returns a
	/// AppSettingsConfiguration from the XML configuration element.
	/// </summary>
	public class AppSettingsConfigurationSectionHandler : System.Configuration.IConfigurationSectionHandler
	{
		public AppSettingsConfigurationSectionHandler()
		{
		}

		public object Create(object parent, object configContext, System.Xml.XmlNode section)
		{
			// Builds a fresh configuration object each time the configuration system asks for the
			// section.
			return new AppSettingsConfiguration(section);
		}
	} // Class AppSettingsConfigurationSectionHandler

}
