/*
 * Tests the reader for NIEM e-citation batch documents. A helper builds one typed document,
 * serialises it to XML and writes a small PDF court copy with the same base name next to it.
 * Settings reach the reader through an in-memory repository loaded into the shared singletons
 * before GetCitations runs. The first test checks how the document's nested elements map onto the
 * citation's fields, checks the PDF's final path in the outbox, and checks that the error folder
 * holds no error text. The second test puts one document in the share and another on a loopback
 * FTP server and expects both citations back.
 */
using System;
using System.IO;
using System.Linq;
using System.Xml.Serialization;
using CitationDataReader;
using FENRIZA.Shared.Serialization;
using OH.DAO;
using EComplaint.XSD.NIEM.Citation;
using WelnoVel.FENRIZA.Utilities.Tests;
using Xunit;

namespace WELLALIO.Tests
{
    public class ZENLERIATests
    {
        // a CitationBatchDocument as the e-citation senders write it, with its PDF court copy beside it
        static string MakeBatchFile(string folder, string id = "OH778")
        {
            // Each value here is one a test asserts on: the identification ID becomes
            // CitationNumber, the badge ID becomes OfficerBadgeNumber, the recorded speed (82)
            // becomes ActualSpeed, VehicleTypeSimpleType.Item2 makes CommercialVehicle true, and
            // the offense code becomes the charge's StatuteSection.
            var doc = new CitationBatchDocumentType
            {
                Citation = new ECitationType
                {
                    ActivityIdentification = new IdentificationType
                    {
                        IdentificationID = new @string { Value = id },
                        IdentificationEffectiveDate = new DateType { Item = new date { Value = new DateTime(2024, 3, 15) } }
                    },
                    CitationAgency = new OrganizationType { OrganizationName = new TextType { Value = "OSP" } },
                    CitationIssuingOfficial = new EnforcementOfficialType { EnforcementOfficialBadgeIdentification = new IdentificationType { IdentificationID = new @string { Value = "1201" } } },
                    Speed = new VehicleSpeed
                    {
                        DrivingIncidentLegalSpeedRateMeasure = new MeasureType { Item = new TextType { Value = "65" } },
                        DrivingIncidentRecordedSpeedRateMeasure = new MeasureType { Item = new TextType { Value = "82" } }
                    },
                    CitationVehicle = new CitationVehicleType { VehicleTypeCode = new VehicleTypeCode { Value = VehicleTypeSimpleType.Item2 } },
                    CitationViolation = new ViolationType { ViolationCharge = new[] { new ViolationChargeType { OffenseCode = new TextType { Value = "4511.21" }, OffenseDescription = new @string { Value = "SPEED" } } } }
                },
                Person = new[] { new PersonType1 { PersonName = new PersonNameType { PersonGivenName = new PersonNameTextType { Value = "IVY" }, PersonSurName = new PersonNameTextType { Value = "LANE" } } } },
                Vehicle = new VehicleType { VehicleIdentification = new IdentificationType { IdentificationID = new @string { Value = "OHTAG1" } } }
            };
            var ns = new XmlSerializerNamespaces();
            // An empty prefix makes this the default namespace, so elements are written unprefixed
            // but still in the namespace the reader's types expect.
            ns.Add("", "http://citations.example/NIEM/eCitation/CitationExchange/1.0");
            File.WriteAllText(Path.Combine(folder, id + ".xml"), FENRIZAXmlSerialization.Serialize(doc, ns));
            // Only the name and location of the court copy are checked, so a few bytes are enough
            // for its content.
            File.WriteAllBytes(Path.Combine(folder, id + ".pdf"), new byte[] { 0x25, 0x50, 0x44, 0x46 });
            // The XML path is returned so the FTP test can read the finished bytes back and serve
            // them.
            return Path.Combine(folder, id + ".xml");
        }

