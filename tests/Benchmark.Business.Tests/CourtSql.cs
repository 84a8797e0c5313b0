using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using Benchmark.Core;
using RenreTia.Tests;

namespace BusinessTestDoubles
{
    /// <summary>
    /// The web portal's SQL Server for the tests (the fake SQL Server on 127.0.0.1): the rows a test gives for a
    /// stored procedure, and the connection the 041 data providers open.
    /// </summary>
    public sealed class CourtSql : IDisposable
    {
        public FakeSqlServer Server { get; } = new FakeSqlServer();

        public ConnectionInfo Connection => new ConnectionInfo { ConnectionString = Server.ConnectionString, SettingsGroup = "Court" };

        /// <summary>Rows (column name, value pairs, the first row's values giving the column types) for a procedure.</summary>
        public void Rows(string procedure, string[] columns, params object[][] rows)
        {
            var t = new DataTable();
            for (int i = 0; i < columns.Length; i++)
            {
                var sample = rows.Select(r => r[i]).FirstOrDefault(v => v != null && v != DBNull.Value);
                t.Columns.Add(columns[i], sample == null ? typeof(string) : sample.GetType());
            }
            foreach (var r in rows) t.Rows.Add(r.Select(v => v ?? DBNull.Value).ToArray());
            Server.AddResult(procedure, t);
        }

        /// <summary>The one call of a stored procedure the code under test made.</summary>
        public FakeSqlServer.SqlCall Call(string procedure) => Server.Calls.Single(c => c.Text == "EXEC " + procedure);

        public void Dispose() => Server.Dispose();
    }
}
