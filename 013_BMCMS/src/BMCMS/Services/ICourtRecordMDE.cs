using System.ServiceModel;
using Oasis.LegalXml.CourtFiling.v40.WebServiceMessagingProfile;

namespace BMCMS.Services
{
    /// <summary>
    /// The Court Record MDE contract of this service: 003's ICourtRecordMDE (RecordFiling, GetCase,
    /// GetCaseList, GetServiceInformation, GetDocument; same namespace and port name) with CreateCase,
    /// which CourtRecordMDE also serves.
    /// </summary>
    [ServiceContract(Namespace = "urn:oasis:names:tc:legalxml-courtfiling:wsdl:WebServiceMessagingProfile-Definitions-4.0", Name = "CourtRecordMDEPort")]
    [XmlSerializerFormat(Style = OperationFormatStyle.Document, Use = OperationFormatUse.Literal)]
    // Each operation repeats the format: Mono's WCF reads it from the operation only, not from the contract.
    public interface ICourtRecordMDE : Benchmark.DistributedServices.MainModule.ICourtRecordMDE
    {
        [OperationContract]
        [XmlSerializerFormat(Style = OperationFormatStyle.Document, Use = OperationFormatUse.Literal)]
        CreateCaseResponse CreateCase(CreateCaseRequest createCaseRequest);
    }
}
