/*
 * Integration tests for GADAL.GetCitations, which reads NIEM traffic-citation XML from a folder
 * share, an FTP folder, or both, and maps each record to a citation. Each test builds a fresh
 * in/out/err tree in the temp folder and loads TestSettings with keys prefixed "1_" to match
 * DAOPrefix "1". It then initialises the settings singletons before calling GetCitations. A record
 * that cannot be read is expected to leave its file and an error text in the error box while the
 * other records are still returned.
 */
using System;
using System.IO;
using System.Linq;
using CitationDataReader;
using Xunit;

namespace GADAO.Tests
{
    public class GADALTests
    {
        /// <summary>
        /// One full citation is shared by every test. The FTP tests change only its number, from
        /// GA123 to GA124, so the two copies can be told apart.
        /// </summary>
        const string Citation =
@"<?xml version=""1.0""?>
<tc:TrafficCitation xmlns:tc=""http://www.mydalnolia.com/niem/exchanges/TrafficCitation/2.0"" xmlns:ext=""http://www.mydalnolia.com/niem/extensions/TrafficCitationExtensions/2.0""
    xmlns:nc=""http://niem.gov/niem/niem-core/2.0"" xmlns:j=""http://niem.gov/niem/domains/jxdm/4.1"" xmlns:s=""http://niem.gov/niem/structures/2.0"">
  <ext:Citation>
    <nc:ActivityDate><nc:DateTime>2024-03-15T10:20:00</nc:DateTime></nc:ActivityDate>
    <nc:ActivityReasonText>Warning</nc:ActivityReasonText>
    <j:ArrestAgencyRecordIdentification><nc:IdentificationID>GA123</nc:IdentificationID></j:ArrestAgencyRecordIdentification>
    <ext:CitationIndicators><ext:AccidentIndicator>true</ext:AccidentIndicator></ext:CitationIndicators>
    <j:CitationIssuingOfficial><j:EnforcementOfficialBadgeIdentification><nc:IdentificationID>B9</nc:IdentificationID></j:EnforcementOfficialBadgeIdentification></j:CitationIssuingOfficial>
    <j:DrivingIncident><j:DrivingIncidentLegalSpeedRate><nc:MeasurePointValue>55</nc:MeasurePointValue></j:DrivingIncidentLegalSpeedRate><j:DrivingIncidentRecordedSpeedRate><nc:MeasurePointValue>71</nc:MeasurePointValue></j:DrivingIncidentRecordedSpeedRate></j:DrivingIncident>
    <ext:LawEnforcementAgency s:id=""GSP"" />
  </ext:Citation>
  <ext:CitationLocation><nc:LocationAddress><nc:StructuredAddress><nc:LocationStreet><nc:StreetFullText>I-75 MM 160</nc:StreetFullText></nc:LocationStreet><nc:LocationCountyName>BIBB</nc:LocationCountyName></nc:StructuredAddress></nc:LocationAddress></ext:CitationLocation>
  <ext:CourtAppearance><j:CourtAppearanceDate><nc:DateTime>2024-04-02T09:00:00</nc:DateTime></j:CourtAppearanceDate><ext:CourtAppearanceMandatoryIndicator>true</ext:CourtAppearanceMandatoryIndicator></ext:CourtAppearance>
  <nc:Location s:id=""SUBJECT_HOME_ADDRESS1""><nc:LocationAddress><nc:StructuredAddress><nc:LocationStreet><nc:StreetFullText>4 OAK LN</nc:StreetFullText></nc:LocationStreet><nc:LocationCityName>MACON</nc:LocationCityName><nc:LocationStateUSPostalServiceCode>GA</nc:LocationStateUSPostalServiceCode><nc:LocationPostalCode>31201</nc:LocationPostalCode></nc:StructuredAddress></nc:LocationAddress></nc:Location>
  <ext:OfficerPerson><nc:PersonName><nc:PersonGivenName>OLIVE</nc:PersonGivenName><nc:PersonSurName>OAK</nc:PersonSurName></nc:PersonName></ext:OfficerPerson>
  <ext:SubjectPerson><nc:PersonBirthDate><nc:Date>1979-11-30</nc:Date></nc:PersonBirthDate><nc:PersonName><nc:PersonGivenName>SAM</nc:PersonGivenName><nc:PersonSurName>SUBJECT</nc:PersonSurName></nc:PersonName><nc:PersonSexCode>M</nc:PersonSexCode></ext:SubjectPerson>
  <nc:Vehicle><nc:ItemModelYearDate>2018</nc:ItemModelYearDate><nc:VehicleIdentification><nc:IdentificationID>GA-TAG</nc:IdentificationID><nc:IdentificationJurisdictionUSPostalServiceCode>GA</nc:IdentificationJurisdictionUSPostalServiceCode></nc:VehicleIdentification><nc:VehicleMakeCode>TOYT</nc:VehicleMakeCode></nc:Vehicle>
</tc:TrafficCitation>";

