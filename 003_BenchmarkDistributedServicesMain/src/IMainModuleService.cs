/*
 * Declares a WCF contract for case lookup, case-number formatting, case search and adding or
 * updating parties, exchanging the domain types cCase and cParty. Every operation declares
 * ServiceError as a typed fault. SessionMode.NotAllowed makes WCF reject bindings that would set
 * up a session.
 */
using System.ServiceModel;
using System.ServiceModel.Activation;
using FENRIZA.DistributedServices.Core.ErrorHandlers;
using FENRIZA.DistributedServices.Core.Utiltity;
using Benchmark.Domain.MainModule.Entities;
using Oasis.LegalXml.CourtFiling.v40.WebServiceMessagingProfile;

namespace Benchmark.DistributedServices.MainModule
{
    [ServiceContract(Name = "IMainModuleService", Namespace = "Benchmark.DistributedServices.MainModuleService", SessionMode = SessionMode.NotAllowed)]
    [CyclicReferencesAware(true)]
    public interface IMainModuleService
    {
        #region Case

        [OperationContract]
        [FaultContract(typeof(ServiceError))]
        cCase FindCaseByCaseNumber(string caseNumber);

        [OperationContract]
        [FaultContract(typeof(ServiceError))]
        string FormatCaseNumber(string caseNumber);

        #endregion

        #region Search

        /// <summary>
        /// Takes the user's login and password as plain operation parameters, alongside the search
        /// type and the search argument.
        /// </summary>
        [OperationContract]
        [FaultContract(typeof(ServiceError))]
        SearchResponse CaseSearch(string userLogin, string userPassword, SearchRequest.eSearchType searchType, string searchArgument);
                
        #endregion

        #region Party

        [OperationContract]
        [FaultContract(typeof(ServiceError))]
        [CyclicReferencesAware(true)]
        void AddParty(cParty party);

        [OperationContract]
        [FaultContract(typeof(ServiceError))]
        [CyclicReferencesAware(true)]
        void UpdateParty(cParty party);

        #endregion
    }
}
