/*
 * Checks DynamicComparer, which sorts by a comma-separated list of properties or fields, each
 * optionally followed by a direction, and rejects names or directions it cannot resolve.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using FENRIZA.AppServices.Comparer;
using Xunit;

namespace FENRIZA.AppServices.Tests
{
    public class ComparerTests
    {
        public class Party
        {
            public string LastName { get; set; }
            public int PartyNameType { get; set; }
            public DateTime? Filed { get; set; }
            public int Sequence;
        }

        private static List<Party> Parties()
        {
            return new List<Party>
            {
                new Party { LastName = "Lopez", PartyNameType = 2, Filed = new DateTime(2024, 1, 5), Sequence = 1 },
                new Party { LastName = null, PartyNameType = 1, Filed = null, Sequence = 2 },
                new Party { LastName = "Adams", PartyNameType = 1, Filed = new DateTime(2023, 6, 1), Sequence = 3 },
                new Party { LastName = "Lopez", PartyNameType = 1, Filed = new DateTime(2024, 1, 5), Sequence = 4 },
            };
        }

        [Fact]
        public void Sorts_by_properties_and_fields_with_directions_and_nulls()
        {
            List<Party> parties = Parties();
            parties.Sort(new DynamicComparer<Party>("LastName desc, PartyNameType"));
            // LastName desc puts Lopez, Lopez, Adams, then null last; the two Lopez rows tie and
            // PartyNameType 1 (Sequence 4) goes before 2 (Sequence 1).
            Assert.Equal(new[] { 4, 1, 3, 2 }, parties.Select(p => p.Sequence).ToArray());

            parties.Sort(new DynamicComparer<Party>("Filed,Sequence desc"));
            // The null Filed sorts first ascending, then 2023 before 2024; the two 2024-01-05 rows
            // break the tie on the Sequence field descending, 4 before 1.
            Assert.Equal(new[] { 2, 3, 4, 1 }, parties.Select(p => p.Sequence).ToArray());
        }

        [Fact]
        public void Unknown_member_or_direction_is_refused()
        {
            Assert.Throws<ArgumentException>(() => new DynamicComparer<Party>("Missing"));
            Assert.Throws<ArgumentException>(() => new DynamicComparer<Party>("LastName sideways"));
        }
    }
}
