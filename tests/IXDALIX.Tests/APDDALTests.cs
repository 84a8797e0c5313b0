/*
 * Integration tests for APDDAL.GetCitations, which reads citation XML in the IJIS broker schema
 * from a share, an FTP folder, or both. Setup builds the temp in/out/err tree and the settings for
 * the mixed cases. Xml produces a minimal record that carries only an ID and a date. A record that
 * fails to read is expected to yield an error text while the rest are still mapped.
 */
using System;
using System.IO;
using System.Linq;
using System.Text;
using CitationDataReader;
using WelnoVel.FENRIZA.Utilities.Tests;
using Xunit;

namespace IXDALIX.Tests
{
    public class APDDALTests
    {
        [Fact]
        public void GetCitations_ReadsBrokerCitationXml()
        {
            string root = Path.Combine(Path.GetTempPath(), "ijis-" + Guid.NewGuid().ToString("N"));
            string inbox = Path.Combine(root, "in"), outbox = Path.Combine(root, "out"), errors = Path.Combine(root, "err");
            Directory.CreateDirectory(inbox); Directory.CreateDirectory(outbox); Directory.CreateDirectory(errors);
            File.WriteAllText(Path.Combine(inbox, "A77.xml"),
@"<?xml version=""1.0""?>
<Citation xmlns=""http://www.maximus.com/justice/IJISBroker/XSD/"" xmlns:j=""http://www.it.ojp.gov/jxdm/3.0.3"">
  <j:ActivityID><j:ID>A77</j:ID></j:ActivityID>
  <j:ActivityDate>2024-03-15</j:ActivityDate>
  <j:ActivityTime>14:30:00</j:ActivityTime>
  <CitationSubject>
    <j:PersonName><j:PersonGivenName>ANN</j:PersonGivenName><j:PersonSurName>KAY</j:PersonSurName></j:PersonName>
    <j:PersonBirthDate>1985-07-08</j:PersonBirthDate>
  </CitationSubject>
</Citation>");

            var settings = new TestSettings();
            settings.Values["1_UseUNCToGetData"] = "true";
            settings.Values["1_uncFile"] = inbox;
            settings.Values["1_OutBox"] = outbox + "/";
            settings.Values["1_ErrorBox"] = errors + "/";
            CitationServiceSettingSingleton.Init(new[] { "Citation Service", "Test", "COUNTY", "10000" }, settings);

            var citations = new IXDALIX.APDDAL { DAOPrefix = "1" }.GetCitations();

            // The text of any error files is joined so that a failed read shows its message in the
            // assertion.
            Assert.Equal("", string.Join("", Directory.GetFiles(errors, "*.error.txt").Select(File.ReadAllText)));
            var c = Assert.Single(citations);
            Assert.Equal("A77", c.CitationNumber);
            // ActivityDate and ActivityTime are separate elements that are expected to be
            // combined: 2024-03-15 and 14:30:00 give 2024-03-15 14:30.
            Assert.Equal(new DateTime(2024, 3, 15, 14, 30, 0), c.ViolationDate);
            Assert.Equal("ANN", c.FirstName);
            Assert.Equal("KAY", c.LastName);
            Assert.Equal(new DateTime(1985, 7, 8), c.DOB);
            Directory.Delete(root, true);
        }

        /// <summary>
        /// Builds the smallest record the mixed tests use: the given id as ActivityID and a fixed
        /// date, with nothing else.
        /// </summary>
        static byte[] Xml(string id)
        {
            return Encoding.UTF8.GetBytes("<Citation xmlns=\"http://www.maximus.com/justice/IJISBroker/XSD/\" xmlns:j=\"http://www.it.ojp.gov/jxdm/3.0.3\">" +
                "<j:ActivityID><j:ID>" + id + "</j:ID></j:ActivityID><j:ActivityDate>2024-03-15</j:ActivityDate></Citation>");
        }

        // share (when inbox files are given) and FTP both on; returns the root with in/, out/ and err/
        static string Setup(LoopbackFtpServer server, params string[] inboxFiles)
        {
            string root = Path.Combine(Path.GetTempPath(), "ijis-" + Guid.NewGuid().ToString("N"));
            foreach (var d in new[] { "in", "out", "err" }) Directory.CreateDirectory(Path.Combine(root, d));
            foreach (var f in inboxFiles) File.WriteAllBytes(Path.Combine(root, "in", f + ".xml"), Xml(f));
            var settings = new TestSettings();
            // The share is switched on only when there are inbox files to read, so Setup(server)
            // alone gives an FTP-only source.
            settings.Values["1_UseUNCToGetData"] = inboxFiles.Length > 0 ? "true" : "false";
            settings.Values["1_uncFile"] = Path.Combine(root, "in");
            settings.Values["1_UseFTPToGetData"] = "true";
            settings.Values["1_ftpURL"] = server.Url;
            settings.Values["1_ftpFilePath"] = "/in/";
            settings.Values["1_OutBox"] = Path.Combine(root, "out") + "/";
            settings.Values["1_ErrorBox"] = Path.Combine(root, "err") + "/";
            CitationServiceSettingSingleton.Init(new[] { "Citation Service", "Test", "COUNTY", "10000" }, settings);
            // The citation and payment settings singletons are both initialised with the same
            // repository.
            ProcessPaymentsSettingSingleton.Init(new[] { "Citation Service", "Test", "COUNTY", "10000" }, settings);
            return root;
        }

        [Fact]
        public void GetCitations_ReadsTheShareAndTheFtpFolderWhenBothAreOn()
        {
            using (var server = new LoopbackFtpServer())
            {
                server.Files["B88.xml"] = Xml("B88");
                // A77 is written to the share and B88 is served over FTP, so each source
                // contributes one citation.
                string root = Setup(server, "A77");

                var citations = new IXDALIX.APDDAL { DAOPrefix = "1" }.GetCitations();

                // The result is sorted because the order between the two sources is not part of
                // the check.
                Assert.Equal(new[] { "A77", "B88" }, citations.Select(c => c.CitationNumber).OrderBy(n => n));
                Directory.Delete(root, true);
            }
        }

        [Fact]
        public void GetCitations_WritesTheErrorOfABadFtpFileAndGoesOn()
        {
            using (var server = new LoopbackFtpServer())
            {
                // This file is not XML, so it fails to read. With no inbox files given, FTP is the
                // only source.
                server.Files["bad.xml"] = Encoding.UTF8.GetBytes("not a citation");
                server.Files["B88.xml"] = Xml("B88");
                string root = Setup(server);

                var citations = new IXDALIX.APDDAL { DAOPrefix = "1" }.GetCitations();

                Assert.Equal("B88", Assert.Single(citations).CitationNumber);
                // The error text is named after the FTP file, and B88 is still returned.
                Assert.True(File.Exists(Path.Combine(root, "err", "bad.xml.error.txt")));
                Directory.Delete(root, true);
            }
        }
    }
}
