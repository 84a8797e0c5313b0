/*
 * Checks DocumentTemplateInfo.AddDocumentTemplate through the real template provider on the
 * CourtSql server. The insert procedure's seeded id, 90, is returned and then used for each
 * court-type and party link. The court-type list "2,,5" shows that an empty item between commas is
 * skipped, giving links for 2 and 5 only.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Benchmark.Core;
using Benchmark.Data;
using BusinessTestDoubles;
using Xunit;

namespace Benchmark.Business.Tests
{
    /// <summary>
    /// A new document template (DocumentTemplateInfo.AddDocumentTemplate) is stored through the 041 template
    /// provider on the fake SQL Server on 127.0.0.1, with the court types and parties it is shared with.
    /// </summary>
    public class TemplateStoreTests : IDisposable
    {
        /// <summary>
        /// Each test instance gets its own server, and Dispose closes it.
        /// </summary>
        private readonly CourtSql _sql = new CourtSql();

        [Fact]
        public void NewTemplateIsStoredWithEachCourtTypeAndPartyItIsSharedWith()
        {
            // 90 is the new template's id, which every link insert must carry.
            _sql.Rows("Web_InsertDocumentTemplate", new[] { "DocumentTemplateId" }, new object[] { 90 });
            var user = new User { PartyId = 8 };
            var info = new DocumentTemplateInfo(_sql.Connection, user, new List<IReport>(), new List<ISettings>(), new List<ILog>(),
                new List<IDocumentTemplate> { new dalDocumentTemplate(_sql.Connection, user, null) }, new List<IQuery>(), new List<IDocumentTemplateHelper>(),
                new List<ICase>(), new List<IInCourt>(), new List<IAudit>(), null, null, null, null, null, null);

            // The insert's id, 90, must come back to the caller.
            Assert.Equal(90, info.AddDocumentTemplate("ORDER OF RELEASE", "Release on bond", "None", "2,,5", "17", false));

            var insert = _sql.Call("Web_InsertDocumentTemplate");
            Assert.Equal(8, insert.Values["@PartyId"]);
            Assert.Equal("ORDER OF RELEASE", insert.Values["@Title"]);
            // With "None" among the arguments given, @Folder must reach the insert as DBNull.
            Assert.Equal(DBNull.Value, insert.Values["@Folder"]);
            var courtTypes = _sql.Server.Calls.Where(c => c.Text == "EXEC Web_InsertDocumentTemplateCourtType").ToList();
            // Court types are linked as ints, in the order they were given.
            Assert.Equal(new object[] { 2, 5 }, courtTypes.Select(c => c.Values["@CourtTypeId"]));
            Assert.All(courtTypes, c => Assert.Equal(90, c.Values["@DocumentTemplateId"]));
            // The party given as the string "17" arrives as the int 17.
            Assert.Equal(17, _sql.Call("Web_InsertDocumentTemplateParty").Values["@PartyId"]);
        }

        public void Dispose() => _sql.Dispose();
    }
}
