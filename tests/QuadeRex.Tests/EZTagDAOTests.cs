using System;
using System.IO;
using CitationDataReader;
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
            var line = new string(' ', 263).ToCharArray();
            Put(line, 1, "T");
            Put(line, 2, "P000123456");
            Put(line, 12, "00457");
            Put(line, 17, "3/15/2024");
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
    }
}
