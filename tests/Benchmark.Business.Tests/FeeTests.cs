using Benchmark.Core;
using BusinessTestDoubles;
using Xunit;

namespace Benchmark.Business.Tests
{
    /// <summary>
    /// The card convenience fee added to an e-filing's fee total (EFile.GetCreditConvenienceFee): a percentage
    /// setting, when the court sets one, of the fee total, to the cent.
    /// </summary>
    public class FeeTests
    {
        private static EFile NewService(CourtSettings settings)
        {
            return new EFile(new ConnectionInfo(), new User { PartyId = 3 }, null, null, null, null, null, null, settings, null, null, null);
        }

        [Fact]
        public void ConvenienceFeeIsTheCasePaymentPercentOfTheFeeTotalRoundedToTheCent()
        {
            var settings = new CourtSettings();
            settings.Values["WebCasePaymentFeePercent"] = "0.025";
            settings.Values["WebECommercePaymentFeePercent"] = "0.1";

            Assert.Equal(3.08, NewService(settings).GetCreditConvenienceFee(3, 123.30m));
            Assert.Equal(12.33, NewService(settings).GetCreditConvenienceFee(3, 123.30m, ecommerce: true));
        }
    }
}
