/*
 * Runs the Auction passes against a FakeSqlServer and a per-test temporary folder. The settings
 * dictionary is served to the passes through the server's Responder, and Refuse fails every
 * statement that Known does not recognise. Each test registers procedure results with AddResult
 * and runs Send, Test or the private ProcessDownloadedFile through reflection. It then checks the
 * XML files written to the folder and the calls the server recorded. AnswerTheCourt swaps in a
 * wider Responder and drops Refuse for passes that must go through the court library's SQL.
 * Dispose stops the server and deletes the folder.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Xml.Linq;
using FENRIZA.Court.Business;
using FENRIZA.SharedRemoting.Attributes;
using RenreTia.Business;
using RenreTia.Core;
using Xunit;

namespace RenreTia.Tests
{
    /// <summary>
    /// 052's passes against a fake SQL Server on 127.0.0.1: the service settings, the service log and the RenreTia
    /// procedures are answered; the court library's own SQL is refused, so a pass that reaches it stops there (unless the
    /// test answers the court too, AnswerTheCourt).
    /// </summary>
    public class AuctionTests : IDisposable
    {
        /// <summary>
        /// xUnit builds a new instance for each test, so each test gets its own folder, settings
        /// and server.
        /// </summary>
        private readonly string _folder;
        private readonly Dictionary<string, string> _settings = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);
        private readonly FakeSqlServer _sql = new FakeSqlServer();

        public AuctionTests()
        {
            _folder = Path.Combine(Path.GetTempPath(), "renretia-" + Guid.NewGuid().ToString("N"));
            Directory.CreateDirectory(_folder);
            // Files the tests write into _folder are the ones the passes find through this
            // setting; the value is the folder plus a trailing separator.
            _settings["XMLFilePath"] = _folder + Path.DirectorySeparatorChar;
            // Nothing listens for FTP on the loopback address, so any upload or download attempt
            // fails.
            _settings["FTPAddress"] = "127.0.0.1";
            _settings["FTPUserName"] = "auction";
            _settings["FTPPassword"] = "auction";
            _settings["UploadPath"] = "RenreTia/IN";
            _settings["DownloadPath"] = "RenreTia/OUT";
            // Set here rather than left to AddResult, because the settings answer depends on the
            // @SettingName parameter value of each call.
            _sql.Responder = Answer;
            // Any statement Known rejects gets a SQL error, so a pass stops at the first
            // court-library statement unless AnswerTheCourt clears this.
            _sql.Refuse = c => !Known(c);
        }

        public void Dispose()
        {
            _sql.Dispose();
            try { Directory.Delete(_folder, true); } catch (IOException) { }
        }

        private DataTable Answer(FakeSqlServer.SqlCall call)
        {
            if (call.Text.IndexOf("tblServiceSetting", StringComparison.OrdinalIgnoreCase) < 0) return null;
            DataTable t = new DataTable();
            t.Columns.Add("SettingValue", typeof(string));
            object name;
            string value;
            if (call.Values.TryGetValue("@SettingName", out name) && _settings.TryGetValue(Convert.ToString(name), out value))
                t.Rows.Add(value);
            return t;
        }

        /// <summary>
        /// Procedure calls are recorded as "EXEC " plus the procedure name, so the ordinal prefix
        /// test catches every RenreTia_ procedure. The other statements are matched by a table name
        /// or a fixed fragment anywhere in their text.
        /// </summary>
        private static bool Known(FakeSqlServer.SqlCall call)
        {
            string text = call.Text;
            return text.StartsWith("EXEC RenreTia_", StringComparison.Ordinal)
                || text.IndexOf("tblServiceSetting", StringComparison.OrdinalIgnoreCase) >= 0
                || text.IndexOf("tblServiceLog", StringComparison.OrdinalIgnoreCase) >= 0
                || text.IndexOf("FROM tblCase WITH(NOLOCK)", StringComparison.OrdinalIgnoreCase) >= 0
                || text.IndexOf("tblTransactionPayment", StringComparison.OrdinalIgnoreCase) >= 0;
        }

        private Auction NewAuction()
        {
            // The settings group "BAY" is also the group SettingRows fills when AnswerTheCourt
            // answers the court's tblSetting query.
            return new Auction(new ConnectionInfo { ConnectionString = _sql.ConnectionString, SettingsGroup = "BAY" }, "RenreTia");
        }

        /// <summary>
        /// RenreTiaID and CaseId become int columns and every other column a string, so the fake
        /// sends those two as integers and the rest as text.
        /// </summary>
        private static DataTable Table(params string[] columns)
        {
            DataTable t = new DataTable();
            foreach (string c in columns)
                t.Columns.Add(c, c == "RenreTiaID" || c == "CaseId" ? typeof(int) : typeof(string));
            return t;
        }

        private List<string> CaseNumbersLookedUp()
        {
            // The @CaseNumber value of each recorded tblCase lookup, in the order the calls
            // arrived.
            return _sql.Calls.Where(c => c.Text.IndexOf("FROM tblCase WITH(NOLOCK)", StringComparison.OrdinalIgnoreCase) >= 0)
                             .Select(c => Convert.ToString(c.Values["@CaseNumber"])).ToList();
        }

        /// <summary>
        /// Calls the private instance method by name with the file name. An exception thrown inside
        /// reaches the test wrapped in a TargetInvocationException.
        /// </summary>
        private void ProcessDownloadedFile(Auction auction, string name)
        {
            typeof(Auction).GetMethod("ProcessDownloadedFile", BindingFlags.NonPublic | BindingFlags.Instance)
                           .Invoke(auction, new object[] { name });
        }

        [Fact]
        public void Send_WritesTheCaseInfoFileFromTheCaseDataAndMarksAFailedUpload()
        {
            // Procedure results are matched by name fragment against the "EXEC name" text, so each
            // AddResult below answers one procedure whatever its parameters.
            DataTable cases = Table("RenreTiaID", "CaseId", "CaseNumber", "PropertyID", "EventStatus", "EventDate");
            cases.Rows.Add(7, 1001, "2024-CA-000594", "1001", "A", "03/15/2024");
            _sql.AddResult("RenreTia_CasesToSend", cases);
            DataTable parties = Table("PartyType", "PartyName", "PartyAddress1", "PartyCity", "PartyState", "PartyZip");
            parties.Rows.Add("DEF", "JANE DOE", "12 MAIN ST", "MILTON", "FL", "32570-1234");
            _sql.AddResult("RenreTia_CaseParties", parties);
            DataTable clerk = Table("ClerkNumber");
            clerk.Rows.Add("A1");
            clerk.Rows.Add("B2");
            _sql.AddResult("RenreTia_InstrumentNumber", clerk);
            DataTable details = Table("PropertyAddress", "LegalDescription");
            details.Rows.Add("12 MAIN ST", "LOT 4 BLOCK 2");
            _sql.AddResult("RenreTia_CaseDetails", details);

            using (Auction auction = NewAuction())
                auction.Send();

            // Expected name from the case row: RenreTiaID 7, the case number, PropertyID "1001"
            // padded to ten digits as 0000001001, and EventStatus "A".
            string fileName = "7_2024-CA-000594_0000001001_A.xml";
            string text = File.ReadAllText(Path.Combine(_folder, fileName));
            Assert.DoesNotContain("xsi:type", text);
            XDocument doc = XDocument.Parse(text);
            Assert.Equal("RENRETIA_INTERFACE", doc.Root.Name.LocalName);
            XElement caseInfo = doc.Root.Element("CASE_INFO");
            Assert.Equal("2024-CA-000594", (string)caseInfo.Attribute("_CaseNum"));
            // The two ClerkNumber rows A1 and B2 come back joined with a comma.
            Assert.Equal("A1,B2", (string)caseInfo.Attribute("_FJudInstrumentNumber"));
            // EventStatus "A" is expected to appear as the status ACTIVE.
            Assert.Equal("ACTIVE", (string)caseInfo.Attribute("_CaseStatus"));
            XElement party = doc.Root.Element("PARTY_INFO").Element("PartyDetails");
            Assert.Equal("JANE DOE", (string)party.Attribute("_PartyName"));
            // Only the first five digits of "32570-1234" are expected in _PartyZip5.
            Assert.Equal("32570", (string)party.Attribute("_PartyZip5"));
            Assert.Equal("LOT 4 BLOCK 2", (string)doc.Root.Element("CASE_ADDITIONAL_INFO").Element("CaseDetails").Attribute("_LegalDescription"));

            // Nothing listens for FTP on this machine, so the upload fails and the case is marked failed.
            FakeSqlServer.SqlCall failed = _sql.Calls.Single(c => c.Text == "EXEC RenreTia_SetFileFailed");
            // The key lookup in Values ignores case, so this finds the parameter whatever casing
            // was sent.
            Assert.Equal(7, failed.Values["@renreTiaID"]);
            Assert.Contains(fileName, Convert.ToString(failed.Values["@causeOfFailed"]));
            Assert.DoesNotContain(_sql.Calls, c => c.Text == "EXEC RenreTia_SentFile");
        }

        [Fact]
        public void AuctionResultsFile_EachCaseResultIsLookedUpByItsCaseNumber()
        {
            // The file is placed in the folder before Test runs; its single CaseResult should lead
            // to exactly one tblCase lookup, for its CaseNum.
            File.WriteAllText(Path.Combine(_folder, "AuctionResultAL_2024000594.xml"),
                "<AuctionResults><CaseResult><CaseNum>2024-CA-000594</CaseNum><CaseID>1001</CaseID><AuctionID>55</AuctionID>" +
                "<SaleDateTime>2024-03-15T10:00:00</SaleDateTime><Status>Sold</Status><WinningBidAmount>150000.00</WinningBidAmount>" +
                "<DisableText></DisableText><FinalJudgment>120000.00</FinalJudgment><SalePrice>150000.00</SalePrice><ClerkFee>70.00</ClerkFee>" +
                "<DocStamps>1050.00</DocStamps><NoBid>False</NoBid><BidderNumber>B12</BidderNumber><BidderName>JOHN ROE</BidderName>" +
                "<Street>1 BAY ST</Street><City>MILTON</City><State>FL</State><Zip>32570</Zip><Phonenumber>8505550100</Phonenumber>" +
                "</CaseResult></AuctionResults>");

            using (Auction auction = NewAuction())
                auction.Test();

            Assert.Equal(new[] { "2024-CA-000594" }, CaseNumbersLookedUp());
        }

        [Fact]
        public void DefaultsFile_ReadLikeAResultsFile_BadSaleDateStopsBeforeAnyCase()
        {
            // The SaleDateTime here is "03/15/2024", not the ISO form of the results file, and the
            // test expects the file to stop before any case is looked up.
            File.WriteAllText(Path.Combine(_folder, "defaults_20240315.xml"),
                "<Defaults><CaseResult><CaseNum>2024-CA-000594</CaseNum><SaleDateTime>03/15/2024</SaleDateTime><Status>Default</Status>" +
                "<DisableText></DisableText><NoBid>True</NoBid></CaseResult></Defaults>");

            using (Auction auction = NewAuction())
                ProcessDownloadedFile(auction, "defaults_20240315.xml");

            Assert.Empty(CaseNumbersLookedUp());
            // The last tblServiceLog update is taken as the closing entry for the file; its
            // @Result must be "ERROR".
            FakeSqlServer.SqlCall closed = _sql.Calls.Last(c => c.Text.IndexOf("UPDATE tblServiceLog", StringComparison.OrdinalIgnoreCase) >= 0);
            Assert.Equal("ERROR", closed.Values["@Result"]);
        }

        [Fact]
        public void PaymentFile_TheCaseNumberOfThePaymentIsLookedUp()
        {
            // A payment file with one CaseResult; its CaseNumber is the only case number expected
            // in the lookups.
            File.WriteAllText(Path.Combine(_folder, "payment_2024000594.xml"),
                "<foreclosurepayment><CaseResult><AuctionDate>20240315</AuctionDate><CaseNumber>2024-CA-000594</CaseNumber>" +
                "<CaseID>1001</CaseID><BidderNumber>B12</BidderNumber><BidderName>JOHN ROE</BidderName><Payments><Payment>" +
                "<DateReceived>2024-03-16T14:30:00.000</DateReceived><TotalPayment>148950.00</TotalPayment><ClerkFee>70.00</ClerkFee>" +
                "</Payment></Payments></CaseResult></foreclosurepayment>");

            using (Auction auction = NewAuction())
                ProcessDownloadedFile(auction, "payment_2024000594.xml");

            Assert.Equal(new[] { "2024-CA-000594" }, CaseNumbersLookedUp());
        }
        /// <summary>
        /// Answers the court library's own SQL too: the given tables by a piece of their SQL, any other SELECT of plain
        /// column names with no rows; the court's version, its settings (each at its default) and a user "admin".
        /// </summary>
        private Dictionary<string, DataTable> AnswerTheCourt()
        {
            // Returned to the caller, who may add more fragments after this call, because the
            // lambda reads the dictionary each time it is invoked.
            var tables = new Dictionary<string, DataTable>();
            // With Refuse cleared, only FailOn can still make a statement fail.
            _sql.Refuse = null;
            // The order of lookup is: settings through Answer first, then the first fragment in
            // tables found in the statement text, then an empty result for a plain-column SELECT.
            // When NoRowsOf returns null, the server falls back to its AddResult tables and
            // defaults.
            _sql.Responder = c =>
            {
                DataTable t = Answer(c);
                if (t != null) return t;
                foreach (var kv in tables)
                    if (c.Text.IndexOf(kv.Key, StringComparison.OrdinalIgnoreCase) >= 0) return kv.Value;
                return CourtRows.NoRowsOf(c.Text);
            };
            tables["DBVersion FROM tblVersion"] = One("DBVersion", "2.8.0.0");
            tables["AppName FROM tblVersion"] = One("AppName", "Court");
            // A one-row int table answering any @@IDENTITY query with 901; the column has an empty
            // name.
            tables["@@IDENTITY"] = One("", 901);
            var noRights = new DataTable();
            noRights.Columns.Add("RightID", typeof(int));
            // The user's role rights query gets a RightID column with no rows.
            tables["win_LoadUserRoleRights_2_4"] = noRights;
            // A single party row for login "admin" with PartyID 5; every other DBColumn property
            // of cParty holds its plain default.
            tables["FROM tblParty WITH (NOLOCK) WHERE UserLogin"] = CourtRows.RowOf(typeof(cParty), new Dictionary<string, object> { { "PartyID", 5 }, { "UserLogin", "admin" }, { "UserPassword", "pw" }, { "UserActive", true } });
            tables["FROM tblSetting WHERE SettingGroup"] = SettingRows("BAY");
            // With null values, RowOf gives the preference columns and no row.
            tables["win_UserPreferencesPartyID_2_4"] = CourtRows.RowOf(typeof(cUserPreference), null);
            return tables;
        }

        [Fact]
        public void PaymentFile_ATransactionThatCannotBeCreated_IsLoggedAndTheTransactionRecordsAreStillUpdated()
        {
            // The court is answered here, so the payment pass can get past the tblCase lookup into
            // transaction creation.
            Dictionary<string, DataTable> court = AnswerTheCourt();
            DataTable caseId = Table("CaseId");
            caseId.Rows.Add(1001);
            // The tblCase lookup now returns CaseId 1001, and this entry is added to the
            // dictionary the Responder already reads.
            court["FROM tblCase WITH(NOLOCK)"] = caseId;
            // the case itself is not found (win_CaseByID_2_4 has no row), so it has no court type and the transaction fails
            File.WriteAllText(Path.Combine(_folder, "payment_2024000594.xml"),
                "<foreclosurepayment><CaseResult><AuctionDate>20240315</AuctionDate><CaseNumber>2024-CA-000594</CaseNumber>" +
                "<CaseID>1001</CaseID><BidderNumber>B12</BidderNumber><BidderName>JOHN ROE</BidderName><Payments><Payment>" +
                "<DateReceived>2024-03-16T14:30:00.000</DateReceived><TotalPayment>148950.00</TotalPayment><ClerkFee>70.00</ClerkFee>" +
                "</Payment></Payments></CaseResult></foreclosurepayment>");

            using (Auction auction = NewAuction())
                ProcessDownloadedFile(auction, "payment_2024000594.xml");

            // The @ServiceAction value of each insert into tblServiceLog, in call order.
            List<string> logged = _sql.Calls.Where(c => c.Text.StartsWith("INSERT INTO tblServiceLog", StringComparison.OrdinalIgnoreCase))
                                            .Select(c => Convert.ToString(c.Values["@ServiceAction"])).ToList();
            Assert.Contains("ERROR CREATING TRANSACTION", logged);
            Assert.Contains("COMPLETE CREATE TRANSACTION", logged);
            // The payment update must still be issued after the transaction error is logged.
            Assert.Contains(_sql.Calls, c => c.Text.StartsWith("UPDATE tblTransactionPayment SET CashierByUserID", StringComparison.Ordinal));
        }

        // tblSetting of a court: every setting cSettings knows, at its default
        static DataTable SettingRows(string group)
        {
            // One column per distinct DBColumn name on cSetting, typed as its property. Each
            // column gets a DefaultValue so NewRow fills the columns not set below: "" for
            // strings, 2024-01-01 for dates, and the type's default otherwise.
            var t = new DataTable();
            foreach (PropertyInfo p in typeof(cSetting).GetProperties())
            {
                var col = (DBColumn)Attribute.GetCustomAttribute(p, typeof(DBColumn), true);
                if (col != null && !t.Columns.Contains(col.ColumnName))
                    t.Columns.Add(col.ColumnName, p.PropertyType).DefaultValue = p.PropertyType == typeof(string) ? "" : p.PropertyType == typeof(DateTime) ? new DateTime(2024, 1, 1) : Activator.CreateInstance(p.PropertyType);
            }
            // SettingIDs start at 101 because of the pre-increment.
            int id = 100;
            foreach (PropertyInfo p in typeof(cSettings).GetProperties())
            {
                // Only cSettings properties marked SettingsItem become rows, keyed by property
                // name and holding the attribute's DefaultValue. The indexers below throw if
                // cSetting has no DBColumn named SettingID, SettingGroup, SettingKey or
                // SettingValue.
                var item = (SettingsItem)Attribute.GetCustomAttribute(p, typeof(SettingsItem), true);
                if (item == null) continue;
                DataRow row = t.NewRow();
                row["SettingID"] = ++id; row["SettingGroup"] = group; row["SettingKey"] = p.Name; row["SettingValue"] = item.DefaultValue;
                t.Rows.Add(row);
            }
            return t;
        }

        static DataTable One(string name, object value)
        {
            var t = new DataTable();
            t.Columns.Add(name, value.GetType());
            t.Rows.Add(value);
            return t;
        }
    }
}
