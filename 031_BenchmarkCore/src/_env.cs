/*
 * Defines the data-contract types for court case records. These are a large flat citation record,
 * an outgoing case email with its recipients and attached documents, and links from case notes to
 * documents, plus a list type for each. Item types derive from BaseItem or BaseItem<T> and the
 * lists from BaseItemCollection<T>, so they share whatever those bases provide. Only members
 * marked DataMember cross a DataContractSerializer boundary: two of CourtCaseEmail's lists and all
 * of UploadedFile stay in-process. The citation's Direction and the email party's BaseItemID are
 * computed on read rather than stored.
 */
namespace Benchmark.Core {
    /// <summary>
    /// Named list of CourtCaseChargeInfo items. CollectionDataContract makes the serializer write
    /// it as a repeated sequence of its items rather than as an object with fields of its own.
    /// </summary>
    [System.Serializable]
    [System.Runtime.Serialization.CollectionDataContractAttribute]
    public class CourtCaseChargesInfo : Benchmark.Core.BaseItemCollection<Benchmark.Core.CourtCaseChargeInfo> {
        public CourtCaseChargesInfo() {}
    }
    /// <summary>
    /// Flat record for one citation: case and docket links, vehicle, location, violation flags,
    /// arrest and DUI details, and processing state. Every member sets EmitDefaultValue=true, which
    /// is also the attribute's default. Zero, false, null and unset dates are therefore still
    /// written out, not dropped.
    /// </summary>
    [System.Serializable]
    [System.Runtime.Serialization.DataContractAttribute]
    public class CourtCaseCitation : Benchmark.Core.BaseItem<Benchmark.Core.CourtCaseCitation> {
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=true)]
        public int CitationID { get; set; }
        /// <summary>
        /// CaseID and CaseDocketID link the citation to its case and docket entry. An unassigned
        /// int reads as 0 and is serialized like any other value, so 0 is the only sign that a link
        /// is missing.
        /// </summary>
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=true)]
        public int CaseID { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=true)]
        public int CaseDocketID { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=true)]
        public int TemplateID { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=true)]
        public string Description { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=true)]
        public int TemplateHighlightID { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=true)]
        public string CitationNumber { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=true)]
        public string CheckDigit { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=true)]
        public string Jurisdiction { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=true)]
        public int JurisdictionID { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=true)]
        public string ViolationCityName { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=true)]
        public int AgencyID { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=true)]
        public string Agency { get; set; }
        /// <summary>
        /// This is a non-nullable DateTime, so an unassigned date reads as DateTime.MinValue and
        /// callers must treat that value as unset. The same holds for CourtDate,
        /// ArrestDeliveredDate, CompleteDate, CheckOutDate, CreateDate, ModifyDate and
        /// DispositionSentDate.
        /// </summary>
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=true)]
        public System.DateTime ViolationDate { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=true)]
        public bool CommercialVehicle { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=true)]
        public int VehicleYear { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=true)]
        public string VehicleMake { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=true)]
        public string VehicleStyle { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=true)]
        public string VehicleColor { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=true)]
        public bool HazardousMaterials { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=true)]
        public string VehicleTagNumber { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=true)]
        public string VehicleTrailerTagNumber { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=true)]
        public string VehicleState { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=true)]
        public int VehicleTagExpirationYear { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=true)]
        public bool CompanionCitation { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=true)]
        public string ViolationLocation { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=true)]
        public int DistanceFeet { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=true)]
        public int DistanceMiles { get; set; }
        /// <summary>
        /// Direction is derived, not stored. The getter appends a letter for each set flag in the
        /// fixed order N, S, E, W: DirectionN and DirectionE true gives "NE", all four gives
        /// "NSEW", and none gives an empty string. The setter discards its value, so assigning
        /// Direction or reading it from serialized data changes nothing. Set the four flags
        /// instead.
        /// </summary>
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=true)]
        public string Direction { get { return (DirectionN ? "N" : string.Empty)
                                    + (DirectionS ? "S" : string.Empty)
                                    + (DirectionE ? "E" : string.Empty)
                                    + (DirectionW ? "W" : string.Empty); } set { } }
        /// <summary>
        /// The four flags are the real state behind Direction. Each is serialized on its own, so a
        /// reader that skips Direction still gets the full value.
        /// </summary>
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=true)]
        public bool DirectionN { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=true)]
        public bool DirectionS { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=true)]
        public bool DirectionE { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=true)]
        public bool DirectionW { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=true)]
        public int OfNode { get; set; }
        /// <summary>
        /// No excess-speed figure is computed in this type. Any comparison of ActualSpeed with
        /// PostedSpeed is left to the code that reads them.
        /// </summary>
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=true)]
        public int ActualSpeed { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=true)]
        public int PostedSpeed { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=true)]
        public string RoadType { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=true)]
        public bool ViolationCarelessDriving { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=true)]
        public bool ViolationDevice { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=true)]
        public bool ViolationROW { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=true)]
        public bool ViolationLane { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=true)]
        public bool ViolationPassing { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=true)]
        public bool ViolationChildRestraint { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=true)]
        public bool ViolationDUI { get; set; }
        /// <summary>
        /// decimal holds the readings exactly in base ten, so a level such as 0.08 round-trips
        /// without the rounding a double could add.
        /// </summary>
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=true)]
        public decimal AlcoholLevel { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=true)]
        public decimal AdditionalAlcoholLevel { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=true)]
        public bool ViolationSeatbelt { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=true)]
        public bool ViolationEquipment { get; set; }
        /// <summary>
        /// ViolationTagExpired and its Less and More variants are three separate flags, and nothing
        /// in this type keeps them consistent with each other. The same goes for the three
        /// ViolationDLExpired flags below.
        /// </summary>
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=true)]
        public bool ViolationTagExpired { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=true)]
        public bool ViolationTagExpiredLess { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=true)]
        public bool ViolationTagExpiredMore { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=true)]
        public bool ViolationInsurance { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=true)]
        public bool ViolationDLExpired { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=true)]
        public bool ViolationDLExpiredLess { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=true)]
        public bool ViolationDLExpiredMore { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=true)]
        public bool ViolationNoDL { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=true)]
        public bool ViolationSuspendedDL { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=true)]
        public string OtherComments { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=true)]
        public bool FLDLEdit { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=true)]
        public string Statute { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=true)]
        public int StatuteID { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=true)]
        public bool Crash { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=true)]
        public bool PropertyDamage { get; set; }
        /// <summary>
        /// PropertyDamageAmount is independent of the PropertyDamage flag above. Setting one does
        /// not set or clear the other.
        /// </summary>
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=true)]
        public decimal PropertyDamageAmount { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=true)]
        public bool Injury { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=true)]
        public bool SeriousInjury { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=true)]
        public bool FatalInjury { get; set; }
        /// <summary>
        /// Held as a short code whose meanings are not defined in this type. TCATSFlag and
        /// TCATSDisposition further down are stored the same way.
        /// </summary>
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=true)]
        public short MethodOfArrest { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=true)]
        public bool CriminalCourtAppearanceRequired { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=true)]
        public bool InfractionCourtAppearanceRequired { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=true)]
        public System.DateTime CourtDate { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=true)]
        public string ArrestDeliveredTo { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=true)]
        public System.DateTime ArrestDeliveredDate { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=true)]
        public int OfficerID { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=true)]
        public string Officer { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=true)]
        public bool DUIRefused { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=true)]
        public bool DUILicenseSurrendered { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=true)]
        public string DUILicenseNotSurrenderedReason { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=true)]
        public bool DUITemporaryPermitEligible { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=true)]
        public string DUITemporaryPermitNotEligibleReason { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=true)]
        public string DUIBAROffice { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=true)]
        public bool AggressiveDriver { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=true)]
        public bool CriminalIndicator { get; set; }
        /// <summary>
        /// decimal keeps money amounts exact. For example, 0.10 added ten times gives exactly 1.00.
        /// </summary>
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=true)]
        public decimal FineAmount { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=true)]
        public string OfficerInformation { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=true)]
        public string Status { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=true)]
        public int DocumentID { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=true)]
        public int BatchID { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=true)]
        public int FHPID { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=true)]
        public System.DateTime CompleteDate { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=true)]
        public int CompleteByUserID { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=true)]
        public System.DateTime CheckOutDate { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=true)]
        public int CheckOutByUserID { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=true)]
        public int TCATSLastID { get; set; }
        /// <summary>
        /// TCATSErrors and TCATSHasErrors are separate members. Filling the error text does not set
        /// the flag, so writers must keep the two in step.
        /// </summary>
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=true)]
        public string TCATSErrors { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=true)]
        public bool TCATSHasErrors { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=true)]
        public short TCATSFlag { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=true)]
        public short TCATSDisposition { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=true)]
        public bool SendToTCATS { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=true)]
        public string CitationServiceRawData { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=true)]
        public bool ECitationSkip { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=true)]
        public string SkipReason { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=true)]
        public string ParkingMeterNumber { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=true)]
        public int CreateByUserID { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=true)]
        public System.DateTime CreateDate { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=true)]
        public int ModifyByUserID { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=true)]
        public System.DateTime ModifyDate { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=true)]
        public int LicenseExpirationYear { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=true)]
        public System.DateTime DispositionSentDate { get; set; }
        /// <summary>
        /// Leaves every member at its type default: 0, false, null, or DateTime.MinValue for dates.
        /// </summary>
        public CourtCaseCitation() {}
    }
    /// <summary>
    /// List of citations, serialized as a plain sequence of CourtCaseCitation items.
    /// </summary>
    [System.Serializable]
    [System.Runtime.Serialization.CollectionDataContractAttribute]
    public class CourtCaseCitations : Benchmark.Core.BaseItemCollection<Benchmark.Core.CourtCaseCitation> {
        public CourtCaseCitations() {}
    }
    /// <summary>
    /// List of outgoing case emails, serialized as a plain sequence of items.
    /// </summary>
    [System.Serializable]
    [System.Runtime.Serialization.CollectionDataContractAttribute]
    public class CourtCaseEmails : Benchmark.Core.BaseItemCollection<Benchmark.Core.CourtCaseEmail> {
        public CourtCaseEmails() {}
    }
    /// <summary>
    /// One email about a case, with its recipients, body, attachments and optional
    /// document-template settings. Its DataMember attributes leave EmitDefaultValue unset, so the
    /// default applies and empty values are still written.
    /// </summary>
    [System.Serializable]
    [System.Runtime.Serialization.DataContractAttribute]
    public class CourtCaseEmail {
        /// <summary>
        /// Starts all four lists empty, so code building an email can call Add without null checks.
        /// DataContractSerializer does not run constructors when it deserializes. On a received
        /// email, PartyIds and CaseDocuments hold only what the payload carried. Documents and
        /// UploadedFiles have no DataMember, so they are left null.
        /// </summary>
        public CourtCaseEmail() {
            UploadedFiles = new System.Collections.Generic.List<Benchmark.Core.UploadedFile>();
            Documents = new System.Collections.Generic.List<string>();
            CaseDocuments = new System.Collections.Generic.List<Benchmark.Core.CaseDocument>();
            PartyIds = new System.Collections.Generic.List<int>();
        }
        [System.Runtime.Serialization.DataMemberAttribute]
        public int CaseId { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute]
        public string Digest { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute]
        public string EmailSubject { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute]
        public string EmailFooter { get; set; }
        /// <summary>
        /// Required is enforced only by DataAnnotations validation, such as Validator or model
        /// binding. By default it rejects null, empty and whitespace-only strings. It has no effect
        /// on serialization.
        /// </summary>
        [System.Runtime.Serialization.DataMemberAttribute]
        [System.ComponentModel.DataAnnotations.Required()]
        public string EmailTo { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute]
        public string EmailFrom { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute]
        public string EmailReplyTo { get; set; }
        /// <summary>
        /// EmailBody is Required and carries a DataMember, so data-contract serialization keeps
        /// it. A round-tripped email comes back with its body.
        /// </summary>
        [System.Runtime.Serialization.DataMemberAttribute]
        [System.ComponentModel.DataAnnotations.Required()]
        public string EmailBody { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute]
        public string CarbonCopy { get; set; }
        /// <summary>
        /// Without a DataMember, this list of strings is never written or read by the data-contract
        /// serializer. Being virtual, its accessors can be overridden by a subclass.
        /// </summary>
        public virtual System.Collections.Generic.List<string> Documents { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute]
        public System.Collections.Generic.List<int> PartyIds { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute]
        public System.Collections.Generic.List<Benchmark.Core.CaseDocument> CaseDocuments { get; set; }
        /// <summary>
        /// Without a DataMember, uploaded files stay in the process that attached them. Their
        /// streams and raw bytes are not sent with the email contract.
        /// </summary>
        public System.Collections.Generic.List<Benchmark.Core.UploadedFile> UploadedFiles { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute]
        public string DocumentTemplate { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute]
        public int DocumentTemplateId { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute]
        public bool DocumentTemplateServicable { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute]
        public string DocumentTemplateQueryString { get; set; }
        /// <summary>
        /// Recipient records with address, type and opt-out state, serialized through the
        /// CourtCaseEmailParties collection contract.
        /// </summary>
        [System.Runtime.Serialization.DataMemberAttribute]
        public Benchmark.Core.CourtCaseEmailParties Parties { get; set; }
    }
    /// <summary>
    /// In-memory handle for a file attached to an email. It has no serialization attributes and is
    /// reached only through CourtCaseEmail.UploadedFiles. Content may be given as InputStream,
    /// Bytes or Path. Nothing in this type opens or disposes InputStream, so its lifetime belongs
    /// to the code that assigns it.
    /// </summary>
    public class UploadedFile {
        public int CaseEmailDocumentID { get; set; }
        public bool Serviceable { get; set; }
        public string Name { get; set; }
        public string Path { get; set; }
        public System.IO.Stream InputStream { get; set; }
        public byte[] Bytes { get; set; }
        public UploadedFile() {}
    }
    /// <summary>
    /// A docket document to be sent with a case email. Unlike UploadedFile, it is part of the data
    /// contract, so its file content can travel inside the payload.
    /// </summary>
    [System.Serializable]
    [System.Runtime.Serialization.DataContractAttribute]
    public class CaseDocument : Benchmark.Core.BaseItem<Benchmark.Core.CaseDocument> {
        [System.Runtime.Serialization.DataMemberAttribute]
        public int CaseDocketId { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute]
        public int DocumentId { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute]
        public string DocketText { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute]
        public string DocumentPath { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute]
        public bool IsUserUploaded { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute]
        public bool Servicable { get; set; }
        /// <summary>
        /// As a DataMember, the byte array is written base64-encoded in XML. Every 3 bytes become 4
        /// characters, so a 3,000,000-byte file adds about 4,000,000 characters to the message.
        /// </summary>
        [System.Runtime.Serialization.DataMemberAttribute]
        public byte[] Bytes { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute]
        public bool Client { get; set; }
        public CaseDocument() {}
    }
    /// <summary>
    /// One email recipient for a case. It derives from the non-generic BaseItem and supplies
    /// BaseItemID itself instead of storing one.
    /// </summary>
    [System.Serializable]
    [System.Runtime.Serialization.DataContractAttribute]
    public class CourtCaseEmailParty : Benchmark.Core.BaseItem {
        /// <summary>
        /// Caches the computed id. It has no DataMember, so it is not carried through data-contract
        /// serialization.
        /// </summary>
        private System.Nullable<int> _id;
        /// <summary>
        /// The first read stores GetHashCode() in _id, and every later read returns that stored
        /// number. The id therefore stays fixed for the life of the instance even if its fields
        /// change afterwards. The setter ignores assignments. A deserialized copy starts with an
        /// empty cache and computes its own id on first read, which need not match the sender's.
        /// </summary>
        public override int BaseItemID {
            get {
                if (!_id.HasValue) {
                    _id = GetHashCode();
                }
                return _id.Value;
            }
            set { }
        }
        /// <summary>
        /// PartyId is the party's own key and has no link to BaseItemID above. Two parties can
        /// share a PartyId yet still have different BaseItemID values.
        /// </summary>
        [System.Runtime.Serialization.DataMemberAttribute]
        public int PartyId { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute]
        public string EmailAddress { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute]
        public string EmailType { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute]
        public string CasePartyType { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute]
        public string Name { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute]
        public bool External { get; set; }
        /// <summary>
        /// Unlike the citation's dates, this one is nullable, so an unknown creation time is null
        /// rather than DateTime.MinValue.
        /// </summary>
        [System.Runtime.Serialization.DataMemberAttribute]
        public System.Nullable<System.DateTime> CreateDate { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute]
        public bool CaseEmail { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute]
        public bool OptOutFromCase { get; set; }
        public CourtCaseEmailParty() {}
    }
    /// <summary>
    /// List of email recipients. It is the type of CourtCaseEmail.Parties and is serialized as a
    /// plain sequence of CourtCaseEmailParty items.
    /// </summary>
    [System.Serializable]
    [System.Runtime.Serialization.CollectionDataContractAttribute]
    public class CourtCaseEmailParties : Benchmark.Core.BaseItemCollection<Benchmark.Core.CourtCaseEmailParty> {
        public CourtCaseEmailParties() {}
    }
    /// <summary>
    /// List of case documents. It adds a constructor for building the list directly from an
    /// existing sequence.
    /// </summary>
    [System.Serializable]
    [System.Runtime.Serialization.CollectionDataContractAttribute]
    public class CaseDocumentList : Benchmark.Core.BaseItemCollection<Benchmark.Core.CaseDocument> {
        public CaseDocumentList() {}
        /// <summary>
        /// Copies the given documents in through AddRange, in the order the sequence yields them.
        /// </summary>
        public CaseDocumentList(System.Collections.Generic.IEnumerable<Benchmark.Core.CaseDocument> documents) {
            AddRange(documents);
        }
    }
    /// <summary>
    /// List of note-to-document links, serialized as a plain sequence of CourtCaseNoteDocument
    /// items.
    /// </summary>
    [System.Serializable]
    [System.Runtime.Serialization.CollectionDataContractAttribute]
    public class CourtCaseNoteDocuments : Benchmark.Core.BaseItemCollection<Benchmark.Core.CourtCaseNoteDocument> {
        public CourtCaseNoteDocuments() {}
    }
    /// <summary>
    /// Links a case note to a document on the docket. It records the docket entry, the docket
    /// document, a document id, and the file's name and path.
    /// </summary>
    [System.Serializable]
    [System.Runtime.Serialization.DataContractAttribute]
    public class CourtCaseNoteDocument : Benchmark.Core.BaseItem<Benchmark.Core.CourtCaseNoteDocument> {
        [System.Runtime.Serialization.DataMemberAttribute]
        public int CaseNoteDocumentID { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute]
        public int CaseNoteID { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute]
        public int CaseDocketID { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute]
        public int CaseDocketDocumentID { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute]
        public string DocumentName { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute]
        public string DocumentPath { get; set; }
        /// <summary>
        /// IsUserUploaded and Client mirror the matching flags on CaseDocument. They are copied by
        /// whatever code maps between the two types, not kept in sync here.
        /// </summary>
        [System.Runtime.Serialization.DataMemberAttribute]
        public bool IsUserUploaded { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute]
        public int DocumentId { get; set; }
        [System.Runtime.Serialization.DataMemberAttribute]
        public bool Client { get; set; }
        public CourtCaseNoteDocument() {}
    }
    /// <summary>
    /// A second list type over the same CourtCaseNoteDocument items. It has the same shape and
    /// serialized form as CourtCaseNoteDocuments above, so either can hold the same data.
    /// </summary>
    [System.Serializable]
    [System.Runtime.Serialization.CollectionDataContractAttribute]
    public class CourtCaseNoteDocumentList : Benchmark.Core.BaseItemCollection<Benchmark.Core.CourtCaseNoteDocument> {
        public CourtCaseNoteDocumentList() {}
    }
}
