/*
 * Enumerates the kinds of remote data source, with None as zero.
 */
namespace FENRIZA.AppServices
{
    internal enum DataRemoteType
    {
        None = 0,
        Database = 1,
        WebMethod = 2,
        Remoting = 3
    }
}
