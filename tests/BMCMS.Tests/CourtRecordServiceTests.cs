/*
 * Checks the court-record service's entry points end to end against a fake SQL server that records
 * every command and returns only the tables a test registers. Each test builds an ECF request and
 * calls the service. It then asserts on the response's error code and on the recorded calls,
 * mostly the e-file log entries, which it reads through Log and Value. The constructor points the
 * service's ConnectionString setting at the fake server, and Dispose restores the earlier
 * settings, so the swap lasts one test. The shared collection keeps these tests from running in
 * parallel with other classes that swap the same static settings.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Xml.Serialization;
using BMCMS.Services;
using Niem.NiemCore.v20;
using Oasis.LegalXml.CourtFiling.v40.CaseListQuery;
using Oasis.LegalXml.CourtFiling.v40.CaseQuery;
using Oasis.LegalXml.CourtFiling.v40.Core;
using Oasis.LegalXml.CourtFiling.v40.Docketing;
using Oasis.LegalXml.CourtFiling.v40.WebServiceMessagingProfile;
using RenreTia.Tests;
using Xunit;

namespace BMCMS.Tests
{
    /// <summary>
    /// The court-record service's operations, with the court database on a fake SQL Server of
    /// 127.0.0.1 that records what the service sends (its e-file log, its settings and case queries)
    /// and answers no case data.
    /// </summary>
    [Collection("BMCMS settings")]
    public class CourtRecordServiceTests : IDisposable
    {
        /// <summary>
        /// xUnit creates a new class instance per test, so each test gets its own fake server and
        /// its own list of recorded calls.
        /// </summary>
        private readonly FakeSqlServer _sql = new FakeSqlServer();
        private readonly ServiceSettings _settings;

        public CourtRecordServiceTests()
        {
            // ServiceSettings puts these values before the config file's appSettings, so only the
            // connection string differs from the shipped settings.
            _settings = new ServiceSettings("ConnectionString", _sql.ConnectionString);
        }

        public void Dispose()
        {
            // Restores the settings sources that were active before the constructor ran, so the
            // next test does not inherit this fake server's connection string.
            _settings.Dispose();
            _sql.Dispose();
        }

        /// <summary>What the service wrote to the e-file log: each entry's action, parameters and result.</summary>
        private List<FakeSqlServer.SqlCall> Log()
        {
            // Keeps only the insert and update log procedures, so assertions on an action never
            // match an unrelated command such as a case lookup.
            return _sql.Calls.Where(c => c.Text == "EXEC Web_InsertEFileLogEntry" || c.Text == "EXEC Web_UpdateEFileLogEntry").ToList();
        }

        /// <summary>
        /// Returns null when the call had no such parameter, so predicates can compare it with ==
        /// on any recorded call without throwing.
        /// </summary>
        private static string Value(FakeSqlServer.SqlCall call, string name)
        {
            object value;
            return call.Values.TryGetValue(name, out value) ? Convert.ToString(value) : null;
        }

        /// <summary>
        /// Builds a filing with just the filing ID as its document identification, one case whose
        /// tracking ID is "NEW CASE", a received date, one submitter, one lead document and an
        /// empty docketing message.
        /// </summary>
        private static RecordFilingRequest NewCaseFiling(long filingId)
        {
            return new RecordFilingRequest
            {
                RecordFilingRequestMessage = new RecordFilingRequestMessageType
                {
                    DocumentIdentification = new List<IdentificationType> { new IdentificationType(filingId.ToString()) },
                    CoreFilingMessage = new CoreFilingMessageType
                    {
                        Case = new Oasis.LegalXml.CourtFiling.v40.Civil.CivilCaseType { CaseTrackingID = new List<Niem.Proxy.xsd.v20.String> { new Niem.Proxy.xsd.v20.String("NEW CASE") } },
                        DocumentReceivedDate = new List<DateType> { new DateType(new DateTime(2024, 3, 2, 9, 30, 0)) },
                        DocumentSubmitter = new List<EntityType> { new EntityType() },
                        FilingLeadDocument = new List<Oasis.LegalXml.CourtFiling.v40.Ecf.DocumentType> { new Oasis.LegalXml.CourtFiling.v40.Ecf.DocumentType() }
                    },
                    RecordDocketingMessage = new RecordDocketingMessageType()
                }
            };
        }

        [Fact]
        public void RecordFiling_saves_the_request_xml_to_its_folder_then_records_the_filing()
        {
            // The saved file is named after the filing ID, so filing 5501 is expected as 5501.xml
            // in the RecordFiling folder.
            string saved = Path.Combine("/tmp/BMCMS.Tests/RecordFiling", "5501.xml");

            var response = new CourtRecordMDE().RecordFiling(NewCaseFiling(5501));

            // Error code "0" is the success receipt, and the receipt's ID must end with an
            // underscore and the filing ID.
            Assert.Equal("0", response.MessageReceiptMessage.Error.Single().ErrorCode.Value);
            Assert.EndsWith("_5501", response.MessageReceiptMessage.DocumentIdentification.Single().IdentificationID.Single().Value);
            using (var reader = File.OpenText(saved))
            {
                // Reading the file back with XmlSerializer checks that the whole request was
                // written, not just that a file was created.
                var back = (RecordFilingRequest)new XmlSerializer(typeof(RecordFilingRequest)).Deserialize(reader);
                Assert.Equal("5501", back.RecordFilingRequestMessage.DocumentIdentification[0].IdentificationID[0].Value);
                Assert.NotNull(back.RecordFilingRequestMessage.CoreFilingMessage.Case);
            }
            // The filing is recorded after the file is written: its filing number opens the record
            // handler's log, and the handler goes on to the case database.
            List<FakeSqlServer.SqlCall> calls = _sql.Calls;
            // The ?? "" lets calls without ActionParameters be searched. FindIndex gives -1 when
            // nothing matches.
            int written = calls.FindIndex(c => (Value(c, "@ActionParameters") ?? "").Contains("XML FileName: " + saved));
            int recorded = calls.FindIndex(c => Value(c, "@Action") == "FilingNumber" && Value(c, "@FilingNumber") == "5501");
            // The range 0..recorded-1 fails when the file was never logged (written = -1) and when
            // the filing number came first. If the filing number is never logged, recorded is -1
            // and the range 0..-2 holds no value.
            Assert.InRange(written, 0, recorded - 1);
            // At least one call after the filing-number entry must be neither a log entry nor a
            // Presentations call, which shows the handler went on to the case data.
            Assert.Contains(calls.Skip(recorded + 1), c => !c.Text.Contains("EFileLogEntry") && !c.Text.Contains("Presentations"));
        }

        [Fact]
        public void CreateCase_records_the_opening_filing_message_as_a_filing()
        {
            CoreFilingMessageType core = NewCaseFiling(5502).RecordFilingRequestMessage.CoreFilingMessage;
            // CreateCase receives only the core message, so the filing ID is set on it. The
            // receipt and the saved 5502.xml show that it takes the same save-and-record path as
            // RecordFiling.
            core.DocumentIdentification = new List<IdentificationType> { new IdentificationType("5502") };

            var response = new CourtRecordMDE().CreateCase(new CreateCaseRequest(core));

            Assert.Equal("0", response.CreateCaseResponseMessage.Error.Single().ErrorCode.Value);
            Assert.EndsWith("_5502", response.CreateCaseResponseMessage.DocumentIdentification.Single().IdentificationID.Single().Value);
            Assert.True(File.Exists("/tmp/BMCMS.Tests/RecordFiling/5502.xml"));
        }

        [Fact]
        public void GetCaseList_searches_the_clerk_number_that_the_ucn_holds_for_this_county()
        {
            // One row with SettingValue "58" answers the CountyCode setting lookup asserted at the
            // end.
            var countyCode = new System.Data.DataTable();
            countyCode.Columns.Add("SettingValue", typeof(string));
            countyCode.Rows.Add("58");
            _sql.AddResult("Web_GetSetting", countyCode);
            // An Id of "ucn" marks the tracking ID as a UCN rather than a clerk case number.
            var ucn = new Niem.Proxy.xsd.v20.String("582019CA000123XXXXXX") { Id = "ucn" };

            var response = new CourtRecordMDE().GetCaseList(new GetCaseListRequest
            {
                CaseListQueryMessage = new CaseListQueryMessageType
                {
                    CaseListQueryCase = new List<CaseType> { new CaseType { CaseTrackingID = new List<Niem.Proxy.xsd.v20.String> { ucn } } }
                }
            });

            Assert.Equal("0", response.CaseListResponseMessage.Error.Single().ErrorCode.Value);
            // The fake server returns no case rows, so success comes with an empty list, not null.
            Assert.Empty(response.CaseListResponseMessage.Case);
            // The UCN is cut to its first 14 characters: "582019CA000123XXXXXX" is searched as
            // "582019CA000123".
            Assert.Contains(Log(), c => Value(c, "@Action") == "Case Number" && Value(c, "@ActionResult") == "582019CA000123");
            Assert.Contains(_sql.Calls, c => c.Text == "EXEC Web_GetSetting" && Value(c, "@SettingKey") == "CountyCode");
        }

        [Fact]
        public void GetCaseList_searches_a_clerk_number_of_this_county_shorter_than_fourteen()
        {
            var countyCode = new System.Data.DataTable();
            countyCode.Columns.Add("SettingValue", typeof(string));
            countyCode.Rows.Add("58");
            _sql.AddResult("Web_GetSetting", countyCode);
            // A 12-character value under Id "ucn" that starts with the county code is searched
            // whole, as "5819CA000123".
            var clerkNumber = new Niem.Proxy.xsd.v20.String("5819CA000123") { Id = "ucn" };

            var response = new CourtRecordMDE().GetCaseList(new GetCaseListRequest
            {
                CaseListQueryMessage = new CaseListQueryMessageType
                {
                    CaseListQueryCase = new List<CaseType> { new CaseType { CaseTrackingID = new List<Niem.Proxy.xsd.v20.String> { clerkNumber } } }
                }
            });

            Assert.Equal("0", response.CaseListResponseMessage.Error.Single().ErrorCode.Value);
            Assert.Contains(Log(), c => Value(c, "@Action") == "Case Number" && Value(c, "@ActionResult") == "5819CA000123");
        }

        [Fact]
        public void GetCaseList_of_a_ucn_of_another_county_answers_an_error()
        {
            var countyCode = new System.Data.DataTable();
            countyCode.Columns.Add("SettingValue", typeof(string));
            countyCode.Rows.Add("12");
            // The county code here is "12", while the UCN starts with "58".
            _sql.AddResult("Web_GetSetting", countyCode);
            var ucn = new Niem.Proxy.xsd.v20.String("582019CA000123XXXXXX") { Id = "ucn" };

            var response = new CourtRecordMDE().GetCaseList(new GetCaseListRequest
            {
                CaseListQueryMessage = new CaseListQueryMessageType
                {
                    CaseListQueryCase = new List<CaseType> { new CaseType { CaseTrackingID = new List<Niem.Proxy.xsd.v20.String> { ucn } } }
                }
            });

            // A UCN of another county gives error code -9999 and no case list at all, whereas an
            // empty result gives an empty list.
            Assert.Equal("-9999", response.CaseListResponseMessage.Error.Single().ErrorCode.Value);
            Assert.Null(response.CaseListResponseMessage.Case);
        }

        [Fact]
        public void An_empty_case_tracking_id_is_answered_that_one_is_required()
        {
            var empty = new Niem.Proxy.xsd.v20.String { Id = "ucn" }; // an empty element over the wire: Value is null
            var list = new CourtRecordMDE().GetCaseList(new GetCaseListRequest
            {
                CaseListQueryMessage = new CaseListQueryMessageType
                {
                    CaseListQueryCase = new List<CaseType> { new CaseType { CaseTrackingID = new List<Niem.Proxy.xsd.v20.String> { empty } } }
                }
            });
            Assert.Equal("Case Tracking ID is required", list.CaseListResponseMessage.Error.Single().ErrorText.Value);

            // GetCase must answer the same way for an empty tracking-ID element and for no element
            // at all.
            foreach (var trackingId in new[] { new Niem.Proxy.xsd.v20.String(), null })
            {
                var response = new CourtRecordMDE().GetCase(new GetCaseRequest { CaseQueryMessage = new CaseQueryMessageType { CaseTrackingID = trackingId } });
                Assert.Equal("Case Tracking ID is required", response.CaseResponseMessage.Error.Single().ErrorText.Value);
            }
        }

        [Fact]
        public void GetCase_looks_the_clerk_case_number_up_in_the_case_system()
        {
            // Without Id "ucn", the value is taken as a clerk case number.
            var response = new CourtRecordMDE().GetCase(new GetCaseRequest
            {
                CaseQueryMessage = new CaseQueryMessageType { CaseTrackingID = new Niem.Proxy.xsd.v20.String("2019-CA-000123") }
            });

            // The number is logged unchanged, hyphens included, and a "Search by..." entry is
            // logged for the lookup.
            Assert.Contains(Log(), c => Value(c, "@Action") == "Case Number" && Value(c, "@ActionResult") == "2019-CA-000123");
            Assert.Contains(Log(), c => Value(c, "@Action") == "Search by...");
            // With no case data, the response still carries an Error list.
            Assert.NotNull(response.CaseResponseMessage.Error);
        }

        [Fact]
        public void Docketing_callback_takes_the_accepted_portal_filings_not_yet_sent_back_with_their_documents_in_order()
        {
            var files = new System.Data.DataTable();
            files.Columns.Add("EFileId", typeof(int));
            files.Columns.Add("CaseId", typeof(int));
            files.Columns.Add("CaseNumber", typeof(string));
            files.Columns.Add("EfileType", typeof(string));
            files.Columns.Add("ReceivedXML", typeof(string));
            files.Rows.Add(31, 900, "2024-CA-000031", "New", "<RecordFilingRequest/>");
            // This query text is the key the fake server answers. Only filings that were accepted
            // and not yet sent back are returned, here filing 31 of case 900.
            _sql.AddResult("FROM tblEfile WITH (NOLOCK) WHERE AcceptedDate IS NOT NULL AND SentBackDate IS NULL", files);
            // The responder answers only the document queries and returns null for any other call.
            // It gives rows only when @EfileID is 31, and an empty table otherwise.
            _sql.Responder = call =>
            {
                if (!call.Text.Contains("FROM tblEfileDocument")) return null;
                var documents = new System.Data.DataTable();
                documents.Columns.Add("EfileDocumentID", typeof(int));
                documents.Columns.Add("DocketCodeId", typeof(int));
                if (Convert.ToInt32(call.Values["@EfileID"]) == 31)
                {
                    // The rows are already in ID order, so the last assertion is what checks that
                    // the query itself sorts by EfileDocumentID.
                    documents.Rows.Add(310, 5);
                    documents.Rows.Add(311, 6);
                }
                return documents;
            };

            // Reads the accepted filings, then queries the documents of filing 31 by its EFileId
            // as @EfileID.
            Benchmark.Core.eFiles toSend = new BusinessActions().GetEFilesToSendBack();

            Benchmark.Core.eFile file = toSend.Single();
            Assert.Equal(900, file.CaseId);
            Assert.Equal("<RecordFilingRequest/>", file.ReceivedXML);
            Assert.Equal(new[] { 310, 311 }, file.Documents.Select(d => d.EfileDocumentID).ToArray());
            Assert.Contains(_sql.Calls, c => c.Text.Contains("ORDER BY EfileDocumentID") && Value(c, "@EfileID") == "31");
        }

        [Fact]
        public void GetDocument_answers_success()
        {
            // An empty request is answered with success code "0".
            var response = new CourtRecordMDE().GetDocument(new GetDocumentRequest());

            Assert.Equal("0", response.DocumentResponseMessage.Error.Single().ErrorCode.Value);
        }
    }
}
