/*
 * Tests several services, each over a real 041 data provider on the shared fake SQL Server, except
 * Annotation, which works on image bytes alone, and WebFeedbackSvc, which sends mail to a local
 * SMTP listener. Each test queues rows for a stored procedure or statement text, calls one method,
 * and then checks both the result and the parameters of the recorded call. Images are built in
 * memory by Png so that pixel positions can be checked.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using System.Linq;
using Benchmark.Core;
using Benchmark.Core.Entities;
using Benchmark.Data;
using BusinessTestDoubles;
using FENRIZA.Utilities.Tests;
using Xunit;

namespace Benchmark.Business.Tests
{
    /// <summary>
    /// Pending orders' comments (InCourt), scanned-text selection (Nitrous), annotations burnt into a page
    /// (Annotation), saved case lists (CaseLists) and site feedback mail (WebFeedbackSvc): through the 041
    /// providers on the fake SQL Server and an SMTP listener, both on 127.0.0.1.
    /// </summary>
    public class CourtWorkTests : IDisposable
    {
        /// <summary>
        /// A new fake server for each test instance, disposed in Dispose.
        /// </summary>
        private readonly CourtSql _sql = new CourtSql();
        /// <summary>
        /// Party 8 is the user whose own order comments are kept.
        /// </summary>
        private readonly User _user = new User { PartyId = 8 };

        [Fact]
        public void OrderCommentsShownToAClerkAreOnlyTheClerksOwn()
        {
            // Two comments, one by party 8 and one by party 3.
            _sql.Rows("Web_GetOrderComments", new[] { "Id", "PartyId", "Content" },
                new object[] { 1, 8, "CLERK NOTE" }, new object[] { 2, 3, "JUDGE NOTE" });
            var inCourt = new InCourt(_sql.Connection, _user, null, null, new List<ILog>(), new List<IInCourt> { new dalInCourt(_sql.Connection, _user, null) },
                null, null, null, null, null, null, null, null, null);

            var comments = inCourt.GetOrderComments(44, false);

            // Only the row whose PartyId equals the user's 8 survives, even though the procedure
            // returned both.
            Assert.Equal(new[] { "CLERK NOTE" }, comments.Select(c => c.Content));
            var call = _sql.Call("Web_GetOrderComments");
            // The first argument, 44, is sent as @QuerySaveHeaderId, and the user's party as
            // @PartyId.
            Assert.Equal(44, call.Values["@QuerySaveHeaderId"]);
            Assert.Equal(8, call.Values["@PartyId"]);
        }

        [Fact]
        public void SelectedTextOfAScannedDocumentIsReadByDocumentAndRegion()
        {
            _sql.Rows("Web_GetDocumentSelectionText", new[] { "Text" }, new object[] { "ORDER GRANTING MOTION" });
            var nitrous = new Nitrous(_sql.Connection, _user, null, new List<ILog>(), new List<INitrous> { new dalNitrous(_sql.Connection, _user, null) }, null, null);

            // 15 is the document and 150 the recognition region; the first column of the single
            // queued row is returned as the text.
            Assert.Equal("ORDER GRANTING MOTION", nitrous.GetDocumentSelectionText(15, 150));

            var call = _sql.Call("Web_GetDocumentSelectionText");
            Assert.Equal(15, call.Values["@DocumentID"]);
            Assert.Equal(150, call.Values["@DocumentRecognitionID"]);
        }

        /// <summary>
        /// The Graphics is disposed before Save so that everything drawn is in the bitmap when it
        /// is encoded.
        /// </summary>
        private static byte[] Png(int width, int height, Action<Graphics> draw)
        {
            using (var bmp = new Bitmap(width, height))
            using (var ms = new MemoryStream())
            {
                using (var g = Graphics.FromImage(bmp)) draw(g);
                bmp.Save(ms, ImageFormat.Png);
                return ms.ToArray();
            }
        }

        [Fact]
        public void AnnotationOfThePageIsStretchedOverItAndOtherPagesAreLeftAlone()
        {
            // A white page of 200×100.
            byte[] page = Png(200, 100, g => g.Clear(Color.White));
            // A 20×10 mark whose left half (10×10) is black and whose right half is transparent.
            byte[] mark = Png(20, 10, g => { g.Clear(Color.Transparent); g.FillRectangle(Brushes.Black, 0, 0, 10, 10); });
            var annotations = new DocumentAnnotations { new DocumentAnnotation { Page = 2, AnnotationImage = mark } };
            var service = new Annotation(_sql.Connection, _user, null, new List<ILog>(), null, null);

            // The mark belongs to page 2, so asking for page 1 gives null rather than an unchanged
            // image.
            Assert.Null(service.AddAnnotationsToTif(page, 5, 1, annotations));
            byte[] tif = service.AddAnnotationsToTif(page, 5, 2, annotations);

            using (var read = new Bitmap(new MemoryStream(tif)))
            {
                Assert.Equal(200, read.Width);
                // The 20-wide mark is stretched over the 200-wide page: its black columns 0–10
                // cover x 0–100, so x=50 is black, and x=150 lies under the transparent half and
                // stays white.
                Assert.Equal(Color.Black.ToArgb(), read.GetPixel(50, 50).ToArgb());
                Assert.Equal(Color.White.ToArgb(), read.GetPixel(150, 50).ToArgb());
            }
        }

        [Fact]
        public void CaseListRunsItsSavedQueryWithTheParametersItNamesAndOpensTheCaseTabs()
        {
            // The saved query's text names one parameter, @Type.
            _sql.Rows("Web_GetQueryById", new[] { "QueryId", "QueryText" }, new object[] { 70, "SELECT CaseID, CaseNumber FROM tblCase WHERE CaseTypeCode = @Type" });
            // Rows for the query itself, matched by part of its text.
            _sql.Rows("FROM tblCase WHERE", new[] { "CaseID", "CaseNumber" }, new object[] { 7, "2026 CF 000007" });
            // CaseNumber is a GroupBy field and CaseID an ordinary column.
            _sql.Rows("Web_GetQueryFieldsForReport", new[] { "FieldName", "FieldType" }, new object[] { "CaseNumber", "GroupBy" }, new object[] { "CaseID", "Column" });
            var lists = new CaseLists(_sql.Connection, _user, null, null, new List<ISettings> { new dalSettings(_sql.Connection, _user, null) }, null,
                new List<IQuery> { new dalQuery(_sql.Connection, _user, null) }, null, new List<ILog>(), null, null, null);

            // Parameters are passed as "name|value"; Judge has no matching @Judge in the query
            // text.
            var result = lists.RunCaseList(70, "OPEN FELONIES", new[] { "Type|CF", "Judge|SMITH" });

            Assert.Equal("2026 CF 000007", result.Items.Tables[0].Rows[0]["CaseNumber"]);
            Assert.Equal(new[] { "CaseNumber" }, result.GroupBy.Select(g => g.FieldName));
            Assert.True(result.Tabs.CaseSummary);
            Assert.False(result.Tabs.ImageViewer);
            var run = _sql.Server.Calls.Single(c => c.Text.Contains("FROM tblCase WHERE"));
            Assert.Equal("CF", run.Values["@Type"]);
            // The run carries only parameters that the query text names, so @Judge is not sent.
            Assert.False(run.Values.ContainsKey("@Judge"));
        }

        [Fact]
        public void FeedbackIsMailedToTheCourtsFeedbackAddressWithTheSendersNameAndAddress()
        {
            // The listener captures the raw message it receives, and disposing it closes it.
            using (var smtp = new SmtpSink())
            {
                var service = new WebFeedbackSvc(_sql.Connection, new User { PartyId = 8, DisplayName = "ANNE CLERK" }, new List<ILog>(), null, null);

                // The SMTP host and port come from the feedback itself, with the port given as a
                // string.
                bool sent = service.SendFeedback(new WebFeedback
                {
                    Host = "127.0.0.1", Port = smtp.Port.ToString(), FromEmail = "portal@court.example", FeedbackEmail = "feedback@court.example",
                    FeedbackType = "Issue", Email = "anne@court.example", Feedback = "The calendar does not load."
                });

                Assert.True(sent);
                string mail = smtp.Data;
                // The subject is "Application " followed by the FeedbackType.
                Assert.Contains("Subject: Application Issue", mail);
                Assert.Contains("feedback@court.example", mail);
                // The body opens with the sender's DisplayName and the feedback type in lower
                // case.
                Assert.Contains("ANNE CLERK is reporting an issue.", mail);
                Assert.Contains("Email address: anne@court.example", mail);
            }
        }

        public void Dispose() => _sql.Dispose();
    }
}
