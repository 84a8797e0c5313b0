/*
 * Wraps the app-settings stored procedures on the connection passed to the constructor. Each
 * method opens a DataCommand, binds its string parameters and runs it as a scalar or a reader
 * inside using blocks, so the command and reader are disposed on return. Read methods return a
 * single value, a DictionaryEntryCollection built from the Key and Value columns, or string arrays
 * of applications and categories. Write methods require a key and turn a null application or
 * category into an empty string before the call. DataSourceInfo creates one instance per lookup,
 * using the configured connection string.
 */
using System;
using System.Collections;
using System.Data;
using System.Data.SqlClient;
using DA = System.Data;

using FENRIZA.AppServices;
using FENRIZA.AppServices.Database;


namespace FENRIZA.AppServices
{
	internal class DalAppSettings : DataModuleCore
	{

        public DalAppSettings(string connectionString)
            :base (connectionString)
        {
        }
        public DalAppSettings(DataConnection connection)
            :base (connection)
        {
        }
	
		public object SelectAppSetting(string key)
		{
			// The one-argument overload queries with an empty application and category, and the
			// category then becomes a single space below.
			return SelectAppSetting(key,string.Empty,string.Empty);
		}
		public object SelectAppSetting(string key, string application, string category)
		{
			// An empty category is sent as a single space, while the application is sent as given.
			// A null category throws here, because Length is read before any check.
			if( category.Length == 0 )
                category = " ";
			using (DataCommand cmd = this.NewCommand("dbo.[config_AppSettingsData_Select]"))
            {
                cmd.NewParameter.StringParameter("@key", key);
                cmd.NewParameter.StringParameter("@application", application);
                cmd.NewParameter.StringParameter("@category", category);
                return cmd.ExecuteScalar();
            }
		}


		public DictionaryEntryCollection SelectAppSettings(string application, string category)
		{
			// Unlike SelectAppSetting, the application and category pass through with no empty or
			// null substitution.
			using (DataCommand cmd = this.NewCommand("dbo.[config_AppSettingsData_SelectAll]"))
            {
                cmd.NewParameter.StringParameter("@application", application);
                cmd.NewParameter.StringParameter("@category", category);

                // The reader is disposed once the collection is filled, so the rows must be copied
                // out before returning, which DataReaderToDictionaryEntryCollection does.
                using (DataReader reader = cmd.ExecuteReader())
                {
                    return DataReaderToDictionaryEntryCollection(reader);
                }

            }

		}


		/// <summary>
		/// This method inserts a new AppSetting
		/// </summary>
		/// <param name="key"></param>
		/// <param name="value"></param>
		/// <param name="application"></param>
		/// <param name="category"></param>
		/// <param name="comment"></param>
		/// <returns>Returns number of rows affected (1 is succesful)</returns>
		public  int InsertAppSetting(string key, 
            string application, 
            string category, 
            string value, 
            string comment)
		{
			// The key is required. A null application or category becomes an empty string, while
			// the value and comment go through unchanged, null included.
			if (key == null)
				throw new ArgumentNullException("key", "The app setting key must be specified");
			if (application == null)
				application = string.Empty;
			if (category == null)
				category = string.Empty;

			using (DataCommand cmd = this.NewCommand("dbo.[config_AppSettingsData_Insert]"))
            {
                cmd.NewParameter.StringParameter("@keyName", key);
                cmd.NewParameter.StringParameter("@application", application);
                cmd.NewParameter.StringParameter("@category", category);
                cmd.NewParameter.StringParameter("@itemValue", value);
                cmd.NewParameter.StringParameter("@comment", comment);

                // The procedure's scalar result is returned as an int, and per the summary 1 means
                // one row was inserted.
                return cmd.ExecuteScalarInt();
            }
		}



		/// <summary>
		/// Takes the same parameters and applies the same null handling as InsertAppSetting, but
		/// calls the update procedure.
		/// </summary>
		public int UpdateAppSetting(string key, string application, 
            string category, 
			string value, string comment)
		{
			if (key == null)
				throw new ArgumentNullException("key", "The app setting key must be specified");
			if (application == null)
				application = string.Empty;
			if (category == null)
				category = string.Empty;

			using (DataCommand cmd = this.NewCommand("dbo.[config_AppSettingsData_Update]"))
            {
                cmd.NewParameter.StringParameter("@keyName", key);
                cmd.NewParameter.StringParameter("@application", application);
                cmd.NewParameter.StringParameter("@category", category);
                cmd.NewParameter.StringParameter("@itemValue", value);
                cmd.NewParameter.StringParameter("@comment", comment);
                return cmd.ExecuteScalarInt();
            }
		}



