/*
 * Round-trips the data transfer classes through the files they write and checks what comes back.
 * Each test writes to a unique temp path and deletes it in a finally block, so failures leave no
 * files behind. The booking test checks that nested inmate and charge data survive XML and that a
 * padded warrant number is trimmed on read. The bond test checks the XML form and the
 * pipe-delimited form, where each charge becomes its own row under a header. The citation test
 * checks that saving twice to one path keeps only the second save.
 */
using System;
using System.IO;
using SydeRen;
using Xunit;

namespace SydeRen.Tests
{
    public class SydeRenFileTests
    {
        private static string NewPath(string ext)
        {
            // A GUID in the name keeps parallel or repeated runs from colliding on the same temp
            // file.
            return Path.Combine(Path.GetTempPath(), "syderen-test-" + Guid.NewGuid().ToString("N") + ext);
        }

        [Fact]
        public void BookingsDTO_SavedToAnXmlFile_IsReadBackWithItsInmateAndCharges()
        {
            var bookings = new BookingsDTO();
            var booking = new BookingDTO { BookingNumber = "B-2024-0042", DateTimeIn = new DateTime(2024, 3, 5, 14, 30, 0) };
            booking.Inmate.LastName = "Skaro";
            booking.Inmate.FirstName = "Davros";
            booking.Charges.Add(new ChargeDTO { Statute = "316.193", WarrantNumber = " W123 ", BondAmount = 500m });
            bookings.Bookings.Add(booking);
            string file = NewPath(".xml");
            try
            {
                bookings.SaveToXML(file);
                BookingsDTO back = BookingsDTO.LoadXMLFromFile(file);

                BookingDTO read = Assert.Single(back.Bookings);
                Assert.Equal("B-2024-0042", read.BookingNumber);
                Assert.Equal(new DateTime(2024, 3, 5, 14, 30, 0), read.DateTimeIn);
                Assert.Equal("Skaro", read.Inmate.LastName);
                Assert.Equal(500m, Assert.Single(read.Charges).BondAmount);
                Assert.Equal("W123", read.GetWarrantNumber());
            }
            finally { File.Delete(file); }
        }

        [Fact]
        public void BondEntities_SavedToXmlAndPipeDelimitedFiles_AreReadBack()
        {
            var bonds = new BondEntities();
            var bond = new BondEntity { LastName = "Smith", FirstName = "Ann", BookingNumber = "B77", TotalBond = 1500m };
            bond.Charges.Add(new ChargeDTO { OffenseDescription = "DUI", Statute = "316.193", BondAmount = 1000m });
            bond.Charges.Add(new ChargeDTO { OffenseDescription = "DWLS", Statute = "322.34", BondAmount = 500m });
            bonds.Bonds.Add(bond);
            string xmlFile = NewPath(".xml");
            string pipeFile = NewPath(".txt");
            try
            {
                bonds.SaveToXML(xmlFile);
                BondEntity read = Assert.Single(BondEntities.LoadXMLFromFile(xmlFile).Bonds);
                Assert.Equal("Smith", read.LastName);
                Assert.Equal(1500m, read.TotalBond);
                Assert.Equal(2, read.Charges.Count);

                bonds.SaveToPipeDelmited(pipeFile);
                // Lines are split on CRLF, and empty entries are dropped so a trailing newline
                // does not count as a row.
                string[] lines = File.ReadAllText(pipeFile).Split(new[] { "\r\n" }, StringSplitOptions.RemoveEmptyEntries);
                // Two charges give 1 header + 2 rows = 3 lines, so a bond with no charges would
                // produce no data row at all.
                Assert.Equal(3, lines.Length); // header + one row per charge
                Assert.StartsWith("Last name|First name|", lines[0]);
                // lines[2] is the row for the second charge, DWLS.
                string[] row = lines[2].Split('|');
                // Every data row must have as many columns as the header, so a missing or extra
                // delimiter fails here before any field is checked.
                Assert.Equal(lines[0].Split('|').Length, row.Length);
                // Bond-level fields such as the last name and the booking number (column 21)
                // repeat on every charge row, while column 17 holds that row's own charge.
                Assert.Equal("Smith", row[0]);
                Assert.Equal("DWLS", row[17]);
                Assert.Equal("B77", row[21]);
            }
            finally { File.Delete(xmlFile); File.Delete(pipeFile); }
        }

        [Fact]
        public void CitationEntities_SavedTwiceToOneFile_HoldsTheSecondSave()
        {
            string file = NewPath(".xml");
            try
            {
                new CitationEntities { Citations = { new CitationEntity { CitationNumber = "A1" } } }.SaveToXML(file);
                new CitationEntities { Citations = { new CitationEntity { CitationNumber = "A2" } } }.SaveToXML(file);

                // A single citation, A2, means the second save replaced the file rather than
                // appending to it.
                Assert.Equal("A2", Assert.Single(CitationEntities.LoadXMLFromFile(file).Citations).CitationNumber);
            }
            finally { File.Delete(file); }
        }
    }
}
