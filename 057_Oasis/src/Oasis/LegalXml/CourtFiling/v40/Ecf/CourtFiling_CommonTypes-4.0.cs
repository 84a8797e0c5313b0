namespace Oasis.LegalXml.CourtFiling.v40.Ecf {
    [System.Xml.Serialization.XmlTypeAttribute(TypeName="CourtEventType", Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CommonTypes-4.0")]
    [System.Xml.Serialization.XmlRootAttribute("CaseCourtEvent", Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CommonTypes-4.0", IsNullable=false, ElementName="CourtEventType")]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    public class CourtEventType : Niem.Domains.Jxdm.v40.CourtEventType {
        
        private System.Collections.Generic.List<Niem.Structures.v20.ReferenceType> childDocketReference;
        
        private Niem.NiemCore.v20.DateType courtEventEnteredOnDocketDate;
        
        private Niem.NiemCore.v20.TextType courtEventTypeCode;
        
        private CourtEventDocumentType courtEventDocument;
        
        private CourtEventActorType courtEventActor;
        
        private CourtEventOnBehalfOfActorType courtEventOnBehalfOfActor;
        
        private Niem.NiemCore.v20.TextType courtEventLocationCode;
        
        private Niem.NiemCore.v20.TextType courtEventLocationText;
        
        public CourtEventType() {
        }
        
        public CourtEventType(System.Collections.Generic.List<Niem.Structures.v20.ReferenceType> childDocketReference, Niem.NiemCore.v20.DateType courtEventEnteredOnDocketDate, Niem.NiemCore.v20.TextType courtEventTypeCode, CourtEventDocumentType courtEventDocument, CourtEventActorType courtEventActor, CourtEventOnBehalfOfActorType courtEventOnBehalfOfActor, Niem.NiemCore.v20.TextType courtEventLocationCode, Niem.NiemCore.v20.TextType courtEventLocationText) {
            this.childDocketReference = childDocketReference;
            this.courtEventEnteredOnDocketDate = courtEventEnteredOnDocketDate;
            this.courtEventTypeCode = courtEventTypeCode;
            this.courtEventDocument = courtEventDocument;
            this.courtEventActor = courtEventActor;
            this.courtEventOnBehalfOfActor = courtEventOnBehalfOfActor;
            this.courtEventLocationCode = courtEventLocationCode;
            this.courtEventLocationText = courtEventLocationText;
        }
        
        [System.Xml.Serialization.XmlElementAttribute("ChildDocketReference", Order=0)]
        public System.Collections.Generic.List<Niem.Structures.v20.ReferenceType> ChildDocketReference {
            get {
                return this.childDocketReference;
            }
            set {
                if ((object.ReferenceEquals(this.childDocketReference, value) != true)) {
                    this.childDocketReference = value;
                    this.RaisePropertyChanged("ChildDocketReference");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(ElementName="CourtEventEnteredOnDocketDate", Order=1)]
        public Niem.NiemCore.v20.DateType CourtEventEnteredOnDocketDate {
            get {
                return this.courtEventEnteredOnDocketDate;
            }
            set {
                if ((value == null)) {
                    throw new System.ArgumentNullException("CourtEventEnteredOnDocketDate");
                }
                if ((object.ReferenceEquals(this.courtEventEnteredOnDocketDate, value) != true)) {
                    this.courtEventEnteredOnDocketDate = value;
                    this.RaisePropertyChanged("CourtEventEnteredOnDocketDate");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(ElementName="CourtEventTypeCode", Order=2)]
        public Niem.NiemCore.v20.TextType CourtEventTypeCode {
            get {
                return this.courtEventTypeCode;
            }
            set {
                if ((value == null)) {
                    throw new System.ArgumentNullException("CourtEventTypeCode");
                }
                if ((object.ReferenceEquals(this.courtEventTypeCode, value) != true)) {
                    this.courtEventTypeCode = value;
                    this.RaisePropertyChanged("CourtEventTypeCode");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(ElementName="CourtEventDocument", Order=3)]
        public CourtEventDocumentType CourtEventDocument {
            get {
                return this.courtEventDocument;
            }
            set {
                if ((value == null)) {
                    throw new System.ArgumentNullException("CourtEventDocument");
                }
                if ((object.ReferenceEquals(this.courtEventDocument, value) != true)) {
                    this.courtEventDocument = value;
                    this.RaisePropertyChanged("CourtEventDocument");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(ElementName="CourtEventActor", Order=4)]
        public CourtEventActorType CourtEventActor {
            get {
                return this.courtEventActor;
            }
            set {
                if ((value == null)) {
                    throw new System.ArgumentNullException("CourtEventActor");
                }
                if ((object.ReferenceEquals(this.courtEventActor, value) != true)) {
                    this.courtEventActor = value;
                    this.RaisePropertyChanged("CourtEventActor");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(ElementName="CourtEventOnBehalfOfActor", Order=5)]
        public CourtEventOnBehalfOfActorType CourtEventOnBehalfOfActor {
            get {
                return this.courtEventOnBehalfOfActor;
            }
            set {
                if ((value == null)) {
                    throw new System.ArgumentNullException("CourtEventOnBehalfOfActor");
                }
                if ((object.ReferenceEquals(this.courtEventOnBehalfOfActor, value) != true)) {
                    this.courtEventOnBehalfOfActor = value;
                    this.RaisePropertyChanged("CourtEventOnBehalfOfActor");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(ElementName="CourtEventLocationCode", Order=6)]
        public Niem.NiemCore.v20.TextType CourtEventLocationCode {
            get {
                return this.courtEventLocationCode;
            }
            set {
                if ((value == null)) {
                    throw new System.ArgumentNullException("CourtEventLocationCode");
                }
                if ((object.ReferenceEquals(this.courtEventLocationCode, value) != true)) {
                    this.courtEventLocationCode = value;
                    this.RaisePropertyChanged("CourtEventLocationCode");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(ElementName="CourtEventLocationText", Order=7)]
        public Niem.NiemCore.v20.TextType CourtEventLocationText {
            get {
                return this.courtEventLocationText;
            }
            set {
                if ((value == null)) {
                    throw new System.ArgumentNullException("CourtEventLocationText");
                }
                if ((object.ReferenceEquals(this.courtEventLocationText, value) != true)) {
                    this.courtEventLocationText = value;
                    this.RaisePropertyChanged("CourtEventLocationText");
                }
            }
        }
    }
}
namespace Oasis.LegalXml.CourtFiling.v40.Ecf {
    
    
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CommonTypes-4.0", TypeName="CourtEventOnBehalfOfActorType")]
    [System.Xml.Serialization.XmlRootAttribute("CourtEventOnBehalfOfActor", Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CommonTypes-4.0", IsNullable=false, ElementName="CourtEventOnBehalfOfActorType")]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    public class CourtEventOnBehalfOfActorType : Niem.Structures.v20.ComplexObjectType {
        
        private Niem.Structures.v20.ReferenceType onbehalfActorRole;
        
        private RoleChoiceType roleChoiceName;
        
        public CourtEventOnBehalfOfActorType() {
        }
        
        public CourtEventOnBehalfOfActorType(Niem.Structures.v20.ReferenceType onbehalfActorRole, RoleChoiceType roleChoiceName) {
            this.onbehalfActorRole = onbehalfActorRole;
            this.roleChoiceName = roleChoiceName;
        }
        
        [System.Xml.Serialization.XmlElementAttribute("RoleOfItemReference", typeof(Niem.Structures.v20.ReferenceType), Namespace="http://niem.gov/niem/niem-core/2.0", Order=0)]
        [System.Xml.Serialization.XmlElementAttribute("RoleOfPersonReference", typeof(Niem.Structures.v20.ReferenceType), Namespace="http://niem.gov/niem/niem-core/2.0", Order=0)]
        [System.Xml.Serialization.XmlChoiceIdentifierAttribute("RoleChoiceName")]
        [System.Xml.Serialization.XmlElementAttribute("RoleOfOrganizationReference", typeof(Niem.Structures.v20.ReferenceType), Namespace="http://niem.gov/niem/niem-core/2.0", Order=0)]
        public Niem.Structures.v20.ReferenceType OnbehalfActorRole {
            get {
                return this.onbehalfActorRole;
            }
            set {
                if ((value == null)) {
                    throw new System.ArgumentNullException("OnbehalfActorRole");
                }
                if ((object.ReferenceEquals(this.onbehalfActorRole, value) != true)) {
                    this.onbehalfActorRole = value;
                    this.RaisePropertyChanged("OnbehalfActorRole");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=1)]
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public RoleChoiceType RoleChoiceName {
            get {
                return this.roleChoiceName;
            }
            set {
                if ((this.roleChoiceName.Equals(value) != true)) {
                    this.roleChoiceName = value;
                    this.RaisePropertyChanged("RoleChoiceName");
                }
            }
        }
    }
}
namespace Oasis.LegalXml.CourtFiling.v40.Ecf {
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CourtEventDocumentType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(ReviewedDocumentType))]
    [System.Xml.Serialization.XmlTypeAttribute(TypeName="DocumentType", Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CommonTypes-4.0")]
    [System.Xml.Serialization.XmlRootAttribute("Document", Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CommonTypes-4.0", IsNullable=false, ElementName="DocumentType")]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    public class DocumentType : Niem.NiemCore.v20.DocumentType {
        
        private DocumentMetadataType documentMetadata;
        
        private System.Collections.Generic.List<DocumentRenditionType> documentRendition;
        
        public DocumentType() {
        }
        
        public DocumentType(string contentType, byte[] content, string contentLocalName, int documentSequenceId, string documentId, int attachmentSequenceId, string attachmentId, string docketCode, string docketText, System.Nullable<int> filerEportalUserId) {
            if ((((string.IsNullOrEmpty(contentType) != true) 
                        && ((content != null) 
                        && (content.Length > 0))))) {
                this.Id = documentId;
                this.DocumentSequenceID = Niem.NiemCore.v20.NiemStringHelper<Niem.Proxy.xsd.v20.String>.ToList(documentSequenceId.ToString());
                this.DocumentApplicationName = new System.Collections.Generic.List<Niem.NiemCore.v20.ApplicationNameType>(new Niem.NiemCore.v20.ApplicationNameType[] {
                                new Niem.NiemCore.v20.ApplicationNameType(contentType)});
                if ((string.IsNullOrEmpty(docketText) != true)) {
                    this.DocumentDescriptionText = Niem.NiemCore.v20.NiemStringHelper<Niem.NiemCore.v20.TextType>.ToList(docketText);
                }
                this.documentMetadata = new DocumentMetadataType();
                if ((string.IsNullOrEmpty(docketCode) != true)) {
                    this.documentMetadata.RegisterActionDescriptionText = new Niem.NiemCore.v20.TextType(docketCode);
                }
                if (filerEportalUserId.HasValue) {
                    this.documentMetadata.FilingPartyID = new System.Collections.Generic.List<Niem.NiemCore.v20.IdentificationType>(new Niem.NiemCore.v20.IdentificationType[] {
                                    new Niem.NiemCore.v20.IdentificationType(filerEportalUserId.ToString(), "FLEPORTAL")});
                }
                DocumentRenditionMetadataType rendition = new DocumentRenditionMetadataType();
                rendition.DocumentApplicationName = new System.Collections.Generic.List<Niem.NiemCore.v20.ApplicationNameType>(new Niem.NiemCore.v20.ApplicationNameType[] {
                                new Niem.NiemCore.v20.ApplicationNameType(contentType)});
                if ((string.IsNullOrEmpty(contentLocalName) != true)) {
                    rendition.DocumentFileControlID = new System.Collections.Generic.List<Niem.Proxy.xsd.v20.String>(new Niem.Proxy.xsd.v20.String[] {
                                    new Niem.Proxy.xsd.v20.String(contentLocalName)});
                }
                DocumentAttachmentType docAttachments = new DocumentAttachmentType(attachmentSequenceId.ToString(), content);
                docAttachments.Id = attachmentId;
                rendition.DocumentAttachment = new System.Collections.Generic.List<DocumentAttachmentType>(new DocumentAttachmentType[] {
                                docAttachments});
                this.documentRendition = new System.Collections.Generic.List<DocumentRenditionType>(new DocumentRenditionType[] {
                                new DocumentRenditionType() {
                                        DocumentRenditionMetadata = rendition}});
            }
        }
        
        public DocumentType(DocumentMetadataType documentMetadata, System.Collections.Generic.List<DocumentRenditionType> documentRendition) {
            this.documentMetadata = documentMetadata;
            this.documentRendition = documentRendition;
        }
        
        [System.Xml.Serialization.XmlElementAttribute(ElementName="DocumentMetadata", Order=0)]
        public DocumentMetadataType DocumentMetadata {
            get {
                return this.documentMetadata;
            }
            set {
                if ((value == null)) {
                    throw new System.ArgumentNullException("DocumentMetadata");
                }
                if ((object.ReferenceEquals(this.documentMetadata, value) != true)) {
                    this.documentMetadata = value;
                    this.RaisePropertyChanged("DocumentMetadata");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("DocumentRendition", Order=1)]
        public System.Collections.Generic.List<DocumentRenditionType> DocumentRendition {
            get {
                return this.documentRendition;
            }
            set {
                if ((object.ReferenceEquals(this.documentRendition, value) != true)) {
                    this.documentRendition = value;
                    this.RaisePropertyChanged("DocumentRendition");
                }
            }
        }
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public byte[] DocumentImage {
            get {
                byte[] retVal = ((((this.documentRendition == null) 
                            || ((this.documentRendition.Count <= 0) 
                            || ((this.documentRendition[0].DocumentRenditionMetadata == null) 
                            || ((this.documentRendition[0].DocumentRenditionMetadata.DocumentAttachment == null) 
                            || ((this.documentRendition[0].DocumentRenditionMetadata.DocumentAttachment.Count <= 0) 
                            || ((this.documentRendition[0].DocumentRenditionMetadata.DocumentAttachment[0].BinaryObjects == null) 
                            || (this.documentRendition[0].DocumentRenditionMetadata.DocumentAttachment[0].BinaryObjects.Count <= 0))))))) == false) ? this.documentRendition[0].DocumentRenditionMetadata.DocumentAttachment[0].BinaryObjects[0].Value : null);
                return retVal;
            }
        }
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public string DocketCode {
            get {
                return ((this.documentMetadata == null) 
                            || (this.documentMetadata.RegisterActionDescriptionText == null)) ? string.Empty : this.documentMetadata.RegisterActionDescriptionText.ToString();
            }
        }
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public string DocketText {
            get {
                return ((this.DocumentDescriptionText == null) 
                            || (this.DocumentDescriptionText.Count <= 0)) ? string.Empty : this.DocumentDescriptionText[0].ToString();
            }
        }
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public string ClientDocumentId {
            get {
                return ((this.documentRendition == null) 
                            || ((this.documentRendition.Count <= 0) 
                            || (this.documentRendition[0].DocumentRenditionMetadata == null))) ? string.Empty : Niem.NiemCore.v20.NiemStringHelper<Niem.Proxy.xsd.v20.String>.FirstValue(this.documentRendition[0].DocumentRenditionMetadata.DocumentFileControlID);
            }
        }
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public int DocketCodeId {
            get {
                int id = -1;
                if (((this.documentMetadata != null) 
                            && ((this.documentMetadata.RegisterActionDescriptionText != null) 
                            && (string.IsNullOrEmpty(this.documentMetadata.RegisterActionDescriptionText.Id) != true)))) {
                    int.TryParse(this.documentMetadata.RegisterActionDescriptionText.Id, out id);
                }
                return id;
            }
        }
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public int NumberOfPages {
            get {
                int pages = 0;
                if ((string.IsNullOrEmpty(this.Metadata) != true)) {
                    int.TryParse(this.Metadata.Replace("# Pages=", ""), out pages);
                }
                return pages;
            }
            set {
                this.Metadata = string.Format("# Pages={0}", value);
            }
        }
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public int FileInputId {
            get {
                int inputId = 0;
                if ((this.DocumentFileControlID != null) 
                            && (this.DocumentFileControlID.Count > 0)) {
                    Niem.Proxy.xsd.v20.String fileId = System.Linq.Enumerable.FirstOrDefault<Niem.Proxy.xsd.v20.String>(this.DocumentFileControlID, ((System.Func<Niem.Proxy.xsd.v20.String, bool>)((ns) => ((string.IsNullOrEmpty(ns.Id) != true) 
                                        && (ns.Id.Equals("FileInputId") == true)))));
                    if (((fileId != null) 
                                && (string.IsNullOrEmpty(fileId.Value) != true))) {
                        int.TryParse(fileId.Value, out inputId);
                    }
                }
                return inputId;
            }
        }
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public int DocumentIdNumber {
            get {
                int Id = 0;
                if ((string.IsNullOrEmpty(this.Id) != true)) {
                    int.TryParse(this.Id.Replace("DOC", string.Empty), out Id);
                }
                return Id;
            }
        }
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public string CorrectionType {
            get {
                string value = string.Empty;
                if ((this.DocumentFileControlID != null) 
                            && (this.DocumentFileControlID.Count > 0)) {
                    Niem.Proxy.xsd.v20.String fileId = System.Linq.Enumerable.FirstOrDefault<Niem.Proxy.xsd.v20.String>(this.DocumentFileControlID, ((System.Func<Niem.Proxy.xsd.v20.String, bool>)((ns) => ((string.IsNullOrEmpty(ns.Id) != true) 
                                        && (ns.Id.Equals("CorrectionType") == true)))));
                    if (((fileId != null) 
                                && (string.IsNullOrEmpty(fileId.Value) != true))) {
                        value = fileId.Value;
                    }
                }
                return value;
            }
            set {
                if ((this.DocumentFileControlID == null)) {
                    this.DocumentFileControlID = new System.Collections.Generic.List<Niem.Proxy.xsd.v20.String>();
                }
                Niem.Proxy.xsd.v20.String fileId = System.Linq.Enumerable.FirstOrDefault<Niem.Proxy.xsd.v20.String>(this.DocumentFileControlID, ((System.Func<Niem.Proxy.xsd.v20.String, bool>)((ns) => ((string.IsNullOrEmpty(ns.Id) != true) 
                                    && (ns.Id.Equals("CorrectionType") == true)))));
                if ((fileId != null)) {
                    fileId.Value = value;
                }
                else {
                    this.DocumentFileControlID.Add(new Niem.Proxy.xsd.v20.String() {
                                Id = "CorrectionType", 
                                Value = value});
                }
            }
        }
        
        public void SetDocumentContent(string contentType, byte[] content, string contentLocalName, int documentSequenceId, string documentId, string attachmentId) {
            if ((((string.IsNullOrEmpty(contentType) != true) 
                        && ((content != null) 
                        && (content.Length > 0))))) {
                if (((this.documentMetadata != null) 
                            && (this.documentMetadata.ParentDocumentReference != null))) {
                    this.documentMetadata.ParentDocumentReference = null;
                }
                DocumentRenditionMetadataType rendition = new DocumentRenditionMetadataType();
                rendition.DocumentApplicationName = new System.Collections.Generic.List<Niem.NiemCore.v20.ApplicationNameType>(new Niem.NiemCore.v20.ApplicationNameType[] {
                                new Niem.NiemCore.v20.ApplicationNameType(contentType)});
                if ((string.IsNullOrEmpty(contentLocalName) != true)) {
                    rendition.DocumentFileControlID = new System.Collections.Generic.List<Niem.Proxy.xsd.v20.String>(new Niem.Proxy.xsd.v20.String[] {
                                    new Niem.Proxy.xsd.v20.String(contentLocalName)});
                }
                DocumentAttachmentType docAttachments = new DocumentAttachmentType(documentSequenceId.ToString(), content);
                docAttachments.Id = attachmentId;
                rendition.DocumentAttachment = new System.Collections.Generic.List<DocumentAttachmentType>(new DocumentAttachmentType[] {
                                docAttachments});
                this.documentRendition = new System.Collections.Generic.List<DocumentRenditionType>(new DocumentRenditionType[] {
                                new DocumentRenditionType() {
                                        DocumentRenditionMetadata = rendition}});
            }
        }
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public int NumberOfAttachments {
            get {
                return ((this.documentRendition == null) 
                            || ((this.documentRendition.Count <= 0) 
                            || ((this.documentRendition[0].DocumentRenditionMetadata == null) 
                            || (this.documentRendition[0].DocumentRenditionMetadata.DocumentAttachment == null)))) ? 0 : this.documentRendition[0].DocumentRenditionMetadata.DocumentAttachment.Count;
            }
        }
    }
}
namespace Oasis.LegalXml.CourtFiling.v40.Ecf {
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CommonTypes-4.0", TypeName="CourtEventDocumentType")]
    [System.Xml.Serialization.XmlRootAttribute("CourtEventDocument", Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CommonTypes-4.0", IsNullable=false, ElementName="CourtEventDocumentType")]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    public class CourtEventDocumentType : DocumentType {
        
        private System.Collections.Generic.List<DocumentType> connectedDocument;
        
        public CourtEventDocumentType() {
        }
        
        public CourtEventDocumentType(System.Collections.Generic.List<DocumentType> connectedDocument) {
            this.connectedDocument = connectedDocument;
        }
        
        [System.Xml.Serialization.XmlElementAttribute("ConnectedDocument", Order=0)]
        public System.Collections.Generic.List<DocumentType> ConnectedDocument {
            get {
                return this.connectedDocument;
            }
            set {
                if ((object.ReferenceEquals(this.connectedDocument, value) != true)) {
                    this.connectedDocument = value;
                    this.RaisePropertyChanged("ConnectedDocument");
                }
            }
        }
    }
}
namespace Oasis.LegalXml.CourtFiling.v40.Ecf {
    
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CommonTypes-4.0", TypeName="DocumentMetadataType")]
    [System.Xml.Serialization.XmlRootAttribute("DocumentMetadata", Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CommonTypes-4.0", IsNullable=false, ElementName="DocumentMetadataType")]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    public class DocumentMetadataType : Niem.Structures.v20.MetadataType {
        
        private Niem.NiemCore.v20.TextType registerActionDescriptionText;
        
        private Niem.Structures.v20.ReferenceType parentDocumentReference;
        
        private Niem.NiemCore.v20.IdentificationType priorRelatedDocumentID;
        
        private Niem.NiemCore.v20.IdentificationType filingAttorneyID;
        
        private System.Collections.Generic.List<Niem.NiemCore.v20.IdentificationType> filingPartyID;
        
        private Niem.NiemCore.v20.TextType specialHandlingInstructions;
        
        private Niem.Proxy.xsd.v20.Boolean redactionRequiredIndicator;
        
        public DocumentMetadataType() {
        }
        
        public DocumentMetadataType(Niem.NiemCore.v20.TextType registerActionDescriptionText, Niem.Structures.v20.ReferenceType parentDocumentReference, Niem.NiemCore.v20.IdentificationType priorRelatedDocumentID, Niem.NiemCore.v20.IdentificationType filingAttorneyID, System.Collections.Generic.List<Niem.NiemCore.v20.IdentificationType> filingPartyID, Niem.NiemCore.v20.TextType specialHandlingInstructions, Niem.Proxy.xsd.v20.Boolean redactionRequiredIndicator) {
            this.registerActionDescriptionText = registerActionDescriptionText;
            this.parentDocumentReference = parentDocumentReference;
            this.priorRelatedDocumentID = priorRelatedDocumentID;
            this.filingAttorneyID = filingAttorneyID;
            this.filingPartyID = filingPartyID;
            this.specialHandlingInstructions = specialHandlingInstructions;
            this.redactionRequiredIndicator = redactionRequiredIndicator;
        }
        
        [System.Xml.Serialization.XmlElementAttribute(IsNullable=true, ElementName="RegisterActionDescriptionText", Namespace="http://niem.gov/niem/domains/jxdm/4.0", Order=0)]
        public Niem.NiemCore.v20.TextType RegisterActionDescriptionText {
            get {
                return this.registerActionDescriptionText;
            }
            set {
                if ((object.ReferenceEquals(this.registerActionDescriptionText, value) != true)) {
                    this.registerActionDescriptionText = value;
                    this.RaisePropertyChanged("RegisterActionDescriptionText");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(ElementName="ParentDocumentReference", Order=1)]
        public Niem.Structures.v20.ReferenceType ParentDocumentReference {
            get {
                return this.parentDocumentReference;
            }
            set {
                if ((object.ReferenceEquals(this.parentDocumentReference, value) != true)) {
                    this.parentDocumentReference = value;
                    this.RaisePropertyChanged("ParentDocumentReference");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(ElementName="PriorRelatedDocumentID", Order=2)]
        public Niem.NiemCore.v20.IdentificationType PriorRelatedDocumentID {
            get {
                return this.priorRelatedDocumentID;
            }
            set {
                if ((value == null)) {
                    throw new System.ArgumentNullException("PriorRelatedDocumentID");
                }
                if ((object.ReferenceEquals(this.priorRelatedDocumentID, value) != true)) {
                    this.priorRelatedDocumentID = value;
                    this.RaisePropertyChanged("PriorRelatedDocumentID");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(ElementName="FilingAttorneyID", Order=3)]
        public Niem.NiemCore.v20.IdentificationType FilingAttorneyID {
            get {
                return this.filingAttorneyID;
            }
            set {
                if ((value == null)) {
                    throw new System.ArgumentNullException("FilingAttorneyID");
                }
                if ((object.ReferenceEquals(this.filingAttorneyID, value) != true)) {
                    this.filingAttorneyID = value;
                    this.RaisePropertyChanged("FilingAttorneyID");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("FilingPartyID", Order=4)]
        public System.Collections.Generic.List<Niem.NiemCore.v20.IdentificationType> FilingPartyID {
            get {
                return this.filingPartyID;
            }
            set {
                if ((object.ReferenceEquals(this.filingPartyID, value) != true)) {
                    this.filingPartyID = value;
                    this.RaisePropertyChanged("FilingPartyID");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(ElementName="SpecialHandlingInstructions", Order=5)]
        public Niem.NiemCore.v20.TextType SpecialHandlingInstructions {
            get {
                return this.specialHandlingInstructions;
            }
            set {
                if ((value == null)) {
                    throw new System.ArgumentNullException("SpecialHandlingInstructions");
                }
                if ((object.ReferenceEquals(this.specialHandlingInstructions, value) != true)) {
                    this.specialHandlingInstructions = value;
                    this.RaisePropertyChanged("SpecialHandlingInstructions");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(ElementName="RedactionRequiredIndicator", Order=6)]
        public Niem.Proxy.xsd.v20.Boolean RedactionRequiredIndicator {
            get {
                return this.redactionRequiredIndicator;
            }
            set {
                if ((value == null)) {
                    throw new System.ArgumentNullException("RedactionRequiredIndicator");
                }
                if ((object.ReferenceEquals(this.redactionRequiredIndicator, value) != true)) {
                    this.redactionRequiredIndicator = value;
                    this.RaisePropertyChanged("RedactionRequiredIndicator");
                }
            }
        }
    }
}
namespace Oasis.LegalXml.CourtFiling.v40.Ecf {
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CommonTypes-4.0", TypeName="DocumentRenditionMetadataType")]
    [System.Xml.Serialization.XmlRootAttribute("DocumentRenditionMetadata", Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CommonTypes-4.0", IsNullable=false, ElementName="DocumentRenditionMetadataType")]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    public class DocumentRenditionMetadataType : Niem.NiemCore.v20.DocumentType {
        
        private System.Collections.Generic.List<DocumentAttachmentType> documentAttachment;
        
        private Niem.Proxy.xsd.v20.Boolean colorRelevantIndicator;
        
        private Niem.Proxy.xsd.v20.Boolean redactedIndicator;
        
        public DocumentRenditionMetadataType() {
        }
        
        public DocumentRenditionMetadataType(System.Collections.Generic.List<DocumentAttachmentType> documentAttachment, Niem.Proxy.xsd.v20.Boolean colorRelevantIndicator, Niem.Proxy.xsd.v20.Boolean redactedIndicator) {
            this.documentAttachment = documentAttachment;
            this.colorRelevantIndicator = colorRelevantIndicator;
            this.redactedIndicator = redactedIndicator;
        }
        
        [System.Xml.Serialization.XmlElementAttribute("DocumentAttachment", Order=0)]
        public System.Collections.Generic.List<DocumentAttachmentType> DocumentAttachment {
            get {
                return this.documentAttachment;
            }
            set {
                if ((object.ReferenceEquals(this.documentAttachment, value) != true)) {
                    this.documentAttachment = value;
                    this.RaisePropertyChanged("DocumentAttachment");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(ElementName="ColorRelevantIndicator", Order=1)]
        public Niem.Proxy.xsd.v20.Boolean ColorRelevantIndicator {
            get {
                return this.colorRelevantIndicator;
            }
            set {
                if ((value == null)) {
                    throw new System.ArgumentNullException("ColorRelevantIndicator");
                }
                if ((object.ReferenceEquals(this.colorRelevantIndicator, value) != true)) {
                    this.colorRelevantIndicator = value;
                    this.RaisePropertyChanged("ColorRelevantIndicator");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(ElementName="RedactedIndicator", Order=2)]
        public Niem.Proxy.xsd.v20.Boolean RedactedIndicator {
            get {
                return this.redactedIndicator;
            }
            set {
                if ((value == null)) {
                    throw new System.ArgumentNullException("RedactedIndicator");
                }
                if ((object.ReferenceEquals(this.redactedIndicator, value) != true)) {
                    this.redactedIndicator = value;
                    this.RaisePropertyChanged("RedactedIndicator");
                }
            }
        }
    }
}
