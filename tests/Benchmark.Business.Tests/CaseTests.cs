using System.Collections.Generic;
using System.Linq;
using Benchmark.Core;
using BusinessTestDoubles;
using Xunit;

namespace Benchmark.Business.Tests
{
    /// <summary>
    /// Case data (CourtCase) comes from the first data provider that serves the call: a provider that does not
    /// (the case-management provider for local fee data) is passed over for the next.
    /// </summary>
    public class CaseTests
    {
        [Fact]
        public void CaseFeesComeFromTheNextProviderWhenTheFirstDoesNotServeThem()
        {
            var external = new FakeProvider<ICase>();
            var local = new FakeProvider<ICase>().Answer("GetCaseFees", a => new CourtCaseFees { new CourtCaseFee { FeeCode = "FILING", Outstanding = 200m } });
            var service = new CourtCase(new ConnectionInfo(), new User { PartyId = 4 }, new List<ICase> { external.Provider, local.Provider },
                null, null, new List<ILog>(), null, null, null, null, null, null, null, null, null, null, null, null);

            var fees = service.CaseFees(7);

            Assert.Equal("FILING", fees.Single().FeeCode);
            Assert.Equal(new object[] { 7 }, local.Calls.Single().Value);
            Assert.Empty(external.Calls);
        }
    }
}
