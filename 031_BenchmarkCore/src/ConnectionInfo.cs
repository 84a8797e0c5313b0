/*
 * Holds database connection settings. Assigning ConnectionString parses it with
 * SqlConnectionStringBuilder and caches DatabaseName, ServerName, UserName and Password. Those
 * four have no setters, so they change only through that assignment. The remaining settings are
 * plain properties.
 */
using System.Data.SqlClient;
using System.Runtime.Serialization;

namespace Benchmark.Core
{
	public class ConnectionInfo
	{
		#region Fields
		private string _connectionString = string.Empty;
		private string _databaseName = string.Empty;
		private string _password = string.Empty;
		private string _serverName = string.Empty;
		private string _userName = string.Empty;
		/// <summary>
		/// Value that CommandTimeout returns until it is set.
		/// </summary>
		private int _commandTimeout = 300;
		#endregion
		
		[DataMember]
		public string ServiceURL {get;set;}

		public string ConnectionString     { get {return _connectionString;}
		                                     set {_connectionString = value; 
								                      // The field is assigned before parsing, so if the
								                      // builder throws on a malformed string,
								                      // ConnectionString holds the new text while the four
								                      // parsed values keep their old ones.
								                      SqlConnectionStringBuilder connStringBuilder = new SqlConnectionStringBuilder(_connectionString);
								                      // Example: "Data Source=srv;Initial Catalog=db"
								                      // gives ServerName srv and DatabaseName db, and the
								                      // absent user and password keys give empty strings.
								                      _databaseName = connStringBuilder.InitialCatalog;
		                                              _serverName = connStringBuilder.DataSource;
								                      _userName = connStringBuilder.UserID;
								                      _password = connStringBuilder.Password;} }
		public Enums.ConnectionType ConnectionType {get; set;}
		public string                      DatabaseName   { get {return _databaseName;}          }  
		public Enums.DatabaseType    DatabaseType   {get; set;}
		public string                      Password       { get {return _password;}              }
		public string                      ServerName     { get {return _serverName;}            }
		public string                      SettingsGroup  {get; set;}
		public string                      UserName       { get {return _userName;}              }  
	    public int                         CommandTimeout { get { return _commandTimeout; }
		                                                    set { _commandTimeout = value; } }        
	}
}
