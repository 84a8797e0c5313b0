using System;
using Benchmark.Core;
using Benchmark.Data.CalsaVex;
using Xunit;

namespace Benchmark.Data.CalsaVex.Tests
{
    /// <summary>
    /// Whether a case is a juvenile case (SeventhCase.IsJuvenile): its first defendant is under 18 on
    /// the clerk file date.
    /// </summary>
    public class JuvenileTests
    {
        [Fact]
        public void ADefendantIsNoJuvenileFromTheEighteenthBirthday()
        {
            var defendant = new CourtCaseParty { Party = new Party { DOB = new DateTime(2005, 6, 10) } };
            var courtCase = new CourtCase { FirstDefendantId = 7, FirstDefendantParty = defendant, ClerkFileDate = new DateTime(2023, 6, 10) };
            // 6574 days, four of them leap days: the eighteenth birthday.
            Assert.False(SeventhCase.IsJuvenile(courtCase));
            courtCase.ClerkFileDate = new DateTime(2023, 6, 9);
            Assert.True(SeventhCase.IsJuvenile(courtCase));
        }
    }
}
