/*
 * Implements IMainModuleService as a thin WCF facade. Each method resolves an application service
 * (court-case, search, jail or party management) from the IoC factory's current container and
 * forwards its arguments unchanged. Every method catches only ArgumentNullException, traces its
 * message through the resolved ITraceManager, and rethrows a FaultException<ServiceError> carrying
 * the generic invalid-arguments resource text, so the client never sees the original message. Any
 * other exception leaves the method unchanged. The class holds no fields, and all state lives
 * behind the container.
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
using Oasis.LegalXml.CourtFiling.v40.WebServiceMessagingProfile;

namespace Benchmark.DistributedServices.MainModule
{
    /// <summary>
    /// One instance serves every call (InstanceContextMode.Single), and calls may run in parallel
    /// (ConcurrencyMode.Multiple), so any field added here is shared across concurrent requests and
    /// needs its own locking. AddressFilterMode.Any accepts messages whatever their To address.
    /// </summary>
    [ServiceBehavior(InstanceContextMode = InstanceContextMode.Single, ConcurrencyMode = ConcurrencyMode.Multiple, Namespace = "Benchmark.DistributedServices.MainModule", AddressFilterMode = AddressFilterMode.Any)]
    [ErrorHandlerServiceBehavior]
    [XmlSerializerFormat(Style = OperationFormatStyle.Document, Use = OperationFormatUse.Literal)]
    public sealed class MainModuleService : IMainModuleService
    {
        #region IMainModuleService Members

        public cCase FindCaseByCaseNumber(string caseNumber)
        {
            try
            {
                // The service is resolved again on every call rather than cached, so the lifetime
                // of the instance is whatever the container's registration gives it.
                return IoCFactory.Instance.CurrentContainer.Resolve<ICourtCaseManagementService>().FindCaseByCaseNumber(caseNumber);
            }
            catch (ArgumentNullException e)
            {
                // Only e.Message is traced; the stack trace and any inner exception are not
                // recorded.
                IoCFactory.Instance.CurrentContainer.Resolve<ITraceManager>().TraceError(e.Message);
                // Clients always get the same resource text regardless of which argument was null;
                // the exception's own text survives only in the trace line above.
                throw new FaultException<ServiceError>(new ServiceError { ErrorMessage = Messages.exception_InvalidArguments });
            }
        }
                
        public string FormatCaseNumber(string data)
        {
            try
            {
                // Passes the caller's string straight to the court-case service, whose result is
                // returned as the formatted number.
                return IoCFactory.Instance.CurrentContainer.Resolve<ICourtCaseManagementService>().FormatCaseNumber(data);
            }
            catch (ArgumentNullException e)
            {
                IoCFactory.Instance.CurrentContainer.Resolve<ITraceManager>().TraceError(e.Message);
                throw new FaultException<ServiceError>(new ServiceError { ErrorMessage = Messages.exception_InvalidArguments });
            }
        }

        public SearchResponse CaseSearch(string userLogin, string userPassword, SearchRequest.eSearchType searchType, string searchArgument)
        {
            try
            {
                // The login and password reach the search service in the same call; this method
                // does no checking of them itself.
                return IoCFactory.Instance.CurrentContainer.Resolve<ISearchManagementService>().CaseSearch(userLogin, userPassword, searchType, searchArgument);
            }
            catch (ArgumentNullException e)
            {
                IoCFactory.Instance.CurrentContainer.Resolve<ITraceManager>().TraceError(e.Message);
                throw new FaultException<ServiceError>(new ServiceError { ErrorMessage = Messages.exception_InvalidArguments });
            }
        }

        public GetCaseResponse RecordFiling(RecordFilingRequest filingRequest)
        {
            try
            {
                // An ArgumentNullException raised anywhere in the jail service's call chain is
                // caught here and reported as invalid arguments, not only one caused by a null
                // filingRequest.
                return IoCFactory.Instance.CurrentContainer.Resolve<IJailManagementService>().RecordFiling(filingRequest);
            }
            catch (ArgumentNullException e)
            {
                IoCFactory.Instance.CurrentContainer.Resolve<ITraceManager>().TraceError(e.Message);
                throw new FaultException<ServiceError>(new ServiceError { ErrorMessage = Messages.exception_InvalidArguments });
            }
        }

        public GetCaseResponse GetCase(GetCaseRequest caseRequest)
        {
            try
            {
                return IoCFactory.Instance.CurrentContainer.Resolve<IJailManagementService>().GetCase(caseRequest);
            }
            catch (ArgumentNullException e)
            {
                IoCFactory.Instance.CurrentContainer.Resolve<ITraceManager>().TraceError(e.Message);
                throw new FaultException<ServiceError>(new ServiceError { ErrorMessage = Messages.exception_InvalidArguments });
            }
        }

        public DateTime JailTestMethod(int i)
        {
            try
            {
                return IoCFactory.Instance.CurrentContainer.Resolve<IJailManagementService>().TestMethod(i);
            }
            catch (ArgumentNullException e)
            {
                IoCFactory.Instance.CurrentContainer.Resolve<ITraceManager>().TraceError(e.Message);
                throw new FaultException<ServiceError>(new ServiceError { ErrorMessage = Messages.exception_InvalidArguments });
            }   
        }

        public cParty FindPartyMatch(string lastName, string firstName, string businessName, string fdleNumber, string docNumber, string fbiNumber, string inmateID, string ssn, string driverLicenseNumber, string race, DateTime? dateOfBirth, string gender, string middleName)
        {
            try
            {
                // Arguments bind by name, so the listed order (ssn ahead of inmateID, unlike this
                // method's parameter list) has no effect; a missing dateOfBirth is passed on as
                // null.
                return IoCFactory.Instance.CurrentContainer.Resolve<IPartyManagementService>().FindPartyMatch(
                    lastName: lastName,
                    firstName: firstName,
                    businessName: businessName,
                    fdleNumber: fdleNumber,
                    docNumber: docNumber,
                    fbiNumber: fbiNumber,
                    ssn: ssn,
                    inmateID: inmateID,
                    driverLicenseNumber: driverLicenseNumber,
                    race: race,
                    dateOfBirth: dateOfBirth,
                    gender: gender,
                    middleName: middleName);
            }
            catch (ArgumentNullException e)
            {
                IoCFactory.Instance.CurrentContainer.Resolve<ITraceManager>().TraceError(e.Message);
                throw new FaultException<ServiceError>(new ServiceError { ErrorMessage = Messages.exception_InvalidArguments });
            }
        }


        public void AddParty(cParty party)
        {
            try
            {
                // AddParty and UpdateParty return nothing, so the caller learns of success only
                // from the absence of a fault.
                IoCFactory.Instance.CurrentContainer.Resolve<IPartyManagementService>().AddParty(party);
            }
            catch (ArgumentNullException e)
            {
                IoCFactory.Instance.CurrentContainer.Resolve<ITraceManager>().TraceError(e.Message);
                throw new FaultException<ServiceError>(new ServiceError { ErrorMessage = Messages.exception_InvalidArguments });
            }
        }

        public void UpdateParty(cParty party)
        {
            try
            {
                IoCFactory.Instance.CurrentContainer.Resolve<IPartyManagementService>().UpdateParty(party);
            }
            catch (ArgumentNullException e)
            {
                IoCFactory.Instance.CurrentContainer.Resolve<ITraceManager>().TraceError(e.Message);
                throw new FaultException<ServiceError>(new ServiceError { ErrorMessage = Messages.exception_InvalidArguments });
            }
        }
        #endregion    
    }
}
