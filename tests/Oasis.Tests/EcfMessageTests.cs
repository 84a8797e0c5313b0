/*
 * Round-trips court-filing messages through XmlSerializer to check that the object model writes
 * and reads back intact. One test builds a civil filing request with a court, two participants, a
 * reference to the initiating party and a PDF lead document. The other test builds a criminal case
 * response with one charge and a success error list. Small helpers build courts and person
 * participants. The EcfHelper lookups are then run on the deserialized objects, so they work on
 * what the XML actually carried.
 */
using System.Collections.Generic;
using System.IO;
using System.Text;
using System.Xml.Serialization;
using Niem.Domains.Jxdm.v40;
using Niem.NiemCore.v20;
using Niem.Structures.v20;
using Oasis.LegalXml.CourtFiling.v40.CaseResponse;
using Oasis.LegalXml.CourtFiling.v40.Civil;
using Oasis.LegalXml.CourtFiling.v40.Core;
using Oasis.LegalXml.CourtFiling.v40.Criminal;
using Oasis.LegalXml.CourtFiling.v40.Ecf;
using Oasis.LegalXml.CourtFiling.v40.WebServiceMessagingProfile;
using Xunit;
using CaseAugmentationType = Niem.Domains.Jxdm.v40.CaseAugmentationType;
using EcfCaseAugmentationType = Oasis.LegalXml.CourtFiling.v40.Ecf.CaseAugmentationType;
using EcfDocumentType = Oasis.LegalXml.CourtFiling.v40.Ecf.DocumentType;
using EcfPersonType = Oasis.LegalXml.CourtFiling.v40.Ecf.PersonType;

namespace Oasis.Tests
{
    public class EcfMessageTests
    {
        /// <summary>
        /// A new XmlSerializer is built for the static type T, so the root element and namespaces
        /// come from T, not from the runtime type of the value.
        /// </summary>
        private static string Serialize<T>(T value)
        {
            var serializer = new XmlSerializer(typeof(T));
            using (var writer = new StringWriter())
            {
                serializer.Serialize(writer, value);
                return writer.ToString();
            }
        }

        /// <summary>
        /// The cast to T throws if the XML root deserializes to another type.
        /// </summary>
        private static T Deserialize<T>(string xml)
        {
            var serializer = new XmlSerializer(typeof(T));
            using (var reader = new StringReader(xml))
            {
                return (T)serializer.Deserialize(reader);
            }
        }

        /// <summary>
        /// Wraps the court code as its single organization identification with category
        /// "LOCAL_ORGANIZATION_UNIT"; the tests read it back at
        /// OrganizationIdentification[0].IdentificationID[0].
        /// </summary>
        private static CourtType Court(string code)
        {
            return new CourtType { OrganizationIdentification = new List<IdentificationType> { new IdentificationType(code, "LOCAL_ORGANIZATION_UNIT") } };
        }

        /// <summary>
        /// The id and surname given here come back as the person's Id and PersonSurName, as the
        /// checks at the end of the first test show. EntityRepresentationType is set to match the
        /// EcfPersonType held in EntityRepresentation.
        /// </summary>
        private static CaseParticipantType Participant(string id, string given, string surname, string role)
        {
            return new CaseParticipantType
            {
                EntityRepresentation = new EcfPersonType(id, "", given, "", surname, "", ""),
                EntityRepresentationType = EntityRepresentationTpes.EcfPerson,
                CaseParticipantRoleCode = new TextType(role)
            };
        }

