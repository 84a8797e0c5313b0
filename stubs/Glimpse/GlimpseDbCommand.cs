// Stand-in for Glimpse.Ado.AlternateType.GlimpseDbCommand (Glimpse profiler, not served). It profiles nothing:
// every member hands on to the wrapped ADO.NET command.
using System.Data;
using System.Data.Common;

namespace Glimpse.Ado.AlternateType
{
    public class GlimpseDbCommand : DbCommand
    {
        private GlimpseDbConnection _connection;

        public GlimpseDbCommand(DbCommand innerCommand, GlimpseDbConnection connection)
        {
            InnerCommand = innerCommand;
            _connection = connection;
            if (connection != null && innerCommand.Connection == null)
                innerCommand.Connection = connection.InnerConnection;
        }

        public DbCommand InnerCommand { get; private set; }

        public override string CommandText
        {
            get { return InnerCommand.CommandText; }
            set { InnerCommand.CommandText = value; }
        }

        public override int CommandTimeout
        {
            get { return InnerCommand.CommandTimeout; }
            set { InnerCommand.CommandTimeout = value; }
        }

        public override CommandType CommandType
        {
            get { return InnerCommand.CommandType; }
            set { InnerCommand.CommandType = value; }
        }

        public override UpdateRowSource UpdatedRowSource
        {
            get { return InnerCommand.UpdatedRowSource; }
            set { InnerCommand.UpdatedRowSource = value; }
        }

        public override bool DesignTimeVisible
        {
            get { return InnerCommand.DesignTimeVisible; }
            set { InnerCommand.DesignTimeVisible = value; }
        }

        /// <summary>The wrapper connection; setting one binds the inner command to its inner connection.</summary>
        protected override DbConnection DbConnection
        {
            get { return (DbConnection)_connection ?? InnerCommand.Connection; }
            set
            {
                _connection = value as GlimpseDbConnection;
                InnerCommand.Connection = _connection != null ? _connection.InnerConnection : value;
            }
        }

        protected override DbParameterCollection DbParameterCollection => InnerCommand.Parameters;

        protected override DbTransaction DbTransaction
        {
            get { return InnerCommand.Transaction; }
            set { InnerCommand.Transaction = value; }
        }

        public override void Cancel() => InnerCommand.Cancel();
        public override int ExecuteNonQuery() => InnerCommand.ExecuteNonQuery();
        public override object ExecuteScalar() => InnerCommand.ExecuteScalar();
        public override void Prepare() => InnerCommand.Prepare();

        protected override DbParameter CreateDbParameter() => InnerCommand.CreateParameter();

        /// <summary>
        /// The inner command's reader is returned as it is, not wrapped; Glimpse instead hands back
        /// its own GlimpseDbDataReader around it, which it uses to time the reads.
        /// </summary>
        protected override DbDataReader ExecuteDbDataReader(CommandBehavior behavior)
        {
            return InnerCommand.ExecuteReader(behavior);
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && InnerCommand != null)
                InnerCommand.Dispose();
            base.Dispose(disposing);
        }
    }
}
