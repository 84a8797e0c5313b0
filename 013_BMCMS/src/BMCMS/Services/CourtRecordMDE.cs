/*
 * Exposes a WCF court record service under the court filing 4.0 web-service messaging profile
 * namespace. Record-filing, case and case-list requests are passed to an IBusinessActions
 * implementation picked by configuration. For RecordFiling, GetCase and GetCaseList, a default
 * reply with a message header is built first, so an exception becomes an error entry with code
 * "-9999" in that reply. CreateCase passes the business result or exception straight through.
 * GetServiceInformation and GetDocument make no business call and return empty messages marked
 * successful.
 */
using System;
using System.ServiceModel;
using System.ServiceModel.Activation;

using Oasis.LegalXml.CourtFiling.v40.Ecf;
using Oasis.LegalXml.CourtFiling.v40.WebServiceMessagingProfile;

using BMCMS.DependencyInjection;
using Oasis.LegalXml.CourtFiling.v40.CaseResponse;
using Oasis.LegalXml.CourtFiling.v40.CaseListResponse;
using Oasis.LegalXml.CourtFiling.v40.Message;
using BMCMS.Common;
using Niem.NiemCore.v20;

namespace BMCMS.Services
{
    /// <summary>
    /// CourtRecordMDE - Court Filing Standard web services definition
    /// </summary>
    [ServiceBehavior(Name = "CourtRecordMDE", Namespace = "urn:oasis:names:tc:legalxml-courtfiling:wsdl:WebServiceMessagingProfile-Definitions-4.0")]
    [AspNetCompatibilityRequirements(RequirementsMode = AspNetCompatibilityRequirementsMode.Allowed)]
    public class CourtRecordMDE : ICourtRecordMDE
    {
        #region "Variable declaration"

        /// <summary>
        /// Created on first use through BusinessFactory and reused by later calls on the same
        /// service instance.
        /// </summary>
        private IBusinessActions _business;
        private IBusinessActions Business
        {
            get
            {
                // If the "IBusinessActions" setting is empty the factory gives null, and the first
                // business call then throws; inside the try blocks below that becomes an error
                // entry.
                if (_business == null)
                {
                    _business = BusinessFactory.GetBusinessActionsBusiness();
                }

                return _business;
            }
        }

        #endregion

        #region "Service methods"

        /// <summary>
        /// RecordFiling - Record Filing service
        /// </summary>
        /// <param name="recordFilingRequest"></param>
        /// <returns></returns>
        public RecordFilingResponse RecordFiling(RecordFilingRequest recordFilingRequest)
        {
            RecordFilingResponse svcRecordFilingResponse = null;

            // The header carries the application path and "FLEPORTAL" as the sending location,
            // plus the messaging profile URN. It also carries the court taken from the core filing
            // message when the request has one, so even an error reply names the court.
            var recordFilingResponse = new RecordFilingResponse
                        {
                            MessageReceiptMessage = new MessageReceiptMessageType
                                                    {
                                                        SendingMDELocationID = new IdentificationType(Common.UtiltyMethods.GetApplicationPath(), "FLEPORTAL"),
                                                        SendingMDEProfileCode = "urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:WebServicesMessaging-2.0",
                                                        CaseCourt = recordFilingRequest != null && recordFilingRequest.RecordFilingRequestMessage != null &&
                                                                    recordFilingRequest.RecordFilingRequestMessage.CoreFilingMessage != null ?
                                                                    EcfHelper.GetCourt(recordFilingRequest.RecordFilingRequestMessage.CoreFilingMessage.Case) : null
                                                    }
                        };

            svcRecordFilingResponse = recordFilingResponse;

            try
            {
                // The business layer returns the new record's identifier as a string. A non-empty
                // value becomes the receipt's single DocumentIdentification together with a
                // success status from EcfHelper.QuerySuccessfull. An empty or null value becomes
                // error "-9999".
                var retVal = Business.RecordFiling(recordFilingRequest);

                if (!string.IsNullOrEmpty(retVal))
                {
                    svcRecordFilingResponse.MessageReceiptMessage.DocumentIdentification = new System.Collections.Generic.List<IdentificationType>
                    {
                        new IdentificationType(retVal)
                    };
                    svcRecordFilingResponse.MessageReceiptMessage.Error = EcfHelper.QuerySuccessfull();
                }
                else
                {
                    svcRecordFilingResponse.MessageReceiptMessage.Error = EcfHelper.ErrorList("-9999", "Error Saving Record Filing Operation");
                }

            }
            catch (Exception ex)
            {
                // Only the exception message is returned; the receipt keeps its header but carries
                // no document identification.
                svcRecordFilingResponse.MessageReceiptMessage.Error = EcfHelper.ErrorList("-9999", ex.Message);
            }

            return svcRecordFilingResponse;
        }

