/*
 * Tests the DIGIDAL citation reader against citation XML files in temporary folders. The first
 * test reads one full citation with driver, offense, registration and image, and checks both the
 * mapped fields and the image file written to the outbox. The second test serves one file from the
 * share and one over a loopback FTP server, and expects both to be read. The third test checks
 * that a driver's DOB survives a set and get under a day-first culture.
 */
using System;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Threading;
using CitationDataReader;
using Xunit;

namespace OBNEVEL.Tests
{
    public class DIGIDALTests
    {
        [Fact]
        public void GetCitations_ReadsFentetorCitationXml_WithItsOffensesAndCitationImage()
        {
            // Each run gets its own GUID-named tree under the temp folder, holding an inbox, an
            // outbox and an error box.
            string root = Path.Combine(Path.GetTempPath(), "fentetor-" + Guid.NewGuid().ToString("N"));
            string inbox = Path.Combine(root, "in"), outbox = Path.Combine(root, "out"), errors = Path.Combine(root, "err");
            Directory.CreateDirectory(inbox); Directory.CreateDirectory(outbox); Directory.CreateDirectory(errors);
            // Comments1 holds "CAR, BLUE", and only "CAR" is expected as the vehicle type. MPH is
            // 55 against a posted 40, and the CitationImage element carries the content later
            // written out as a PDF.
            File.WriteAllText(Path.Combine(inbox, "F100.xml"),
@"<?xml version=""1.0""?>
<Citation>
  <ReportID>R-9</ReportID>
  <AgencyCitationNumber>F100</AgencyCitationNumber>
  <County>LEON</County>
  <AgencyName>SHERIFF</AgencyName>
  <DayOfWeek>FRI</DayOfWeek>
  <CitationDate>2024-03-15T08:00:00</CitationDate>
  <OfficerID>55</OfficerID>
  <OfficerName>A B</OfficerName>
  <LocStreet1>US 90</LocStreet1>
  <CourtAppear>2024-04-01T09:00:00</CourtAppear>
  <CitationDrivers><CitationDriver><LastName>POE</LastName><FirstName>ED</FirstName><DOB>1980-05-06T00:00:00</DOB><Height>510</Height></CitationDriver></CitationDrivers>
  <CitationOffenses><CitationOffense><Status>approved</Status><StatuteSection>316.183</StatuteSection><StatuteDescription>SPEEDING</StatuteDescription><Comments1>CAR, BLUE</Comments1><BAL /><MPH>55</MPH><MPHPosted>40</MPHPosted></CitationOffense></CitationOffenses>
  <CitationRegistrations><CitationRegistration><LicenseNumber>TAG1</LicenseNumber><LicenseState>FL</LicenseState></CitationRegistration></CitationRegistrations>
  <CitationImage>JVBERi0xLjQK</CitationImage>
</Citation>");

            var settings = new TestSettings();
            settings.Values["1_UseUNCToGetData"] = "true";
            settings.Values["1_uncFile"] = inbox;
            settings.Values["1_OutBox"] = outbox + "/";
            settings.Values["1_ErrorBox"] = errors + "/";
            CitationServiceSettingSingleton.Init(new[] { "Citation Service", "Test", "COUNTY", "10000" }, settings);

            // The settings above carry the prefix "1_", which matches this DAOPrefix.
            var citations = new OBNEVEL.DIGIDAL { DAOPrefix = "1" }.GetCitations();

            // The text of all error files is concatenated and must be empty, so any failure
            // message appears in the assertion output.
            Assert.Equal("", string.Join("", Directory.GetFiles(errors, "*.error.txt").Select(File.ReadAllText)));
            var c = Assert.Single(citations);
            Assert.Equal("F100", c.CitationNumber);
            Assert.Equal("R-9", c.CaseNumber);
            Assert.Equal("ED", c.FirstName);
            Assert.Equal("TAG1", c.VehicleTagNumber);
            Assert.Equal("316.183", Assert.Single(c.Charges).StatuteSection);
            // Worked case: "CAR, BLUE" is expected to yield "CAR", the text before the comma.
            Assert.Equal("CAR", c.VehicleType);
            Assert.Equal("55", c.ActualSpeed);
            // The image file is named after the citation number, F100, with a .pdf extension, and
            // is placed in the outbox.
            Assert.True(File.Exists(Path.Combine(outbox, "F100.pdf")));
            Directory.Delete(root, true);
        }

        /// <summary>
        /// Builds a short citation XML with the given number. It has one driver with only a last
        /// name, one approved offense and an empty registration element, which keeps the FTP test's
        /// two files small and alike.
        /// </summary>
        static string Minimal(string number)
        {
            return "<Citation><ReportID>R</ReportID><AgencyCitationNumber>" + number + "</AgencyCitationNumber><DayOfWeek>FRI</DayOfWeek>" +
                "<CitationDrivers><CitationDriver><LastName>POE</LastName></CitationDriver></CitationDrivers>" +
                "<CitationOffenses><CitationOffense><Status>approved</Status><Comments1>CAR</Comments1><BAL /></CitationOffense></CitationOffenses>" +
                "<CitationRegistrations><CitationRegistration /></CitationRegistrations></Citation>";
        }

        [Fact]
        public void GetCitations_WithTheShareAndFtpBothOn_ReadsTheFilesOfBoth()
        {
            string root = Path.Combine(Path.GetTempPath(), "fentetor-" + Guid.NewGuid().ToString("N"));
            string inbox = Path.Combine(root, "in"), outbox = Path.Combine(root, "out");
            Directory.CreateDirectory(inbox); Directory.CreateDirectory(outbox);
            File.WriteAllText(Path.Combine(inbox, "U1.xml"), Minimal("U1"));
            // The using block disposes the loopback server once the read is done, before the temp
            // tree is deleted.
            using (var ftp = new WelnoVel.FENRIZA.Utilities.Tests.LoopbackFtpServer())
            {
                // The server holds the file bytes in memory under the name F1.xml and serves them
                // from the "/in/" path set below.
                ftp.Files["F1.xml"] = System.Text.Encoding.UTF8.GetBytes(Minimal("F1"));
                var settings = new TestSettings();
                settings.Values["1_UseUNCToGetData"] = "true";
                settings.Values["1_uncFile"] = inbox;
                settings.Values["1_OutBox"] = outbox + "/";
                settings.Values["1_UseFTPToGetData"] = "true";
                settings.Values["1_ftpURL"] = ftp.Url;
                settings.Values["1_ftpFilePath"] = "/in/";
                var args = new[] { "Citation Service", "Test", "COUNTY", "10000" };
                CitationServiceSettingSingleton.Init(args, settings);
                // Both singletons get the same arguments and settings here, while the first test
                // initialises only the citation one.
                ProcessPaymentsSettingSingleton.Init(args, settings);

                var citations = new OBNEVEL.DIGIDAL { DAOPrefix = "1" }.GetCitations();

                // Sorting the numbers makes the check independent of whether the share or the FTP
                // file is read first; "F1" sorts before "U1".
                Assert.Equal(new[] { "F1", "U1" }, citations.Select(c => c.CitationNumber).OrderBy(n => n));
            }
            Directory.Delete(root, true);
        }

        [Fact]
        public void DriverDOB_ReadsBackTheDateItWasSetTo_UnderADayFirstCulture()
        {
            // The thread's culture is saved so the finally block can restore it for later tests on
            // the same thread.
            CultureInfo culture = Thread.CurrentThread.CurrentCulture;
            Thread.CurrentThread.CurrentCulture = new CultureInfo("en-GB");
            try
            {
                // Day 25 cannot be read as a month, so a text form such as 25/12/2001 parsed
                // month-first would not give this date back.
                var driver = new OBNEVEL.CitationCitationDriversCitationDriver { DOB = new DateTime(2001, 12, 25) };
                Assert.Equal(new DateTime(2001, 12, 25), driver.DOB);
            }
            finally { Thread.CurrentThread.CurrentCulture = culture; }
        }
    }
}
