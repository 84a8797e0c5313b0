/*
 * Checks the queries that the container-built unit of work and its repositories produce, with no
 * database server. The first three tests register mock EF connection and command interceptors on
 * the process-wide DbInterception list. The connection mock suppresses opening and closing, but
 * each still flips a shared open flag and raises the connection's state change event. The command
 * mock gives every reader command an empty reader. Queries are then rendered with ToTraceString or
 * run against those empty results. The last two tests instead back a mocked unit of work with
 * in-memory arrays, or call a non-public helper by reflection.
 */
using System;
using System.Data;
using System.Data.Common;
using System.Data.Entity.Core.Objects;
using System.Data.Entity.Infrastructure.Interception;
using System.Linq;
using System.Reflection;
using Benchmark.Domain.MainModule.Entities;
using Benchmark.Infrastructure.CrossCutting.IoC;
using Benchmark.Infrastructure.Data.MainModule.Repositories;
using Benchmark.Infrastructure.Data.MainModule.UnitOfWork;
using FENRIZA.Infrastructure.CrossCutting.Logging;
using Moq;
using Xunit;

namespace Benchmark.DistributedServices.Deployment.Tests
{
    /// <summary>
    /// The unit of work as the services' container builds it (the BenchmarkMainModuleUnitOfWork connection string over
    /// the res:// model, EntityFramework 6.4.4): with no server, EF's interceptors stand in for opening and closing the
    /// SqlConnection and answer the settings queries of its start with no rows.
    /// </summary>
    [Collection("Service container")]
    public class UnitOfWorkQueryTests
    {
        [Fact]
        public void Upcoming_court_events_of_a_type_are_sorted_by_start_in_the_store_query()
        {
            // Shared by the three callbacks below. Opening and Closing set it and StateGetting
            // reads it, so the connection reports Open only between an intercepted open and the
            // matching close.
            bool open = false;
            var connections = new Mock<IDbConnectionInterceptor>();
            // The result is overridden only while the flag is set. When closed, the context's
            // result is left as the interceptor received it.
            connections.Setup(i => i.StateGetting(It.IsAny<DbConnection>(), It.IsAny<DbConnectionInterceptionContext<ConnectionState>>()))
                .Callback<DbConnection, DbConnectionInterceptionContext<ConnectionState>>((c, context) => { if (open) context.Result = ConnectionState.Open; });
            // SuppressExecution keeps the real open from reaching a server. Setting the flag and
            // raising Closed to Open then make the connection look opened to any code that checks
            // its state or listens for the event.
            connections.Setup(i => i.Opening(It.IsAny<DbConnection>(), It.IsAny<DbConnectionInterceptionContext>()))
                .Callback<DbConnection, DbConnectionInterceptionContext>((c, context) => { context.SuppressExecution(); open = true; StateChange(c, ConnectionState.Closed, ConnectionState.Open); });
            // Mirrors the opening callback: the real close is suppressed, the flag is cleared and
            // Open to Closed is raised, so a later open starts again from a closed state.
            connections.Setup(i => i.Closing(It.IsAny<DbConnection>(), It.IsAny<DbConnectionInterceptionContext>()))
                .Callback<DbConnection, DbConnectionInterceptionContext>((c, context) => { context.SuppressExecution(); open = false; StateChange(c, ConnectionState.Open, ConnectionState.Closed); });
            var commands = new Mock<IDbCommandInterceptor>();
            // Every reader command, whatever its text, gets a reader over a new DataTable with no
            // columns and no rows, so any query that does execute returns nothing.
            commands.Setup(i => i.ReaderExecuting(It.IsAny<DbCommand>(), It.IsAny<DbCommandInterceptionContext<DbDataReader>>()))
                .Callback<DbCommand, DbCommandInterceptionContext<DbDataReader>>((c, context) => context.Result = new DataTable().CreateDataReader());
            // DbInterception is process-wide, so these mocks affect every context in the process
            // until the finally block removes them.
            DbInterception.Add(connections.Object);
            DbInterception.Add(commands.Object);
            try
            {
                // Resolved from the shared service container, so the context uses the same
                // connection string and model as the services. The cast throws
                // InvalidCastException if the container maps the interface to another type.
                var unitOfWork = (BenchmarkMainModuleUnitOfWork)IoCFactory.Instance.CurrentContainer.Resolve<IMainModuleUnitOfWork>();
                var events = new Benchmark.Infrastructure.Data.MainModule.Repositories.CourtEventRepository(unitOfWork, new Mock<FENRIZA.Infrastructure.CrossCutting.Logging.ITraceManager>().Object);

                // ToTraceString renders the store SQL without running it. The cast succeeds only
                // if the repository returns an EF ObjectQuery and not an in-memory sequence.
                string sql = ((ObjectQuery<cEvent>)events.CourtEventsByEventTypeKey("HEARING", 3)).ToTraceString();
                // The pattern anchors at the end (allowing trailing whitespace), so the ordering
                // must be the last clause of the SQL. For example, "... ORDER BY
                // [Project1].[StartDateTime] ASC" matches, while a sort applied in memory leaves
                // no such clause.
                Assert.Matches(@"ORDER BY \[\w+\]\.\[StartDateTime\] ASC\s*$", sql);
            }
            finally
            {
                // Removed in finally so that a failing assertion does not leave the mocks on the
                // process-wide list for later tests.
                DbInterception.Remove(commands.Object);
                DbInterception.Remove(connections.Object);
            }
        }

