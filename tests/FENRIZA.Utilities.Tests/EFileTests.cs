/*
 * Feeds a filing read from RecordFiling.xml in the output folder through Static.Parse and
 * Static.CreateFilingResponse, then checks the internal record and the receipt. Parse is expected
 * to copy submitter, defendant, officer and compliance details, and to split charges with an
 * official court status from warrant charges. It must also mark events as case or warrant events
 * and ignore statuses with no description. Each test reads the file afresh, so one test's
 * additions to the filing never reach another.
 */
using System;
using System.IO;
using System.Linq;
using System.Xml.Serialization;
using FENRIZA.Utilities.eFile;
using Oasis.LegalXml.CourtFiling.v40.WebServiceMessagingProfile;
using Xunit;

namespace FENRIZA.Utilities.Tests
{
    public class EFileTests
    {
        // The made filing, read the way the WCF host's XmlSerializer reads the message body.
        private static RecordFilingRequest MadeFiling()
        {
            var path = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "RecordFiling.xml");
            using (var reader = File.OpenText(path))
            {
                // Reading with XmlSerializer rather than building the objects by hand gives Parse
                // the same object shapes the service would receive.
                return (RecordFilingRequest)new XmlSerializer(typeof(RecordFilingRequest)).Deserialize(reader);
            }
        }

        [Fact]
        public void Parse_ReadsTheFilingIntoTheInternalRecord()
        {
            var file = Static.Parse(MadeFiling());

            Assert.Equal("amended", file.FilingType);
            Assert.Equal(eFilingType.New, file.enumFilingType); // "amended" is no eFilingType name
            Assert.Equal(1001L, file.RequestId);
            Assert.Equal(new DateTime(2024, 3, 2, 9, 30, 0), file.DocumentFiledDate);
            Assert.Equal("B100", file.BookingNumber);
            Assert.Equal("O-55", file.OBTSNumber);

            var submitter = file.Submitter;
            Assert.Equal("Lawson", submitter.SurName);
            Assert.Equal("B-77", submitter.BadgeNumber);

            // Assert.Single checks that there is exactly one defendant and returns it for the
            // field checks that follow.
            var defendant = Assert.Single(file.Defendants);
            Assert.Equal("DEF", defendant.Role);
            Assert.Equal("John Q Public", defendant.FullName);
            Assert.Equal(new DateTime(1980, 5, 17), defendant.DateOfBirth);
            Assert.Equal("M", defendant.Gender);
            Assert.Equal("J-1", defendant.Inmate);
            Assert.Equal("Tampa", defendant.City);
            Assert.Equal("33602", defendant.ZipCode);
            Assert.Equal("CELL", defendant.PhoneType);
            Assert.Equal("5551234", defendant.PhoneNumber);
            Assert.Equal("P123-456", defendant.DriversLicenseNumber);
            Assert.Equal("FL", defendant.DriverLicenseState);
            Assert.Equal("SPA", defendant.LanguageCode);

            // Officers are filed under their badge number.
            var officer = Assert.Single(file.OtherParticipants);
            Assert.Equal("Officer", officer.Role);
            Assert.Equal("B-77", officer.PartyCode);

            // Exactly one compliance is expected. Parse_SkipsStatusesWithoutADescription relies on
            // this count staying at one.
            var compliance = Assert.Single(file.Compliances);
            Assert.Equal("Community service", compliance.ComplianceType);
            Assert.Equal(new DateTime(2024, 6, 1), compliance.RequiredBy);
        }

        [Fact]
        public void Parse_SkipsStatusesWithoutADescription()
        {
            var filing = MadeFiling();
            // This status has only StatusText and no description. It is added both to the document
            // statuses and to the case's activity statuses.
            var undescribed = new Niem.NiemCore.v20.StatusType { StatusText = new System.Collections.Generic.List<Niem.NiemCore.v20.TextType> { new Niem.NiemCore.v20.TextType("Pending") } };
            filing.RecordFilingRequestMessage.DocumentStatus.Add(undescribed);
            filing.RecordFilingRequestMessage.CoreFilingMessage.CriminalCase.ActivityStatus.Add(undescribed);

            var file = Static.Parse(filing);

            // The filing type, court type override and compliance count are unchanged. So the
            // undescribed status was skipped in both lists rather than read as a filing type, a
            // court type or a compliance.
            Assert.Equal("amended", file.FilingType);
            Assert.Null(file.OverrideCourtTypeCode);
            Assert.Single(file.Compliances);
        }

        [Fact]
        public void Parse_SplitsCourtChargesFromWarrantCharges()
        {
            var file = Static.Parse(MadeFiling());

            // Only the charge with an official court status ("A") is a case charge; "VOP|W" goes
            // to the warrant.
            var charge = Assert.Single(file.Charges);
            Assert.Equal(1, charge.Sequence);
            Assert.Equal("A", charge.ChargeStatus);
            Assert.Equal("784.03", charge.StatuteNumber);
            Assert.Equal("BATT", charge.StatuteCodeId);

            var warrant = Assert.Single(file.Warrants);
            Assert.Equal("W-9", warrant.WarrantNumber);
            var warrantCharge = Assert.Single(warrant.WarrantCharges);
            Assert.Equal("W", warrantCharge.ChargeStatus);
            Assert.Equal("V", warrantCharge.ReopenReasonCode);
            // The bond amount is a decimal, so 500m compares exactly.
            Assert.Equal(500m, warrantCharge.BondAmount);

            // The event identified by the booking number is a case event; the other one belongs
            // to warrant W-9.
            var events = file.CourtEvents.OrderBy(e => e.EventDate).ToList();
            // The events were ordered by date, so index 0 and index 1 are fixed regardless of the
            // order in which Parse returns them.
            Assert.Equal(2, events.Count);
            Assert.False(events[0].WarrantCaseRelated);
            Assert.True(events[1].WarrantCaseRelated);
            Assert.Equal("W-9", events[1].WarrantNumber);
        }

        [Fact]
        public void CreateFilingResponse_ReturnsAReceiptNamingTheCaseCourt()
        {
            var response = Static.CreateFilingResponse(MadeFiling());

            var receipt = response.MessageReceiptMessage;
            // The sending profile code is a fixed messaging-profile URN, and the case court's
            // first organization identifier carries CIRCUIT13.
            Assert.Equal("urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:WebServicesMessaging-2.0", receipt.SendingMDEProfileCode);
            Assert.Equal("CIRCUIT13", receipt.CaseCourt.OrganizationIdentification[0].IdentificationID[0].Value);

            // The response goes back through the same serializer.
            var xml = new StringWriter();
            // Writing the response with XmlSerializer checks that the receipt serializes and that
            // the court id reaches the XML text.
            new XmlSerializer(typeof(RecordFilingResponse)).Serialize(xml, response);
            Assert.Contains("CIRCUIT13", xml.ToString());
        }
    }
}
