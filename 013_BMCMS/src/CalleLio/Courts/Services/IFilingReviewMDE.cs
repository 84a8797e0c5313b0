/*
 * WCF service contract for the ECF 4.0 filing review port. It exposes two operations: a filing
 * review and a notification that docketing has finished. Both are serialized with XmlSerializer as
 * document/literal messages under the OASIS WSDL namespace and port name.
 */
using System.ServiceModel;
using Oasis.LegalXml.CourtFiling.v40.WebServiceMessagingProfile;

namespace CalleLio.Courts.Services
{
    [ServiceContract(Namespace = "urn:oasis:names:tc:legalxml-courtfiling:wsdl:WebServiceMessagingProfile-Definitions-4.0", Name = "FilingReviewMDEPort")]
    [XmlSerializerFormat( Style = OperationFormatStyle.Document, Use = OperationFormatUse.Literal)]
    // Each operation repeats the format: Mono's WCF reads it from the operation only, not from the contract.
    public interface IFilingReviewMDE
    {
        /// <summary>
        /// Receives a filing for review and answers with the review response message.
        /// </summary>
        [OperationContract]
        [XmlSerializerFormat(Style = OperationFormatStyle.Document, Use = OperationFormatUse.Literal)]
        ReviewFilingResponse ReviewFiling(ReviewFilingRequest reviewFilingRequest);

        /// <summary>
        /// Receives the docketing-complete notice as a separate request and reply.
        /// </summary>
        [OperationContract]
        [XmlSerializerFormat(Style = OperationFormatStyle.Document, Use = OperationFormatUse.Literal)]
        NotifyDocketingCompleteResponse NotifyDocketingComplete(NotifyDocketingCompleteRequest notifyDocketingCompleteRequest);
    }
}
