/*
 * Checks three helper rules in the court-filing model. The first is how NIEM string lists are
 * built and read by 1-based position. The second is when party references resolve to case
 * participants. The third is how an error list decides success and formats its text.
 */
using System.Collections.Generic;
using Niem.NiemCore.v20;
using Niem.Structures.v20;
using Oasis.LegalXml.CourtFiling.v40.Civil;
using Oasis.LegalXml.CourtFiling.v40.Ecf;
using Xunit;

namespace Oasis.Tests
{
    public class HelperRuleTests
    {
        [Fact]
        public void NiemStringHelper_LeavesOutEmptyValues_AndReadsPositionsFromOne()
        {
            // An empty string gives a null list rather than a list holding one empty value.
            Assert.Null(NiemStringHelper<TextType>.ToList(""));
            var ids = new List<Niem.Proxy.xsd.v20.String> { new Niem.Proxy.xsd.v20.String("10.0.0.5"), new Niem.Proxy.xsd.v20.String("second") };
            Assert.Equal("10.0.0.5", NiemStringHelper<Niem.Proxy.xsd.v20.String>.ValueByPosition(ids, 1));
            Assert.Equal("second", NiemStringHelper<Niem.Proxy.xsd.v20.String>.ValueByPosition(ids, 2));
            Assert.Equal(string.Empty, NiemStringHelper<Niem.Proxy.xsd.v20.String>.ValueByPosition(ids, 3));
            // A null list reads as string.Empty.
            Assert.Equal(string.Empty, NiemStringHelper<TextType>.FirstValue(null));
        }

        [Fact]
        public void CaseParties_ReferencesResolveOnlyWhenAsked_AndUnmatchedReferencesStay()
        {
            var participant = new CaseParticipantType
            {
                EntityRepresentation = new Oasis.LegalXml.CourtFiling.v40.Ecf.PersonType("P1", "", "John", "", "Smith", "", ""),
                EntityRepresentationType = EntityRepresentationTpes.EcfPerson
            };
            var civilCase = new CivilCaseType
            {
                CaseAugmentation = new Niem.Domains.Jxdm.v40.CaseAugmentationType
                {
                    CaseRespondentParty = new List<EntityType>
                    {
                        new EntityType(new ReferenceType("P1"), EntityRepresentationTpes.PersonReference),
                        new EntityType(new ReferenceType("P9"), EntityRepresentationTpes.PersonReference)
                    }
                },
                EcfCaseAugmentation = new CaseAugmentationType { CaseParticipant = new List<CaseParticipantType> { participant } }
            };

            // With resolve on, "P1" is replaced by the very participant instance. "P9" matches no
            // participant, so it stays a ReferenceType.
            var resolved = EcfHelper.GetCaseRespondantParties(civilCase, true, null);
            Assert.Same(participant, resolved[0]);
            Assert.IsType<ReferenceType>(resolved[1].EntityRepresentation);
            // With resolve off, even the matching "P1" entry is left as a reference.
            Assert.IsType<ReferenceType>(EcfHelper.GetCaseRespondantParties(civilCase, false, null)[0].EntityRepresentation);
            // A bare case with no augmentation gives an empty list, not null.
            Assert.Empty(EcfHelper.GetCaseInitiatingParties(new CaseType(), true, null));
        }

        [Fact]
        public void ErrorLists_QuerySuccessIsReadAsSuccess_AndAnErrorCodeIsNot()
        {
            // OperationSuccessfull is derived from the Error list, so it changes when the list is
            // replaced below.
            var receipt = new Oasis.LegalXml.CourtFiling.v40.Message.MessageReceiptMessageType { Error = EcfHelper.QuerySuccessfull() };
            Assert.True(receipt.OperationSuccessfull);
            receipt.Error = EcfHelper.ErrorList("-9999", "Case Not Found");
            Assert.False(receipt.OperationSuccessfull);
            // Each error renders as code, a space, the description and a newline: "-9999 Case Not
            // Found\n".
            Assert.Equal("-9999 Case Not Found\n", receipt.ErrorText);
        }
    }
}
