/*
 * Exercises FormatCaseNumber, which turns a typed case number into a court type's stored format or
 * a pattern ending in %. The constructor supplies two court types with templates. Service() builds
 * a new service on each call through Fakes.Create from the same two mocks, so a repository setup
 * made in a test applies to every call in it. Inputs with an unknown court type, a leading
 * backslash or an exact stored match are expected back unchanged.
 */
using System.Linq;
using Benchmark.Application.MainModule.CourtCaseManagement;
using Benchmark.Domain.MainModule.CourtCases;
using Benchmark.Domain.MainModule.CourtTypes;
using Benchmark.Domain.MainModule.Entities;
using Moq;
using Xunit;

namespace Benchmark.Application.MainModule.Tests
{
    /// <summary>CourtCaseManagementService.FormatCaseNumber over in-memory court types and case counts.</summary>
    public class CaseNumberFormattingTests
    {
        private readonly Mock<ICourtCaseRepository> _cases = new Mock<ICourtCaseRepository>();
        private readonly Mock<ICourtTypeRepository> _courtTypes = new Mock<ICourtTypeRepository>();

        public CaseNumberFormattingTests()
        {
            // The felony template lays out year, code, six-digit sequence and branch code,
            // separated by spaces; an unknown branch is expected as a trailing % with no space
            // before it.
            var felony = new cCourtType
            {
                CourtTypeID = 3,
                CourtTypeCode = "CF",
                CaseNumberFormat = "{{CaseOpenYearDate.ToString(\"yyyy\")}} {{CourtTypeCode}} {{CaseSequenceNumber.ToString(\"000000\")}} {{CountyBranchCode}}"
            };
            // Traffic has no branch part, so its formatted number ends at the four-digit sequence.
            var traffic = new cCourtType { CourtTypeID = 4, CourtTypeCode = "CT", CaseNumberFormat = "{{CourtTypeCode}}-{{CaseOpenYearDate.ToString(\"yy\")}}-{{CaseSequenceNumber.ToString(\"0000\")}}" };
            _courtTypes.Setup(r => r.All()).Returns(new[] { felony, traffic }.AsQueryable());
        }

        private CourtCaseManagementService Service()
        {
            return Fakes.Create<CourtCaseManagementService>(_cases.Object, _courtTypes.Object);
        }

        [Fact]
        public void Typed_number_is_put_in_the_court_type_format_with_wildcard_for_unknown_parts()
        {
            // The two-digit year 09 becomes 2009, cf matches CF, and 123 is padded to 000123.
            Assert.Equal("2009 CF 000123%", Service().FormatCaseNumber("09cf123"));
        }

        [Fact]
        public void Letters_after_the_sequence_fill_the_branch_part()
        {
            Assert.Equal("CT-21-0045", Service().FormatCaseNumber("2021 ct 45"));
            Assert.Equal("2009 CF 000123 M", Service().FormatCaseNumber("2009-CF-123M"));
        }

        [Fact]
        public void The_one_stored_case_with_the_parts_gives_its_number()
        {
            // The arguments are court type ID 3, year, sequence and a false flag; a count of 1 is
            // expected to make the service fetch that single stored number instead of returning
            // the % pattern.
            _cases.Setup(r => r.CaseNumberCount(3, 2009, 123, false)).Returns(1);
            _cases.Setup(r => r.CaseNumberByCaseNumberFields(3, 2009, 123, false)).Returns("2009 CF 000123 A");

            Assert.Equal("2009 CF 000123 A", Service().FormatCaseNumber("9CF123"));
        }

        [Fact]
        public void Exact_stored_numbers_backslash_values_and_unknown_court_types_are_left_as_they_are()
        {
            _cases.Setup(r => r.CaseCountByCaseNumber("2009 CF 000123 A")).Returns(1);

            Assert.Equal("2009 CF 000123 A", Service().FormatCaseNumber("2009 CF 000123 A"));
            // The backslash is removed and the rest comes back unformatted, even though it would
            // otherwise parse as a CF number.
            Assert.Equal("09CF123", Service().FormatCaseNumber("\\09CF123"));
            Assert.Equal("09XX123", Service().FormatCaseNumber("09XX123"));
        }
    }
}
