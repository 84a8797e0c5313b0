using System;
using System.CodeDom.Compiler;
using System.Collections.Generic;
using System.Diagnostics;
using System.Xml;
using System.Xml.Serialization;

using Oasis.LegalXml.CourtFiling.v40.Message;
using Oasis.LegalXml.CourtFiling.v40.Service;
using Oasis.LegalXml.CourtFiling.v40.Ecf;
using Niem.NiemCore.v20;
using Niem.Domains.Jxdm.v40;
using Niem.Structures.v20;
using Niem.Proxy.xsd.v20;

namespace Oasis.LegalXml.CourtFiling.v40.Ecf
{
	/// <summary>
	/// Document type "CaseFilingType", derived from NIEM "DocumentType"
	/// </summary>
	[GeneratedCode("System.Xml", "2.0.50727.3053")]
	[XmlRoot("CaseFilingType", Namespace = "urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CommonTypes-4.0", IsNullable = true)]
	[XmlType(TypeName="CaseFilingType", Namespace = "urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CommonTypes-4.0")]
	[XmlInclude(typeof(ElectronicFilingMessageType))]
	[XmlInclude(typeof(ElectronicFilingCallbackMessageType))]
	[DebuggerStepThrough()]
	public abstract class CaseFilingType : DocumentType
	{
		
		private IdentificationType sendingMDELocationIDField;
		
		private string sendingMDEProfileCodeField;
		
		public CaseFilingType() {
		}
		
		public CaseFilingType(IdentificationType sendingMDELocationID, string sendingMDEProfileCode) {
			this.sendingMDELocationIDField = sendingMDELocationID;
			this.sendingMDEProfileCodeField = sendingMDEProfileCode;
		}
		
		[XmlElement(ElementName = "SendingMDELocationID", Order = 0)]
		public IdentificationType SendingMDELocationID {
			get {
				return this.sendingMDELocationIDField;
			}
			set {
				if ((value == null)) {
					throw new ArgumentNullException("SendingMDELocationID");
				}
				if ((object.ReferenceEquals(this.sendingMDELocationIDField, value) != true)) {
					this.sendingMDELocationIDField = value;
					this.RaisePropertyChanged("SendingMDELocationID");
				}
			}
		}

		[XmlElement(ElementName = "SendingMDEProfileCode", DataType = "normalizedString", Order = 1)]
		public string SendingMDEProfileCode {
			get {
				return this.sendingMDEProfileCodeField;
			}
			set {
				if ((this.sendingMDEProfileCodeField != value)) {
					this.sendingMDEProfileCodeField = value;
					this.RaisePropertyChanged("SendingMDEProfileCode");
				}
			}
		}
		
		/// <summary>
		/// Wrapper property for filingID
		/// </summary>
		[XmlIgnore]
		public long FilingId {
			get {
				long id = -1;
				if (DocumentIdentification != null && DocumentIdentification.Count > 0 && DocumentIdentification[0].IdentificationID != null && DocumentIdentification[0].IdentificationID.Count > 0 && !string.IsNullOrEmpty(DocumentIdentification[0].IdentificationID[0].Value)) long.TryParse(DocumentIdentification[0].IdentificationID[0].Value, out id);
				return id;

			}
			set {
				DocumentIdentification = new List<IdentificationType>() { new IdentificationType(value.ToString()) };
			}
		}

		/// <summary>
		/// Shortcut to filing sending client IP
		/// </summary>
		[XmlIgnore]
		public string ClientIP {
			get { return SendingMDELocationID != null ? NiemStringHelper<Niem.Proxy.xsd.v20.String>.ValueByPosition(SendingMDELocationID.IdentificationID, 1) : "NA"; }
			set { SendingMDELocationID = new IdentificationType(value.ToString()); }
		}
	}
}

