/*
 * Tests that CitationImport saves a citation's import record to tblCitationImport through a fake
 * SQL Server. The constructor gives canned answers to queries that contain known SQL fragments.
 * Importer skips CitationImport's constructor and injects a CourtDataLayer on the fake server's
 * connection string into its private _dataLayer field. Each test disposes the fake server and
 * deletes its outbox.
 */
using System;
using System.IO;
using System.Reflection;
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
        /// <summary>
        /// Fake SQL Server, disposed in Dispose; its connection string feeds the court data layer
        /// and its Calls record the SQL that was run.
        /// </summary>
        readonly FakeSqlServer sql = new FakeSqlServer();
        readonly string outbox = Path.Combine(Path.GetTempPath(), "import-" + Guid.NewGuid().ToString("N"));
        readonly TestSettings settings = new TestSettings();

        /// <summary>
        /// The outbox setting and the singleton are set up before any importer is built.
        /// </summary>
        public CitationImportRecordTests()
        {
            Directory.CreateDirectory(outbox);
            settings.Values["1_OutBox"] = outbox;
            CitationServiceSettingSingleton.Init(new[] { "Citation Service", "Test", "COUNTY", "10000" }, settings);
            // OneValue builds a one-column table. For "RightID" the value is null, so the column
            // is typed int and the table has no rows.
            sql.AddResult("DBVersion FROM tblVersion", JailBookingImportTests.OneValue("DBVersion", "2.8.0.0"));
            sql.AddResult("AppName FROM tblVersion", JailBookingImportTests.OneValue("AppName", "Court"));
            sql.AddResult("win_LoadUserRoleRights_2_4", JailBookingImportTests.OneValue("RightID", null));
            // Any query containing "@@IDENTITY" answers 501, which is how the inserted row's ID
            // reaches the citation.
            sql.AddResult("@@IDENTITY", JailBookingImportTests.OneValue("", 501));
        }

        public void Dispose()
        {
            sql.Dispose();
            Directory.Delete(outbox, true);
        }

        CitationImport Importer()
        {
            // GetUninitializedObject creates the importer without running its constructor, so the
            // only state it has is what is set here by reflection.
            var import = (CitationImport)FormatterServices.GetUninitializedObject(typeof(CitationImport));
            typeof(CitationImport).GetField("_dataLayer", BindingFlags.Instance | BindingFlags.NonPublic)
                                  .SetValue(import, new CourtDataLayer(true, sql.ConnectionString, false, 0));
            import.DAOPrefix = "1";
            return import;
        }

        [Fact]
        public void SaveCitationImportRecord_ANewCitationWithoutLaserInfoIsSavedAndKeepsTheIDOfTheRowItsSaveInserted()
        {
            var citation = new CitationEntity { CitationNumber = "C-70", LastName = "DOE" };

            // Call finds the non-public method by name and by its argument types. It returns the
            // method's result, here expected to be true.
            Assert.Equal(true, JailBookingImportTests.Call(Importer(), "SaveCitationImportRecord", citation));

            // Exactly one INSERT into tblCitationImport is run, matched case-insensitively on the
            // start of the SQL text.
            Assert.Single(sql.Calls, c => c.Text.StartsWith("INSERT INTO tblCitationImport", StringComparison.OrdinalIgnoreCase));
            // 501 is the value the fake server returns for the @@IDENTITY query.
            Assert.Equal(501, citation.CitationImportID);
        }
    }
}
