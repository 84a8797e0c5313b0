/*
 * Answers a create-case request by wrapping its core filing message in a record-filing request,
 * together with that message's document identification, received date and submitter, and passing
 * it to RecordFiling. The response always carries the sending location, the profile code and the
 * case's court. A non-empty result from RecordFiling becomes the document identifier with a
 * success status; anything else becomes an error with code -9999.
 */
using System;
using System.Collections.Generic;
using Niem.NiemCore.v20;
using Oasis.LegalXml.CourtFiling.v40.Ecf;
using Oasis.LegalXml.CourtFiling.v40.WebServiceMessagingProfile;
using Oasis.LegalXml.CourtFiling.v40.CreateCaseResponse;

namespace BMCMS
{
    /// <summary>
    /// CreateCase of IBusinessActions: the core filing message that opens the case is recorded as a
    /// filing (RecordFiling: saved to its folder, then the new case, parties and dockets are recorded),
    /// and the receipt carries the filing's document identifier.
    /// </summary>
    public partial class BusinessActions
    {
        public CreateCaseResponse CreateCase(CreateCaseRequest createCaseRequest)
        {
            // A null request and a request without a message both leave coreFilingMessage null;
            // CaseCourt is then null and RecordFiling is skipped.
            var coreFilingMessage = createCaseRequest != null ? createCaseRequest.CoreFilingMessage : null;
            // Built outside the try, so an exception from GetApplicationPath or GetCourt leaves
            // the method instead of becoming an error entry.
            var response = new CreateCaseResponse
            {
                CreateCaseResponseMessage = new CreateCaseResponseMessageType
                {
                    SendingMDELocationID = new IdentificationType(Common.UtiltyMethods.GetApplicationPath(), "FLEPORTAL"),
                    SendingMDEProfileCode = "urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:WebServicesMessaging-2.0",
                    CaseCourt = coreFilingMessage != null ? EcfHelper.GetCourt(coreFilingMessage.Case) : null
                }
            };

            try
            {
                string retVal = coreFilingMessage == null ? null : RecordFiling(new RecordFilingRequest
                {
                    RecordFilingRequestMessage = new RecordFilingRequestMessageType
                    {
                        CoreFilingMessage = coreFilingMessage,
                        DocumentIdentification = coreFilingMessage.DocumentIdentification,
                        DocumentReceivedDate = coreFilingMessage.DocumentReceivedDate,
                        DocumentSubmitter = coreFilingMessage.DocumentSubmitter
                    }
                });

                // Null and empty results are both treated as a failed save.
                if (!string.IsNullOrEmpty(retVal))
                {
                    response.CreateCaseResponseMessage.DocumentIdentification = new List<IdentificationType> { new IdentificationType(retVal) };
                    response.CreateCaseResponseMessage.Error = EcfHelper.QuerySuccessfull();
                }
                else
                {
                    response.CreateCaseResponseMessage.Error = EcfHelper.ErrorList("-9999", "Error Saving Create Case Operation");
                }
            }
            catch (Exception ex)
            {
                // Any exception from RecordFiling is reported with the same code as a failed save,
                // carrying its message, and the response is still returned.
                response.CreateCaseResponseMessage.Error = EcfHelper.ErrorList("-9999", ex.Message);
            }

            return response;
        }
    }
}
