namespace Benchmark.Core.Enums
{
    /// <summary>
    /// The database behind a ConnectionInfo; None when a web service is used. 026 parses it
    /// (ignoring case) from the DatabaseType appSetting. SQLServer is the same value as SqlServer.
    /// </summary>
    public enum DatabaseType
    {
        None = 0,
        SqlServer = 1,
        Oracle = 2,
        SLEFM = 3,
        SQLServer = SqlServer
    }
}
