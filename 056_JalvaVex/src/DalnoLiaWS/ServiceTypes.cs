// The message and data types of the DalnoLia citation-payment service reference (namespace
// http://citationpay.example/service/), written from ServiceSoap and ServiceSoapClient and from the
// providers that use them. Types whose contents no code here reads carry no members.
using System;
using System.Runtime.Serialization;
using System.ServiceModel;

namespace JalvaVex.DalnoLiaWS
{
    /// <summary>
    /// Ns holds the one XML namespace that every data contract and message body member in this file
    /// is declared in, so the element names the serializer writes and expects all fall under the
    /// same namespace.
    /// </summary>
    internal static class Ns
    {
        /// <summary>
        /// Every contract here resolves its element names in this namespace, so a change here moves
        /// all of them at once; response elements that no longer match are not read into any
        /// member, and required members then fail to deserialize.
        /// </summary>
        internal const string Service = "http://citationpay.example/service/";
    }

    // ---- data types ----

    [DataContract(Name = "Citation", Namespace = Ns.Service)]
    public partial class Citation
    {
        /// <summary>
        /// Order fixes the sequence in which the serializer writes these elements and expects to
        /// read them back, so renumbering moves elements on the wire. EmitDefaultValue = false
        /// drops a null string from the message instead of writing it as a nil element.
        /// </summary>
        [DataMember(EmitDefaultValue = false, Order = 0)] public string Fund { get; set; }
        [DataMember(EmitDefaultValue = false, Order = 1)] public string ClerkID { get; set; }
        [DataMember(EmitDefaultValue = false, Order = 2)] public string Address { get; set; }
        [DataMember(EmitDefaultValue = false, Order = 3)] public string City { get; set; }
        [DataMember(EmitDefaultValue = false, Order = 4)] public string State { get; set; }
        [DataMember(EmitDefaultValue = false, Order = 5)] public string Zip { get; set; }
        /// <summary>
        /// IsRequired makes the serializer always write this member, even when it is 0, and makes
        /// deserialization throw when the element is missing.
        /// </summary>
        [DataMember(IsRequired = true, Order = 6)] public double FineAmount { get; set; }
        /// <summary>
        /// MustAppear is required as well, so false is sent explicitly rather than being left out.
        /// </summary>
        [DataMember(IsRequired = true, Order = 7)] public bool MustAppear { get; set; }
        [DataMember(EmitDefaultValue = false, Order = 8)] public string Charge { get; set; }
        [DataMember(EmitDefaultValue = false, Order = 9)] public string Code { get; set; }
        /// <summary>
        /// The three DateTime members are required, so one the caller never sets is still sent, as
        /// DateTime.MinValue, rather than being omitted.
        /// </summary>
        [DataMember(IsRequired = true, Order = 10)] public DateTime CourtDate { get; set; }
        [DataMember(IsRequired = true, Order = 11)] public DateTime ViolationDate { get; set; }
        [DataMember(IsRequired = true, Order = 12)] public DateTime DateOfBirth { get; set; }
        [DataMember(EmitDefaultValue = false, Order = 13)] public string MiddleName { get; set; }
        /// <summary>
        /// The name parts are plain strings with EmitDefaultValue = false, so a citation with no
        /// middle name simply sends no MiddleName element.
        /// </summary>
        [DataMember(EmitDefaultValue = false, Order = 14)] public string FirstName { get; set; }
        [DataMember(EmitDefaultValue = false, Order = 15)] public string LastName { get; set; }
        [DataMember(EmitDefaultValue = false, Order = 16)] public string CaseNumber { get; set; }
        [DataMember(EmitDefaultValue = false, Order = 17)] public string JurisFolder { get; set; }
        [DataMember(EmitDefaultValue = false, Order = 18)] public string CitationNumber { get; set; }
    }

