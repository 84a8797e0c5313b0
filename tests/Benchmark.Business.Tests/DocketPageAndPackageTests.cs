/*
 * Tests three CaseDocket and Package paths over real 041 data providers on the fake SQL Server.
 * GetPageBytes asks the database for a file path and returns that file's bytes, with the settings
 * provider telling it that images are not kept in the database. ViewOnRequest and RejectDocument
 * are checked through the parameters of the statements they run.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using Benchmark.Core;
using Benchmark.Core.Interfaces.Data;
using Benchmark.Data;
using BusinessTestDoubles;
using Xunit;

namespace Benchmark.Business.Tests
{
    /// <summary>
    /// A docket page image read from the file the court database names (CaseDocket over 041 dalDocument), a view-on-request
    /// of a docket (over 041 dalCaseDocket), and a
    /// judge's rejection of a package document (Package over 041 dalPackage), on the fake SQL Server on 127.0.0.1.
    /// </summary>
    public class DocketPageAndPackageTests : IDisposable
    {
        /// <summary>
        /// Each test instance gets its own fake server.
        /// </summary>
        private readonly CourtSql _sql = new CourtSql();
        /// <summary>
        /// A unique temp file for each instance, so parallel tests do not collide; Dispose removes
        /// it.
        /// </summary>
        private readonly string _file = Path.Combine(Path.GetTempPath(), "docket-page-" + Guid.NewGuid().ToString("N") + ".tif");

        [Fact]
        public void PageIsReadFromTheFileTheDatabaseNamesWhenImagesAreNotKeptInTheDatabase()
        {
            File.WriteAllBytes(_file, new byte[] { 0x49, 0x49, 0x2A, 0x00, 1, 2, 3 });
            _sql.Rows("Web_GetPagePath", new[] { "Path" }, new object[] { _file });
            var user = new User { PartyId = 8 };
            // Every GetSettingValue request answers "False", which sends the page read to the file
            // system.
            var store = new FakeProvider<ISettings>().Answer("GetSettingValue", a => "False");
            var settings = new Settings(_sql.Connection, user, new List<ISettings> { store.Provider }, new List<ILog>(), new List<ICourtType>(), null, new MemoryCache());
            var dockets = new CaseDocket(_sql.Connection, user, new List<ICaseDocket>(), new List<ICase>(), new List<ISettings>(),
                new List<IDocument> { new dalDocument(_sql.Connection, user, null) }, new List<IWebPurchase>(), new List<ILog>(), settings, null, null);

            // The bytes returned must equal the file's contents exactly, read back from disk.
            Assert.Equal(File.ReadAllBytes(_file), dockets.GetPageBytes(901));

            var call = _sql.Call("Web_GetPagePath");
            Assert.Equal(901, call.Values["@DocumentId"]);
            // The page is asked for as the non-original, with @Original sent as byte 0.
            Assert.Equal((byte)0, call.Values["@Original"]);
        }

        [Fact]
        public void ViewOnRequestIsRecordedWithTheRequestorsAddressAndMachine()
        {
            var user = new User { PartyId = 8 };
            var dockets = new CaseDocket(_sql.Connection, user, new List<ICaseDocket> { new dalCaseDocket(_sql.Connection, user, null) }, new List<ICase>(), new List<ISettings>(),
                new List<IDocument>(), new List<IWebPurchase>(), new List<ILog>(), null, null, null);

            // The docket, the requestor's email, a party id and the IP address are recorded in one
            // insert.
            dockets.ViewOnRequest(301, "attorney@law.example", 8, "127.0.0.1");

            var call = _sql.Call("Web_InsertViewOnRequest");
            Assert.Equal(301, call.Values["@CaseDocketID"]);
            Assert.Equal("attorney@law.example", call.Values["@Email"]);
            Assert.Equal("127.0.0.1", call.Values["@IPAddress"]);
        }

        [Fact]
        public void RejectedDocumentKeepsItsReasonAndIsMarkedRejectedByTheJudge()
        {
            // The judge's DisplayName appears in the message returned, and the judge's PartyId is
            // written on the document.
            var judge = new User { PartyId = 17, DisplayName = "JUDGE ANNE" };
            var package = new Package(_sql.Connection, judge, new List<IPackage> { new dalPackage(_sql.Connection, judge, null) }, null, null, null, new List<ILog>(),
                null, null, null, null, null, null, null, null, null);

            // 55 is the document id written as @id; the reason is stored in its own statement.
            string message = package.RejectDocument(2, 55, "NOT SIGNED BY COUNSEL");

            Assert.StartsWith("Rejected By: JUDGE ANNE - ", message);
            var reason = _sql.Server.Calls.Single(c => c.Text.Contains("SET RejectReason"));
            Assert.Equal(55, reason.Values["@id"]);
            Assert.Equal("NOT SIGNED BY COUNSEL", reason.Values["@reason"]);
            // A second statement sets the reject date in SQL and fixes ActionTaken at 3 in its
            // text rather than as a parameter.
            var status = _sql.Server.Calls.Single(c => c.Text.Contains("RejectDate = getDate()"));
            Assert.Contains("ActionTaken = 3", status.Text);
            Assert.Equal(17, status.Values["@PartyID"]);
        }

        public void Dispose()
        {
            _sql.Dispose();
            // The temp file exists only if the page test wrote it, so it is deleted only when
            // present.
            if (File.Exists(_file)) File.Delete(_file);
        }
    }
}
