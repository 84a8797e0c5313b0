using System.Runtime.Serialization;
using BenchmarkCreditCardSvc;
using Xunit;

namespace BenchmarkCreditCardSvc.Tests
{
    /// <summary>
    /// The service's rules that run before it reaches the court database. The service object is made
    /// without its constructor (which opens the database), so any call that went on to the database
    /// would fail.
    /// </summary>
    public class PostPaymentTests
    {
        private static BMCreditCardSvc ServiceWithoutDatabase()
        {
            return (BMCreditCardSvc)FormatterServices.GetUninitializedObject(typeof(BMCreditCardSvc));
        }

        [Fact]
        public void PostPayment_with_no_payment_elements_succeeds_without_posting()
        {
            Assert.Equal("Success", ServiceWithoutDatabase().PostPayment("<Payments></Payments>"));
        }

        [Fact]
        public void Searches_with_blank_criteria_do_not_search()
        {
            var svc = ServiceWithoutDatabase();
            Assert.Null(svc.GetCasesByName("user", "pwd", " ", ""));
            Assert.Null(svc.GetCasesByNumericCaseNumber("user", "pwd", ""));
            Assert.Null(svc.GetCasesByDriversLicenseNumber("user", "pwd", "  "));
            Assert.Null(svc.GetCasesByPaymentPlanID("user", "pwd", 0));
            Assert.Null(svc.GetSchedulesForPaymentPlanID("user", "pwd", 0));
        }
    }
}
