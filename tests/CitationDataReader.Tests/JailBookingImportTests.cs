using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Reflection;
using System.Runtime.ExceptionServices;
using System.Runtime.Serialization;
using CitationDataReader;
using FENRIZA.Court.Business;
using RenreTia.Tests;
using SydeRen;
using Xunit;

namespace CitationDataReader.Tests
{
    /// <summary>
    /// 050's jail import of one booking (JailImport.ImportJailData) over a fake SQL Server on 127.0.0.1: the importer is
    /// given the court data layer and service log its constructor builds, without the registry and user steps; given
    /// tables answer by a piece of their SQL, any other SELECT of plain column names with no rows.
    /// </summary>
    [Collection("service settings")]
    public class JailBookingImportTests : IDisposable
    {
        readonly FakeSqlServer sql = new FakeSqlServer();
        readonly TestSettings settings = new TestSettings();
        readonly Dictionary<string, DataTable> tables = new Dictionary<string, DataTable>();

        public JailBookingImportTests()
        {
            JailServiceSettingSingleton.Init(new[] { "Jail Service", "Test", "COUNTY", "10000" }, settings);
            tables["DBVersion FROM tblVersion"] = OneValue("DBVersion", "2.8.0.0");
            tables["AppName FROM tblVersion"] = OneValue("AppName", "Court");
            tables["win_LoadUserRoleRights_2_4"] = OneValue("RightID", null);
            tables["@@IDENTITY"] = OneValue("", 601);
            sql.Responder = Answer;
        }

        public void Dispose() { sql.Dispose(); }

        internal static DataTable OneValue(string name, object value)
        {
            var t = new DataTable();
            t.Columns.Add(name, value == null ? typeof(int) : value.GetType());
            if (value != null) t.Rows.Add(value);
            return t;
        }

        DataTable Answer(FakeSqlServer.SqlCall c)
        {
            foreach (var kv in tables)
                if (c.Text.IndexOf(kv.Key, StringComparison.OrdinalIgnoreCase) >= 0) return kv.Value;
            return CourtRows.NoRowsOf(c.Text);
        }

        JailImport Importer()
        {
            var import = (JailImport)FormatterServices.GetUninitializedObject(typeof(JailImport));
            typeof(JailImport).GetField("_dataLayer", BindingFlags.Instance | BindingFlags.NonPublic)
                              .SetValue(import, new CourtDataLayer(true, sql.ConnectionString, false, 0));
            typeof(JailImport).GetField("Log", BindingFlags.Instance | BindingFlags.NonPublic)
                              .SetValue(import, new FENRIZA.AppServices.Logs.ServiceLog(sql.ConnectionString, "Jail Service"));
            return import;
        }

        internal static object Call(object target, string method, params object[] args)
        {
            try { return target.GetType().GetMethod(method, BindingFlags.Instance | BindingFlags.NonPublic, null, args.Select(a => a == null ? typeof(ChargeDTO) : a.GetType()).ToArray(), null).Invoke(target, args); }
            catch (TargetInvocationException ex) { ExceptionDispatchInfo.Capture(ex.InnerException).Throw(); throw; }
        }

        [Fact]
        public void ImportJailData_ABookingWhoseJurisdictionNumberIsAJailMap_FindsThatJurisdiction()
        {
            tables["FROM [tblJurisdiction]"] = CourtRows.RowOf(typeof(cJurisdiction), new Dictionary<string, object> { { "JurisdictionID", 7 }, { "JailMap", "J7" } });
            var booking = new BookingDTO { BookingNumber = "BK-71", JurisdictionNumber = "J7" };
            var import = Importer();

            Assert.Equal(true, Call(import, "ImportJailData", booking, true, null));

            // the issues the import stores on the booking: no setting "Jurisdiction" is needed when the jail map matches
            Assert.Contains("Could not Find Court Type", booking.ImportErrors);
            Assert.DoesNotContain("Could not Find Jurisdiction", booking.ImportErrors);
        }
    }
}