        [Fact]
        public void GetCitations_ReadsNiemTrafficCitationXml()
        {
            string root = Path.Combine(Path.GetTempPath(), "gadao-" + Guid.NewGuid().ToString("N"));
            string inbox = Path.Combine(root, "in"), outbox = Path.Combine(root, "out"), errors = Path.Combine(root, "err");
            Directory.CreateDirectory(inbox); Directory.CreateDirectory(outbox); Directory.CreateDirectory(errors);
            File.WriteAllText(Path.Combine(inbox, "GA123.xml"), Citation);

            var settings = new TestSettings();
            // Only the share is switched on here, and uncFile is the folder the XML is read from.
            settings.Values["1_UseUNCToGetData"] = "true";
            settings.Values["1_uncFile"] = inbox;
            // OutBox and ErrorBox are given with a trailing "/". The third test shows a failed
            // file and its error text landing directly in the error folder.
            settings.Values["1_OutBox"] = outbox + "/";
            settings.Values["1_ErrorBox"] = errors + "/";
            CitationServiceSettingSingleton.Init(new[] { "Citation Service", "Test", "COUNTY", "10000" }, settings);

            var citations = new GADAO.GADAL { DAOPrefix = "1" }.GetCitations();

            // Joining the text of any error files makes a failed read show its message in the
            // assertion, rather than just a file count.
            Assert.Equal("", string.Join("", Directory.GetFiles(errors, "*.error.txt").Select(File.ReadAllText)));
            var c = Assert.Single(citations);
            Assert.Equal("GA123", c.CitationNumber);
            // Values traced from the XML: ActivityReasonText "Warning" sets Warning, and the
            // agency is the s:id attribute "GSP". The recorded speed of 71, not the legal 55,
            // becomes ActualSpeed as a string. AccidentIndicator true sets Crash, and the court
            // appearance at 2024-04-02T09:00 becomes CourtDate.
            Assert.True(c.Warning);
            Assert.Equal("GSP", c.Agency);
            Assert.Equal("BIBB", c.ViolationCountyName);
            Assert.Equal("SAM", c.FirstName);
            Assert.Equal("MACON", c.City);
            Assert.Equal(new DateTime(1979, 11, 30), c.DOB);
            Assert.Equal("71", c.ActualSpeed);
            Assert.Equal("GA-TAG", c.VehicleTagNumber);
            Assert.True(c.Crash);
            Assert.Equal(new DateTime(2024, 4, 2, 9, 0, 0), c.CourtDate);
            Directory.Delete(root, true);
        }

        [Fact]
        public void GetCitations_WithShareAndFtpBothOn_MapsTheRecordsOfBoth()
        {
            string root = Path.Combine(Path.GetTempPath(), "gadao-" + Guid.NewGuid().ToString("N"));
            string inbox = Path.Combine(root, "in"), outbox = Path.Combine(root, "out"), errors = Path.Combine(root, "err");
            Directory.CreateDirectory(inbox); Directory.CreateDirectory(outbox); Directory.CreateDirectory(errors);
            File.WriteAllText(Path.Combine(inbox, "GA123.xml"), Citation);
            using (var ftp = new WelnoVel.FENRIZA.Utilities.Tests.LoopbackFtpServer())
            {
                // The FTP copy carries number GA124, so each source yields one distinct citation.
                ftp.Files["GA124.xml"] = System.Text.Encoding.UTF8.GetBytes(Citation.Replace("GA123", "GA124"));
                var settings = FtpSettings(ftp.Url, outbox, errors);
                // The share keys are added after FtpSettings has called Init, so the test expects
                // the same TestSettings object to be read when GetCitations runs.
                settings.Values["1_UseUNCToGetData"] = "true";
                settings.Values["1_uncFile"] = inbox;

                var citations = new GADAO.GADAL { DAOPrefix = "1" }.GetCitations();

                // The result is sorted because the order in which the two sources are returned is
                // not part of the check.
                Assert.Equal(new[] { "GA123", "GA124" }, citations.Select(c => c.CitationNumber).OrderBy(n => n));
            }
            Directory.Delete(root, true);
        }

        [Fact]
        public void GetCitations_FtpRecordThatFailsToRead_GoesToTheErrorBoxAndTheRestAreMapped()
        {
            string root = Path.Combine(Path.GetTempPath(), "gadao-" + Guid.NewGuid().ToString("N"));
            string outbox = Path.Combine(root, "out"), errors = Path.Combine(root, "err");
            Directory.CreateDirectory(outbox); Directory.CreateDirectory(errors);
            using (var ftp = new WelnoVel.FENRIZA.Utilities.Tests.LoopbackFtpServer())
            {
                // This is a truncated element, so the record fails to parse.
                ftp.Files["bad.xml"] = System.Text.Encoding.UTF8.GetBytes("<TrafficCitation");
                ftp.Files["GA123.xml"] = System.Text.Encoding.UTF8.GetBytes(Citation);
                // This is called only for its Init calls. The returned settings need no more keys
                // because the share stays off.
                FtpSettings(ftp.Url, outbox, errors);

                var citations = new GADAO.GADAL { DAOPrefix = "1" }.GetCitations();

                Assert.Equal("GA123", Assert.Single(citations).CitationNumber);
                // The failed record leaves both its own file and a "<name>.error.txt" file in the
                // error box.
                Assert.True(File.Exists(Path.Combine(errors, "bad.xml.error.txt")));
                Assert.True(File.Exists(Path.Combine(errors, "bad.xml")));
            }
            Directory.Delete(root, true);
        }

        /// <summary>
        /// Sets up an FTP-only source that reads "/in" on the given server. It initialises both the
        /// citation and the payment settings singletons with the same repository and returns that
        /// repository so callers can add keys.
        /// </summary>
        private static TestSettings FtpSettings(string url, string outbox, string errors)
        {
            var settings = new TestSettings();
            settings.Values["1_UseFTPToGetData"] = "true";
            settings.Values["1_ftpURL"] = url;
            settings.Values["1_ftpFilePath"] = "/in";
            settings.Values["1_OutBox"] = outbox + "/";
            settings.Values["1_ErrorBox"] = errors + "/";
            var args = new[] { "Citation Service", "Test", "COUNTY", "10000" };
            CitationServiceSettingSingleton.Init(args, settings);
            ProcessPaymentsSettingSingleton.Init(args, settings);
            return settings;
        }
    }
}