        [Fact]
        public void A_case_number_query_of_the_unit_of_work_is_sql_over_tblCase()
        {
            bool open = false;
            var connections = new Mock<IDbConnectionInterceptor>();
            connections.Setup(i => i.StateGetting(It.IsAny<DbConnection>(), It.IsAny<DbConnectionInterceptionContext<ConnectionState>>()))
                .Callback<DbConnection, DbConnectionInterceptionContext<ConnectionState>>((c, context) => { if (open) context.Result = ConnectionState.Open; });
            connections.Setup(i => i.Opening(It.IsAny<DbConnection>(), It.IsAny<DbConnectionInterceptionContext>()))
                .Callback<DbConnection, DbConnectionInterceptionContext>((c, context) => { context.SuppressExecution(); open = true; StateChange(c, ConnectionState.Closed, ConnectionState.Open); });
            connections.Setup(i => i.Closing(It.IsAny<DbConnection>(), It.IsAny<DbConnectionInterceptionContext>()))
                .Callback<DbConnection, DbConnectionInterceptionContext>((c, context) => { context.SuppressExecution(); open = false; StateChange(c, ConnectionState.Open, ConnectionState.Closed); });
            var commands = new Mock<IDbCommandInterceptor>();
            commands.Setup(i => i.ReaderExecuting(It.IsAny<DbCommand>(), It.IsAny<DbCommandInterceptionContext<DbDataReader>>()))
                .Callback<DbCommand, DbCommandInterceptionContext<DbDataReader>>((c, context) => context.Result = new DataTable().CreateDataReader());
            DbInterception.Add(connections.Object);
            DbInterception.Add(commands.Object);
            try
            {
                var unitOfWork = (BenchmarkMainModuleUnitOfWork)IoCFactory.Instance.CurrentContainer.Resolve<IMainModuleUnitOfWork>();
                // Where on the unit of work's Cases set stays an EF query, so the cast to
                // ObjectQuery holds and nothing is sent to the store.
                var query = (ObjectQuery<cCase>)unitOfWork.Cases.Where(c => c.CaseNumber == "2009 CF 000123");

                string sql = query.ToTraceString();
                Assert.Contains("FROM [dbo].[tblCase]", sql);
                // The assertion requires the constant to appear inline as a literal compared with
                // the column, not as a parameter.
                Assert.Contains("WHERE '2009 CF 000123' = [Extent1].[CaseNumber]", sql);
            }
            finally
            {
                DbInterception.Remove(commands.Object);
                DbInterception.Remove(connections.Object);
            }
        }

        [Fact]
        public void A_holiday_lookup_by_date_runs_in_the_store_and_finds_none_in_an_empty_table()
        {
            bool open = false;
            var connections = new Mock<IDbConnectionInterceptor>();
            connections.Setup(i => i.StateGetting(It.IsAny<DbConnection>(), It.IsAny<DbConnectionInterceptionContext<ConnectionState>>()))
                .Callback<DbConnection, DbConnectionInterceptionContext<ConnectionState>>((c, context) => { if (open) context.Result = ConnectionState.Open; });
            connections.Setup(i => i.Opening(It.IsAny<DbConnection>(), It.IsAny<DbConnectionInterceptionContext>()))
                .Callback<DbConnection, DbConnectionInterceptionContext>((c, context) => { context.SuppressExecution(); open = true; StateChange(c, ConnectionState.Closed, ConnectionState.Open); });
            connections.Setup(i => i.Closing(It.IsAny<DbConnection>(), It.IsAny<DbConnectionInterceptionContext>()))
                .Callback<DbConnection, DbConnectionInterceptionContext>((c, context) => { context.SuppressExecution(); open = false; StateChange(c, ConnectionState.Open, ConnectionState.Closed); });
            var commands = new Mock<IDbCommandInterceptor>();
            commands.Setup(i => i.ReaderExecuting(It.IsAny<DbCommand>(), It.IsAny<DbCommandInterceptionContext<DbDataReader>>()))
                .Callback<DbCommand, DbCommandInterceptionContext<DbDataReader>>((c, context) => context.Result = new DataTable().CreateDataReader());
            DbInterception.Add(connections.Object);
            DbInterception.Add(commands.Object);
            try
            {
                var unitOfWork = (BenchmarkMainModuleUnitOfWork)IoCFactory.Instance.CurrentContainer.Resolve<IMainModuleUnitOfWork>();

                // Unlike the two tests above, this query executes. Its command reaches the reader
                // interceptor and gets the empty reader, and the repository must then return null.
                // The date carries a 10:00 time of day.
                Assert.Null(new HolidayRepository(unitOfWork, new Mock<ITraceManager>().Object).GetByHolidayDate(new DateTime(2026, 12, 25, 10, 0, 0)));
            }
            finally
            {
                DbInterception.Remove(commands.Object);
                DbInterception.Remove(connections.Object);
            }
        }

