/*
 * Declares a WCF contract with a case search keyed by a user code rather than a login and
 * password, and a Login that returns a cParty; both declare ServiceError as a typed fault.
 */
using System.ServiceModel;
using System.ServiceModel.Activation;
using FENRIZA.DistributedServices.Core.ErrorHandlers;
using FENRIZA.DistributedServices.Core.Utiltity;
using Benchmark.Domain.MainModule.Entities;
using Oasis.LegalXml.CourtFiling.v40.WebServiceMessagingProfile;

namespace Benchmark.DistributedServices.MainModule
{
    [ServiceContract(Name = "IWebModuleService", Namespace = "Benchmark.DistributedServices.MainModuleService")]
    public interface IWebModuleService
    {
        #region Search
        // Benchmark Web
        [OperationContract]
        [FaultContract(typeof(ServiceError))]
        SearchResponse CaseSearch(string userCode, SearchRequest.eSearchType searchType, string searchArgument);
        
        /// <summary>
        /// Returns the party record itself as the result of the login.
        /// </summary>
        [OperationContract]
        [FaultContract(typeof(ServiceError))]
        cParty Login(string username, string password);

        #endregion
    }
}
