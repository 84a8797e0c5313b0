/*
 * Tests the EZTag reader on fixed-width ticket records placed in a share folder and, in one case,
 * on a loopback FTP server. Records are built by writing values at 1-based columns into
 * space-filled lines. The tests check the citation number, tag, state, date and time, the
 * party-from-tag flag, the joining of the two comment columns, a blank time, and reading from both
 * sources at once.
 */
using System;
using System.IO;
using System.Linq;
using System.Text;
using CitationDataReader;
using WelnoVel.FENRIZA.Utilities.Tests;
using Xunit;

namespace QuadeRex.Tests
{
    public class EZTagDAOTests
    {
        // puts a value at its 1-based column of the fixed-width EZTag record
        static void Put(char[] line, int start, string value) { value.CopyTo(0, line, start - 1, value.Length); }

        [Fact]
        public void GetCitations_ReadsParkingTicketsAndAsksForThePartyByTag()
        {
            string root = Path.Combine(Path.GetTempPath(), "eztag-" + Guid.NewGuid().ToString("N"));
            string inbox = Path.Combine(root, "in"), outbox = Path.Combine(root, "out");
            Directory.CreateDirectory(inbox); Directory.CreateDirectory(outbox);
            // This first record is 263 columns wide, one short of the 264 used by Ticket below.
            var line = new string(' ', 263).ToCharArray();
            Put(line, 1, "T");
            // Put uses 1-based columns: the ten characters fill columns 2 to 11, so the next field
            // starts at column 12. string.CopyTo throws if a value runs past the end of the line.
            Put(line, 2, "P000123456");
            Put(line, 12, "00457");
            Put(line, 17, "3/15/2024");
            // Date "3/15/2024" fills columns 17 to 25, and the time at 26 gives 14:30, as the
            // check below expects.
            Put(line, 26, "1430");
            Put(line, 35, "FL");
            Put(line, 37, "XYZ987");
            Put(line, 76, "316.1");
            File.WriteAllText(Path.Combine(inbox, "tickets.txt"), new string(line) + "\n");

            var settings = new TestSettings();
            settings.Values["1_UseUNCToGetData"] = "true";
            settings.Values["1_uncFile"] = inbox;
            settings.Values["1_OutBox"] = outbox;
            CitationServiceSettingSingleton.Init(new[] { "Citation Service", "Test", "COUNTY", "10000" }, settings);

            var citations = new QuadeRex.EZTagDAO { DAOPrefix = "1" }.GetCitations();

            var c = Assert.Single(citations);
            Assert.Equal("P000123456", c.CitationNumber);
            Assert.Equal("XYZ987", c.VehicleTagNumber);
            Assert.Equal("FL", c.VehicleState);
            Assert.Equal(new DateTime(2024, 3, 15, 14, 30, 0), c.ViolationDate);
            Assert.True(c.PullPartyInfoFromTag);
            Directory.Delete(root, true);
        }

        // a full-length EZTag record (264 columns) with the given ticket number, time and comments
        static string Ticket(string number, string time, string comment1, string comment2)
        {
            // Comment one starts at 185 and comment two at 225. A 40-character comment such as the
            // one in the comments test fills columns 185 to 224 exactly.
            var line = new string(' ', 264).ToCharArray();
            Put(line, 1, "T"); Put(line, 2, number); Put(line, 17, "3/15/2024"); Put(line, 26, time);
            Put(line, 185, comment1); Put(line, 225, comment2);
            return new string(line);
        }

        /// <summary>
        /// Writes the records as one newline-separated file and points the prefix-1 share settings
        /// at it. It returns the temp root so the caller can delete it; no outbox is set here.
        /// </summary>
        static string Inbox(TestSettings settings, params string[] lines)
        {
            string root = Path.Combine(Path.GetTempPath(), "eztag-" + Guid.NewGuid().ToString("N"));
            Directory.CreateDirectory(Path.Combine(root, "in"));
            File.WriteAllText(Path.Combine(root, "in", "tickets.txt"), string.Join("\n", lines) + "\n");
            settings.Values["1_UseUNCToGetData"] = "true";
            settings.Values["1_uncFile"] = Path.Combine(root, "in");
            return root;
        }

        [Fact]
        public void GetCitations_ReadsBothCommentColumnsOfAFullRecord()
        {
            var settings = new TestSettings();
            string root = Inbox(settings, Ticket("P000123456", "1430", "PARKED IN LOADING ZONE DURING POSTED HRS", "TOWED"));
            CitationServiceSettingSingleton.Init(new[] { "Citation Service", "Test", "COUNTY", "10000" }, settings);

            var c = Assert.Single(new QuadeRex.EZTagDAO { DAOPrefix = "1" }.GetCitations());

            // The two columns are expected joined with one space, without the padding that follows
            // "TOWED".
            Assert.Equal("PARKED IN LOADING ZONE DURING POSTED HRS TOWED", c.Comments);
            Directory.Delete(root, true);
        }

        [Fact]
        public void GetCitations_KeepsATicketWithABlankTime()
        {
            var settings = new TestSettings();
            // Put with "" copies nothing, so the second ticket's time columns stay blank.
            string root = Inbox(settings, Ticket("P000000001", "1430", "", ""), Ticket("P000000002", "", "", ""));
            CitationServiceSettingSingleton.Init(new[] { "Citation Service", "Test", "COUNTY", "10000" }, settings);

            var citations = new QuadeRex.EZTagDAO { DAOPrefix = "1" }.GetCitations();

            Assert.Equal(new[] { "P000000001", "P000000002" }, citations.Select(c => c.CitationNumber));
            // The ticket with a blank time is kept, and its ViolationDate is DateTime.MinValue.
            Assert.Equal(DateTime.MinValue, citations[1].ViolationDate);
            Directory.Delete(root, true);
        }

        [Fact]
        public void GetCitations_ReadsTheShareAndTheFtpFolderWhenBothAreOn()
        {
            using (var server = new LoopbackFtpServer())
            {
                // The FTP file holds a single ticket record with a 09:15 time.
                server.Files["ftp.txt"] = Encoding.ASCII.GetBytes(Ticket("P000000002", "0915", "", "") + "\n");
                var settings = new TestSettings();
                string root = Inbox(settings, Ticket("P000000001", "1430", "", ""));
                settings.Values["1_UseFTPToGetData"] = "true";
                settings.Values["1_ftpURL"] = server.Url;
                settings.Values["1_ftpFilePath"] = "/in/";
                CitationServiceSettingSingleton.Init(new[] { "Citation Service", "Test", "COUNTY", "10000" }, settings);

                var citations = new QuadeRex.EZTagDAO { DAOPrefix = "1" }.GetCitations();

                // No sorting is applied here, so the share ticket is expected before the FTP
                // ticket.
                Assert.Equal(new[] { "P000000001", "P000000002" }, citations.Select(c => c.CitationNumber));
                Directory.Delete(root, true);
            }
        }
    }
}
