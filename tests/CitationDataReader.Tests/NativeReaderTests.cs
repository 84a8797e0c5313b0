/*
 * Tests the readers that BLServiceFactory loads from setting "1_dao": the native citation, jail,
 * bond and payment readers, plus a vendor reader from VMDAO.dll. The constructor makes a unique
 * root with "in" and "out" folders, turns on UNC reading from "in", and gives the same settings to
 * all four service singletons. Each test writes its input file into the inbox, sets "1_dao", asks
 * the factory for a service and checks what it returns. GoodThenMalformed sets up the failure
 * cases, in which a valid file is listed before a malformed one. Dispose deletes the root.
 */
using System;
using System.Collections.Generic;
using System.IO;
using CitationDataReader;
using CitationEntities = RalvaTor.CitationEntities;
using CitationEntity = RalvaTor.CitationEntity;
using SydeRen;
using Xunit;

namespace CitationDataReader.Tests
{
    /// <summary>050's own readers, each chosen as the service chooses it: by the setting "1_dao" through BLServiceFactory.</summary>
    [Collection("service settings")]
    public class NativeReaderTests : IDisposable
    {
        readonly string root = Path.Combine(Path.GetTempPath(), "native-" + Guid.NewGuid().ToString("N"));
        readonly TestSettings settings = new TestSettings();
        /// <summary>
        /// Readonly fields set in the constructor from root, so every test uses its own folders.
        /// </summary>
        readonly string inbox, outbox;

        public NativeReaderTests()
        {
            inbox = Path.Combine(root, "in"); outbox = Path.Combine(root, "out");
            Directory.CreateDirectory(inbox); Directory.CreateDirectory(outbox);
            // With UNC on, the readers take their files from the inbox folder named by
            // "1_uncFile".
            settings.Values["1_UseUNCToGetData"] = "true";
            settings.Values["1_uncFile"] = inbox;
            settings.Values["1_OutBox"] = outbox;
            var args = new[] { "Citation Service", "Test", "COUNTY", "10000" };
            CitationServiceSettingSingleton.Init(args, settings);
            JailServiceSettingSingleton.Init(args, settings);
            BondServiceSettingSingleton.Init(args, settings);
            ProcessPaymentsSettingSingleton.Init(args, settings);
        }

        public void Dispose() { Directory.Delete(root, true); }

        [Fact]
        public void NativeDAO_ChosenByDaoSetting_ReadsCitationEntitiesXml()
        {
            // The input is written with SaveToXML, so the file has the same XML form that
            // NativeDAO reads.
            var file = new CitationEntities { Citations = new List<CitationEntity> { new CitationEntity { CitationNumber = "N-1", LastName = "NATIVE" } } };
            file.SaveToXML(Path.Combine(inbox, "n1.xml"));
            settings.Values["1_dao"] = "CitationDataReader.dll;CitationDataReader.NativeDAO";

            var citations = BLServiceFactory.GetCitationDataService("1").GetCitations();

            var c = Assert.Single(citations);
            Assert.Equal("N-1", c.CitationNumber);
            Assert.Equal("NATIVE", c.LastName);
            // After the read, the file has left the inbox, and exactly one file is in the outbox.
            Assert.False(File.Exists(Path.Combine(inbox, "n1.xml")));
            Assert.Single(Directory.GetFiles(outbox));
        }

        // two files, the first (in the order the folder lists them) written by writeGood, the second malformed XML
        string GoodThenMalformed(Action<string> writeGood)
        {
            // Two empty files are created first so that the folder's own listing decides which one
            // counts as first; the names a and b do not.
            File.WriteAllText(Path.Combine(inbox, "a.xml"), ""); File.WriteAllText(Path.Combine(inbox, "b.xml"), "");
            FileInfo[] listed = new DirectoryInfo(inbox).GetFiles();
            // The good XML is written outside the inbox and then copied as text into the first
            // listed file.
            writeGood(Path.Combine(root, "good.xml"));
            File.WriteAllText(listed[0].FullName, File.ReadAllText(Path.Combine(root, "good.xml")));
            // The second listed file gets XML that cannot be parsed.
            File.WriteAllText(listed[1].FullName, "<broken");
            return listed[0].FullName;
        }

