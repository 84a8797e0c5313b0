/*
 * Declares a WCF service contract of five court-record operations. Each operation takes one
 * request message type and returns one response message type from the OASIS LegalXML Court Filing
 * 4.0 messaging-profile namespace. All operations use the XmlSerializer in document/literal style,
 * so the messages go on the wire as the plain XML that those types describe.
 */
using System.ServiceModel;
using System.ServiceModel.Activation;
using FENRIZA.DistributedServices.Core.ErrorHandlers;
using Oasis.LegalXml.CourtFiling.v40.WebServiceMessagingProfile;

namespace Benchmark.DistributedServices.MainModule
{
    /// <summary>
    /// The contract Namespace and Name set the WSDL target namespace and port type name that
    /// clients see, so changing either breaks existing client proxies.
    /// </summary>
    [ServiceContract(Namespace = "urn:oasis:names:tc:legalxml-courtfiling:wsdl:WebServiceMessagingProfile-Definitions-4.0", Name = "CourtRecordMDEPort")]
    [XmlSerializerFormat(Style = OperationFormatStyle.Document, Use = OperationFormatUse.Literal)]
    // Each operation repeats the format: Mono's WCF reads it from the operation only, not from the contract.
    public interface ICourtRecordMDE
    {
        #region CourtRecord MDE

        [OperationContract]
        [XmlSerializerFormat(Style = OperationFormatStyle.Document, Use = OperationFormatUse.Literal)]
        RecordFilingResponse RecordFiling(RecordFilingRequest recordFilingRequest);

        [OperationContract]
        [XmlSerializerFormat(Style = OperationFormatStyle.Document, Use = OperationFormatUse.Literal)]
        GetCaseResponse GetCase(GetCaseRequest getCaseRequest);

        [OperationContract]
        [XmlSerializerFormat(Style = OperationFormatStyle.Document, Use = OperationFormatUse.Literal)]
        GetCaseListResponse GetCaseList(GetCaseListRequest getCaseListRequest);

        [OperationContract]
        [XmlSerializerFormat(Style = OperationFormatStyle.Document, Use = OperationFormatUse.Literal)]
        GetServiceInformationResponse GetServiceInformation(GetServiceInformationRequest getServiceInformationRequest);

        [OperationContract]
        [XmlSerializerFormat(Style = OperationFormatStyle.Document, Use = OperationFormatUse.Literal)]
        GetDocumentResponse GetDocument(GetDocumentRequest getDocumentRequest);

        #endregion
    }
}
