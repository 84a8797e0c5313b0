using Benchmark.Domain.MainModule.Entities;
using Xunit;

namespace Benchmark.Domain.MainModule.Tests
{
    /// <summary>The parent key that the audit of every save reads.</summary>
    public class ParentKeyTests
    {
        [Fact]
        public void A_charge_link_whose_process_action_is_not_loaded_reports_the_stored_key()
        {
            var link = new cCaseProcessActionCaseCharge { CaseProcessActionID = 10 };

            Assert.Equal(10, link.ParentTableID);
        }
    }
}