        /// <summary>
        /// CreateCase - Create Case Service
        /// </summary>
        /// <param name="createCaseRequest"></param>
        /// <returns></returns>
        public CreateCaseResponse CreateCase(CreateCaseRequest createCaseRequest)
        {
            // No default reply or try block here, so whatever the business layer returns or throws
            // reaches the caller unchanged.
            return Business.CreateCase(createCaseRequest);
        }

        /// <summary>
        /// GetCase - Get Case Service 
        /// </summary>
        /// <param name="getCaseRequest"></param>
        /// <returns></returns>
        public GetCaseResponse GetCase(GetCaseRequest getCaseRequest)
        {
            GetCaseResponse svcGetCaseResponse = null;

            // This default reply is returned only when the business call throws; it echoes the
            // court from the query message.
            var getCaseResponse = new GetCaseResponse
                {
                    CaseResponseMessage = new CaseResponseMessageType
                        {
                            SendingMDELocationID = new IdentificationType(Common.UtiltyMethods.GetApplicationPath(),"FLEPORTAL"), 
                            SendingMDEProfileCode = "urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:WebServicesMessaging-2.0",
                            CaseCourt = getCaseRequest != null && getCaseRequest.CaseQueryMessage != null ? getCaseRequest.CaseQueryMessage.CaseCourt : null  
                        }
                };

            svcGetCaseResponse = getCaseResponse;
        
            try
            {
                // On success, the business layer's response replaces the default entirely,
                // including its header.
                svcGetCaseResponse = Business.GetCase(getCaseRequest);
            }
            catch(Exception ex)
            {
                svcGetCaseResponse.CaseResponseMessage.Error = EcfHelper.ErrorList("-9999", ex.Message);
            }

            return svcGetCaseResponse;
        }

        /// <summary>
        /// GetCaseList - Get CaseList Service
        /// </summary>
        /// <param name="getCaseListRequest"></param>
        /// <returns></returns>
        public GetCaseListResponse GetCaseList(GetCaseListRequest getCaseListRequest)
        {
            GetCaseListResponse svcGetCaseListResponse = null;

            // Unlike GetCase and RecordFiling, this default sets no CaseCourt.
            var getCaseListResponse = new GetCaseListResponse
                {
                    CaseListResponseMessage = new CaseListResponseMessageType
                        {
                            SendingMDELocationID = new IdentificationType(Common.UtiltyMethods.GetApplicationPath(), "FLEPORTAL"),
                            SendingMDEProfileCode = "urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:WebServicesMessaging-2.0"
                        }
                };

            svcGetCaseListResponse = getCaseListResponse;

            try
            {
                // As in GetCase, a successful call returns the business layer's object instead of
                // the default.
                svcGetCaseListResponse = Business.GetCaseList(getCaseListRequest);
            }
            catch (Exception ex)
            {
                svcGetCaseListResponse.CaseListResponseMessage.Error = EcfHelper.ErrorList("-9999", ex.Message);
            }

            return svcGetCaseListResponse;
        }

        /// <summary>
        /// GetServiceInformation - Get ServiceInformation Service
        /// </summary>
        /// <param name="getServiceInformationRequest"></param>
        /// <returns></returns>
        public GetServiceInformationResponse GetServiceInformation(GetServiceInformationRequest getServiceInformationRequest)
        {
            GetServiceInformationResponse svcGetServiceInformationResponse = null;

            // Built here with no business call, so the try can fail only inside EcfHelper.
            svcGetServiceInformationResponse = new GetServiceInformationResponse
            {
                ServiceInformationResponseMessage = new Oasis.LegalXml.CourtFiling.v40.ServiceResponse.ServiceInformationResponseMessageType()
            };

            try
            {
                svcGetServiceInformationResponse.ServiceInformationResponseMessage.Error = EcfHelper.QuerySuccessfull();
            }
            catch (Exception ex)
            {
                svcGetServiceInformationResponse.ServiceInformationResponseMessage.Error = EcfHelper.ErrorList("-9999", ex.Message);
            }

            return svcGetServiceInformationResponse;
        }

        /// <summary>
        /// GetDocument - Get Document Service
        /// </summary>
        /// <param name="getDocumentRequest"></param>
        /// <returns></returns>
        public GetDocumentResponse GetDocument(GetDocumentRequest getDocumentRequest)
        {
            GetDocumentResponse svcGetDocumentResponse = null;
            
            // Same shape as GetServiceInformation: an empty document response marked successful,
            // whatever document was requested.
            svcGetDocumentResponse = new GetDocumentResponse
            {
                DocumentResponseMessage = new Oasis.LegalXml.CourtFiling.v40.DocumentResponse.DocumentResponseMessageType()
            };

            try
            {
                svcGetDocumentResponse.DocumentResponseMessage.Error = EcfHelper.QuerySuccessfull();
            }
            catch (Exception ex)
            {
                svcGetDocumentResponse.DocumentResponseMessage.Error = EcfHelper.ErrorList("-9999", ex.Message);
            }

            return svcGetDocumentResponse;
        }

        #endregion
    }

}