        [Fact]
        public void A_jail_process_action_code_resolves_through_its_own_lookup_row()
        {
            // Two rows in the same group map codes to keys: BW to BENCH and FTA to CAPIAS.
            var lookups = new[]
            {
                new cLookup { LookupGroup = "JailProcessActionTypeCode", Code = "BW", LookupKey = "BENCH" },
                new cLookup { LookupGroup = "JailProcessActionTypeCode", Code = "FTA", LookupKey = "CAPIAS" }
            }.AsQueryable();
            // One process action type for each lookup key. No lookup row has BENCH as its Code.
            var types = new[] { new cProcessActionType { ProcessActionTypeCode = "BENCH" }, new cProcessActionType { ProcessActionTypeCode = "CAPIAS" } }.AsQueryable();
            var lookupSet = new Mock<IObjectSet<cLookup>>();
            // Only Provider and Expression are set up, because Queryable operators build on the
            // source's Expression and pass the result to its Provider. Queries over the mock
            // therefore run over the array in memory.
            lookupSet.Setup(q => q.Provider).Returns(lookups.Provider);
            lookupSet.Setup(q => q.Expression).Returns(lookups.Expression);
            var typeSet = new Mock<IObjectSet<cProcessActionType>>();
            typeSet.Setup(q => q.Provider).Returns(types.Provider);
            typeSet.Setup(q => q.Expression).Returns(types.Expression);
            // Only these two sets are configured. Any other set the repository read would come
            // back null from the loose mock.
            var unitOfWork = new Mock<IMainModuleUnitOfWork>();
            unitOfWork.Setup(u => u.Lookups).Returns(lookupSet.Object);
            unitOfWork.Setup(u => u.ProcessActionTypes).Returns(typeSet.Object);
            var warrants = new WarrantRepository(unitOfWork.Object, new Mock<ITraceManager>().Object);

            // FTA has a row and resolves to its key, CAPIAS. BENCH matches no row's Code, yet the
            // next assertion expects the type whose code is BENCH itself.
            Assert.Equal("CAPIAS", warrants.GetProcessActionTypeByCode("FTA").ProcessActionTypeCode);
            Assert.Equal("BENCH", warrants.GetProcessActionTypeByCode("BENCH").ProcessActionTypeCode);
        }

        [Fact]
        public void An_auto_field_conditional_weighs_every_clause_left_to_right()
        {
            // AutoHelper is looked up by its full name in the unit of work's assembly. GetType
            // returns null, and the chained GetMethod then throws, if the type moves or is
            // renamed. The method must be non-public and static.
            MethodInfo check = typeof(BenchmarkMainModuleUnitOfWork).Assembly.GetType("Benchmark.Infrastructure.Data.MainModule.UnitOfWork.AutoHelper")
                .GetMethod("CheckConditionals", BindingFlags.NonPublic | BindingFlags.Static);
            // Only the middle argument carries data: a field with nothing set but
            // ConditionalCompares. Invoke returns the result boxed, and any exception thrown
            // inside arrives wrapped in TargetInvocationException.
            Func<string, bool> applies = conditional => (bool)check.Invoke(null, new object[] { null, new cAutoDocketField { ConditionalCompares = conditional }, null });

            // Each clause has four |-separated parts. Joined by AND, the clause comparing 1 with 2
            // makes the whole conditional false.
            Assert.False(applies("1|int|=|1 AND 1|int|=|2"));
            // Read left to right, (1 = 1 OR 1 = 2) is true, then AND 1 = 3 gives false. With AND
            // bound before OR it would be true OR false, which is true, so the expected false
            // requires strict left-to-right evaluation.
            Assert.False(applies("[1|int|=|1] OR [1|int|=|2] AND [1|int|=|3]"));
        }

        /// <summary>The state change event that opening and closing the SqlConnection would raise (EntityConnection follows it).</summary>
        private static void StateChange(DbConnection connection, ConnectionState from, ConnectionState to)
        {
            // OnStateChange is protected on DbConnection. Invoking it by reflection raises the
            // connection's StateChange event with the given states.
            typeof(DbConnection).GetMethod("OnStateChange", BindingFlags.Instance | BindingFlags.NonPublic).Invoke(connection, new object[] { new StateChangeEventArgs(from, to) });
        }
    }
}
