/*
 * Runs the domain's query specifications over in-memory arrays through AsQueryable. Each
 * SatisfiedBy expression is therefore evaluated by LINQ to Objects, not translated to SQL. Each
 * test lists rows that differ from a match in one respect and checks which rows survive. Name
 * builds a party name with only its last or business name and first name set.
 */
using System;
using System.Linq;
using Benchmark.Domain.MainModule.CourtCases;
using Benchmark.Domain.MainModule.Entities;
using Benchmark.Domain.MainModule.Lookups;
using Benchmark.Domain.MainModule.Parties;
using Benchmark.Domain.MainModule.Statutes;
using Xunit;

namespace Benchmark.Domain.MainModule.Tests
{
    /// <summary>The query specifications of 004 (and 006 SettingsSpecification) over in-memory rows.</summary>
    public class SpecificationTests
    {
        private static cPartyName Name(string last, string first)
        {
            return new cPartyName { LastOrBusinessName = last, FirstName = first };
        }

        [Fact]
        public void PartyMatch_person_needs_last_and_first_name_ignoring_case_and_spaces()
        {
            // The first two match once trimmed and compared ignoring case. JANE differs in first
            // name. Because evaluation happens in memory, the expression must also handle the null
            // first name without throwing.
            var names = new[] { Name("SMITH", "JOHN"), Name(" smith ", "john "), Name("SMITH", "JANE"), Name("SMITH", null) };

            var found = names.AsQueryable().Where(new PartyMatchSpecification("Smith", "John", null).SatisfiedBy()).ToList();

            Assert.Equal(2, found.Count);
            Assert.All(found, n => Assert.Equal("JOHN", n.FirstName.Trim().ToUpper()));
        }

        [Fact]
        public void PartyMatch_business_name_alone_decides()
        {
            var names = new[] { Name("ACME BAIL BONDS", null), Name("ACME", "BAIL") };

            // The person name Other Person matches neither row, so the business name decides.
            // Trimmed and compared ignoring case, it matches the first row. The second row splits
            // ACME and BAIL across last and first names and is not matched.
            var found = names.AsQueryable().Where(new PartyMatchSpecification("Other", "Person", " acme bail bonds").SatisfiedBy()).ToList();

            Assert.Single(found);
            Assert.Equal("ACME BAIL BONDS", found[0].LastOrBusinessName);
        }

        [Fact]
        public void PartyMatch_without_business_name_and_first_name_is_refused()
        {
            // A whitespace-only first name with no business name counts as missing, and the
            // constructor throws.
            Assert.Throws<ArgumentNullException>(() => new PartyMatchSpecification("Smith", " ", null));
        }

        [Fact]
        public void Lookup_matches_group_and_code_and_skips_rows_without_key()
        {
            var rows = new[]
            {
                new cLookup { LookupGroup = "Race", Code = "W ", LookupKey = "1" },
                new cLookup { LookupGroup = "RACE", Code = "B", LookupKey = "2" },
                new cLookup { LookupGroup = "Race", Code = "W", LookupKey = null },
                new cLookup { LookupGroup = "Gender", Code = "W", LookupKey = "3" }
            };

            // " race" and "w" match Race/"W " after trimming and ignoring case. RACE/B differs in
            // code, the null-key row is skipped and Gender differs in group, which leaves key 1.
            var found = rows.AsQueryable().Where(new LookupSpecification(" race", "w").SatisfiedBy()).ToList();

            Assert.Single(found);
            Assert.Equal("1", found[0].LookupKey);
        }

        [Fact]
        public void Settings_match_category_and_key_after_trim_and_upper_case()
        {
            var rows = new[]
            {
                new cSetting { SettingCategory = " DueDateCalculation ", SettingKey = "DefaultExcludeWeekends", SettingValue = "1" },
                new cSetting { SettingCategory = "DueDateCalculation", SettingKey = "DefaultExcludeHolidays", SettingValue = "2" },
                new cSetting { SettingCategory = null, SettingKey = "DefaultExcludeWeekends", SettingValue = "3" }
            };

            // The first row matches once its padded category is trimmed. The second has another
            // key and the third a null category.
            var found = rows.AsQueryable().Where(new SettingsSpecification("duedatecalculation", "DEFAULTEXCLUDEWEEKENDS").SatisfiedBy()).ToList();

            Assert.Single(found);
            Assert.Equal("1", found[0].SettingValue);
        }

        [Fact]
        public void CaseNumber_matches_stored_cases_only()
        {
            var cases = new[]
            {
                new cCase { CaseID = 7, CaseNumber = "2009 CF 000123" },
                new cCase { CaseID = 0, CaseNumber = "2009 CF 000123" },
                new cCase { CaseID = 8, CaseNumber = "2009 CF 000124" }
            };

            // The lower-case "cf" still matches. Of the two rows with that number, only CaseID 7
            // is kept and the row with CaseID 0 is excluded.
            var found = cases.AsQueryable().Where(new CaseNumberSpecification("2009 cf 000123").SatisfiedBy()).ToList();

            Assert.Single(found);
            Assert.Equal(7, found[0].CaseID);
        }

        [Fact]
        public void StatuteNumber_matches_statute_number_or_user_defined_code()
        {
            var statutes = new[]
            {
                new cStatute { StatuteID = 1, StatuteNumber = "316.193", UserDefinedCode = "DUI" },
                new cStatute { StatuteID = 2, StatuteNumber = "  DUI ", UserDefinedCode = "X1" },
                new cStatute { StatuteID = 3, StatuteNumber = "316.192", UserDefinedCode = "RECK" }
            };

            // " dui" matches statute 1 by its user-defined code and statute 2 by its padded
            // statute number. Statute 3 matches neither. Sorting the IDs makes the check
            // independent of row order.
            var found = statutes.AsQueryable().Where(new StatuteNumberSpecification(" dui").SatisfiedBy()).Select(s => s.StatuteID).OrderBy(i => i).ToList();

            Assert.Equal(new[] { 1, 2 }, found);
        }
    }
}
