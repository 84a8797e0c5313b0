/*
 * Checks the ECF mapping rules of the court-record service that need no court database: party and
 * person conversion, case tracking IDs, UCN cutting, filer-role codes and two service calls.
 * Private helpers are reached by reflection, so their names and binding flags must match these
 * strings. GetMethod returns null for a renamed method, and the test then fails with a
 * NullReferenceException. The class joins the settings collection because its last test swaps the
 * static settings sources.
 */
using System.Collections.Generic;
using System.Linq;
using System.Reflection;
using Benchmark.Core;
using BMCMS;
using BMCMS.Services;
using Niem.NiemCore.v20;
using Oasis.LegalXml.CourtFiling.v40.WebServiceMessagingProfile;
using Xunit;

namespace BMCMS.Tests
{
    /// <summary>The ECF mapping rules of the court-record service that need no court database.</summary>
    [Collection("BMCMS settings")]
    public class EcfMappingTests
    {
        [Fact]
        public void Party_conversion_carries_the_party_name_as_the_person_full_name()
        {
            // The name is carried whole, comma and middle initial included, and is not split into
            // parts.
            EntityType entity = BusinessActions.ConvertPary(new CourtCaseParty { PartyName = "DOE, JANE Q" });

            var person = Assert.IsType<PersonType>(entity.EntityRepresentation);
            Assert.Equal(EntityRepresentationTpes.EntityPerson, entity.EntityRepresentationType);
            Assert.Equal("DOE, JANE Q", person.PersonName.Single().PersonFullName.Single().Value);
        }

        [Fact]
        public void A_filed_person_named_without_a_full_name_element_gives_its_contact_email()
        {
            var person = new Oasis.LegalXml.CourtFiling.v40.Ecf.PersonType("p1", "", "JANE", "Q", "DOE", "", "")
            {
                PersonAugmentation = new Oasis.LegalXml.CourtFiling.v40.Ecf.PersonAugmentationType
                {
                    ContactInformation = new List<ContactInformationType> { new ContactInformationType("1 MAIN ST", "", "TAMPA", "FL", "33601", "8135550100", "", "jane@example.com") }
                }
            };
            person.PersonName[0].PersonFullName = null; // the filing gives the name in parts only
            MethodInfo method = typeof(IxroliaRecordFilingAsynchorusThreadHandler).GetMethod("GetPartyContactEmail", BindingFlags.NonPublic | BindingFlags.Instance);

            // The handler is built with a file name and a filing ID. The person is passed as an
            // EntityType of representation Person, and the e-mail comes from its augmentation's
            // contact information.
            Assert.Equal("jane@example.com", method.Invoke(new IxroliaRecordFilingAsynchorusThreadHandler("5503.xml", 5503), new object[] { new EntityType(person, EntityRepresentationTpes.Person) }));
        }

        [Fact]
        public void Case_tracking_ids_give_the_clerk_number_first_and_the_ucn_under_id_ucn()
        {
            MethodInfo method = typeof(BusinessActions).GetMethod("GetExistingCaseTrackingId", BindingFlags.NonPublic | BindingFlags.Static);
            // The call is invoked with a null target because the method is static. The arguments
            // are the clerk number, then the UCN.
            var ids = (List<Niem.Proxy.xsd.v20.String>)method.Invoke(null, new object[] { "2019-CA-000123", "582019CA000123XXXXXX" });

            Assert.Equal(2, ids.Count);
            Assert.Equal("2019-CA-000123", ids[0].Value);
            // The clerk number carries no Id, the form GetCase takes as a clerk number, and the
            // UCN carries the "ucn" Id that GetCaseList looks for.
            Assert.Null(ids[0].Id);
            Assert.Equal("ucn", ids[1].Id);
            Assert.Equal("582019CA000123XXXXXX", ids[1].Value);
        }

        /// <summary>
        /// The surrounding spaces are dropped before the characters are cut, as the expected value
        /// shows.
        /// </summary>
        [Fact]
        public void Ucn_is_cut_to_the_clerk_search_pattern()
        {
            // 20 characters: the characters at 2..13 are kept and '%' closes the pattern.
            Assert.Equal("2019CA000123%", BMCMS.Common.UtiltyMethods.ParseUcn(" 582019CA000123XXXXXX "));
        }

        /// <summary>
        /// Both attorney roles share code 4, and a pro se filer gets 0.
        /// </summary>
        [Theory]
        [InlineData(DRAVENORFilerRoleType.FLBarAtty, 4)]
        [InlineData(DRAVENORFilerRoleType.AsstUSAtty, 4)]
        [InlineData(DRAVENORFilerRoleType.Clerk, 13)]
        [InlineData(DRAVENORFilerRoleType.LawEnforcement, 6)]
        [InlineData(DRAVENORFilerRoleType.ProSe, 0)]
        public void Filer_role_maps_to_its_party_special_use_code(DRAVENORFilerRoleType role, int code)
        {
            Assert.Equal(code, EFileMapping.SpecialUseCodeForFilerCode(role));
        }

        [Fact]
        public void GetServiceInformation_answers_success()
        {
            var response = new CourtRecordMDE().GetServiceInformation(new GetServiceInformationRequest());

            Assert.Equal("0", response.ServiceInformationResponseMessage.Error.Single().ErrorCode.Value);
        }

        [Fact]
        public void RecordFiling_without_a_filing_id_answers_an_error_receipt()
        {
            // Reaches BusinessActions through BusinessFactory (appSetting IBusinessActions); with no
            // document identification nothing is saved or recorded.
            RecordFilingResponse response;
            // With no arguments, only the config file's appSettings are used. The using block
            // restores the earlier sources before the response is checked.
            using (new ServiceSettings())
            {
                response = new CourtRecordMDE().RecordFiling(new RecordFilingRequest
                {
                    RecordFilingRequestMessage = new RecordFilingRequestMessageType()
                });
            }

            var error = response.MessageReceiptMessage.Error.Single();
            Assert.Equal("-9999", error.ErrorCode.Value);
            // An error receipt carries no document identification, unlike the success receipts,
            // whose ID ends with the filing ID.
            Assert.Null(response.MessageReceiptMessage.DocumentIdentification);
        }
    }
}
