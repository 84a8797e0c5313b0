/*
 * Tests the Mock citation, jail and bond readers, each loaded by BLServiceFactory from the
 * "dll;type" value in setting "1_dao". A single settings object, with only the outbox set, is
 * passed to all three service singletons in the constructor. Each test sets "1_dao" before asking
 * the factory for a service, because the factory picks the reader from that setting. The citation
 * test writes ds2.xml beside the test binaries, and the jail test writes image files under a "c:"
 * folder. Each removes what it made in a finally block, and Dispose removes the outbox.
 */
using System;
using System.IO;
using System.Linq;
using CitationDataReader;
using Xunit;

namespace CitationDataReader.Tests
{
    /// <summary>050's Mock DAOs, chosen the way the service chooses every reader: by the setting "1_dao" through BLServiceFactory.</summary>
    [Collection("service settings")]
    public class MockReaderTests : IDisposable
    {
        /// <summary>
        /// Unique temp outbox, deleted recursively in Dispose.
        /// </summary>
        readonly string outbox = Path.Combine(Path.GetTempPath(), "mock-" + Guid.NewGuid().ToString("N"));
        readonly TestSettings settings = new TestSettings();

        /// <summary>
        /// All three singletons share the same args and settings, so one "1_dao" value serves
        /// whichever service a test asks for.
        /// </summary>
        public MockReaderTests()
        {
            Directory.CreateDirectory(outbox);
            settings.Values["1_OutBox"] = outbox;
            var args = new[] { "Citation Service", "Test", "COUNTY", "10000" };
            CitationServiceSettingSingleton.Init(args, settings);
            JailServiceSettingSingleton.Init(args, settings);
            BondServiceSettingSingleton.Init(args, settings);
        }

        public void Dispose() { Directory.Delete(outbox, true); }

        [Fact]
        public void MockDAO_ReadsTheRecordsOfDs2XmlBesideTheService()
        {
            // MockDAO reads ds2.xml from the folder of the assembly that calls it (the service's, here the test's bin)
            string ds2 = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ds2.xml");
            // One eCitation-Record with four fields; the file is deleted in finally even when an
            // assertion fails.
            File.WriteAllText(ds2, "<NewDataSet><eCitation-Record><LastName>MOCK</LastName><FirstName>ANN</FirstName>" +
                "<TagNum>XYZ9</TagNum><DateIssued>2024-03-15</DateIssued></eCitation-Record></NewDataSet>");
            // The "dll;type" pair names the assembly file and the full type name of the reader to
            // load.
            settings.Values["1_dao"] = "CitationDataReader.dll;CitationDataReader.MockDAO";
            try
            {
                var c = Assert.Single(BLServiceFactory.GetCitationDataService("1").GetCitations());

                Assert.Equal("MOCK", c.LastName);
                Assert.Equal("XYZ9", c.VehicleTagNumber);
                Assert.Equal(new DateTime(2024, 3, 15), c.ViolationDate);
                // Only the "Q" prefix of the generated citation number is checked.
                Assert.StartsWith("Q", c.CitationNumber);
                Assert.Contains("<LastName>MOCK</LastName>", c.RawImportData);
                // The read leaves exactly one data_*.xml file in the outbox.
                Assert.Single(Directory.GetFiles(outbox, "data_*.xml"));
            }
            finally { File.Delete(ds2); }
        }

        [Fact]
        public void MockJailDAO_BuildsASampleBookingFromTheImagesOnDriveC()
        {
            // under MONO_IOMAP=all, Mono takes "c:\qb.jpg" as the relative path "c:/qb.jpg": a folder "c:" in the current directory
            string drive = Path.Combine(Directory.GetCurrentDirectory(), "c:");
            // Records whether the test created the folder, so that only a folder it made is
            // deleted afterwards.
            bool made = !Directory.Exists(drive);
            Directory.CreateDirectory(drive);
            string[] names = { "qb.jpg", "small.pdf", "cube.jpg", "parts.jpg" };
            // Each file holds the two bytes {i, 7}, so a photo's first byte shows which file it
            // came from: qb.jpg is 0, small.pdf is 1, cube.jpg is 2 and parts.jpg is 3.
            for (int i = 0; i < names.Length; i++) File.WriteAllBytes(Path.Combine(drive, names[i]), new byte[] { (byte)i, 7 });
            settings.Values["1_dao"] = "CitationDataReader.dll;CitationDataReader.MockJailDAO";
            try
            {
                var booking = Assert.Single(BLServiceFactory.GetJailDataService("1").GetJailRecords());

                Assert.Equal("12345778", booking.BookingNumber);
                // {0, 7} means the inmate's single image is qb.jpg.
                Assert.Equal(new byte[] { 0, 7 }, Assert.Single(booking.Inmate.PartyImages).Photo);
                var document = Assert.Single(booking.Documents);
                Assert.Equal("pdf", document.Extension);
                // {1, 7} means the document is small.pdf.
                Assert.Equal(new byte[] { 1, 7 }, document.Photo);
                Assert.Equal(new[] { "witness", "victim" }, booking.OtherParties.Select(p => p.PartyType));
                // {3, 7} means the second other party's first image is parts.jpg.
                Assert.Equal(new byte[] { 3, 7 }, booking.OtherParties[1].PartyImages[0].Photo);
            }
            finally
            {
                foreach (var n in names) File.Delete(Path.Combine(drive, n));
                if (made) Directory.Delete(drive);
            }
        }

        [Fact]
        public void MockBondDAO_GivesItsOneSampleBond()
        {
            settings.Values["1_dao"] = "CitationDataReader.dll;CitationDataReader.MockBondDAO";

            // The bond service gives exactly one record, with booking number "12345" and a total
            // bond of 1500.
            var bond = Assert.Single(BLServiceFactory.GetBondDataService("1").GetBondRecords());

            Assert.Equal("12345", bond.BookingNumber);
            Assert.Equal(1500m, bond.TotalBond);
        }
    }
}
