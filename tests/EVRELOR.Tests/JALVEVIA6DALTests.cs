/*
 * Checks that EVRELOR's JALVEVIA6DAL turns pipe-delimited JALVEVIA6 lines into citations, read
 * from a temporary share folder and, when FTP is also on, from a loopback FTP server. Lines are
 * built as arrays of empty fields with only a few positions filled, indexed through the
 * JALVEVIA6Fields enum. CitationServiceSettingSingleton.Init must be called with the prefix-1
 * settings before the DAL is built and GetCitations is called.
 */
using System;
using System.IO;
using System.Linq;
using System.Text;
using CitationDataReader;
using WelnoVel.FENRIZA.Utilities.Tests;
using Xunit;

namespace EVRELOR.Tests
{
    public class JALVEVIA6DALTests
    {
        [Fact]
        public void GetCitations_ReadsPipeDelimitedJalvevia6Lines()
        {
            string root = Path.Combine(Path.GetTempPath(), "jalvevia-" + Guid.NewGuid().ToString("N"));
            string inbox = Path.Combine(root, "in"), outbox = Path.Combine(root, "out");
            Directory.CreateDirectory(inbox); Directory.CreateDirectory(outbox);
            // 138 fields make a full-length line; only the positions set below carry data.
            var fields = new string[138];
            for (int i = 0; i < fields.Length; i++) fields[i] = "";
            // 1-based field numbers of JALVEVIA6Fields
            fields[(int)EVRELOR.JALVEVIA6Fields.UpdateType - 1] = "A";
            fields[(int)EVRELOR.JALVEVIA6Fields.CitationNumber - 1] = "J600001";
            fields[(int)EVRELOR.JALVEVIA6Fields.CheckDigit - 1] = "2";
            fields[(int)EVRELOR.JALVEVIA6Fields.DriverFirstName - 1] = "MAE";
            fields[(int)EVRELOR.JALVEVIA6Fields.DriverLastName - 1] = "WEST";
            // IssueDate in MM/dd/yyyy form is expected to give a CitationDate of 15 March 2024.
            fields[(int)EVRELOR.JALVEVIA6Fields.IssueDate - 1] = "03/15/2024";
            File.WriteAllText(Path.Combine(inbox, "batch.txt"), string.Join("|", fields) + "\n");

            var settings = new TestSettings();
            settings.Values["1_UseUNCToGetData"] = "true";
            settings.Values["1_uncFile"] = inbox;
            settings.Values["1_OutBox"] = outbox;
            // No agency field is filled, so the citation is expected to take 1_defaultagency, FHP.
            settings.Values["1_defaultagency"] = "FHP";
            CitationServiceSettingSingleton.Init(new[] { "Citation Service", "Test", "COUNTY", "10000" }, settings);

            var citations = new EVRELOR.JALVEVIA6DAL { DAOPrefix = "1" }.GetCitations();

            var c = Assert.Single(citations);
            Assert.Equal("J600001", c.CitationNumber);
            Assert.Equal("MAE", c.FirstName);
            Assert.Equal("WEST", c.LastName);
            Assert.Equal("FHP", c.Agency);
            Assert.Equal(new DateTime(2024, 3, 15), c.CitationDate);
            Assert.True(c.CreatePendingCase);
            // A processed file is expected to have left the inbox.
            Assert.False(File.Exists(Path.Combine(inbox, "batch.txt")));
            Directory.Delete(root, true);
        }

        // one JALVEVIA6 line of the given number of fields
        static string Line(string citationNumber, int fieldCount)
        {
            // Every field starts empty, so only UpdateType and the citation number carry data.
            var fields = Enumerable.Repeat("", fieldCount).ToArray();
            fields[(int)EVRELOR.JALVEVIA6Fields.UpdateType - 1] = "A";
            fields[(int)EVRELOR.JALVEVIA6Fields.CitationNumber - 1] = citationNumber;
            return string.Join("|", fields) + "\n";
        }

        /// <summary>
        /// Shared by the later tests: writes the inbox file and initialises the singleton, setting
        /// no outbox.
        /// </summary>
        static string Setup(TestSettings settings, string inboxText)
        {
            string root = Path.Combine(Path.GetTempPath(), "jalvevia-" + Guid.NewGuid().ToString("N"));
            Directory.CreateDirectory(Path.Combine(root, "in"));
            File.WriteAllText(Path.Combine(root, "in", "batch.txt"), inboxText);
            settings.Values["1_UseUNCToGetData"] = "true";
            settings.Values["1_uncFile"] = Path.Combine(root, "in");
            CitationServiceSettingSingleton.Init(new[] { "Citation Service", "Test", "COUNTY", "10000" }, settings);
            return root;
        }

        [Fact]
        public void GetCitations_ReadsALineThatEndsBeforeField137()
        {
            // The second line has only 120 fields, so everything from field 121 on is absent; it
            // is still expected to be read, after the first in file order.
            string root = Setup(new TestSettings(), Line("J600001", 138) + Line("J600002", 120));

            var citations = new EVRELOR.JALVEVIA6DAL { DAOPrefix = "1" }.GetCitations();

            Assert.Equal(new[] { "J600001", "J600002" }, citations.Select(c => c.CitationNumber));
            Directory.Delete(root, true);
        }

        [Fact]
        public void GetCitations_ReadsTheShareAndTheFtpFolderWhenBothAreOn()
        {
            using (var server = new LoopbackFtpServer())
            {
                // The FTP server holds J600002 and the share holds J600001, so finding both shows
                // both sources were read in one call.
                server.Files["ftp.txt"] = Encoding.ASCII.GetBytes(Line("J600002", 138));
                var settings = new TestSettings();
                settings.Values["1_UseFTPToGetData"] = "true";
                settings.Values["1_ftpURL"] = server.Url;
                settings.Values["1_ftpFilePath"] = "/in/";
                string root = Setup(settings, Line("J600001", 138));

                var citations = new EVRELOR.JALVEVIA6DAL { DAOPrefix = "1" }.GetCitations();

                // Sorting removes any dependence on which source is read first.
                Assert.Equal(new[] { "J600001", "J600002" }, citations.Select(c => c.CitationNumber).OrderBy(n => n));
                Directory.Delete(root, true);
            }
        }
    }
}