        [Fact]
        public void RecordFilingRequest_WithCasePartiesAndDocument_RoundTripsThroughXml()
        {
            // CaseInitiatingParty holds only a reference to "P1", not the person. The person
            // itself sits among the ECF case participants, so resolving the reference must find
            // the participant with that id.
            var civilCase = new CivilCaseType
            {
                CaseTrackingID = NiemStringHelper<Niem.Proxy.xsd.v20.String>.ToList("NEW CASE"),
                CaseTitleText = NiemStringHelper<TextType>.ToList("Smith v. Jones"),
                CaseCategoryText = NiemStringHelper<TextType>.ToList("CA"),
                CaseAugmentation = new CaseAugmentationType
                {
                    CaseCourt = new List<CourtType> { Court("CIRCUIT") },
                    CaseInitiatingParty = new List<EntityType> { new EntityType(new ReferenceType("P1"), EntityRepresentationTpes.PersonReference) }
                },
                EcfCaseAugmentation = new EcfCaseAugmentationType
                {
                    CaseParticipant = new List<CaseParticipantType> { Participant("P1", "John", "Smith", "Plaintiff"), Participant("P2", "Mary", "Jones", "Defendant") }
                }
            };
            // The byte content is kept so the document lookup after the round trip can be compared
            // against it byte for byte.
            var content = Encoding.ASCII.GetBytes("%PDF-1.4 complaint");
            var message = new RecordFilingRequestMessageType
            {
                SendingMDEProfileCode = "urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:WebServicesMessaging-2.0",
                CoreFilingMessage = new CoreFilingMessageType
                {
                    Case = civilCase,
                    FilingLeadDocument = new List<EcfDocumentType> { new EcfDocumentType("application/pdf", content, "complaint.pdf", 1, "DOC00001", 1, "ATT1", "COMP", "Complaint", null) }
                }
            };
            // FilingId is set after the initializer; it is expected back as 4711 after
            // deserialization.
            message.FilingId = 4711;

            // The message is wrapped in RecordFilingRequest, and the serialized XML must contain
            // the civil-case schema namespace.
            string xml = Serialize(new RecordFilingRequest(message));
            Assert.Contains("urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CivilCase-4.0", xml);
            var back = Deserialize<RecordFilingRequest>(xml).RecordFilingRequestMessage;

            Assert.Equal(4711, back.FilingId);
            var core = back.CoreFilingMessage;
            // After reading back, CaseTypeSelection reports CivilCase, and the case is taken from
            // the CivilCase property.
            Assert.Equal(CaseTypeSelectionType.CivilCase, core.CaseTypeSelection);
            var backCase = core.CivilCase;
            Assert.Equal("NEW CASE", backCase.CaseTrackingID[0].Value);
            Assert.Equal("Smith v. Jones", backCase.CaseTitleText[0].Value);
            Assert.Equal("CIRCUIT", EcfHelper.GetCourt(backCase).OrganizationIdentification[0].IdentificationID[0].Value);
            var participants = EcfHelper.GetEcfCaseAugmentation(backCase).CaseParticipant;
            Assert.Equal(2, participants.Count);
            Assert.Equal("Defendant", participants[1].CaseParticipantRoleCode.Value);
            var defendant = (EcfPersonType)participants[1].EntityRepresentation;
            Assert.Equal("P2", defendant.Id);
            Assert.Equal("Jones", defendant.PersonName[0].PersonSurName[0].Value);
            // Passing true resolves the "P1" reference against the case participants, so the first
            // initiating party is Smith.
            var plaintiff = EcfHelper.GetCaseInitiatingParties(backCase, true, core);
            Assert.Equal("Smith", ((EcfPersonType)plaintiff[0].EntityRepresentation).PersonName[0].PersonSurName[0].Value);
            // The lead document is found by the "DOC00001" id given to its constructor, and its
            // bytes must equal the original content.
            Assert.Equal(content, EcfHelper.GetDocumentImageById(core, "DOC00001"));
            Assert.Equal("Complaint", core.FilingLeadDocument[0].DocketText);
        }

        /// <summary>
        /// Builds a case response holding a criminal case with one charge and a success error list,
        /// then checks that all three survive the XML round trip.
        /// </summary>
        [Fact]
        public void GetCaseResponse_WithCriminalCaseAndReceipt_RoundTripsThroughXml()
        {
            var response = new GetCaseResponse
            {
                CaseResponseMessage = new CaseResponseMessageType
                {
                    CaseCourt = Court("COUNTY"),
                    Case = new CriminalCaseType
                    {
                        CaseTrackingID = NiemStringHelper<Niem.Proxy.xsd.v20.String>.ToList("2026-CF-000123"),
                        CaseTitleText = NiemStringHelper<TextType>.ToList("State v. Doe"),
                        CaseCharge = new List<Oasis.LegalXml.CourtFiling.v40.Criminal.ChargeType>
                        {
                            new Oasis.LegalXml.CourtFiling.v40.Criminal.ChargeType { ChargeDescriptionText = NiemStringHelper<TextType>.ToList("Petit theft") }
                        }
                    },
                    Error = EcfHelper.QuerySuccessfull()
                }
            };
            // CaseTypeSelection follows the type of the assigned Case: a CriminalCaseType gives
            // CriminalCase, checked here before any serialization.
            Assert.Equal(CaseTypeSelectionType.CriminalCase, response.CaseResponseMessage.CaseTypeSelection);

            string xml = Serialize(response);
            var back = Deserialize<GetCaseResponse>(xml).CaseResponseMessage;

            // The deserialized Case must come back as a CriminalCaseType, not only as its base
            // type.
            var criminal = Assert.IsType<CriminalCaseType>(back.Case);
            Assert.Equal("2026-CF-000123", criminal.CaseTrackingID[0].Value);
            Assert.Equal("Petit theft", criminal.CaseCharge[0].ChargeDescriptionText[0].Value);
            Assert.Equal("COUNTY", back.CaseCourt.OrganizationIdentification[0].IdentificationID[0].Value);
            // QuerySuccessfull yields an error list whose first code is "0".
            Assert.Equal("0", back.Error[0].ErrorCode.Value);
        }
    }
}
