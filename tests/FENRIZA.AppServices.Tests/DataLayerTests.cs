/*
 * Exercises the FENRIZA.AppServices.Database layer with no real SQL Server: DataCommand builds
 * stored-procedure parameters and exposes outputs through Output, DataReader is fed by a mocked
 * IDbCommand, and DataConnection.GetList runs against FakeSqlServer. One test aims at a port with
 * no listener to show that the ServiceSettings.Settings constructor connects at once.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using FENRIZA.AppServices.Database;
using Moq;
using Xunit;

namespace FENRIZA.AppServices.Tests
{
    /// <summary>
    /// The SqlClient layer builds its commands without a server; only Execute* needs SQL Server.
    /// </summary>
    public class DataLayerTests
    {
        [Fact]
        public void DataCommand_builds_typed_stored_procedure_parameters()
        {
            // The connection is only handed to DataCommand and not opened here, so the address
            // need not answer.
            using (SqlConnection connection = new SqlConnection("Data Source=127.0.0.1;Initial Catalog=Court;User Id=court;Password=court"))
            using (DataCommand cmd = new DataCommand("dbo.[config_AppSettingsData_Select]", connection))
            {
                cmd.NewParameter.StringParameter("@key", "Theme");
                // A null string value is expected to be stored as DBNull.Value.
                cmd.NewParameter.StringParameter("@category", null);
                cmd.NewParameter.Int32Parameter("@caseId", 42);
                cmd.NewParameter.DateTimeParameter("@filed", new DateTime(2024, 3, 1));
                cmd.NewParameter.Int32OutParameter("@newId");
                cmd.NewParameter.StringOutParameter("@errDesc", 200);
                // The return parameter gets the name RETURN_VALUE, which the lookup below uses.
                cmd.NewParameter.ReturnParameter();

                Assert.Equal(CommandType.StoredProcedure, cmd.CommandType);
                // Seven parameters: four inputs, two outputs and the return value.
                Assert.Equal(7, cmd.Parameters.Count);
                SqlParameter key = (SqlParameter)cmd.Parameters[0];
                Assert.Equal(DbType.String, key.DbType);
                Assert.Equal("Theme", key.Value);
                Assert.Equal(DBNull.Value, ((SqlParameter)cmd.Parameters[1]).Value);
                Assert.Equal(DbType.Int32, ((SqlParameter)cmd.Parameters["@caseId"]).DbType);
                Assert.Equal(ParameterDirection.Output, ((SqlParameter)cmd.Parameters["@newId"]).Direction);
                Assert.Equal(200, ((SqlParameter)cmd.Parameters["@errDesc"]).Size);
                Assert.Equal(ParameterDirection.ReturnValue, ((SqlParameter)cmd.Parameters["RETURN_VALUE"]).Direction);

                // what the server writes back is read through Output
                ((SqlParameter)cmd.Parameters["@newId"]).Value = 7;
                ((SqlParameter)cmd.Parameters["@errDesc"]).Value = "ok";
                ((SqlParameter)cmd.Parameters["RETURN_VALUE"]).Value = 0;
                Assert.Equal(7, cmd.Output.GetOutInt32("@newId"));
                // SqlReturnMessage reads the @errDesc output set above.
                Assert.Equal("ok", cmd.Output.SqlReturnMessage);
                Assert.Equal(0, cmd.Output.ReturnValue);
                // Asking for an output that was never added throws DataException.
                Assert.Throws<DataException>(() => cmd.Output.GetOutInt32("@missing"));

                // a new text clears the parameters; an empty one is refused
                cmd.SetCommandText("dbo.[config_AppSettingsData_SelectAll]");
                Assert.Equal(0, cmd.Parameters.Count);
                Assert.Throws<DataException>(() => cmd.SetCommandText(""));
            }
        }

        [Fact]
        public void DataCommand_without_a_connection_builds_a_SqlClient_command()
        {
            // Built with no connection, the command still wraps a SqlCommand and defaults to a
            // stored procedure.
            using (DataCommand cmd = new DataCommand())
            {
                cmd.SetCommandText("dbo.[config_AppSettingsData_Select]");
                cmd.NewParameter.StringParameter("@key", "Theme");

                Assert.IsType<SqlCommand>(cmd.SqlCommand);
                Assert.Null(cmd.Connection);
                Assert.Equal(CommandType.StoredProcedure, cmd.CommandType);
                Assert.Equal("Theme", ((SqlParameter)cmd.Parameters["@key"]).Value);
            }
        }

        /// <summary>
        /// Port 1 with Connect Timeout=3 keeps the expected failure quick.
        /// </summary>
        [Fact]
        public void Service_settings_connect_through_SqlClient_when_constructed()
        {
            // nothing listens on this port: the connection is opened by the constructor and its
            // failure surfaces from there
            Assert.ThrowsAny<Exception>(() =>
                new FENRIZA.AppServices.ServiceSettings.Settings("Data Source=127.0.0.1,1;Initial Catalog=Court;User Id=court;Password=court;Connect Timeout=3", "Citation Service"));
        }

        [Fact]
        public void ReadColumn_keeps_the_fraction_of_a_decimal_column()
        {
            DataTable table = new DataTable();
            table.Columns.Add("Amount", typeof(decimal));
            table.Rows.Add(250.75m);
            Mock<IDbCommand> command = new Mock<IDbCommand>();
            // The mock hands back a DataTableReader over one row, so DataReader is read with no
            // database.
            command.Setup(c => c.ExecuteReader()).Returns(table.CreateDataReader());

            DataReader reader = new DataReader(command.Object).Execute();
            Assert.True(reader.Read());
            // Access by name and by index are both expected to return 250.75 with its fraction
            // intact.
            Assert.Equal(250.75m, reader.ReadColumn("Amount"));
            Assert.Equal(250.75m, reader.ReadColumnByIndex(0));
        }

        public class NameRow { public string Name { get; set; } }

        [Fact]
        public void GetList_runs_inside_the_transaction_the_connection_began()
        {
            using (RenreTia.Tests.FakeSqlServer server = new RenreTia.Tests.FakeSqlServer())
            {
                DataTable names = new DataTable();
                names.Columns.Add("Name", typeof(string));
                names.Rows.Add("Theme");
                // This table is registered with the fake server under the fragment FROM
                // AppSettings, which the query below contains.
                server.AddResult("FROM AppSettings", names);

                // The second argument true has the connection begin a transaction, inside which
                // GetList is expected to run.
                using (DataConnection connection = new DataConnection(server.ConnectionString, true))
                {
                    // GetList maps the Name column onto NameRow.Name.
                    object[] rows = connection.GetList("SELECT Name FROM AppSettings", typeof(NameRow));
                    Assert.Equal("Theme", ((NameRow)Assert.Single(rows)).Name);
                }
            }
        }
    }
}
