using System;
using System.ServiceModel;
using FENRIZA.DistributedServices.Core.ErrorHandlers;
using FENRIZA.Infrastructure.CrossCutting.Logging;
using Benchmark.DistributedServices.MainModule.Resources;
using Benchmark.Infrastructure.CrossCutting.IoC;
using Benchmark.Domain.MainModule.Entities;
using Benchmark.Application.MainModule.SearchManagement;

namespace Benchmark.DistributedServices.MainModule
{
    /// <summary>
    /// The case search of Benchmark Web (the other half of WebModuleService): the web user is
    /// known by its user code, and the search goes to the search service with the user's rights.
    /// </summary>
    public partial class WebModuleService
    {
        public SearchResponse CaseSearch(string userCode, SearchRequest.eSearchType searchType, string searchArgument)
        {
            try
            {
                var request = new SearchRequest
                {
                    Argument = searchArgument,
                    SearchType = searchType
                };
                return IoCFactory.Instance.CurrentContainer.Resolve<ISearchManagementService>().CaseSearch(userCode, request);
            }
            catch (Exception e)
            {
                IoCFactory.Instance.CurrentContainer.Resolve<ITraceManager>().TraceError(e.Message);
                throw new FaultException<ServiceError>(new ServiceError { ErrorMessage = Messages.exception_InvalidArguments });
            }
        }
    }
}
