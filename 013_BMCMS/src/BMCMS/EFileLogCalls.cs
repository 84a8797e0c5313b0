using Benchmark.Core;
using BMCMS.DependencyInjection;

namespace BMCMS
{
    /// <summary>
    /// The static e-file log calls this service was written against (WriteEntry(connection, user,
    /// entry), UpdateEntry(connection, entry)), handed on to Benchmark.Business.EFileLog, whose
    /// methods are now instance methods of a service built for the connection and user.
    /// </summary>
    public static class EFileLog
    {
        public static void WriteEntry(ConnectionInfo connection, IUser user, EFileLogEntry entry)
        {
            BenchmarkServices.Get<Benchmark.Business.EFileLog>(connection, user).WriteEntry(user, entry);
        }

        public static void UpdateEntry(ConnectionInfo connection, EFileLogEntry entry)
        {
            BenchmarkServices.Get<Benchmark.Business.EFileLog>(connection, new CurrentUser()).UpdateEntry(entry);
        }
    }
}