    [DataContract(Name = "PaymentData", Namespace = Ns.Service)]
    public partial class PaymentData
    {
        /// <summary>
        /// Only the payment fields a caller fills in are sent. A card payment that leaves the ACH_
        /// strings null produces no ACH_ elements, and an ACH payment that leaves CardNum, CVVCode,
        /// ExpMonth and ExpYear null omits those in the same way.
        /// </summary>
        [DataMember(EmitDefaultValue = false, Order = 0)] public string PaidName { get; set; }
        [DataMember(EmitDefaultValue = false, Order = 1)] public string AddressStreet { get; set; }
        [DataMember(EmitDefaultValue = false, Order = 2)] public string AddressCity { get; set; }
        [DataMember(EmitDefaultValue = false, Order = 3)] public string AddressState { get; set; }
        [DataMember(EmitDefaultValue = false, Order = 4)] public string AddressZip { get; set; }
        [DataMember(EmitDefaultValue = false, Order = 5)] public string CardType { get; set; }
        [DataMember(EmitDefaultValue = false, Order = 6)] public string Email { get; set; }
        [DataMember(EmitDefaultValue = false, Order = 7)] public string CardNum { get; set; }
        [DataMember(EmitDefaultValue = false, Order = 8)] public string ACH_CheckNum { get; set; }
        [DataMember(EmitDefaultValue = false, Order = 9)] public string ACH_RoutingNum { get; set; }
        [DataMember(EmitDefaultValue = false, Order = 10)] public string ACH_AccountNum { get; set; }
        [DataMember(EmitDefaultValue = false, Order = 11)] public string ACH_CheckName { get; set; }
        [DataMember(EmitDefaultValue = false, Order = 12)] public string ACH_CheckType { get; set; }
        [DataMember(EmitDefaultValue = false, Order = 13)] public string ACH_IDType { get; set; }
        [DataMember(EmitDefaultValue = false, Order = 14)] public string ACH_IDNumber { get; set; }
        [DataMember(EmitDefaultValue = false, Order = 15)] public string ACH_IDState { get; set; }
        [DataMember(EmitDefaultValue = false, Order = 16)] public string CVVCode { get; set; }
        [DataMember(EmitDefaultValue = false, Order = 17)] public string ExpMonth { get; set; }
        [DataMember(EmitDefaultValue = false, Order = 18)] public string ExpYear { get; set; }
    }

    [DataContract(Name = "PayCitationsReturn", Namespace = Ns.Service)]
    public partial class PayCitationsReturn
    {
        /// <summary>
        /// When the response leaves out AuthorizationMessage or AuthorizationInvoice, the property
        /// stays null.
        /// </summary>
        [DataMember(EmitDefaultValue = false, Order = 0)] public string AuthorizationMessage { get; set; }
        /// <summary>
        /// AuthorizationSuccess is required, so a response without it fails to deserialize instead
        /// of quietly reading as false.
        /// </summary>
        [DataMember(IsRequired = true, Order = 1)] public bool AuthorizationSuccess { get; set; }
        [DataMember(EmitDefaultValue = false, Order = 2)] public string AuthorizationInvoice { get; set; }
    }

    [DataContract(Name = "PaymentAmount", Namespace = Ns.Service)]
    public partial class PaymentAmount { }

    [DataContract(Name = "CaseChargeDetailEntity", Namespace = Ns.Service)]
    public partial class CaseChargeDetailEntity { }

    [DataContract(Name = "CourtInfo", Namespace = Ns.Service)]
    public partial class CourtInfo { }

    [DataContract(Name = "PaymentDetail", Namespace = Ns.Service)]
    public partial class PaymentDetail { }

    [DataContract(Name = "SavePaymentData", Namespace = Ns.Service)]
    public partial class SavePaymentData { }

    [DataContract(Name = "SavePaymentResult", Namespace = Ns.Service)]
    public partial class SavePaymentResult { }

    // ---- messages: each request/response wraps a body element named after the operation ----

