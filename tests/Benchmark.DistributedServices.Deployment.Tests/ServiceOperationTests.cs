/*
 * Tests service classes called directly in this process rather than over the wire. Each
 * application service they resolve from the shared IoC container is replaced by a Moq mock. The
 * constructor registers mocks for jail management and tracing, and each test registers the further
 * mock it needs before it creates the service class. The container is static and process-wide, so
 * the "Service container" collection keeps these tests from running alongside the SOAP tests that
 * register into it.
 */
using System.ServiceModel;
using Benchmark.Application.MainModule.JailManagement;
using Benchmark.Application.MainModule.PartyManagement;
using Benchmark.Application.MainModule.SearchManagement;
using Benchmark.Application.MainModule.WarrantManagement;
using Benchmark.DistributedServices.MainModule;
using Benchmark.Domain.MainModule.Entities;
using Benchmark.Infrastructure.CrossCutting.IoC;
using FENRIZA.DistributedServices.Core.ErrorHandlers;
using FENRIZA.Infrastructure.CrossCutting.Logging;
using Moq;
using Xunit;

namespace Benchmark.DistributedServices.Deployment.Tests
{
    /// <summary>
    /// The service operations with the application services they reach replaced in the container
    /// (no database): the reprocess key gate, the web case search and the login fault.
    /// </summary>
    [Collection("Service container")]
    public class ServiceOperationTests
    {
        /// <summary>
        /// The process-wide container that the service classes resolve their application services
        /// from.
        /// </summary>
        private static readonly IContainer Container = IoCFactory.Instance.CurrentContainer;

        public ServiceOperationTests()
        {
            Container.RegisterInstance(typeof(IJailManagementService), new Mock<IJailManagementService>().Object);
            Container.RegisterInstance(typeof(ITraceManager), new Mock<ITraceManager>().Object);
        }

        [Fact]
        public void Warrant_reprocessing_needs_the_configured_key()
        {
            var warrants = new Mock<IWarrantManagementService>();
            // The mock answers true only for warrant 12.
            warrants.Setup(w => w.ReProcessWarrantRequest(12)).Returns(true);
            Container.RegisterInstance(typeof(IWarrantManagementService), warrants.Object);
            var service = new JailService();

            // A wrong key and a null key both give false without reaching the warrant service, as
            // the Never check confirms.
            Assert.False(service.ReProcessWarrantRequest(12, "wrong key"));
            Assert.False(service.ReProcessWarrantRequest(12, null));
            warrants.Verify(w => w.ReProcessWarrantRequest(It.IsAny<int>()), Times.Never());

            // Only the matching key lets the call through, exactly once and with the same id.
            Assert.True(service.ReProcessWarrantRequest(12, "reprocess-key-for-tests"));
            warrants.Verify(w => w.ReProcessWarrantRequest(12), Times.Once());
        }

        [Fact]
        public void Web_case_search_searches_for_the_user_code_with_the_given_type_and_argument()
        {
            var search = new Mock<ISearchManagementService>();
            var answer = new SearchResponse { SearchArgument = "2009 CF 000123" };
            // The setup matches only user code WEBUSER with a CaseNumber request whose argument is
            // the raw "09cf123"; any other request gets null from Moq, and Assert.Same fails.
            search.Setup(s => s.CaseSearch("WEBUSER", It.Is<SearchRequest>(r => r.SearchType == SearchRequest.eSearchType.CaseNumber && r.Argument == "09cf123"))).Returns(answer);
            Container.RegisterInstance(typeof(ISearchManagementService), search.Object);

            Assert.Same(answer, new WebModuleService().CaseSearch("WEBUSER", SearchRequest.eSearchType.CaseNumber, "09cf123"));
        }

        [Fact]
        public void A_failed_login_is_answered_with_the_invalid_arguments_fault()
        {
            var parties = new Mock<IPartyManagementService>();
            // The login failure is simulated as an InvalidOperationException carrying its own
            // message.
            parties.Setup(p => p.Login("user", "bad")).Throws(new System.InvalidOperationException("no such login"));
            Container.RegisterInstance(typeof(IPartyManagementService), parties.Object);

            // The service replaces the exception with a FaultException<ServiceError> whose message
            // is fixed, not the inner "no such login".
            var fault = Assert.Throws<FaultException<ServiceError>>(() => new WebModuleService().Login("user", "bad"));
            Assert.Equal("The arguments of the call are not valid.", fault.Detail.ErrorMessage);
        }
    }
}
