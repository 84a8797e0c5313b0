/*
 * Implements Login for IWebModuleService as a single-instance, multi-threaded WCF service. It
 * resolves the party management service on each call and turns any failure into a ServiceError
 * fault.
 */
using System;
using System.ServiceModel;
using System.ServiceModel.Activation;
using FENRIZA.DistributedServices.Core.ErrorHandlers;
using FENRIZA.Infrastructure.CrossCutting.Logging;
using Benchmark.DistributedServices.MainModule.Resources;
using Benchmark.Application.MainModule.CourtCaseManagement;
using Benchmark.Application.MainModule.JailManagement;
using Benchmark.Infrastructure.CrossCutting.IoC;
using Benchmark.Domain.MainModule.Entities;
using Benchmark.Application.MainModule.PartyManagement;
using Benchmark.Application.MainModule.SearchManagement;

namespace Benchmark.DistributedServices.MainModule
{
    [ServiceBehavior(InstanceContextMode = InstanceContextMode.Single, ConcurrencyMode = ConcurrencyMode.Multiple, Namespace = "Benchmark.DistributedServices.MainModule", AddressFilterMode = AddressFilterMode.Any)]
    [ErrorHandlerServiceBehavior]

    public partial class WebModuleService : IWebModuleService
    {
        public cParty Login(string username, string password)
        {
            try
            {
                return IoCFactory.Instance.CurrentContainer.Resolve<IPartyManagementService>().Login(username, password);
            }
            catch (Exception e)
            {
                // Unlike MainModuleService, this catches every exception, so a null argument and
                // any other failure from the party service reach the client as the same
                // invalid-arguments fault; the real message is kept only in the trace.
                IoCFactory.Instance.CurrentContainer.Resolve<ITraceManager>().TraceError(e.Message);
                throw new FaultException<ServiceError>(new ServiceError { ErrorMessage = Messages.exception_InvalidArguments });
            }
        }
    }
}
