/*
 * Checks the ADO.NET data layer without a live database. dalCommand wraps a SqlCommand on an
 * unopened connection to test how parameters are named, typed and read back. DataTable readers
 * feed the mappers that turn rows into entities. ConnectionInfo parses a connection string and
 * sets a default timeout. The one fact that uses dalBase.NewCommand expects it to fail on an
 * unreachable server.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.Linq;
using Benchmark.Core.Database;
using Glimpse.Ado.AlternateType;
using Xunit;

namespace Benchmark.Core.Tests
{
    public class SqlLayerTests
    {
        /// <summary>
        /// Minimal dalBase subclass that passes null for the two other base arguments, used only to
        /// reach NewCommand.
        /// </summary>
        private class dalTest : dalBase
        {
            public dalTest(ConnectionInfo conn) : base(conn, null, null) { }
        }

        /// <summary>
        /// The connection is never opened, so parameter handling can be checked with no server
        /// behind it.
        /// </summary>
        private static dalCommand Command(string sql)
        {
            var connection = new SqlConnection("Data Source=127.0.0.1;Initial Catalog=Court;Integrated Security=false;User ID=u;Password=p");
            return new dalCommand(new SqlCommand(sql, connection), new GlimpseDbConnection(connection));
        }

        [Fact]
        public void ParametersAreNamedWithoutTheAtSignAndNullStringsGoAsDBNull()
        {
            using (var cmd = Command("Web_GetUser"))
            {
                // Parameters are added with '@' but looked up without it, and a null string is
                // stored as DBNull.Value.
                cmd.NewParameter.StringParameter("@UserName", null);
                cmd.NewParameter.Int32Parameter("@PartyID", 12);

                Assert.Equal(2, cmd.Parameters.Count);
                Assert.Equal(DBNull.Value, cmd.Parameters["UserName"].Value);
                Assert.Equal(DbType.Int32, cmd.Parameters["PartyID"].DbType);
                Assert.Equal(12, cmd.Parameters["PartyID"].Value);
            }
        }

        [Fact]
        public void OutputParameterIsReadBackByTheSameName()
        {
            using (var cmd = Command("Web_AddRole"))
            {
                // Int32OutParameter creates an Output parameter that GetOutInt32 reads back under
                // the '@' name.
                cmd.NewParameter.Int32OutParameter("@NewId");
                Assert.Equal(ParameterDirection.Output, cmd.Parameters["NewId"].Direction);

                // The value is assigned by hand in place of a server writing it. GetOutInt32 then
                // returns it, and returns 0 for a name that was never added.
                cmd.Parameters["NewId"].Value = 41;
                Assert.Equal(41, cmd.Output.GetOutInt32("@NewId"));
                Assert.Equal(0, cmd.Output.GetOutInt32("@Missing"));
            }
        }

        [Fact]
        public void ReaderRowsBecomeEntitiesByColumnName()
        {
            // Columns are matched to entity properties by name, and a DBNull cell becomes null on
            // the entity.
            var table = new DataTable();
            table.Columns.Add("DivisionID", typeof(int));
            table.Columns.Add("DivisionName", typeof(string));
            table.Rows.Add(1, "Civil");
            table.Rows.Add(2, DBNull.Value);

            Divisions divisions;
            using (var reader = table.CreateDataReader())
                divisions = reader.ReaderToCoreObjectCollection<Divisions, Division>();

            Assert.Equal(new[] { 1, 2 }, divisions.Select(x => x.DivisionId));
            Assert.Equal("Civil", divisions[0].DivisionName);
            Assert.Null(divisions[1].DivisionName);
        }

        [Fact]
        public void ReaderWithoutRowsGivesANewEntityAndNullColumnsGiveEmptyText()
        {
            var table = new DataTable();
            table.Columns.Add("DivisionName", typeof(string));
            using (var reader = table.CreateDataReader())
                Assert.Equal(0, reader.ReaderToCoreObject<Division>().DivisionId);

            table.Rows.Add(DBNull.Value);
            using (var reader = table.CreateDataReader())
            {
                // ReadString needs the reader positioned on a row. A DBNull cell gives empty text,
                // and a column that is not there gives null instead of throwing.
                reader.Read();
                Assert.Equal("", reader.ReadString("DivisionName"));
                Assert.Null(reader.ReadString("Missing"));
            }
        }

        [Fact]
        public void ConnectionStringIsTakenApartAndTimeoutDefaultsTo300()
        {
            // The string is split into server, database and user, and CommandTimeout is 300 when
            // it is not set.
            var info = new ConnectionInfo { ConnectionString = "Data Source=localhost;Initial Catalog=Court;User ID=web;Password=secret" };
            Assert.Equal("localhost", info.ServerName);
            Assert.Equal("Court", info.DatabaseName);
            Assert.Equal("web", info.UserName);
            Assert.Equal(300, info.CommandTimeout);
        }

        [Fact]
        public void StoredProcedureCommandOpensItsConnectionAtOnce()
        {
            // Nothing listens on this port, so the open inside NewCommand fails.
            var info = new ConnectionInfo { ConnectionString = "Data Source=127.0.0.1,1;Initial Catalog=Court;User ID=web;Password=p;Connect Timeout=2", CommandTimeout = 30 };
            // NewCommand opens the connection for a stored procedure itself, so the unreachable
            // server makes it throw. The 2-second connect timeout keeps the wait short.
            Assert.ThrowsAny<Exception>(() => new dalTest(info).NewCommand("Web_GetSettings"));
        }

        [Fact]
        public void FeeRowsMapByExactColumnNameBeforeIgnoringCase()
        {
            // PartyCaseFee holds both CaseID and its alias CaseId: the CaseID column must not make the mapping fail.
            var table = new DataTable();
            table.Columns.Add("CaseID", typeof(int));
            // The lowercase column 'outstanding' fills AmountOutstanding, so columns also map to
            // names that differ from the property's own.
            table.Columns.Add("outstanding", typeof(decimal));
            table.Rows.Add(42, 12.5m);
            using (var reader = table.CreateDataReader())
            {
                var fees = reader.ReaderToCoreObjectCollection<System.Collections.Generic.List<PartyCaseFee>, PartyCaseFee>();
                Assert.Equal(42, Assert.Single(fees).CaseId);
                Assert.Equal(12.5m, fees[0].AmountOutstanding);
            }
        }

        [Fact]
        public void NullParameterGoesAsDBNull()
        {
            using (var cmd = Command("Web_SearchCases"))
            {
                // NullParameter stores DBNull.Value, which ADO.NET sends as SQL NULL.
                cmd.NewParameter.NullParameter("@OpenDateFrom");
                Assert.Equal(DBNull.Value, cmd.Parameters["OpenDateFrom"].Value);
            }
        }
    }
}
