/*
 * Checks that FindPartyMatch adds the searched business name to a matched party that holds a
 * different one, keeping the existing name first. The repository mock returns the same party
 * object for any arguments, so the test can read its Names afterwards. A unit of work mock is
 * supplied for the service to use.
 */
using System;
using System.Linq;
using Benchmark.Application.Logging;
using Benchmark.Application.MainModule.PartyManagement;
using Benchmark.Domain.MainModule.Entities;
using Benchmark.Domain.MainModule.Parties;
using FENRIZA.Domain.Core;
using Moq;
using Xunit;

namespace Benchmark.Application.MainModule.Tests
{
    /// <summary>The party match of the jail and bond imports.</summary>
    public class PartyMatchTests
    {
        [Fact]
        public void A_matched_party_that_lacks_the_business_name_gets_it()
        {
            var party = new cParty { PartyID = 8, MatchScore = 20 };
            party.Names.Add(new cPartyName { LastOrBusinessName = "ACME BAIL" });
            var parties = new Mock<IPartyRepository>();
            parties.Setup(r => r.FindPartyMatch(It.IsAny<string>(), It.IsAny<string>(), It.IsAny<string>(), It.IsAny<string>(), It.IsAny<string>(),
                It.IsAny<string>(), It.IsAny<string>(), It.IsAny<string>(), It.IsAny<string>(), It.IsAny<string>(), It.IsAny<DateTime?>(),
                It.IsAny<string>(), It.IsAny<string>(), It.IsAny<int>())).Returns(new[] { party }.AsQueryable());
            parties.Setup(r => r.UnitOfWork).Returns(new Mock<IUnitOfWork>().Object);
            var logService = new Mock<ILogService>();
            logService.Setup(l => l.Logger()).Returns(new Mock<log4net.ILog>().Object);
            var service = Fakes.Create<PartyManagementService>(logService.Object, parties.Object);

            // The third argument is the business name; every other text is empty and the date is
            // null, so only the business name differs from the stored party.
            service.FindPartyMatch("", "", "ACME BONDS", "", "", "", "", "", "", "", null, "", "");

            Assert.Equal(new[] { "ACME BAIL", "ACME BONDS" }, party.Names.Select(n => n.LastOrBusinessName).ToArray());
        }
    }
}