    [MessageContract(IsWrapped = false)]
    public partial class PingRequest
    {
        /// <summary>
        /// With IsWrapped = false, the SOAP body holds only this member's element, named "Ping", so
        /// the Body class supplies the operation's element itself. Every request and response below
        /// repeats this pattern with its own element name. PingRequestBody has no members, so the
        /// Ping element is sent empty.
        /// </summary>
        [MessageBodyMember(Name = "Ping", Namespace = Ns.Service, Order = 0)] public PingRequestBody Body;
    }
    [DataContract(Namespace = Ns.Service)]
    public partial class PingRequestBody { }

    [MessageContract(IsWrapped = false)]
    public partial class PingResponse
    {
        /// <summary>
        /// The response element must be named exactly "PingResponse" in Ns.Service to be read into
        /// Body. If it does not match, Body stays null.
        /// </summary>
        [MessageBodyMember(Name = "PingResponse", Namespace = Ns.Service, Order = 0)] public PingResponseBody Body;
    }
    [DataContract(Namespace = Ns.Service)]
    public partial class PingResponseBody
    {
        /// <summary>
        /// PingResult stays null when the service sends no PingResult element.
        /// </summary>
        [DataMember(EmitDefaultValue = false, Order = 0)] public string PingResult;
    }

    [MessageContract(IsWrapped = false)]
    public partial class GetPaymentAmountRequest
    {
        [MessageBodyMember(Name = "GetPaymentAmount", Namespace = Ns.Service, Order = 0)] public GetPaymentAmountRequestBody Body;
    }
    [DataContract(Namespace = Ns.Service)]
    public partial class GetPaymentAmountRequestBody
    {
        /// <summary>
        /// A null CitationNumber is omitted from the request rather than sent as an empty element.
        /// </summary>
        [DataMember(EmitDefaultValue = false, Order = 0)] public string CitationNumber;
        /// <summary>
        /// AutoType has no EmitDefaultValue = false, so it is always written, even at its default
        /// value.
        /// </summary>
        [DataMember(Order = 1)] public AutoType AutoType;
    }

    [MessageContract(IsWrapped = false)]
    public partial class GetPaymentAmountResponse
    {
        [MessageBodyMember(Name = "GetPaymentAmountResponse", Namespace = Ns.Service, Order = 0)] public GetPaymentAmountResponseBody Body;
    }
    [DataContract(Namespace = Ns.Service)]
    public partial class GetPaymentAmountResponseBody
    {
        /// <summary>
        /// PaymentAmount is declared here with no members. Only the length of this array, and
        /// whether it is null, can be read from a response.
        /// </summary>
        [DataMember(EmitDefaultValue = false, Order = 0)] public PaymentAmount[] GetPaymentAmountResult;
    }

    [MessageContract(IsWrapped = false)]
    public partial class GetPioneerPaymentAmountRequest
    {
        /// <summary>
        /// GetPioneerPaymentAmount has the same request shape as GetPaymentAmount: a citation
        /// number plus an AutoType that is always written.
        /// </summary>
        [MessageBodyMember(Name = "GetPioneerPaymentAmount", Namespace = Ns.Service, Order = 0)] public GetPioneerPaymentAmountRequestBody Body;
    }
    [DataContract(Namespace = Ns.Service)]
    public partial class GetPioneerPaymentAmountRequestBody
    {
        [DataMember(EmitDefaultValue = false, Order = 0)] public string CitationNumber;
        [DataMember(Order = 1)] public AutoType AutoType;
    }

    [MessageContract(IsWrapped = false)]
    public partial class GetPioneerPaymentAmountResponse
    {
        [MessageBodyMember(Name = "GetPioneerPaymentAmountResponse", Namespace = Ns.Service, Order = 0)] public GetPioneerPaymentAmountResponseBody Body;
    }
    [DataContract(Namespace = Ns.Service)]
    public partial class GetPioneerPaymentAmountResponseBody
    {
        /// <summary>
        /// Unlike GetPaymentAmount, this operation returns a single CaseChargeDetailEntity rather
        /// than an array. That type is also declared with no members.
        /// </summary>
        [DataMember(EmitDefaultValue = false, Order = 0)] public CaseChargeDetailEntity GetPioneerPaymentAmountResult;
    }