        [Fact]
        public void NativeDAO_ALaterMalformedFile_LeavesTheEarlierFileInTheFolder()
        {
            string good = GoodThenMalformed(path => new CitationEntities { Citations = new List<CitationEntity> { new CitationEntity { CitationNumber = "N-2" } } }.SaveToXML(path));
            settings.Values["1_dao"] = "CitationDataReader.dll;CitationDataReader.NativeDAO";

            // Any exception type is accepted from the read.
            Assert.ThrowsAny<Exception>(() => BLServiceFactory.GetCitationDataService("1").GetCitations());

            // The earlier, valid file is still in the inbox after the read fails.
            Assert.True(File.Exists(good));
        }

        [Fact]
        public void VendorReader_ChosenByDaoSetting_IsLoadedFromItsDllBesideTheService()
        {
            // One pipe-delimited vendor record; only its second field, the citation number "VM77",
            // is checked below.
            File.WriteAllText(Path.Combine(inbox, "vm.txt"),
                "C|VM77|1|P|20240315|14:30|20240316|5000|20240415|MAIN ST|12|4-101|B77|DOE|JANE|Q|1 ELM ST||SPRINGFIELD|IL|62701|ABC123|IL|2019|FORD|FOCUS|RED|VIN1|P1|20240501|09:00");
            settings.Values["1_dao"] = "VMDAO.dll;VMDAO.VMDAL";

            var service = BLServiceFactory.GetCitationDataService("1");

            // The factory loaded the type named in the setting and set its DAOPrefix to the
            // service's prefix, "1".
            Assert.Equal("VMDAO.VMDAL", service.DAO.GetType().FullName);
            Assert.Equal("1", service.DAO.DAOPrefix);
            Assert.Equal("VM77", Assert.Single(service.GetCitations()).CitationNumber);
        }

        [Fact]
        public void NativeJailDAO_ReadsBookingsXml()
        {
            new BookingsDTO { Bookings = new List<BookingDTO> { new BookingDTO { BookingNumber = "BK-9" } } }.SaveToXML(Path.Combine(inbox, "b.xml"));
            settings.Values["1_dao"] = "CitationDataReader.dll;CitationDataReader.NativeJailDAO";

            var bookings = BLServiceFactory.GetJailDataService("1").GetJailRecords();

            Assert.Equal("BK-9", Assert.Single(bookings).BookingNumber);
        }

        [Fact]
        public void NativeBondDAO_WithoutAFileName_IsTakenFromCitationDataReader_AndReadsBondEntitiesXml()
        {
            new BondEntities { Bonds = new List<BondEntity> { new BondEntity { BondNumber = "BD-3" } } }.SaveToXML(Path.Combine(inbox, "bond.xml"));
            // The setting names only the type, with no dll part before a semicolon.
            settings.Values["1_dao"] = "CitationDataReader.NativeBondDAO";

            var bonds = BLServiceFactory.GetBondDataService("1").GetBondRecords();

            Assert.Equal("BD-3", Assert.Single(bonds).BondNumber);
        }

        [Fact]
        public void NativePaymentDAO_ReadsPaymentDtosXml()
        {
            // 12.5m checks that the decimal amount comes back exactly.
            new PaymentDTOs { Payments = new List<PaymentDTO> { new PaymentDTO { ReferenceNumber = "R-5", PaymentAmount = 12.5m } } }.SaveToXML(Path.Combine(inbox, "p.xml"));
            settings.Values["1_dao"] = "CitationDataReader.dll;CitationDataReader.NativePaymentDAO";

            var payments = BLServiceFactory.GetPaymentDataService("1").GetPaymentRecords();

            var p = Assert.Single(payments);
            Assert.Equal("R-5", p.ReferenceNumber);
            Assert.Equal(12.5m, p.PaymentAmount);
        }

        [Fact]
        public void NativePaymentDAO_ALaterMalformedFile_LeavesTheEarlierFileInTheFolder()
        {
            // The same listing-order setup as the citation test, here with a PaymentDTOs file as
            // the valid one.
            string good = GoodThenMalformed(path => new PaymentDTOs { Payments = new List<PaymentDTO> { new PaymentDTO { ReferenceNumber = "R-6" } } }.SaveToXML(path));
            settings.Values["1_dao"] = "CitationDataReader.dll;CitationDataReader.NativePaymentDAO";

            Assert.ThrowsAny<Exception>(() => BLServiceFactory.GetPaymentDataService("1").GetPaymentRecords());

            Assert.True(File.Exists(good));
        }

        [Fact]
        public void AnEmptyDaoSetting_GivesNoReader()
        {
            // An empty value means no reader type is named.
            settings.Values["1_dao"] = "";

            // The factory call itself is expected to throw NullReferenceException.
            Assert.Throws<NullReferenceException>(() => BLServiceFactory.GetCitationDataService("1"));
        }
    }
}
