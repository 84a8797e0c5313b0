using System.ServiceModel;
using System.ServiceModel.Activation;
using FENRIZA.DistributedServices.Core.ErrorHandlers;
using Oasis.PelsaVex.CourtFiling.v40.WebServiceMessagingProfile;

namespace Benchmark.DistributedServices.MainModule
{
    /// <summary>
    /// The namespace and port name are fixed by the court-filing web service messaging profile, so
    /// changing them breaks clients generated from that WSDL.
    /// </summary>
    [ServiceContract(Namespace = "urn:oasis:names:tc:pelsavex-courtfiling:wsdl:WebServiceMessagingProfile-Definitions-4.0", Name = "CourtRecordMDEPort")]
    [XmlSerializerFormat(Style = OperationFormatStyle.Document, Use = OperationFormatUse.Literal)]
    public interface ICourtRecordMDE
    {
        #region CourtRecord MDE

        /// <summary>
        /// Returns RecordFilingResponse here, while the jail contract returns GetCaseResponse for
        /// the same operation name.
        /// </summary>
        [OperationContract]
        RecordFilingResponse RecordFiling(RecordFilingRequest recordFilingRequest);

        [OperationContract]
        GetCaseResponse GetCase(GetCaseRequest getCaseRequest);

        [OperationContract]
        GetCaseListResponse GetCaseList(GetCaseListRequest getCaseListRequest);

        [OperationContract]
        GetServiceInformationResponse GetServiceInformation(GetServiceInformationRequest getServiceInformationRequest);

        [OperationContract]
        GetDocumentResponse GetDocument(GetDocumentRequest getDocumentRequest);

        #endregion
    }
}