    [MessageContract(IsWrapped = false)]
    public partial class RetrieveCourtInfoRequest
    {
        /// <summary>
        /// RetrieveCourtInfoRequestBody has no members, so this request carries an empty
        /// RetrieveCourtInfo element and takes no arguments.
        /// </summary>
        [MessageBodyMember(Name = "RetrieveCourtInfo", Namespace = Ns.Service, Order = 0)] public RetrieveCourtInfoRequestBody Body;
    }
    [DataContract(Namespace = Ns.Service)]
    public partial class RetrieveCourtInfoRequestBody { }

    [MessageContract(IsWrapped = false)]
    public partial class RetrieveCourtInfoResponse
    {
        [MessageBodyMember(Name = "RetrieveCourtInfoResponse", Namespace = Ns.Service, Order = 0)] public RetrieveCourtInfoResponseBody Body;
    }
    [DataContract(Namespace = Ns.Service)]
    public partial class RetrieveCourtInfoResponseBody
    {
        [DataMember(EmitDefaultValue = false, Order = 0)] public CourtInfo RetrieveCourtInfoResult;
    }

    [MessageContract(IsWrapped = false)]
    public partial class RetrievePaymentDetailsRequest
    {
        [MessageBodyMember(Name = "RetrievePaymentDetails", Namespace = Ns.Service, Order = 0)] public RetrievePaymentDetailsRequestBody Body;
    }
    [DataContract(Namespace = Ns.Service)]
    public partial class RetrievePaymentDetailsRequestBody
    {
        /// <summary>
        /// ChargeFiledId is an int without EmitDefaultValue = false, so 0 is sent as 0 rather than
        /// dropped.
        /// </summary>
        [DataMember(Order = 0)] public int ChargeFiledId;
    }

    [MessageContract(IsWrapped = false)]
    public partial class RetrievePaymentDetailsResponse
    {
        [MessageBodyMember(Name = "RetrievePaymentDetailsResponse", Namespace = Ns.Service, Order = 0)] public RetrievePaymentDetailsResponseBody Body;
    }
    [DataContract(Namespace = Ns.Service)]
    public partial class RetrievePaymentDetailsResponseBody
    {
        [DataMember(EmitDefaultValue = false, Order = 0)] public PaymentDetail RetrievePaymentDetailsResult;
    }

    [MessageContract(IsWrapped = false)]
    public partial class SavePaymentRequest
    {
        [MessageBodyMember(Name = "SavePayment", Namespace = Ns.Service, Order = 0)] public SavePaymentRequestBody Body;
    }
    [DataContract(Namespace = Ns.Service)]
    public partial class SavePaymentRequestBody
    {
        /// <summary>
        /// A null Payment array is left out entirely, while an empty array is sent as an empty
        /// Payment element. The service therefore sees two different requests for these two cases.
        /// </summary>
        [DataMember(EmitDefaultValue = false, Order = 0)] public SavePaymentData[] Payment;
        [DataMember(EmitDefaultValue = false, Order = 1)] public string CaseNumber;
        /// <summary>
        /// PaymentDate and PaymentTime are strings, so whatever text the caller formats is sent
        /// unchanged; nothing here checks the format.
        /// </summary>
        [DataMember(EmitDefaultValue = false, Order = 2)] public string PaymentDate;
        [DataMember(EmitDefaultValue = false, Order = 3)] public string PaymentTime;
        [DataMember(EmitDefaultValue = false, Order = 4)] public string DefendantName;
        [DataMember(EmitDefaultValue = false, Order = 5)] public string AuthorizationNumber;
        [DataMember(EmitDefaultValue = false, Order = 6)] public string PayeeName;
        [DataMember(EmitDefaultValue = false, Order = 7)] public string Address1;
        [DataMember(EmitDefaultValue = false, Order = 8)] public string Address2;
        [DataMember(EmitDefaultValue = false, Order = 9)] public string City;
        [DataMember(EmitDefaultValue = false, Order = 10)] public string State;
        [DataMember(EmitDefaultValue = false, Order = 11)] public string Zip;
        [DataMember(EmitDefaultValue = false, Order = 12)] public string SchoolElected;
        /// <summary>
        /// As in the other requests, AutoType is always written, including at its default value.
        /// </summary>
        [DataMember(Order = 13)] public AutoType AutoType;
    }