namespace Oasis.LegalXml.CourtFiling.v40.Message {
	/// <summary>
	/// Document type "MessageReceiptMessageType", derived from NIEM "DocumentType"
	/// </summary>
	[GeneratedCode("System.Xml", "2.0.50727.3053")]
	[XmlRoot("MessageReceiptMessage", Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:MessageReceiptMessage-4.0", IsNullable=false, ElementName="MessageReceiptMessageType")]
	[XmlType(TypeName="MessageReceiptMessageType", Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:MessageReceiptMessage-4.0")]
	[DebuggerStepThrough()]
	public class MessageReceiptMessageType : CaseFilingType
	{
		
		private CourtType caseCourtField;
		
		private List<ErrorType> errorField;

		[NonSerialized()]
		[XmlNamespaceDeclarations()]
		public XmlSerializerNamespaces namespaces = new XmlSerializerNamespaces();
		
		public MessageReceiptMessageType() {
			EcfHelper.AddNameSpaces(namespaces);
		}
		
		public MessageReceiptMessageType(CourtType caseCourt, List<ErrorType> error) {
			EcfHelper.AddNameSpaces(namespaces);
			this.caseCourtField = caseCourt;
			this.errorField = error;
		}
		
		/// <summary>
		/// CaseCourt
		/// </summary>
		/// <remarks>
		/// Necessary if the XNL-generated code moves the element outside the choice grouping.
		/// The element is untyped, which makes the generated code set the order to 0
		/// and drop it outside the choice grouping.
		/// Type: CourtType from JXDM
		/// </remarks>
		[XmlElement(ElementName="CaseCourt", Namespace="http://niem.gov/niem/domains/jxdm/4.0", IsNullable=true, Order=0)]
		public CourtType CaseCourt {
			get {
				return this.caseCourtField;
			}
			set {
				if ((object.ReferenceEquals(this.caseCourtField, value) != true)) {
					this.caseCourtField = value;
					this.RaisePropertyChanged("CaseCourt");
				}
			}
		}

		/// <summary>
		/// Error
		/// </summary>
		/// <remarks>
		/// Necessary if the XNL-generated code moves the element outside the choice grouping.
		/// The element is untyped, which makes the generated code set the order to 0
		/// and drop it outside the choice grouping.
		/// Type: ErrorType from Ecf
		/// </remarks>
		[XmlElement("Error", Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CommonTypes-4.0", Order=1)]
		public List<ErrorType> Error {
			get {
				return this.errorField;
			}
			set {
				if ((object.ReferenceEquals(this.errorField, value) != true)) {
					this.errorField = value;
					this.RaisePropertyChanged("Error");
				}
			}
		}

		/// <summary>
		/// Wrapper property to the operation result contains an error
		/// </summary>
		[XmlIgnore]
		public bool OperationSuccessfull {
			get { return ((this.Error != null && this.Error.Count > 0) ? (this.Error.Count == 1 && this.Error[0].ErrorCode.ToString().Equals("0")) : true); }
		}

		/// <summary>
		/// Wrapper property to the operation result(s) contains a concatenated list of errors
		/// </summary>
		[XmlIgnore]
		public string ErrorText {
			get {
				System.Text.StringBuilder sb = new System.Text.StringBuilder();
				if (Error != null && Error.Count > 0)
				{
					foreach (ErrorType errorItem in Error)
					{
						sb.Append(errorItem.ErrorCode.ToString() + " " + errorItem.ErrorText.ToString() + "\n");
					}
				}
				return sb.ToString();
			}
		}

		/// <summary>
		/// Wrapper property for an operation returned result
		/// </summary>
		[XmlIgnore]
		public string OperationReturnValue {
			get {
				string ReturnValue = string.Empty;

				if (OperationSuccessfull && DocumentIdentification != null && DocumentIdentification.Count > 0)
				{
					string CategoryValue = string.Empty;
					DocumentIdentification[0].ToSimpleType(out ReturnValue, out CategoryValue);
				}

				return ReturnValue;
			}
		}
	}
}

namespace Oasis.LegalXml.CourtFiling.v40.Service {

	/// <summary>
	/// Document type "ServiceReceiptMessageType", derived from NIEM "DocumentType"
	/// </summary>
	[GeneratedCode("System.Xml", "2.0.50727.3053")]
	[XmlRoot("ServiceReceiptMessage", Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:ServiceReceiptMessage-4.0", IsNullable=false, ElementName="ServiceReceiptMessageType")]
	[XmlType(TypeName="ServiceReceiptMessageType", Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:ServiceReceiptMessage-4.0")]
	[DebuggerStepThrough()]
	public class ServiceReceiptMessageType : MessageReceiptMessageType
	{
		
		private ServiceRecipientStatusType serviceRecipientStatusField;
		
		public ServiceReceiptMessageType() {
		}
		
		public ServiceReceiptMessageType(ServiceRecipientStatusType serviceRecipientStatus) {
			this.serviceRecipientStatusField = serviceRecipientStatus;
		}
		
		/// <summary>
		/// ServiceRecipientStatus
		/// </summary>
		/// <remarks>
		/// Necessary if the XNL-generated code moves the element outside the choice grouping.
		/// The element is untyped, which makes the generated code set the order to 0
		/// and drop it outside the choice grouping.
		/// Type: ServiceRecipientStatusType from Service
		/// </remarks>
		[XmlElement(ElementName="ServiceRecipientStatus", Order=0)]
		public ServiceRecipientStatusType ServiceRecipientStatus {
			get {
				return this.serviceRecipientStatusField;
			}
			set {
				if ((value == null)) {
					throw new ArgumentNullException("ServiceRecipientStatus");
				}
				if ((object.ReferenceEquals(this.serviceRecipientStatusField, value) != true)) {
					this.serviceRecipientStatusField = value;
					this.RaisePropertyChanged("ServiceRecipientStatus");
				}
			}
		}
	}
}

namespace Oasis.LegalXml.CourtFiling.v40.Service {

    /// <summary>
    /// Substitution group member for StatusType
    /// Complex Type "ServiceRecipientStatusType", derived from NIEM "StatusType"
    /// </summary>
    [GeneratedCode("System.Xml", "2.0.50727.3053")]
    [XmlRoot("ServiceRecipientStatus", Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:ServiceReceiptMessage-4.0", IsNullable=false, ElementName="ServiceRecipientStatusType")]
    [XmlType(TypeName="ServiceRecipientStatusType", Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:ServiceReceiptMessage-4.0")]
    [DebuggerStepThrough()]
    public class ServiceRecipientStatusType : StatusType
    {
		
		private IdentificationType serviceRecipientIDField;
		
		private string serviceStatusCodeField;
		
		public ServiceRecipientStatusType() {
		}
		
		public ServiceRecipientStatusType(IdentificationType serviceRecipientID, string serviceStatusCode) {
			this.serviceRecipientIDField = serviceRecipientID;
			this.serviceStatusCodeField = serviceStatusCode;
		}
		
		/// <summary>
		/// ServiceRecipientID
		/// </summary>
		/// <remarks>
		/// Substitution group
		/// Type: IdentificationType
		/// </remarks>
		[XmlElement(ElementName="ServiceRecipientID", Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CommonTypes-4.0", Order=0)]
		public IdentificationType ServiceRecipientID {
			get {
				return this.serviceRecipientIDField;
			}
			set {
				if ((value == null)) {
					throw new ArgumentNullException("ServiceRecipientID");
				}
				if ((object.ReferenceEquals(this.serviceRecipientIDField, value) != true)) {
					this.serviceRecipientIDField = value;
					this.RaisePropertyChanged("ServiceRecipientID");
				}
			}
		}

		[XmlElement(ElementName = "ServiceStatusCode", DataType = "normalizedString", Order = 1)]
		public string ServiceStatusCode {
			get {
				return this.serviceStatusCodeField;
			}
			set {
				if ((this.serviceStatusCodeField != value)) {
					this.serviceStatusCodeField = value;
					this.RaisePropertyChanged("ServiceStatusCode");
				}
			}
		}

	}
}

namespace Niem.NiemCore.v20 {

    /// <summary>
    /// Complex Type "StatusType", derived from NIEM "ComplexObjectType"
    /// </summary>
    [GeneratedCode("System.Xml", "2.0.50727.3053")]
    [XmlRoot("ActivityStatus", Namespace = "http://niem.gov/niem/niem-core/2.0", IsNullable = true, ElementName = "StatusType")]
    [XmlType(TypeName = "StatusType", Namespace = "http://niem.gov/niem/niem-core/2.0")]
    [XmlInclude(typeof(MarriageStatusType))]
    [DebuggerStepThrough()]
    public class StatusType : ComplexObjectType
    {

		private List<TextType> statusTextField;

		private List<DateType> statusDateField;

		private List<TextType> statusDescriptionTextField;

		public StatusType() {
		}
		
		public StatusType(List<TextType> statusText, List<DateType> statusDate, List<TextType> statusDescriptionText) {
			this.statusTextField = statusText;
			this.statusDateField = statusDate;
			this.statusDescriptionTextField = statusDescriptionText;
		}
		
		/// <summary>
		/// StatusText
		/// </summary>
		/// <remarks>
		/// Substitution group
		/// Type: TextType
		/// </remarks>
		[XmlElement("StatusText", IsNullable=true, Order=0)]
		public List<TextType> StatusText {
			get {
				return this.statusTextField;
			}
			set {
				if ((object.ReferenceEquals(this.statusTextField, value) != true)) {
					this.statusTextField = value;
					this.RaisePropertyChanged("StatusText");
				}
			}
		}
		
		/// <summary>
		/// StatusDate
		/// </summary>
		/// <remarks>
		/// Substitution group
		/// Type: DateType
		/// </remarks>
		[XmlElement("StatusDate", IsNullable=true, Order=1)]
		public List<DateType> StatusDate {
			get {
				return this.statusDateField;
			}
			set {
				if ((object.ReferenceEquals(this.statusDateField, value) != true)) {
					this.statusDateField = value;
					this.RaisePropertyChanged("StatusDate");
				}
			}
		}
		
		/// <summary>
		/// StatusDescriptionText
		/// </summary>
		/// <remarks>
		/// Substitution group
		/// Type: TextType
		/// </remarks>
		[XmlElement("StatusDescriptionText", IsNullable=true, Order=2)]
		public List<TextType> StatusDescriptionText {
			get {
				return this.statusDescriptionTextField;
			}
			set {
				if ((object.ReferenceEquals(this.statusDescriptionTextField, value) != true)) {
					this.statusDescriptionTextField = value;
					this.RaisePropertyChanged("StatusDescriptionText");
				}
			}
		}
	}
}

namespace Niem.NiemCore.v20 {

    /// <summary>
    /// Complex Type "DateType", derived from NIEM "ComplexObjectType"
    /// </summary>
    [GeneratedCode("System.Xml", "2.0.50727.3053")]
    [XmlRoot("ActivityDate", Namespace = "http://niem.gov/niem/niem-core/2.0", IsNullable = true, ElementName = "DateType")]
    [XmlType(TypeName = "DateType", Namespace = "http://niem.gov/niem/niem-core/2.0")]
    [DebuggerStepThrough()]
    public class DateType : ComplexObjectType
    {
		
		private List<object> dateValuesField;

		public DateType() {
		}
		
		/// <summary>
		/// Convenient constructor only a datetime is supplied
		/// </summary>
		/// <param name="itemDateTime"></param>
		public DateType(System.DateTime itemDateTime) {
			Niem.Proxy.xsd.v20.DateTime itemDateTimeField = new Niem.Proxy.xsd.v20.DateTime(itemDateTime);
			this.dateValuesField = new List<object>();
			this.dateValuesField.Add(itemDateTimeField);
		}

		public DateType(List<object> dateValues) {
			this.dateValuesField = dateValues;
		}
		
		/// <summary>
		/// DateValue
		/// </summary>
		/// <remarks>
		/// Substitution group
		/// Type: Date , DateTime , Year
		/// </remarks>
		[XmlElement("Year", typeof(Niem.Proxy.xsd.v20.GYear), IsNullable=true, Order=0)]
		[XmlElement("DateTime", typeof(Niem.Proxy.xsd.v20.DateTime), IsNullable=true, Order=0)]
		[XmlElement("Date", typeof(Niem.Proxy.xsd.v20.Date), IsNullable=true, Order=0)]
		public List<object> DateRepresentations {
			get {
				return this.dateValuesField;
			}
			set {
				if ((object.ReferenceEquals(this.dateValuesField, value) != true)) {
					this.dateValuesField = value;
					this.RaisePropertyChanged("DateRepresentations");
				}
			}
		}

		[XmlIgnore]
		public System.DateTime? DateValue {
			get {
				System.DateTime? ret = null;

				if (this.dateValuesField != null && this.dateValuesField.Count > 0 && dateValuesField[0] is Niem.Proxy.xsd.v20.DateTime)
				{
					Niem.Proxy.xsd.v20.DateTime convertedDateTime = dateValuesField[0] as Niem.Proxy.xsd.v20.DateTime;
					if (convertedDateTime != null)
						ret = convertedDateTime.Value;
				}

				return ret;
			}
		}
    }
}

namespace Niem.NiemCore.v20 {

    /// <summary>
    /// Complex Type "SupervisionType", derived from NIEM "ComplexObjectType"
    /// </summary>
    [GeneratedCode("System.Xml", "2.0.50727.3053")]
    [XmlRoot("Supervision", Namespace = "http://niem.gov/niem/niem-core/2.0", IsNullable = true, ElementName = "SupervisionType")]
    [XmlType(TypeName = "SupervisionType", Namespace = "http://niem.gov/niem/niem-core/2.0")]
    [DebuggerStepThrough()]
    public class SupervisionType : ComplexObjectType
    {

		private List<FacilityType> supervisionFacilityField;

		public SupervisionType() {
		}
		
		public SupervisionType(List<FacilityType> supervisionFacility) {
			this.supervisionFacilityField = supervisionFacility;
		}
		
		/// <summary>
		/// SupervisionFacility
		/// </summary>
		/// <remarks>
		/// Substitution group
		/// Type: FacilityType
		/// </remarks>
		[XmlElement("SupervisionFacility", IsNullable=true, Order=0)]
		public List<FacilityType> SupervisionFacility {
			get {
				return this.supervisionFacilityField;
			}
			set {
				if ((object.ReferenceEquals(this.supervisionFacilityField, value) != true)) {
					this.supervisionFacilityField = value;
					this.RaisePropertyChanged("SupervisionFacility");
				}
			}
		}
	}
}

namespace Niem.NiemCore.v20 {

    /// <summary>
    /// Complex Type "FacilityType", derived from NIEM "ComplexObjectType"
    /// </summary>
    [GeneratedCode("System.Xml", "2.0.50727.3053")]
    [XmlRoot("SupervisionFacility", Namespace = "http://niem.gov/niem/niem-core/2.0", IsNullable = true, ElementName = "FacilityType")]
    [XmlType(TypeName = "FacilityType", Namespace = "http://niem.gov/niem/niem-core/2.0")]
    [DebuggerStepThrough()]
    public class FacilityType : ComplexObjectType
    {
		
		private List<IdentificationType> facilityIdentificationField;

		public FacilityType() {
		}
		
		public FacilityType(List<IdentificationType> facilityIdentification) {
			this.facilityIdentificationField = facilityIdentification;
		}
		
		/// <summary>
		/// FacilityIdentification
		/// </summary>
		/// <remarks>
		/// Substitution group
		/// Type: IdentificationType
		/// </remarks>
		[XmlElement("FacilityIdentification", IsNullable=true, Order=0)]
		public List<IdentificationType> FacilityIdentification {
			get {
				return this.facilityIdentificationField;
			}
			set {
				if ((object.ReferenceEquals(this.facilityIdentificationField, value) != true)) {
					this.facilityIdentificationField = value;
					this.RaisePropertyChanged("FacilityIdentification");
				}
			}
		}
	}
}

namespace Niem.NiemCore.v20 {

	/// <summary>
	/// Substitution group for IdentificationType
	/// Complex Type "IdentificationType", derived from NIEM "ComplexObjectType"
	/// </summary>
	[GeneratedCode("System.Xml", "2.0.50727.3053")]
	[XmlRoot("ActivityIdentification", Namespace = "http://niem.gov/niem/niem-core/2.0", IsNullable = true, ElementName = "IdentificationType")]
	[XmlType(TypeName = "IdentificationType", Namespace = "http://niem.gov/niem/niem-core/2.0")]
	[DebuggerStepThrough()]
	public class IdentificationType : ComplexObjectType
	{

		private List<Niem.Proxy.xsd.v20.String> identificationIDField;
		private List<TextType> identificationCategoriesField;
		private List<object> identificationJurisdictionField;
		private List<TextType> identificationSourceTextField;

		public IdentificationType() {
		}

		/// <summary>
		/// Useful constructor - convert simple values to list/elements
		/// </summary>
		/// <param name="identificationIDValue">IdentificationID</param>
		public IdentificationType(string identificationIDValue)
			: this(identificationIDValue, string.Empty)
		{
		}

		/// <summary>
		/// Useful constructor - convert simple values to list/elements
		/// </summary>
		/// <param name="identificationIDValue">IdentificationID</param>
		/// <param name="identificationCategoryValue">IdentificationCategory</param>
		public IdentificationType(string identificationIDValue, string identificationCategoryValue)
		{
			if (!string.IsNullOrEmpty(identificationIDValue))
			{
				identificationIDField = NiemStringHelper<Niem.Proxy.xsd.v20.String>.ToList(identificationIDValue);
				if (!string.IsNullOrEmpty(identificationCategoryValue)) identificationCategoriesField = NiemStringHelper<TextType>.ToList(identificationCategoryValue);
			}
		}

		/// <summary>
		/// Wrapper method - convert element/list to simple values
		/// </summary>
		/// <param name="identificationIDValue"></param>
		/// <param name="identificationCategoryValue"></param>
		public void ToSimpleType(out string identificationIDValue, out string identificationCategoryValue)
		{
			identificationIDValue = NiemStringHelper<Niem.Proxy.xsd.v20.String>.FirstValue(identificationIDField);
			identificationCategoryValue = NiemStringHelper<TextType>.FirstValue(identificationCategoriesField);
		}

		public IdentificationType(List<Niem.Proxy.xsd.v20.String> identificationID, List<TextType> identificationCategories, List<object> identificationJurisdiction, List<TextType> identificationSourceText) {
			this.identificationIDField = identificationID;
			this.identificationCategoriesField = identificationCategories;
			this.identificationJurisdictionField = identificationJurisdiction;
			this.identificationSourceTextField = identificationSourceText;
		}

		/// <summary>
		/// IdentificationID
		/// </summary>
		/// <remarks>
		/// Substitution group
		/// Type: String
		/// </remarks>
		[XmlElement("IdentificationID", IsNullable = true, Order = 0)]
		public List<Niem.Proxy.xsd.v20.String> IdentificationID {
			get {
				return this.identificationIDField;
			}
			set {
				if ((object.ReferenceEquals(this.identificationIDField, value) != true)) {
					this.identificationIDField = value;
					this.RaisePropertyChanged("IdentificationID");
				}
			}
		}

		/// <summary>
		/// IdentificationCategories
		/// </summary>
		/// <remarks>
		/// Substitution group
		/// Type: TextType
		/// </remarks>
		[XmlElement("IdentificationCategoryText", IsNullable = true, Order = 1)]
		public List<TextType> IdentificationCategories {
			get {
				return this.identificationCategoriesField;
			}
			set {
				if ((object.ReferenceEquals(this.identificationCategoriesField, value) != true)) {
					this.identificationCategoriesField = value;
					this.RaisePropertyChanged("IdentificationCategories");
				}
			}
		}

		/// <summary>
		/// IdentificationJurisdiction
		/// </summary>
		/// <remarks>
		/// Substitution group
		/// Type: StateType from Niem
		/// </remarks>
		[XmlElement("IdentificationJurisdiction", Order = 2)]
		public List<object> IdentificationJurisdiction {
			get {
				return this.identificationJurisdictionField;
			}
			set {
				if ((object.ReferenceEquals(this.identificationJurisdictionField, value) != true)) {
					this.identificationJurisdictionField = value;
					this.RaisePropertyChanged("IdentificationJurisdiction");
				}
			}
		}

		/// <summary>
		/// IdentificationSourceText
		/// </summary>
		/// <remarks>
		/// Substitution group
		/// Type: TextType from Niem
		/// </remarks>
		[XmlElement("IdentificationSourceText", IsNullable = true, Order = 3)]
		public List<TextType> IdentificationSourceText {
			get {
				return this.identificationSourceTextField;
			}
			set {
				if ((object.ReferenceEquals(this.identificationSourceTextField, value) != true)) {
					this.identificationSourceTextField = value;
					this.RaisePropertyChanged("IdentificationSourceText");
				}
			}
		}
	}
}

namespace Niem.NiemCore.v20 {

	/// <summary>
	/// Substitution group for TextType
	/// Simple Type "TextType", derived from NIEM "String"
	/// </summary>
	[GeneratedCode("System.Xml", "2.0.50727.3053")]
	[XmlRoot("ActivityDescriptionText", Namespace = "http://niem.gov/niem/niem-core/2.0", IsNullable = true, ElementName = "TextType")]
	[XmlType(TypeName = "TextType", Namespace = "http://niem.gov/niem/niem-core/2.0")]
	[XmlInclude(typeof(ProperNameTextType))]
	[XmlInclude(typeof(PersonNameTextType))]
	[DebuggerStepThrough()]
	public class TextType : Niem.Proxy.xsd.v20.String
	{
		
		public TextType() {
		}
		
		public TextType(string value) {
			this.Value = value;
		}
	}
}

namespace Niem.NiemCore.v20 {

    /// <summary>
    /// Substitution group for PersonNameTextType
    /// Simple Type "ProperNameTextType", derived from NIEM "TextType"
    /// </summary>
    [GeneratedCode("System.Xml", "2.0.50727.3053")]
    [XmlRoot("LocationCityName", Namespace = "http://niem.gov/niem/niem-core/2.0", IsNullable = true, ElementName = "ProperNameTextType")]
    [XmlType(TypeName = "ProperNameTextType", Namespace = "http://niem.gov/niem/niem-core/2.0")]
    [XmlInclude(typeof(PersonNameTextType))]
    [DebuggerStepThrough()]
    public class ProperNameTextType : TextType
    {
		
		public ProperNameTextType() {
		}
		
		public ProperNameTextType(string value) {
			this.Value = value;
		}
	}
}

namespace Niem.NiemCore.v20 {

    /// <summary>
    /// Substitution group for ProperNameTextType
    /// Simple Type "PersonNameTextType", derived from NIEM "ProperNameTextType"
    /// </summary>
    [GeneratedCode("System.Xml", "2.0.50727.3053")]
    [XmlRoot("PersonFullName", Namespace = "http://niem.gov/niem/niem-core/2.0", IsNullable = true, ElementName = "PersonNameTextType")]
    [XmlType(TypeName = "PersonNameTextType", Namespace = "http://niem.gov/niem/niem-core/2.0")]
    [DebuggerStepThrough()]
    public class PersonNameTextType : ProperNameTextType
    {
		
		public PersonNameTextType() {
		}
		
		public PersonNameTextType(string value) {
			this.Value = value;
		}
	}
}

namespace Niem.NiemCore.v20 {

	/// <summary>
	/// Complex Type "ScheduleDayType", derived from NIEM "ComplexObjectType"
	/// </summary>
	[GeneratedCode("System.Xml", "2.0.50727.3053")]
	[XmlRoot("ScheduleDayType", Namespace = "http://niem.gov/niem/niem-core/2.0", IsNullable = true)]
	[XmlType(TypeName = "ScheduleDayType", Namespace = "http://niem.gov/niem/niem-core/2.0")]
	[DebuggerStepThrough()]
	public class ScheduleDayType : ComplexObjectType
	{
		
		private List<TextType> scheduleActivityText;
		
		private List<DateType> scheduleDate;
		
		private List<Time> scheduleDayEndTime;
		
		private List<Time> scheduleDayStartTime;
		
		public ScheduleDayType() {
		}
		
		public ScheduleDayType(List<TextType> scheduleActivityText, List<DateType> scheduleDate, List<Time> scheduleDayEndTime, List<Time> scheduleDayStartTime) {
			this.scheduleActivityText = scheduleActivityText;
			this.scheduleDate = scheduleDate;
			this.scheduleDayEndTime = scheduleDayEndTime;
			this.scheduleDayStartTime = scheduleDayStartTime;
		}
		
		/// <summary>
		/// ScheduleActivityText
		/// </summary>
		/// <remarks>
		/// Type: TextType
		/// </remarks>
		[XmlElement(IsNullable=true, Order=0)]
		public List<TextType> ScheduleActivityText {
			get {
				return this.scheduleActivityText;
			}
			set {
				if ((object.ReferenceEquals(this.scheduleActivityText, value) != true)) {
					this.scheduleActivityText = value;
					this.RaisePropertyChanged("ScheduleActivityText");
				}
			}
		}
		
		/// <summary>
		/// ScheduleDate
		/// </summary>
		/// <remarks>
		/// Type: DateType
		/// </remarks>
		[XmlElement(IsNullable=true, Order=1)]
		public List<DateType> ScheduleDate {
			get {
				return this.scheduleDate;
			}
			set {
				if ((object.ReferenceEquals(this.scheduleDate, value) != true)) {
					this.scheduleDate = value;
					this.RaisePropertyChanged("ScheduleDate");
				}
			}
		}
		
		/// <summary>
		/// ScheduleDayEndTime
		/// </summary>
		/// <remarks>
		/// Type: Time from Xsd
		/// </remarks>
		[XmlElement(IsNullable=true, Order=2)]
		public List<Time> ScheduleDayEndTime {
			get {
				return this.scheduleDayEndTime;
			}
			set {
				if ((object.ReferenceEquals(this.scheduleDayEndTime, value) != true)) {
					this.scheduleDayEndTime = value;
					this.RaisePropertyChanged("ScheduleDayEndTime");
				}
			}
		}

		/// <summary>
		/// ScheduleDayStartTime
		/// </summary>
		/// <remarks>
		/// Type: Time from Xsd
		/// </remarks>
		[XmlElement(IsNullable=true, Order=3)]
		public List<Time> ScheduleDayStartTime {
			get {
				return this.scheduleDayStartTime;
			}
			set {
				if ((object.ReferenceEquals(this.scheduleDayStartTime, value) != true)) {
					this.scheduleDayStartTime = value;
					this.RaisePropertyChanged("ScheduleDayStartTime");
				}
			}
		}
	}
}

namespace Niem.NiemCore.v20 {

    /// <summary>
    /// Substitution group for RelationshipType
    /// Complex Type "PropertyType", derived from NIEM "ComplexObjectType"
    /// </summary>
    [GeneratedCode("System.Xml", "2.0.50727.3053")]
    [XmlRoot("PropertyType", Namespace = "http://niem.gov/niem/niem-core/2.0", IsNullable = true)]
    [XmlType(TypeName = "PropertyType", Namespace = "http://niem.gov/niem/niem-core/2.0")]
    [DebuggerStepThrough()]
    public class PropertyType : ComplexObjectType
    {
		
		public PropertyType() {
		}
	}
}
