/*
 * Tests that CIDDAL reads fixed-width CID records from .fcit files, both from a shared folder and
 * from an FTP server, into citation entities. Each record is built as an 883-character line of
 * spaces, and Put writes each field at its 1-based column. The settings for prefix "1" go into the
 * citation settings singleton before the reader is built with DAOPrefix "1". Each test then checks
 * the fields read back and cleans up its temp root.
 */
using System;
using System.IO;
using System.Linq;
using CitationDataReader;
using Xunit;

namespace CIDDAO.Tests
{
    public class CIDDALTests
    {
        // puts a value at its 1-based column of the fixed-width CID record
        static void Put(char[] line, int start, string value) { value.CopyTo(0, line, start - 1, value.Length); }

        [Fact]
        public void GetCitations_ReadsFixedWidthRecordsFromTheFolder()
        {
            string root = Path.Combine(Path.GetTempPath(), "ciddao-" + Guid.NewGuid().ToString("N"));
            string inbox = Path.Combine(root, "in"), outbox = Path.Combine(root, "out");
            Directory.CreateDirectory(inbox); Directory.CreateDirectory(outbox);
            // A blank 883-column record. Put(line, 2, "7654321") fills array indexes 1 to 7, which
            // are columns 2 to 8, so the check digit at column 9 comes right after it.
            var line = new string(' ', 883).ToCharArray();
            Put(line, 1, "A");
            Put(line, 2, "7654321");
            Put(line, 9, "4");
            Put(line, 61, "03/15/2024");
            Put(line, 77, "JOHN");
            Put(line, 117, "SMITH");
            Put(line, 179, "TALLAHASSEE");
            // One record per line, ended with "\n", in a file with the .fcit extension.
            File.WriteAllText(Path.Combine(inbox, "day1.fcit"), new string(line) + "\n");

            var settings = new TestSettings();
            settings.Values["1_UseUNCToGetData"] = "true";
            settings.Values["1_uncFile"] = inbox;
            settings.Values["1_OutBox"] = outbox;
            CitationServiceSettingSingleton.Init(new[] { "Citation Service", "Test", "COUNTY", "10000" }, settings);

            var citations = new CIDDAO.CIDDAL { DAOPrefix = "1" }.GetCitations();

            var c = Assert.Single(citations);
            Assert.Equal("7654321", c.CitationNumber);
            Assert.Equal("4", c.CheckDigit);
            Assert.Equal("JOHN", c.FirstName);
            Assert.Equal("SMITH", c.LastName);
            Assert.Equal("TALLAHASSEE", c.City);
            // After the read, the record file no longer sits in the inbox.
            Assert.False(File.Exists(Path.Combine(inbox, "day1.fcit")));
            Directory.Delete(root, true);
        }

        [Fact]
        public void GetCitations_WithShareAndFtpBothOn_ReturnsTheRecordsOfBoth()
        {
            string root = Path.Combine(Path.GetTempPath(), "ciddao-" + Guid.NewGuid().ToString("N"));
            string inbox = Path.Combine(root, "in"), outbox = Path.Combine(root, "out");
            Directory.CreateDirectory(inbox); Directory.CreateDirectory(outbox);
            // This record sets only the number at column 2; every other column stays blank.
            var share = new string(' ', 883).ToCharArray();
            Put(share, 2, "1111111");
            File.WriteAllText(Path.Combine(inbox, "day1.fcit"), new string(share) + "\n");
            var remote = new string(' ', 883).ToCharArray();
            Put(remote, 2, "2222222");
            using (var ftp = new WelnoVel.FENRIZA.Utilities.Tests.LoopbackFtpServer())
            {
                // The FTP record is served as ASCII bytes in its own file, day2.fcit.
                ftp.Files["day2.fcit"] = System.Text.Encoding.ASCII.GetBytes(new string(remote) + "\n");
                var settings = new TestSettings();
                settings.Values["1_UseUNCToGetData"] = "true";
                settings.Values["1_uncFile"] = inbox;
                settings.Values["1_UseFTPToGetData"] = "true";
                settings.Values["1_ftpURL"] = ftp.Url;
                // The FTP folder is given as "/in" with no trailing slash.
                settings.Values["1_ftpFilePath"] = "/in";
                settings.Values["1_OutBox"] = outbox;
                CitationServiceSettingSingleton.Init(new[] { "Citation Service", "Test", "COUNTY", "10000" }, settings);

                var citations = new CIDDAO.CIDDAL { DAOPrefix = "1" }.GetCitations();

                // The sequence is compared unsorted, so the share record must come before the FTP
                // record.
                Assert.Equal(new[] { "1111111", "2222222" }, citations.Select(c => c.CitationNumber));
            }
            Directory.Delete(root, true);
        }
    }
}