		/// <summary>
		/// Takes the same arguments as UpdateAppSetting but calls the UpdateSpecific procedure, and
		/// which rows each one touches is decided in the database.
		/// </summary>
		public int UpdateSpecificAppSetting(string key, 
            string application, 
            string category, 
			string value, string comment)
		{
			if (key == null)
				throw new ArgumentNullException("key", "The app setting key must be specified");
			if (application == null)
				application = string.Empty;
			if (category == null)
				category = string.Empty;

			using (DataCommand cmd = this.NewCommand("dbo.[config_AppSettingsData_UpdateSpecific]"))
            {
                cmd.NewParameter.StringParameter("@keyName", key);
                cmd.NewParameter.StringParameter("@application", application);
                cmd.NewParameter.StringParameter("@category", category);
                cmd.NewParameter.StringParameter("@itemValue", value);
                cmd.NewParameter.StringParameter("@comment", comment);
                return cmd.ExecuteScalarInt();
            }
		}



		public int  DeleteAppSetting(string key, string application, string category)
		{
			if (key == null)
				throw new ArgumentNullException("key", "The app setting key must be specified");
			if (application == null)
				application = string.Empty;
			if (category == null)
				category = string.Empty;

			// Unlike the other commands, this procedure name carries a database qualifier, so it
			// runs in that database whatever the connection's default is.
			using (DataCommand cmd = this.NewCommand("[IxlanixDB].[dbo].[config_appSettingsData_Delete]"))
            {
                cmd.NewParameter.StringParameter("@keyName", key);
                cmd.NewParameter.StringParameter("@application", application);
                cmd.NewParameter.StringParameter("@category", category);
                return cmd.ExecuteScalarInt();
            }
		}



		/// <summary>
		/// Sends only the key, application and category to the DeleteSpecific procedure, with the
		/// same null handling as the other writes.
		/// </summary>
		public int  DeleteSpecificAppSetting(string key,string application,string category)
		{
			if (key == null)
				throw new ArgumentNullException("key", "The app setting key must be specified");
			if (application == null)
				application = string.Empty;
			if (category == null)
				category = string.Empty;

			using (DataCommand cmd = this.NewCommand("dbo.[config_AppSettingsData_DeleteSpecific]"))
            {
                cmd.NewParameter.StringParameter("@keyName", key);
                cmd.NewParameter.StringParameter("@application", application);
                cmd.NewParameter.StringParameter("@category", category);
                return cmd.ExecuteScalarInt();
            }
		}

		public string[] GetApplications()
		{

			ArrayList list = new ArrayList();
            using (DataCommand cmd = NewCommand("dbo.[config_AppSettingsData_SelectApplications]"))
            {
                // The type argument is fixed at All, and each row's Application column becomes one
                // array entry, in reader order, with no deduplication.
                cmd.NewParameter.StringParameter("@type", "All");

                using (DataReader reader = cmd.ExecuteReader())
			    {
                    while(reader.Read())
                    {
                        list.Add(reader.ReadString("Application"));
                    }
                    
			    }
            }

			return list.ToArray( typeof(string)) as string[];
		}

		public string[] GetCategories()
		
		{

			// Passes an empty string rather than null, so the overload below sends type
			// ByApplication with an empty value.
			return GetCategories(String.Empty);
		}
		public string[] GetCategories(string application)
		{

			ArrayList list = new ArrayList();

			string type = "All";
            // Only a null application selects type All. Any string, even an empty one, selects
            // ByApplication, and a null is then sent as empty.
            if (application != null)
                type = "ByApplication";
            if (application == null)
                application = string.Empty;
			
			using (DataCommand cmd = NewCommand("dbo.[config_AppSettingsData_SelectCategory]"))
            {
                cmd.NewParameter.StringParameter("@type", type);
                cmd.NewParameter.StringParameter("@value", application);

                using (DataReader reader = cmd.ExecuteReader())
                {
                    while (reader.Read())
                    {
                        list.Add(reader.ReadString("Category"));
                    }

                }
            }

			return list.ToArray( typeof(string)) as string[];
		}
		private DictionaryEntryCollection DataReaderToDictionaryEntryCollection(DataReader reader)
		{
			DictionaryEntryCollection entries = new DictionaryEntryCollection();
			while(reader.Read())
			{
				// Passes false because the while loop has already moved the reader to the current
				// row.
				entries.Add(DataReaderToDictionaryEntry(reader,false));
			}
			return entries;
		}

		private DictionaryEntry DataReaderToDictionaryEntry(DataReader reader, bool performRead)
		{
			DictionaryEntry entry = new DictionaryEntry();;

			// When performRead is true and no row is left, the default entry is returned with a
			// null Key and Value.
			if (performRead && !reader.Read())
				return entry;

			
			entry.Key = reader.ReadString("Key",string.Empty); 
			entry.Value = reader.ReadString("Value",string.Empty); 

			return entry;
		}

        /// <summary>
        /// True for every state other than Broken and Closed, so Connecting, Executing and Fetching
        /// also count as valid.
        /// </summary>
        public bool IsConnectionValid
        {
            get
            {
                // A broken or closed connection is not valid.
                return !(this.ConnectionState == System.Data.ConnectionState.Broken ||
                        this.ConnectionState == System.Data.ConnectionState.Closed);
            }
        }
    }
}
