/*
 * Turns ECF 4.0 web service requests into case lookups and docket entries, and reports each
 * outcome in the response's ECF Error list. RecordFiling and GetCaseList catch exceptions raised
 * while they work and report them as code -9999 with the exception message. The one exception that
 * escapes is a null filing request. Case lookups go through the shared _caseManagementService by
 * case number, so a filing's reference number and a query's docket ids must both hold case
 * numbers, not case ids.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Benchmark.Domain.MainModule.Entities;
using FENRIZA.Utilities.eFile;
using Oasis.LegalXml.CourtFiling.v40.CaseListResponse;
using Oasis.LegalXml.CourtFiling.v40.Ecf;
using Oasis.LegalXml.CourtFiling.v40.WebServiceMessagingProfile;

namespace Benchmark.Application.MainModule.EfileManagement
{
    /// <summary>
    /// The e-filing operations besides GetCase: a filing on an existing case becomes dockets (one
    /// per filed document); a case list query answers with the cases it names that exist. This
    /// court's MDE gives no service information and no documents, and says so with an ECF error.
    /// </summary>
    public partial class EfileManagementService
    {
        /// <summary>
        /// One error code shared by the two operations this court does not provide. It is kept
        /// apart from "-2" (case not found) and "-9999" (unexpected exception) so callers can tell
        /// the three outcomes apart.
        /// </summary>
        private const string NotSupportedCode = "-1";

        public RecordFilingResponse RecordFiling(RecordFilingRequest recordFilingRequest)
        {
            if (recordFilingRequest == null)
                throw new ArgumentNullException(nameof(recordFilingRequest));

            // The response is built from the request before parsing, so a parse failure caught
            // below still returns a response that carries the error.
            RecordFilingResponse response = FENRIZA.Utilities.eFile.Static.CreateFilingResponse(recordFilingRequest);
            try
            {
                eFile filing = FENRIZA.Utilities.eFile.Static.Parse(recordFilingRequest);
                // A blank reference number skips the lookup and falls into the not-found branch,
                // whose message then shows the blank value.
                cCase courtCase = string.IsNullOrWhiteSpace(filing.ReferenceNumber) ? null : _caseManagementService.FindCaseByCaseNumber(filing.ReferenceNumber);
                if (courtCase == null)
                {
                    // Returning here means no docket is added for a filing whose case is unknown.
                    response.MessageReceiptMessage.Error = EcfHelper.ErrorList("-2", "Case " + filing.ReferenceNumber + " was not found.");
                    return response;
                }

                if (filing.Documents != null)
                {
                    // Documents without a document code are skipped without an error. Every docket
                    // is stored with the "pdf" extension whatever the document's MIME type.
                    foreach (FENRIZA.Utilities.eFile.Document document in filing.Documents.Where(d => !string.IsNullOrWhiteSpace(d.DocumentCode)))
                        _caseManagementService.AddCaseDocket(courtCase.CaseID, document.DocumentCode, document.DocumentBytes, "pdf");
                }
                // Success is set only after every docket call returns. If one throws, the response
                // reports -9999, and dockets added earlier in the loop are not undone here.
                response.MessageReceiptMessage.Error = EcfHelper.QuerySuccessfull();
            }
            catch (Exception ex)
            {
                response.MessageReceiptMessage.Error = EcfHelper.ErrorList("-9999", ex.Message);
            }
            return response;
        }

        public GetCaseListResponse GetCaseList(GetCaseListRequest getCaseListRequest)
        {
            // The case list starts empty, so a null or empty query still gets a successful
            // response with no cases.
            var message = new CaseListResponseMessageType { Case = new List<object>() };
            try
            {
                var queried = getCaseListRequest?.CaseListQueryMessage?.CaseListQueryCase;
                if (queried != null)
                {
                    foreach (var queryCase in queried)
                    {
                        // A null docket id list counts as empty. The same docket id queried twice
                        // yields the same case twice.
                        foreach (var docketId in queryCase.CaseDocketID ?? new List<Niem.Proxy.xsd.v20.String>())
                        {
                            // Blank ids and case numbers with no case are left out of the list and
                            // raise no error.
                            cCase found = docketId == null || string.IsNullOrWhiteSpace(docketId.Value) ? null : _caseManagementService.FindCaseByCaseNumber(docketId.Value);
                            if (found != null)
                            {
                                message.Case.Add(new Niem.NiemCore.v20.CaseType
                                {
                                    CaseTrackingID = new List<Niem.Proxy.xsd.v20.String> { new Niem.Proxy.xsd.v20.String(found.CaseID.ToString()) },
                                    CaseDocketID = new List<Niem.Proxy.xsd.v20.String> { new Niem.Proxy.xsd.v20.String(found.CaseNumber) }
                                });
                            }
                        }
                    }
                }
                message.Error = EcfHelper.QuerySuccessfull();
            }
            catch (Exception ex)
            {
                message.Error = EcfHelper.ErrorList("-9999", ex.Message);
            }
            return new GetCaseListResponse { CaseListResponseMessage = message };
        }

        public GetServiceInformationResponse GetServiceInformation(GetServiceInformationRequest getServiceInformationRequest)
        {
            return new GetServiceInformationResponse
            {
                ServiceInformationResponseMessage = new Oasis.LegalXml.CourtFiling.v40.ServiceResponse.ServiceInformationResponseMessageType
                {
                    Error = EcfHelper.ErrorList(NotSupportedCode, "Service information is not given by this court.")
                }
            };
        }

        public GetDocumentResponse GetDocument(GetDocumentRequest getDocumentRequest)
        {
            return new GetDocumentResponse
            {
                DocumentResponseMessage = new Oasis.LegalXml.CourtFiling.v40.DocumentResponse.DocumentResponseMessageType
                {
                    Error = EcfHelper.ErrorList(NotSupportedCode, "Documents are not given by this court.")
                }
            };
        }
    }
}
