/*
 * Checks rules kept by the core entities. Combine drops duplicate events and keeps one date result
 * per day. BaseItemEdit follows the item's Option, a Statute goes to and from JSON, and
 * eFileValidation checks parcels. CourtCase derives Description and isSecured, and User derives
 * IsAnonymous. CompleteParcel builds one valid parcel that the validation facts each change in a
 * single field.
 */
using System;
using System.Linq;
using Benchmark.Core.Model;
using Xunit;

namespace Benchmark.Core.Tests
{
    public class EntityRulesTests
    {
        [Fact]
        public void CombineDropsEventsRepeatedByAnotherProviderButKeepsOneProvidersOwn()
        {
            var start = new DateTime(2021, 5, 3, 9, 0, 0);
            var events = new[]
            {
                new CourtEvent { JudgeId = 4, Start = start, Location = "3A", Option = Options.Benchmark_Data_CalsaVex },
                new CourtEvent { JudgeId = 4, Start = start, Location = "3A", Option = Options.Benchmark_Data },
                new CourtEvent { JudgeId = 4, Start = start, Location = "3A", Option = Options.Benchmark_Data },
                new CourtEvent { JudgeId = 5, Start = start, Location = "3A", Option = Options.Benchmark_Data_CalsaVex },
            };

            // The three judge-4 events share start and location. The CalsaVex one is dropped
            // because Benchmark_Data entries repeat it, while both Benchmark_Data entries stay
            // because they share one provider. Judge 5 has no match, so four events become three.
            var combined = events.Combine();

            Assert.Equal(3, combined.Count);
            Assert.Equal(2, combined.Count(x => x.JudgeId == 4 && x.Option == Options.Benchmark_Data));
            Assert.Single(combined, x => x.JudgeId == 5);
        }

        [Fact]
        public void CombineKeepsOneDateResultPerDay()
        {
            // The first two results fall on the same day at 9:00 and 14:00 and collapse to one,
            // while the next day's stays, so three become two.
            var results = new[]
            {
                new DateResult { Date = new DateTime(2021, 5, 3, 9, 0, 0) },
                new DateResult { Date = new DateTime(2021, 5, 3, 14, 0, 0) },
                new DateResult { Date = new DateTime(2021, 5, 4) },
            }.Combine();
            Assert.Equal(2, results.Count);
        }

        [Fact]
        public void ItemsFromTheCalsaVexProviderAreNotEditable()
        {
            // BaseItemEdit is true for Benchmark_Data and false for the CalsaVex option. SetOption
            // changes it on an existing item.
            Assert.True(new DateResult { Option = Options.Benchmark_Data }.BaseItemEdit);
            Assert.False(new DateResult { Option = Options.Benchmark_Data_CalsaVex }.BaseItemEdit);

            var item = new DateResult { Option = Options.Benchmark_Data_CalsaVex };
            item.SetOption(Options.Benchmark_Data);
            Assert.True(item.BaseItemEdit);
        }

        [Fact]
        public void JsonRoundTripAndBadJsonGivesNull()
        {
            // Malformed JSON makes FromJson return null instead of throwing.
            var json = new Statute { StatuteNumber = "812.014" }.ToJson();
            Assert.Equal("812.014", Statute.FromJson(json).StatuteNumber);
            Assert.Null(Statute.FromJson("{not json"));
        }

        /// <summary>
        /// Sets every field that ValidateParcel checks, so a test can blank one field and see
        /// validation fail for that field alone.
        /// </summary>
        private static eFileParcelModel CompleteParcel()
        {
            return new eFileParcelModel
            {
                PropertyType = "RES", LegalDescription = "Lot 1", BreachStatement = "B", InterestRate = 4.5m,
                OriginalNoteAmount = 100000m, UnpaidPrincipalBalance = 90000m, DateOfDeedOfTrust = new DateTime(2010, 1, 1),
                RecordingDate = new DateTime(2010, 1, 5), ReceptionNumber = "R1", LoanType = "FHA"
            };
        }

        [Fact]
        public void ParcelWithEveryRequiredFieldIsValid()
        {
            // The false flag means no legal document comes with the parcel, so LegalDescription
            // itself must be filled.
            Assert.True(new eFileValidation().ValidateParcel(CompleteParcel(), false));
        }

        [Fact]
        public void ParcelMissingAnAmountOrDateIsInvalid()
        {
            var parcel = CompleteParcel();
            // A zero amount and DateTime.MinValue both count as missing.
            parcel.OriginalNoteAmount = 0m;
            Assert.False(new eFileValidation().ValidateParcel(parcel, false));

            parcel = CompleteParcel();
            parcel.RecordingDate = DateTime.MinValue;
            Assert.False(new eFileValidation().ValidateParcel(parcel, false));
        }

        [Fact]
        public void LegalDocumentStandsInForTheLegalDescription()
        {
            var parcel = CompleteParcel();
            // A whitespace-only description counts as blank. It fails without the legal-document
            // flag and passes with it.
            parcel.LegalDescription = " ";
            Assert.False(new eFileValidation().ValidateParcel(parcel, false));
            Assert.True(new eFileValidation().ValidateParcel(parcel, true));
        }

        [Fact]
        public void CaseDescriptionFallsBackToTheCourtType()
        {
            // Whitespace in CaseTypeDescription counts as empty, so Description falls back to
            // CourtTypeDescription until a real case type is set.
            var courtCase = new CourtCase { CaseTypeDescription = "  ", CourtTypeDescription = "Felony" };
            Assert.Equal("Felony", courtCase.Description);
            courtCase.CaseTypeDescription = "Burglary";
            Assert.Equal("Burglary", courtCase.Description);
        }

        [Fact]
        public void CaseSecurityOneAndTwoAreSecured()
        {
            // Security level 2 is secured and level 3 is not.
            Assert.True(new CourtCase { CaseSecurity = 2 }.isSecured);
            Assert.False(new CourtCase { CaseSecurity = 3 }.isSecured);
        }

        [Fact]
        public void UserWithAPartyIsKnownAndWithoutOneAnonymous()
        {
            // PartyId 0 marks an anonymous user, and a non-zero party id marks a known one.
            Assert.False(new User { PartyId = 12 }.IsAnonymous);
            Assert.True(new User { PartyId = 0 }.IsAnonymous);
        }
    }
}
