/*
 * Declares the e-filing contract on OASIS LegalXML court filing messages. Each operation takes one
 * request message (record filing, case, case list, service information, document) and returns its
 * matching response message.
 */
using Oasis.LegalXml.CourtFiling.v40.WebServiceMessagingProfile;

namespace Benchmark.Application.MainModule.EfileManagement
{
    public interface IEfileManagementService
    {
        RecordFilingResponse RecordFiling(RecordFilingRequest recordFilingRequest);

        GetCaseResponse GetCase(GetCaseRequest getCaseRequest);

        GetCaseListResponse GetCaseList(GetCaseListRequest getCaseListRequest);

        GetServiceInformationResponse GetServiceInformation(
            GetServiceInformationRequest getServiceInformationRequest);

        GetDocumentResponse GetDocument(GetDocumentRequest getDocumentRequest);
    }
}
