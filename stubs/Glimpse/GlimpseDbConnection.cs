// Stand-in for Glimpse.Ado.AlternateType.GlimpseDbConnection (Glimpse profiler, not served). It profiles nothing:
// every member hands on to the wrapped ADO.NET connection.
using System.Data;
using System.Data.Common;

namespace Glimpse.Ado.AlternateType
{
    public class GlimpseDbConnection : DbConnection
    {
        public GlimpseDbConnection(DbConnection connection)
        {
            InnerConnection = connection;
        }

        /// <summary>The wrapped connection (commands made on it directly bypass the wrapper).</summary>
        public DbConnection InnerConnection { get; private set; }

        public override string ConnectionString
        {
            get { return InnerConnection.ConnectionString; }
            set { InnerConnection.ConnectionString = value; }
        }

        public override int ConnectionTimeout => InnerConnection.ConnectionTimeout;
        public override string Database => InnerConnection.Database;
        public override string DataSource => InnerConnection.DataSource;
        public override string ServerVersion => InnerConnection.ServerVersion;
        public override ConnectionState State => InnerConnection.State;

        public override void ChangeDatabase(string databaseName) => InnerConnection.ChangeDatabase(databaseName);
        public override void Open() => InnerConnection.Open();
        public override void Close() => InnerConnection.Close();

        protected override DbTransaction BeginDbTransaction(IsolationLevel isolationLevel)
        {
            return InnerConnection.BeginTransaction(isolationLevel);
        }

        /// <summary>Commands made through the wrapper (as Dapper does) are wrapped too.</summary>
        protected override DbCommand CreateDbCommand()
        {
            return new GlimpseDbCommand(InnerConnection.CreateCommand(), this);
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && InnerConnection != null)
                InnerConnection.Dispose();
            base.Dispose(disposing);
        }
    }
}