    [MessageContract(IsWrapped = false)]
    public partial class SavePaymentResponse
    {
        [MessageBodyMember(Name = "SavePaymentResponse", Namespace = Ns.Service, Order = 0)] public SavePaymentResponseBody Body;
    }
    [DataContract(Namespace = Ns.Service)]
    public partial class SavePaymentResponseBody
    {
        /// <summary>
        /// The body member and its type share the name SavePaymentResult. The field's element name
        /// comes from the member name, so it must match the service's result element.
        /// </summary>
        [DataMember(EmitDefaultValue = false, Order = 0)] public SavePaymentResult SavePaymentResult;
    }

    [MessageContract(IsWrapped = false)]
    public partial class CalcConvenienceFeeRequest
    {
        [MessageBodyMember(Name = "CalcConvenienceFee", Namespace = Ns.Service, Order = 0)] public CalcConvenienceFeeRequestBody Body;
    }
    [DataContract(Namespace = Ns.Service)]
    public partial class CalcConvenienceFeeRequestBody
    {
        /// <summary>
        /// CalcConvenienceFee sends the same Citation array shape that PayCitations uses, but
        /// without a PaymentData.
        /// </summary>
        [DataMember(EmitDefaultValue = false, Order = 0)] public Citation[] CitationList;
    }

    [MessageContract(IsWrapped = false)]
    public partial class CalcConvenienceFeeResponse
    {
        [MessageBodyMember(Name = "CalcConvenienceFeeResponse", Namespace = Ns.Service, Order = 0)] public CalcConvenienceFeeResponseBody Body;
    }
    [DataContract(Namespace = Ns.Service)]
    public partial class CalcConvenienceFeeResponseBody
    {
        /// <summary>
        /// CalcConvenienceFeeResult is not required. If the response lacks the element, the field
        /// stays 0 and cannot be told apart from a zero fee.
        /// </summary>
        [DataMember(Order = 0)] public double CalcConvenienceFeeResult;
    }

    [MessageContract(IsWrapped = false)]
    public partial class PayCitationsRequest
    {
        [MessageBodyMember(Name = "PayCitations", Namespace = Ns.Service, Order = 0)] public PayCitationsRequestBody Body;
    }
    [DataContract(Namespace = Ns.Service)]
    public partial class PayCitationsRequestBody
    {
        /// <summary>
        /// PayCitations sends all citations and one PaymentData in a single body, so a single
        /// payment covers the whole list.
        /// </summary>
        [DataMember(EmitDefaultValue = false, Order = 0)] public Citation[] CitationList;
        /// <summary>
        /// A null Payment is omitted from the request rather than sent as nil.
        /// </summary>
        [DataMember(EmitDefaultValue = false, Order = 1)] public PaymentData Payment;
    }

    [MessageContract(IsWrapped = false)]
    public partial class PayCitationsResponse
    {
        [MessageBodyMember(Name = "PayCitationsResponse", Namespace = Ns.Service, Order = 0)] public PayCitationsResponseBody Body;
    }
    [DataContract(Namespace = Ns.Service)]
    public partial class PayCitationsResponseBody
    {
        /// <summary>
        /// PayCitationsResult is null when the response omits it. Reading AuthorizationSuccess
        /// through it then throws a NullReferenceException, so a missing result has to be checked
        /// before the required flag is read.
        /// </summary>
        [DataMember(EmitDefaultValue = false, Order = 0)] public PayCitationsReturn PayCitationsResult;
    }
}
