namespace Benchmark.Core.Enums
{
    /// <summary>
    /// How the data of a ConnectionInfo is reached. 026 parses it (ignoring case) from the
    /// ConnectionType appSetting.
    /// </summary>
    public enum ConnectionType
    {
        Database = 0,
        WebService = 1,
        UseConnectionString = 2,
        CaseManagement = 3
    }
}
