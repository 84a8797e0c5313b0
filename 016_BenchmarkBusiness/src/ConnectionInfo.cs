/*
 * Holds the settings for one connection: its connection and database kind, a settings group, a
 * command timeout that starts at 300, and a SQL Server style connection string. Setting that
 * string parses out its server, database, user and password, which are otherwise read-only and
 * change only through that setter.
 */
using System;
using System.Data.SqlClient;

namespace Benchmark.Business
{
  public class ConnectionInfo
  {
    public Benchmark.Business.Enums.ConnectionType ConnectionType { get; set; }
    public Benchmark.Business.Enums.DatabaseType DatabaseType { get; set; }

    public string ConnectionString
    {
      get { return _connectionString; }
      set
      {
        // The raw string is stored before parsing, so if the builder rejects a malformed string,
        // this value is kept while the four parsed fields hold their previous values.
        _connectionString = value;
        var connectionInfo = new SqlConnectionStringBuilder(_connectionString);
        _databaseName = connectionInfo.InitialCatalog;
        _serverName = connectionInfo.DataSource;
        _userName = connectionInfo.UserID;
        _password = connectionInfo.Password;
      }
    }

    public string DatabaseName { get { return _databaseName; } }
    public string Password { get { return _password; } }
    public string ServerName { get { return _serverName; } }
    public string SettingsGroup { get; set; }
    public string UserName { get { return _userName; } }
    public int CommandTimeout { get { return _commandTimeout; } set { _commandTimeout = value; } }

    private string _connectionString = String.Empty;
    private string _databaseName = String.Empty;
    private string _password = String.Empty;
    private string _serverName = String.Empty;
    private string _userName = String.Empty;
    private int _commandTimeout = 300;

  }
}
