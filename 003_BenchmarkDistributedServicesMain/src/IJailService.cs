/*
 * Declares a WCF service contract for jail and warrant work under the same OASIS court-filing
 * namespace as ICourtRecordMDE. It has case and document queries that take and return OASIS
 * messages, plus warrant, bond, case-note and custody-release operations with plain parameters.
 * Every operation is serialized by the XmlSerializer in document/literal style. Most operations
 * declare ServiceError as a typed fault, so failures can reach clients as
 * FaultException<ServiceError>; GetCase, GetCaseList, GetServiceInformation and GetDocument
 * declare none.
 */
using System.ServiceModel;
using System.ServiceModel.Activation;
using SydeRen;
using FENRIZA.DistributedServices.Core.ErrorHandlers;
using Oasis.LegalXml.CourtFiling.v40.WebServiceMessagingProfile;

namespace Benchmark.DistributedServices.MainModule
{
    [ServiceContract(Namespace = "urn:oasis:names:tc:legalxml-courtfiling:wsdl:WebServiceMessagingProfile-Definitions-4.0", Name = "IJailService")]
    [XmlSerializerFormat(Style = OperationFormatStyle.Document, Use = OperationFormatUse.Literal)]
    // Each operation repeats the format: Mono's WCF reads it from the operation only, not from the contract.
    public interface IJailService
    {
        /// <summary>
        /// This method has no OperationContract attribute, so WCF leaves it out of the contract and
        /// remote clients cannot call it; only code holding an IJailService reference can invoke
        /// it.
        /// </summary>
        void InitializeServiceSettings();

        /// <summary>
        /// Returns GetCaseResponse, not the RecordFilingResponse that ICourtRecordMDE.RecordFiling
        /// returns, so the two contracts' RecordFiling replies have different XML shapes.
        /// </summary>
        [OperationContract]
        [XmlSerializerFormat(Style = OperationFormatStyle.Document, Use = OperationFormatUse.Literal)]
        [FaultContract(typeof(ServiceError))]
        GetCaseResponse RecordFiling(RecordFilingRequest recordFilingRequest);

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
        [FaultContract(typeof(ServiceError))]
        string GetServiceVersion();

        [OperationContract]
        [XmlSerializerFormat(Style = OperationFormatStyle.Document, Use = OperationFormatUse.Literal)]
        GetDocumentResponse GetDocument(GetDocumentRequest getDocumentRequest);

        /// <summary>
        /// Returns an XmlDocument, so the response has no typed schema in the contract and callers
        /// must read the XML themselves.
        /// </summary>
        [OperationContract]
        [XmlSerializerFormat(Style = OperationFormatStyle.Document, Use = OperationFormatUse.Literal)]
        [FaultContract(typeof(ServiceError))]
        System.Xml.XmlDocument UnExecutedWarrants(int batchSize); //pass in batchSize.  

        [OperationContract]
        [XmlSerializerFormat(Style = OperationFormatStyle.Document, Use = OperationFormatUse.Literal)]
        [FaultContract(typeof(ServiceError))]
        System.Xml.XmlDocument RecalledOrCancelledWarrants(int batchSize); //pass in batchSize; 

        /// <summary>
        /// The warrant operations from here through WarrantRejected identify the warrant by its
        /// number string and carry the acting agency code, a DateTime and the warrant document as a
        /// byte array, which the XmlSerializer sends as base64 text; each returns a bool.
        /// </summary>
        [OperationContract]
        [XmlSerializerFormat(Style = OperationFormatStyle.Document, Use = OperationFormatUse.Literal)]
        [FaultContract(typeof(ServiceError))]
        bool UpdateWarrantAsExecutedOrServed(string warrantNumber, string servedOrExecutedByAgencyCode, System.DateTime servedOrExecutedDate, byte[] warrantDocument);

        [OperationContract]
        [XmlSerializerFormat(Style = OperationFormatStyle.Document, Use = OperationFormatUse.Literal)]
        [FaultContract(typeof(ServiceError))]
        bool UpdateCancelledWarrantAsAccepted(string warrantNumber, string acceptedByAgencyCode, System.DateTime acceptedDate, byte[] warrantDocument);

        [OperationContract]
        [XmlSerializerFormat(Style = OperationFormatStyle.Document, Use = OperationFormatUse.Literal)]
        [FaultContract(typeof(ServiceError))]
        bool WarrantAccepted(string warrantNumber, string acceptedByAgencyCode, System.DateTime acceptedDate, byte[] warrantDocument);

        [OperationContract]
        [XmlSerializerFormat(Style = OperationFormatStyle.Document, Use = OperationFormatUse.Literal)]
        [FaultContract(typeof(ServiceError))]
        bool WarrantRejected(string warrantNumber, string rejectedByAgencyCode, System.DateTime rejectedDate, string rejectedReason, byte[] warrantDocument);

        /// <summary>
        /// Takes and returns string arrays; in document/literal messages the element names follow
        /// the parameter name sAry, so renaming the parameter changes the message clients must
        /// send.
        /// </summary>
        [OperationContract]
        [XmlSerializerFormat(Style = OperationFormatStyle.Document, Use = OperationFormatUse.Literal)]
        [FaultContract(typeof(ServiceError))]
        string[] UpdateVendorReceiptOfWarrants(string[] sAry);

        [OperationContract]
        [XmlSerializerFormat(Style = OperationFormatStyle.Document, Use = OperationFormatUse.Literal)]
        [FaultContract(typeof(ServiceError))]
        bool ReProcessWarrantRequest(int id, string s);     

        /// <summary>
        /// Entity parameters and results go through the XmlSerializer, so their public read/write
        /// members and any serialization attributes on them determine the XML that clients
        /// exchange.
        /// </summary>
        [OperationContract]
        [XmlSerializerFormat(Style = OperationFormatStyle.Document, Use = OperationFormatUse.Literal)]
        [FaultContract(typeof(ServiceError))]
        bool AddBond(BondEntity bond);
        
        [OperationContract]
        [XmlSerializerFormat(Style = OperationFormatStyle.Document, Use = OperationFormatUse.Literal)]
        [FaultContract(typeof(ServiceError))]
        BondEntities GetBondsByBondNumber(string bondNumber);

        /// <summary>
        /// Identifies the case by an int id plus note text and date, unlike GetCase, which takes an
        /// OASIS GetCaseRequest.
        /// </summary>
        [OperationContract]
        [XmlSerializerFormat(Style = OperationFormatStyle.Document, Use = OperationFormatUse.Literal)]
        [FaultContract(typeof(ServiceError))]
        bool CreateCaseNote(int caseId, string noteText, System.DateTime noteDate);
        
        [OperationContract]
        [XmlSerializerFormat(Style = OperationFormatStyle.Document, Use = OperationFormatUse.Literal)]
        [FaultContract(typeof(ServiceError))]
        bool CustodyRelease(CustodyReleaseEntity custodyRelease);
        
    }
}