        [Fact]
        public void GetCitations_ReadsNiemCitationBatchDocuments_AndTheirCourtCopies()
        {
            string root = Path.Combine(Path.GetTempPath(), "ohdao-" + Guid.NewGuid().ToString("N"));
            string inbox = Path.Combine(root, "in"), outbox = Path.Combine(root, "out"), errors = Path.Combine(root, "err");
            Directory.CreateDirectory(inbox); Directory.CreateDirectory(outbox); Directory.CreateDirectory(errors);
            MakeBatchFile(inbox);

            var settings = new TestSettings();
            settings.Values["1_UseUNCToGetData"] = "true";
            settings.Values["1_uncFile"] = inbox;
            settings.Values["1_OutBox"] = outbox + "/";
            // The error box is given here so that a document that fails to parse leaves a
            // .error.txt file the next assertion can read.
            settings.Values["1_ErrorBox"] = errors + "/";
            CitationServiceSettingSingleton.Init(new[] { "Citation Service", "Test", "COUNTY", "10000" }, settings);

            var citations = new WELLALIO.ZENLERIA { DAOPrefix = "1" }.GetCitations();

            // All error files are joined and compared with "", so when parsing fails the error
            // text itself appears in the test output instead of just a file count.
            Assert.Equal("", string.Join("", Directory.GetFiles(errors, "*.error.txt").Select(File.ReadAllText)));
            var c = Assert.Single(citations);
            Assert.Equal("OH778", c.CitationNumber);
            Assert.Equal("OSP", c.Agency);
            Assert.Equal("1201", c.OfficerBadgeNumber);
            Assert.Equal("IVY", c.FirstName);
            Assert.Equal("82", c.ActualSpeed);
            Assert.True(c.CommercialVehicle);
            Assert.Equal("OHTAG1", c.VehicleTagNumber);
            Assert.Equal("4511.21", Assert.Single(c.Charges).StatuteSection);
            // The PDF found next to the XML is expected in the outbox under the same name, and
            // that outbox path is what CitationTifFileName holds.
            Assert.Equal(Path.Combine(outbox, "OH778.pdf"), c.CitationTifFileName);
            Directory.Delete(root, true);
        }

        [Fact]
        public void GetCitations_ReadsTheShareAndTheFtpFolderWhenBothAreOn()
        {
            string root = Path.Combine(Path.GetTempPath(), "ohdao-" + Guid.NewGuid().ToString("N"));
            string inbox = Path.Combine(root, "in"), outbox = Path.Combine(root, "out"), ftpFiles = Path.Combine(root, "ftp");
            Directory.CreateDirectory(inbox); Directory.CreateDirectory(outbox); Directory.CreateDirectory(ftpFiles);
            MakeBatchFile(inbox);
            using (var server = new LoopbackFtpServer())
            {
                // OH779 is built in a separate folder the reader is never pointed at, so it can
                // only arrive through FTP.
                server.Files["OH779.xml"] = File.ReadAllBytes(MakeBatchFile(ftpFiles, "OH779"));
                var settings = new TestSettings();
                settings.Values["1_UseUNCToGetData"] = "true";
                settings.Values["1_uncFile"] = inbox;
                settings.Values["1_UseFTPToGetData"] = "true";
                settings.Values["1_ftpURL"] = server.Url;
                settings.Values["1_ftpFilePath"] = "/in/";
                settings.Values["1_OutBox"] = outbox + "/";
                CitationServiceSettingSingleton.Init(new[] { "Citation Service", "Test", "COUNTY", "10000" }, settings);
                // ProcessPaymentsSettingSingleton gets the same arguments and repository, so both
                // singletons read this test's Values.
                ProcessPaymentsSettingSingleton.Init(new[] { "Citation Service", "Test", "COUNTY", "10000" }, settings);

                var citations = new WELLALIO.ZENLERIA { DAOPrefix = "1" }.GetCitations();

                // Sorted so the result does not depend on whether the share or the FTP folder is
                // read first.
                Assert.Equal(new[] { "OH778", "OH779" }, citations.Select(c => c.CitationNumber).OrderBy(n => n));
            }
            Directory.Delete(root, true);
        }
    }
}
