/*
 * Tests that ZendanoDAL reads citation XML files from a folder, and also from an FTP server when
 * both sources are on, and maps their fields onto citation entities. Each test makes a unique temp
 * root with "in" and "out" folders. It puts settings keyed by prefix "1" into an in-memory
 * repository and passes them to the citation settings singleton through Init. Only then does it
 * build the reader with DAOPrefix "1" and call GetCitations, so the values are in place when the
 * read happens.
 */
using System;
using System.IO;
using System.Linq;
using CitationDataReader;
using Xunit;

namespace BrariRex.Tests
{
    public class ZendanoDALTests
    {
        [Fact]
        public void GetCitations_ReadsOneCitationXmlPerFile()
        {
            // The "N" format gives 32 hex digits with no hyphens, so each run gets its own folder.
            // The whole root is removed recursively at the end.
            string root = Path.Combine(Path.GetTempPath(), "zendano-" + Guid.NewGuid().ToString("N"));
            string inbox = Path.Combine(root, "in"), outbox = Path.Combine(root, "out");
            Directory.CreateDirectory(inbox); Directory.CreateDirectory(outbox);
            // One citation with a single driver; the assertions below check how each element is
            // mapped.
            File.WriteAllText(Path.Combine(inbox, "c1.xml"),
@"<?xml version=""1.0""?>
<Citation xmlns:xsi=""http://www.w3.org/2001/XMLSchema-instance"">
  <AgencyCitationNumber>12-345</AgencyCitationNumber>
  <AgencyName>HIGHWAY PATROL</AgencyName>
  <CitationDate>2024-03-15T14:30:00</CitationDate>
  <OfficerName>PAT LEE</OfficerName>
  <BadgeNumber>881</BadgeNumber>
  <CheckDigit>7</CheckDigit>
  <CitationDrivers>
    <CitationDriver><LastName>ROE</LastName><FirstName>RICK</FirstName><City>MOBILE</City><DOB>1990-01-02T00:00:00</DOB></CitationDriver>
  </CitationDrivers>
</Citation>");

            var settings = new TestSettings();
            // Keys carry the "1_" prefix to match DAOPrefix "1". Any key left out of Values reads
            // as "" through TestSettings.
            settings.Values["1_UseUNCToGetData"] = "true";
            settings.Values["1_uncFile"] = inbox;
            settings.Values["1_OutBox"] = outbox;
            CitationServiceSettingSingleton.Init(new[] { "Citation Service", "Test", "COUNTY", "10000" }, settings);

            var citations = new BrariRex.ZendanoDAL { DAOPrefix = "1" }.GetCitations();

            var c = Assert.Single(citations);
            // The agency number "12-345" comes back as "12345", with the hyphen dropped.
            Assert.Equal("12345", c.CitationNumber);
            Assert.Equal("HIGHWAY PATROL", c.Agency);
            // OfficerName "PAT LEE" is split at the space into first name "PAT" and last name
            // "LEE".
            Assert.Equal("PAT", c.OfficerFirstName);
            Assert.Equal("LEE", c.OfficerLastName);
            Assert.Equal("RICK", c.FirstName);
            // DOB is parsed from "1990-01-02T00:00:00" into a DateTime with no time part.
            Assert.Equal(new DateTime(1990, 1, 2), c.DOB);
            // After the read, the file no longer sits in the inbox.
            Assert.False(File.Exists(Path.Combine(inbox, "c1.xml")));
            Directory.Delete(root, true);
        }

        [Fact]
        public void GetCitations_WithUNCAndFTPBothOn_ReadsTheFilesOfBoth()
        {
            string root = Path.Combine(Path.GetTempPath(), "zendano-" + Guid.NewGuid().ToString("N"));
            string inbox = Path.Combine(root, "in"), outbox = Path.Combine(root, "out");
            Directory.CreateDirectory(inbox); Directory.CreateDirectory(outbox);
            // Template with a {0} slot for the agency number, so each source can get its own
            // citation from string.Format.
            const string citation = "<Citation xmlns:xsi=\"http://www.w3.org/2001/XMLSchema-instance\"><AgencyCitationNumber>{0}</AgencyCitationNumber><CitationDate>2024-03-15T14:30:00</CitationDate><OfficerName>PAT LEE</OfficerName>"
                + "<CitationDrivers><CitationDriver><LastName>ROE</LastName><FirstName>RICK</FirstName></CitationDriver></CitationDrivers></Citation>";
            File.WriteAllText(Path.Combine(inbox, "c1.xml"), string.Format(citation, "12-345"));
            // The loopback FTP server lives only inside the using block and is disposed before the
            // folder is deleted.
            using (var server = new WelnoVel.FENRIZA.Utilities.Tests.LoopbackFtpServer())
            {
                // The FTP copy is served as ASCII bytes under the name c2.xml.
                server.Files["c2.xml"] = System.Text.Encoding.ASCII.GetBytes(string.Format(citation, "12-346"));
                var settings = new TestSettings();
                settings.Values["1_UseUNCToGetData"] = "true";
                settings.Values["1_uncFile"] = inbox;
                settings.Values["1_UseFTPToGetData"] = "true";
                settings.Values["1_ftpURL"] = server.Url;
                settings.Values["1_ftpFilePath"] = "/in/";
                settings.Values["1_OutBox"] = outbox;
                CitationServiceSettingSingleton.Init(new[] { "Citation Service", "Test", "COUNTY", "10000" }, settings);
                // The payment settings singleton is given the same settings as the citation one
                // before the read.
                ProcessPaymentsSettingSingleton.Init(new[] { "Payment Service", "Test", "COUNTY", "10000" }, settings);

                var citations = new BrariRex.ZendanoDAL { DAOPrefix = "1" }.GetCitations();

                // Numbers are sorted before comparing, so the order in which the two sources are
                // read does not matter. "12-345" becomes "12345" and "12-346" becomes "12346".
                Assert.Equal(new[] { "12345", "12346" }, citations.Select(c => c.CitationNumber).OrderBy(n => n));
            }
            Directory.Delete(root, true);
        }
    }
}
