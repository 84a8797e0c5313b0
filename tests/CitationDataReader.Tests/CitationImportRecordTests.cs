using System;
using System.Data;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Runtime.ExceptionServices;
using System.Runtime.Serialization;
using CitationDataReader;
using FENRIZA.Court.Business;
using RenreTia.Tests;
using CitationEntity = RalvaTor.CitationEntity;
using Xunit;

namespace CitationDataReader.Tests
{
    /// <summary>
    /// 050's import record (tblCitationImport) written by CitationImport over a fake SQL Server on 127.0.0.1: the
    /// importer is given the court data layer its constructor builds, without the registry and user steps.
    /// </summary>
    [Collection("service settings")]
    public class CitationImportRecordTests : IDisposable
    {
        readonly FakeSqlServer sql = new FakeSqlServer();
        readonly string outbox = Path.Combine(Path.GetTempPath(), "import-" + Guid.NewGuid().ToString("N"));
        readonly TestSettings settings = new TestSettings();

        public CitationImportRecordTests()
        {
            Directory.CreateDirectory(outbox);
            settings.Values["1_OutBox"] = outbox;
            CitationServiceSettingSingleton.Init(new[] { "Citation Service", "Test", "COUNTY", "10000" }, settings);
            sql.AddResult("DBVersion FROM tblVersion", OneValue("DBVersion", "2.8.0.0"));
            sql.AddResult("AppName FROM tblVersion", OneValue("AppName", "Court"));
            sql.AddResult("win_LoadUserRoleRights_2_4", OneValue("RightID", null));
            sql.AddResult("@@IDENTITY", OneValue("", 501));
        }

        public void Dispose()
        {
            sql.Dispose();
            Directory.Delete(outbox, true);
        }

        static DataTable OneValue(string name, object value)
        {
            var t = new DataTable();
            t.Columns.Add(name, value == null ? typeof(int) : value.GetType());
            if (value != null) t.Rows.Add(value);
            return t;
        }

        CitationImport Importer()
        {
            var import = (CitationImport)FormatterServices.GetUninitializedObject(typeof(CitationImport));
            typeof(CitationImport).GetField("_dataLayer", BindingFlags.Instance | BindingFlags.NonPublic)
                                  .SetValue(import, new CourtDataLayer(true, sql.ConnectionString, false, 0));
            import.DAOPrefix = "1";
            return import;
        }

        static object Call(object target, string method, params object[] args)
        {
            try { return target.GetType().GetMethod(method, BindingFlags.Instance | BindingFlags.NonPublic).Invoke(target, args); }
            catch (TargetInvocationException ex) { ExceptionDispatchInfo.Capture(ex.InnerException).Throw(); throw; }
        }

        [Fact]
        public void SaveCitationImportRecord_ANewCitationWithoutLaserInfoIsSavedAndKeepsTheIDOfTheRowItsSaveInserted()
        {
            var citation = new CitationEntity { CitationNumber = "C-70", LastName = "DOE" };

            Assert.Equal(true, Call(Importer(), "SaveCitationImportRecord", citation));

            Assert.Single(sql.Calls, c => c.Text.StartsWith("INSERT INTO tblCitationImport", StringComparison.OrdinalIgnoreCase));
            Assert.Equal(501, citation.CitationImportID);
        }
    }
}
