/*
 * Tests the VM citation reader end to end: it reads pipe-delimited records from a folder and,
 * optionally, an FTP server. Settings come from an in-memory repository whose keys carry the
 * reader's prefix "1_". That repository is loaded into the shared CitationServiceSettingSingleton
 * before the reader is created. GetCitations then parses each record into a citation and moves the
 * processed file from the inbox to the outbox. The second test turns on both sources at once and
 * expects the citations from each to be merged into one result.
 */
using System;
using System.IO;
using System.Linq;
using CitationDataReader;
using Xunit;

namespace VMDAO.Tests
{
    public class VMDALTests
    {
        [Fact]
        public void GetCitations_ReadsPipeRecordsFromTheFolder_AndMovesTheFileToTheOutBox()
        {
            string root = Path.Combine(Path.GetTempPath(), "vmdao-" + Guid.NewGuid().ToString("N"));
            string inbox = Path.Combine(root, "in"), outbox = Path.Combine(root, "out");
            Directory.CreateDirectory(inbox); Directory.CreateDirectory(outbox);
            // RecordType|CitationID|Version|ViolationType|ViolationDate|Time|IssueDate|AmountDue|DueDate|Location|Bus|Section|OfficerID|Last|First|Middle|Addr1|Addr2|City|State|Zip|Plate|PlateState|Year|Make|Model|Color|VIN|Pin|ApptDate|ApptTime
            File.WriteAllText(Path.Combine(inbox, "vm1.txt"),
                "C|VM1001|1|P|20240315|14:30|20240316|5000|20240415|MAIN ST|12|4-101|B77|DOE|JANE|Q|1 ELM ST||SPRINGFIELD|IL|62701|ABC123|IL|2019|FORD|FOCUS|RED|VIN1|P1|20240501|09:00");

            var settings = new TestSettings();
            // Each key starts with "1_" to match DAOPrefix = "1"; a key with another prefix falls
            // through to TestSettings' empty-string default.
            settings.Values["1_UseUNCToGetData"] = "true";
            settings.Values["1_uncFile"] = inbox;
            settings.Values["1_OutBox"] = outbox + "/";
            settings.Values["1_useagency"] = "TRANSIT";
            // Initialised before GetCitations runs so the reader's settings lookups go to this
            // test's Values; the singleton is shared, so each test re-initialises it.
            CitationServiceSettingSingleton.Init(new[] { "Citation Service", "Test", "COUNTY", "10000" }, settings);

            var dao = new VMDAO.VMDAL { DAOPrefix = "1" };
            var citations = dao.GetCitations();

            var c = Assert.Single(citations);
            Assert.Equal("VM1001", c.CitationNumber);
            Assert.Equal("JANE", c.FirstName);
            Assert.Equal("DOE", c.LastName);
            // Agency comes from the 1_useagency setting, not from any field of the record.
            Assert.Equal("TRANSIT", c.Agency);
            // The expected date is the day after the violation, so CitationDate is taken from the
            // seventh field (IssueDate), not the fifth (ViolationDate).
            Assert.Equal(new DateTime(2024, 3, 16), c.CitationDate);
            // The source file must be gone from the inbox and something must appear in the outbox,
            // which shows the file was moved rather than copied.
            Assert.False(File.Exists(Path.Combine(inbox, "vm1.txt")));
            Assert.NotEmpty(Directory.GetFiles(outbox));
            Directory.Delete(root, true);
        }

        [Fact]
        public void GetCitations_WithUNCAndFTPBothOn_ReadsTheRecordsOfBoth()
        {
            string root = Path.Combine(Path.GetTempPath(), "vmdao-" + Guid.NewGuid().ToString("N"));
            string inbox = Path.Combine(root, "in"), outbox = Path.Combine(root, "out");
            Directory.CreateDirectory(inbox); Directory.CreateDirectory(outbox);
            // {0} takes the citation number, so the share file and the FTP file differ only in
            // that field.
            const string record = "C|{0}|1|P|20240315|14:30|20240316|5000|20240415|MAIN ST|12|4-101|B77|DOE|JANE|Q|1 ELM ST||SPRINGFIELD|IL|62701|ABC123|IL|2019|FORD|FOCUS|RED|VIN1|P1|20240501|09:00";
            File.WriteAllText(Path.Combine(inbox, "vm1.txt"), string.Format(record, "VM1001"));
            using (var server = new WelnoVel.FENRIZA.Utilities.Tests.LoopbackFtpServer())
            {
                // The loopback server lists whatever is put in Files, so vm2.txt is reachable only
                // over FTP and never through the inbox folder.
                server.Files["vm2.txt"] = System.Text.Encoding.ASCII.GetBytes(string.Format(record, "VM1002"));
                var settings = new TestSettings();
                settings.Values["1_UseUNCToGetData"] = "true";
                settings.Values["1_uncFile"] = inbox;
                settings.Values["1_UseFTPToGetData"] = "true";
                settings.Values["1_ftpURL"] = server.Url;
                settings.Values["1_ftpFilePath"] = "/in/";
                settings.Values["1_OutBox"] = outbox + "/";
                CitationServiceSettingSingleton.Init(new[] { "Citation Service", "Test", "COUNTY", "10000" }, settings);

                var citations = new VMDAO.VMDAL { DAOPrefix = "1" }.GetCitations();

                // Both numbers are sorted before comparing, so the test does not depend on which
                // source is read first.
                Assert.Equal(new[] { "VM1001", "VM1002" }, citations.Select(c => c.CitationNumber).OrderBy(n => n));
            }
            Directory.Delete(root, true);
        }
    }
}
