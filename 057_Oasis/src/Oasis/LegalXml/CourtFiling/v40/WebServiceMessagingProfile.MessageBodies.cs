namespace Oasis.LegalXml.CourtFiling.v40.CaseQuery {
    using Niem.NiemCore.v20;
    // ECF 4.0 case query (urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CaseQueryMessage-4.0).
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CaseQueryMessage-4.0", TypeName="CaseQueryMessageType")]
    [System.Xml.Serialization.XmlRootAttribute("CaseQueryMessage", Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CaseQueryMessage-4.0", IsNullable=false)]
    public class CaseQueryMessageType : Oasis.LegalXml.CourtFiling.v40.Ecf.QueryMessageType {
        
        private Niem.Proxy.xsd.v20.String caseTrackingIDField;
        
        private Niem.Proxy.xsd.v20.Boolean caseQueryCriteriaIncludeParticipantsIndicatorField;
        
        private Niem.Proxy.xsd.v20.Boolean caseQueryCriteriaIncludeDocketEntryIndicatorField;
        
        public CaseQueryMessageType() {
        }
        
        [System.Xml.Serialization.XmlElementAttribute("CaseTrackingID", Namespace="http://niem.gov/niem/niem-core/2.0", Order=0)]
        public Niem.Proxy.xsd.v20.String CaseTrackingID {
            get {
                return this.caseTrackingIDField;
            }
            set {
                if ((object.ReferenceEquals(this.caseTrackingIDField, value) != true)) {
                    this.caseTrackingIDField = value;
                    this.RaisePropertyChanged("CaseTrackingID");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("CaseQueryCriteriaIncludeParticipantsIndicator", Order=1)]
        public Niem.Proxy.xsd.v20.Boolean CaseQueryCriteriaIncludeParticipantsIndicator {
            get {
                return this.caseQueryCriteriaIncludeParticipantsIndicatorField;
            }
            set {
                if ((object.ReferenceEquals(this.caseQueryCriteriaIncludeParticipantsIndicatorField, value) != true)) {
                    this.caseQueryCriteriaIncludeParticipantsIndicatorField = value;
                    this.RaisePropertyChanged("CaseQueryCriteriaIncludeParticipantsIndicator");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("CaseQueryCriteriaIncludeDocketEntryIndicator", Order=2)]
        public Niem.Proxy.xsd.v20.Boolean CaseQueryCriteriaIncludeDocketEntryIndicator {
            get {
                return this.caseQueryCriteriaIncludeDocketEntryIndicatorField;
            }
            set {
                if ((object.ReferenceEquals(this.caseQueryCriteriaIncludeDocketEntryIndicatorField, value) != true)) {
                    this.caseQueryCriteriaIncludeDocketEntryIndicatorField = value;
                    this.RaisePropertyChanged("CaseQueryCriteriaIncludeDocketEntryIndicator");
                }
            }
        }
    }
}
namespace Oasis.LegalXml.CourtFiling.v40.CaseListQuery {
    using Niem.NiemCore.v20;
    // ECF 4.0 case-list query (urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CaseListQueryMessage-4.0).
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CaseListQueryMessage-4.0", TypeName="CaseListQueryMessageType")]
    [System.Xml.Serialization.XmlRootAttribute("CaseListQueryMessage", Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CaseListQueryMessage-4.0", IsNullable=false)]
    public class CaseListQueryMessageType : Oasis.LegalXml.CourtFiling.v40.Ecf.QueryMessageType {
        
        private System.Collections.Generic.List<CaseType> caseListQueryCaseField;
        
        private System.Collections.Generic.List<CaseListQueryCaseParticipantType> caseListQueryCaseParticipantField;
        
        private System.Collections.Generic.List<DateRangeType> caseListQueryTimeRangeField;
        
        public CaseListQueryMessageType() {
        }
        
        [System.Xml.Serialization.XmlElementAttribute("CaseListQueryCase", Order=0)]
        public System.Collections.Generic.List<CaseType> CaseListQueryCase {
            get {
                return this.caseListQueryCaseField;
            }
            set {
                if ((object.ReferenceEquals(this.caseListQueryCaseField, value) != true)) {
                    this.caseListQueryCaseField = value;
                    this.RaisePropertyChanged("CaseListQueryCase");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("CaseListQueryCaseParticipant", Order=1)]
        public System.Collections.Generic.List<CaseListQueryCaseParticipantType> CaseListQueryCaseParticipant {
            get {
                return this.caseListQueryCaseParticipantField;
            }
            set {
                if ((object.ReferenceEquals(this.caseListQueryCaseParticipantField, value) != true)) {
                    this.caseListQueryCaseParticipantField = value;
                    this.RaisePropertyChanged("CaseListQueryCaseParticipant");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("CaseListQueryTimeRange", Order=2)]
        public System.Collections.Generic.List<DateRangeType> CaseListQueryTimeRange {
            get {
                return this.caseListQueryTimeRangeField;
            }
            set {
                if ((object.ReferenceEquals(this.caseListQueryTimeRangeField, value) != true)) {
                    this.caseListQueryTimeRangeField = value;
                    this.RaisePropertyChanged("CaseListQueryTimeRange");
                }
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CaseListQueryMessage-4.0", TypeName="CaseListQueryCaseParticipantType")]
    public class CaseListQueryCaseParticipantType : Niem.Structures.v20.ComplexObjectType {
        
        private Oasis.LegalXml.CourtFiling.v40.Ecf.CaseParticipantType caseParticipantField;
        
        public CaseListQueryCaseParticipantType() {
        }
        
        [System.Xml.Serialization.XmlElementAttribute("CaseParticipant", Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CommonTypes-4.0", Order=0)]
        public Oasis.LegalXml.CourtFiling.v40.Ecf.CaseParticipantType CaseParticipant {
            get {
                return this.caseParticipantField;
            }
            set {
                if ((object.ReferenceEquals(this.caseParticipantField, value) != true)) {
                    this.caseParticipantField = value;
                    this.RaisePropertyChanged("CaseParticipant");
                }
            }
        }
    }
}
namespace Oasis.LegalXml.CourtFiling.v40.ServiceQuery {
    // ECF 4.0 service-information query (urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:ServiceInformationQueryMessage-4.0).
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:ServiceInformationQueryMessage-4.0", TypeName="ServiceInformationQueryMessageType")]
    [System.Xml.Serialization.XmlRootAttribute("ServiceInformationQueryMessage", Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:ServiceInformationQueryMessage-4.0", IsNullable=false)]
    public class ServiceInformationQueryMessageType : Oasis.LegalXml.CourtFiling.v40.Ecf.QueryMessageType {
        
        private Niem.Proxy.xsd.v20.String caseTrackingIDField;
        
        public ServiceInformationQueryMessageType() {
        }
        
        [System.Xml.Serialization.XmlElementAttribute("CaseTrackingID", Namespace="http://niem.gov/niem/niem-core/2.0", Order=0)]
        public Niem.Proxy.xsd.v20.String CaseTrackingID {
            get {
                return this.caseTrackingIDField;
            }
            set {
                if ((object.ReferenceEquals(this.caseTrackingIDField, value) != true)) {
                    this.caseTrackingIDField = value;
                    this.RaisePropertyChanged("CaseTrackingID");
                }
            }
        }
    }
}
namespace Oasis.LegalXml.CourtFiling.v40.DocumentQuery {
    // ECF 4.0 document query (urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:DocumentQueryMessage-4.0).
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:DocumentQueryMessage-4.0", TypeName="DocumentQueryMessageType")]
    [System.Xml.Serialization.XmlRootAttribute("DocumentQueryMessage", Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:DocumentQueryMessage-4.0", IsNullable=false)]
    public class DocumentQueryMessageType : Oasis.LegalXml.CourtFiling.v40.Ecf.QueryMessageType {
        
        private Niem.Proxy.xsd.v20.String caseTrackingIDField;
        
        private Niem.Proxy.xsd.v20.String caseDocketIDField;
        
        private System.Collections.Generic.List<Niem.Proxy.xsd.v20.String> caseDocumentIDField;
        
        public DocumentQueryMessageType() {
        }
        
        [System.Xml.Serialization.XmlElementAttribute("CaseTrackingID", Namespace="http://niem.gov/niem/niem-core/2.0", Order=0)]
        public Niem.Proxy.xsd.v20.String CaseTrackingID {
            get {
                return this.caseTrackingIDField;
            }
            set {
                if ((object.ReferenceEquals(this.caseTrackingIDField, value) != true)) {
                    this.caseTrackingIDField = value;
                    this.RaisePropertyChanged("CaseTrackingID");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("CaseDocketID", Namespace="http://niem.gov/niem/niem-core/2.0", Order=1)]
        public Niem.Proxy.xsd.v20.String CaseDocketID {
            get {
                return this.caseDocketIDField;
            }
            set {
                if ((object.ReferenceEquals(this.caseDocketIDField, value) != true)) {
                    this.caseDocketIDField = value;
                    this.RaisePropertyChanged("CaseDocketID");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("CaseDocumentID", Order=2)]
        public System.Collections.Generic.List<Niem.Proxy.xsd.v20.String> CaseDocumentID {
            get {
                return this.caseDocumentIDField;
            }
            set {
                if ((object.ReferenceEquals(this.caseDocumentIDField, value) != true)) {
                    this.caseDocumentIDField = value;
                    this.RaisePropertyChanged("CaseDocumentID");
                }
            }
        }
    }
}
namespace Oasis.LegalXml.CourtFiling.v40.CaseResponse {
    // ECF 4.0 case response (urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CaseResponseMessage-4.0).
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CaseResponseMessage-4.0", TypeName="CaseResponseMessageType")]
    [System.Xml.Serialization.XmlRootAttribute("CaseResponseMessage", Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CaseResponseMessage-4.0", IsNullable=false)]
    public class CaseResponseMessageType : Oasis.LegalXml.CourtFiling.v40.Ecf.QueryResponseMessageType {
        
        private Niem.Domains.Jxdm.v40.CourtType caseCourtField;
        
        private object caseField;
        
        private Oasis.LegalXml.CourtFiling.v40.Ecf.CaseTypeSelectionType caseTypeSelectionField;
        
        public CaseResponseMessageType() {
            Oasis.LegalXml.CourtFiling.v40.Ecf.EcfHelper.AddNameSpaces(this.namespaces);
        }
        [System.NonSerializedAttribute()]
        [System.Xml.Serialization.XmlNamespaceDeclarationsAttribute()]
        public System.Xml.Serialization.XmlSerializerNamespaces namespaces = new System.Xml.Serialization.XmlSerializerNamespaces();
        
        [System.Xml.Serialization.XmlElementAttribute("CaseCourt", Namespace="http://niem.gov/niem/domains/jxdm/4.0", IsNullable=true, Order=0)]
        public Niem.Domains.Jxdm.v40.CourtType CaseCourt {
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
        /// The case, written as the case element of its own schema (NIEM, civil, criminal, ...).
        /// Setting it also sets CaseTypeSelection to the case type it is.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("Case", typeof(Niem.NiemCore.v20.CaseType), Namespace="http://niem.gov/niem/niem-core/2.0", IsNullable=true, Order=1)]
        [System.Xml.Serialization.XmlElementAttribute("AppellateCase", typeof(Oasis.LegalXml.CourtFiling.v40.Appellate.AppellateCaseType), Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:AppellateCase-4.0", IsNullable=true, Order=1)]
        [System.Xml.Serialization.XmlElementAttribute("AppellateCase", typeof(Niem.Domains.Jxdm.v40.AppellateCaseType), Namespace="http://niem.gov/niem/domains/jxdm/4.0", IsNullable=true, Order=1)]
        [System.Xml.Serialization.XmlElementAttribute("Case", typeof(Oasis.LegalXml.CourtFiling.v40.Citation.CitationCaseType), Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CitationCase-4.0", IsNullable=true, Order=1)]
        [System.Xml.Serialization.XmlElementAttribute("Case", typeof(Oasis.LegalXml.CourtFiling.v40.Civil.CivilCaseType), Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CivilCase-4.0", IsNullable=true, Order=1)]
        [System.Xml.Serialization.XmlElementAttribute("Case", typeof(Oasis.LegalXml.CourtFiling.v40.Criminal.CriminalCaseType), Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CriminalCase-4.0", IsNullable=true, Order=1)]
        [System.Xml.Serialization.XmlElementAttribute("Case", typeof(Oasis.LegalXml.CourtFiling.v40.Domestic.DomesticCaseType), Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:DomesticCase-4.0", IsNullable=true, Order=1)]
        [System.Xml.Serialization.XmlElementAttribute("Case", typeof(Oasis.LegalXml.CourtFiling.v40.Juvenile.JuvenileCaseType), Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:JuvenileCase-4.0", IsNullable=true, Order=1)]
        public object Case {
            get {
                return this.caseField;
            }
            set {
                if ((object.ReferenceEquals(this.caseField, value) != true)) {
                    this.caseField = value;
                    this.caseTypeSelectionField = Oasis.LegalXml.CourtFiling.v40.Ecf.EcfHelper.SelectionOf(value);
                    this.RaisePropertyChanged("Case");
                }
            }
        }
        
        /// <summary>
        /// Which case type Case holds; kept as set, it does not change how Case is written.
        /// </summary>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public Oasis.LegalXml.CourtFiling.v40.Ecf.CaseTypeSelectionType CaseTypeSelection {
            get {
                return this.caseTypeSelectionField;
            }
            set {
                if ((this.caseTypeSelectionField != value)) {
                    this.caseTypeSelectionField = value;
                    this.RaisePropertyChanged("CaseTypeSelection");
                }
            }
        }
    }
}
namespace Oasis.LegalXml.CourtFiling.v40.CaseListResponse {
    // ECF 4.0 case-list response (urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CaseListResponseMessage-4.0).
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CaseListResponseMessage-4.0", TypeName="CaseListResponseMessageType")]
    [System.Xml.Serialization.XmlRootAttribute("CaseListResponseMessage", Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CaseListResponseMessage-4.0", IsNullable=false)]
    public class CaseListResponseMessageType : Oasis.LegalXml.CourtFiling.v40.Ecf.QueryResponseMessageType {
        
        private Niem.Domains.Jxdm.v40.CourtType caseCourtField;
        
        private System.Collections.Generic.List<object> caseField;
        
        public CaseListResponseMessageType() {
            Oasis.LegalXml.CourtFiling.v40.Ecf.EcfHelper.AddNameSpaces(this.namespaces);
        }
        [System.NonSerializedAttribute()]
        [System.Xml.Serialization.XmlNamespaceDeclarationsAttribute()]
        public System.Xml.Serialization.XmlSerializerNamespaces namespaces = new System.Xml.Serialization.XmlSerializerNamespaces();
        
        [System.Xml.Serialization.XmlElementAttribute("CaseCourt", Namespace="http://niem.gov/niem/domains/jxdm/4.0", IsNullable=true, Order=0)]
        public Niem.Domains.Jxdm.v40.CourtType CaseCourt {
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
        
        [System.Xml.Serialization.XmlElementAttribute("Case", typeof(Niem.NiemCore.v20.CaseType), Namespace="http://niem.gov/niem/niem-core/2.0", Order=1)]
        [System.Xml.Serialization.XmlElementAttribute("AppellateCase", typeof(Oasis.LegalXml.CourtFiling.v40.Appellate.AppellateCaseType), Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:AppellateCase-4.0", Order=1)]
        [System.Xml.Serialization.XmlElementAttribute("AppellateCase", typeof(Niem.Domains.Jxdm.v40.AppellateCaseType), Namespace="http://niem.gov/niem/domains/jxdm/4.0", Order=1)]
        [System.Xml.Serialization.XmlElementAttribute("Case", typeof(Oasis.LegalXml.CourtFiling.v40.Citation.CitationCaseType), Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CitationCase-4.0", Order=1)]
        [System.Xml.Serialization.XmlElementAttribute("Case", typeof(Oasis.LegalXml.CourtFiling.v40.Civil.CivilCaseType), Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CivilCase-4.0", Order=1)]
        [System.Xml.Serialization.XmlElementAttribute("Case", typeof(Oasis.LegalXml.CourtFiling.v40.Criminal.CriminalCaseType), Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CriminalCase-4.0", Order=1)]
        [System.Xml.Serialization.XmlElementAttribute("Case", typeof(Oasis.LegalXml.CourtFiling.v40.Domestic.DomesticCaseType), Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:DomesticCase-4.0", Order=1)]
        [System.Xml.Serialization.XmlElementAttribute("Case", typeof(Oasis.LegalXml.CourtFiling.v40.Juvenile.JuvenileCaseType), Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:JuvenileCase-4.0", Order=1)]
        public System.Collections.Generic.List<object> Case {
            get {
                return this.caseField;
            }
            set {
                if ((object.ReferenceEquals(this.caseField, value) != true)) {
                    this.caseField = value;
                    this.RaisePropertyChanged("Case");
                }
            }
        }
    }
}
namespace Oasis.LegalXml.CourtFiling.v40.DocumentResponse {
    // ECF 4.0 document response (urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:DocumentResponseMessage-4.0).
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:DocumentResponseMessage-4.0", TypeName="DocumentResponseMessageType")]
    [System.Xml.Serialization.XmlRootAttribute("DocumentResponseMessage", Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:DocumentResponseMessage-4.0", IsNullable=false)]
    public class DocumentResponseMessageType : Oasis.LegalXml.CourtFiling.v40.Ecf.QueryResponseMessageType {
        
        private Niem.Domains.Jxdm.v40.CourtType caseCourtField;
        
        private Niem.Proxy.xsd.v20.String caseTrackingIDField;
        
        private System.Collections.Generic.List<Oasis.LegalXml.CourtFiling.v40.Ecf.DocumentType> documentField;
        
        public DocumentResponseMessageType() {
        }
        
        [System.Xml.Serialization.XmlElementAttribute("CaseCourt", Namespace="http://niem.gov/niem/domains/jxdm/4.0", IsNullable=true, Order=0)]
        public Niem.Domains.Jxdm.v40.CourtType CaseCourt {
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
        
        [System.Xml.Serialization.XmlElementAttribute("CaseTrackingID", Namespace="http://niem.gov/niem/niem-core/2.0", Order=1)]
        public Niem.Proxy.xsd.v20.String CaseTrackingID {
            get {
                return this.caseTrackingIDField;
            }
            set {
                if ((object.ReferenceEquals(this.caseTrackingIDField, value) != true)) {
                    this.caseTrackingIDField = value;
                    this.RaisePropertyChanged("CaseTrackingID");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("Document", Order=2)]
        public System.Collections.Generic.List<Oasis.LegalXml.CourtFiling.v40.Ecf.DocumentType> Document {
            get {
                return this.documentField;
            }
            set {
                if ((object.ReferenceEquals(this.documentField, value) != true)) {
                    this.documentField = value;
                    this.RaisePropertyChanged("Document");
                }
            }
        }
    }
}
namespace Oasis.LegalXml.CourtFiling.v40.CreateCaseResponse {
    // Receipt of a case-creation request: the message receipt plus the tracking ID of the new case.
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CreateCaseResponseMessage-4.0", TypeName="CreateCaseResponseMessageType")]
    [System.Xml.Serialization.XmlRootAttribute("CreateCaseResponseMessage", Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CreateCaseResponseMessage-4.0", IsNullable=false)]
    public class CreateCaseResponseMessageType : Oasis.LegalXml.CourtFiling.v40.Message.MessageReceiptMessageType {
        
        private Niem.Proxy.xsd.v20.String caseTrackingIDField;
        
        public CreateCaseResponseMessageType() {
        }
        
        [System.Xml.Serialization.XmlElementAttribute("CaseTrackingID", Namespace="http://niem.gov/niem/niem-core/2.0", Order=0)]
        public Niem.Proxy.xsd.v20.String CaseTrackingID {
            get {
                return this.caseTrackingIDField;
            }
            set {
                if ((object.ReferenceEquals(this.caseTrackingIDField, value) != true)) {
                    this.caseTrackingIDField = value;
                    this.RaisePropertyChanged("CaseTrackingID");
                }
            }
        }
    }
}
namespace Oasis.LegalXml.CourtFiling.v40.Payment {
    // ECF 4.0 payment message (urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:PaymentMessage-4.0), built on UBL.
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:PaymentMessage-4.0", TypeName="PaymentMessageType")]
    [System.Xml.Serialization.XmlRootAttribute("PaymentMessage", Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:PaymentMessage-4.0", IsNullable=false)]
    public class PaymentMessageType : Niem.Structures.v20.ComplexObjectType {
        
        private Niem.NiemCore.v20.TextType feeExceptionReasonCodeField;
        
        private Niem.NiemCore.v20.TextType feeExceptionSupportingTextField;
        
        private string payerNameField;
        
        private System.Collections.Generic.List<Oasis.UniversalBusinessLanguage.AllowanceChargeType> allowanceChargeField;
        
        private Oasis.UniversalBusinessLanguage.AddressType addressField;
        
        private Oasis.UniversalBusinessLanguage.PaymentType paymentField;
        
        public PaymentMessageType() {
        }
        
        [System.Xml.Serialization.XmlElementAttribute("FeeExceptionReasonCode", Order=0)]
        public Niem.NiemCore.v20.TextType FeeExceptionReasonCode {
            get {
                return this.feeExceptionReasonCodeField;
            }
            set {
                if ((object.ReferenceEquals(this.feeExceptionReasonCodeField, value) != true)) {
                    this.feeExceptionReasonCodeField = value;
                    this.RaisePropertyChanged("FeeExceptionReasonCode");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("FeeExceptionSupportingText", Order=1)]
        public Niem.NiemCore.v20.TextType FeeExceptionSupportingText {
            get {
                return this.feeExceptionSupportingTextField;
            }
            set {
                if ((object.ReferenceEquals(this.feeExceptionSupportingTextField, value) != true)) {
                    this.feeExceptionSupportingTextField = value;
                    this.RaisePropertyChanged("FeeExceptionSupportingText");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("PayerName", Order=2)]
        public string PayerName {
            get {
                return this.payerNameField;
            }
            set {
                if ((object.ReferenceEquals(this.payerNameField, value) != true)) {
                    this.payerNameField = value;
                    this.RaisePropertyChanged("PayerName");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("AllowanceCharge", Namespace="urn:oasis:names:specification:ubl:schema:xsd:CommonAggregateComponents-1.0", Order=3)]
        public System.Collections.Generic.List<Oasis.UniversalBusinessLanguage.AllowanceChargeType> AllowanceCharge {
            get {
                return this.allowanceChargeField;
            }
            set {
                if ((object.ReferenceEquals(this.allowanceChargeField, value) != true)) {
                    this.allowanceChargeField = value;
                    this.RaisePropertyChanged("AllowanceCharge");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("Address", Namespace="urn:oasis:names:specification:ubl:schema:xsd:CommonAggregateComponents-1.0", Order=4)]
        public Oasis.UniversalBusinessLanguage.AddressType Address {
            get {
                return this.addressField;
            }
            set {
                if ((object.ReferenceEquals(this.addressField, value) != true)) {
                    this.addressField = value;
                    this.RaisePropertyChanged("Address");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("Payment", Namespace="urn:oasis:names:specification:ubl:schema:xsd:CommonAggregateComponents-1.0", Order=5)]
        public Oasis.UniversalBusinessLanguage.PaymentType Payment {
            get {
                return this.paymentField;
            }
            set {
                if ((object.ReferenceEquals(this.paymentField, value) != true)) {
                    this.paymentField = value;
                    this.RaisePropertyChanged("Payment");
                }
            }
        }
    }
}
namespace Oasis.LegalXml.CourtFiling.v40.Docketing {
    // ECF 4.0 docketing callback (urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:RecordDocketingCallbackMessage-4.0): the court's answer to a record-docketing request.
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:RecordDocketingCallbackMessage-4.0", TypeName="RecordDocketingCallbackMessageType")]
    [System.Xml.Serialization.XmlRootAttribute("RecordDocketingCallbackMessage", Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:RecordDocketingCallbackMessage-4.0", IsNullable=false)]
    public class RecordDocketingCallbackMessageType : Oasis.LegalXml.CourtFiling.v40.Ecf.ElectronicFilingCallbackMessageType {
        
        private object caseField;
        
        private Oasis.LegalXml.CourtFiling.v40.Ecf.CaseTypeSelectionType caseTypeSelectionField;
        
        private Oasis.LegalXml.CourtFiling.v40.Ecf.ReviewedDocumentType reviewedLeadDocumentField;
        
        private System.Collections.Generic.List<Oasis.LegalXml.CourtFiling.v40.Ecf.ReviewedDocumentType> reviewedConnectedDocumentField;
        
        public RecordDocketingCallbackMessageType() {
            Oasis.LegalXml.CourtFiling.v40.Ecf.EcfHelper.AddNameSpaces(this.namespaces);
        }
        [System.NonSerializedAttribute()]
        [System.Xml.Serialization.XmlNamespaceDeclarationsAttribute()]
        public System.Xml.Serialization.XmlSerializerNamespaces namespaces = new System.Xml.Serialization.XmlSerializerNamespaces();
        
        /// <summary>
        /// The case, written as the case element of its own schema (NIEM, civil, criminal, ...).
        /// Setting it also sets CaseTypeSelection to the case type it is.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("Case", typeof(Niem.NiemCore.v20.CaseType), Namespace="http://niem.gov/niem/niem-core/2.0", IsNullable=true, Order=0)]
        [System.Xml.Serialization.XmlElementAttribute("AppellateCase", typeof(Oasis.LegalXml.CourtFiling.v40.Appellate.AppellateCaseType), Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:AppellateCase-4.0", IsNullable=true, Order=0)]
        [System.Xml.Serialization.XmlElementAttribute("AppellateCase", typeof(Niem.Domains.Jxdm.v40.AppellateCaseType), Namespace="http://niem.gov/niem/domains/jxdm/4.0", IsNullable=true, Order=0)]
        [System.Xml.Serialization.XmlElementAttribute("Case", typeof(Oasis.LegalXml.CourtFiling.v40.Citation.CitationCaseType), Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CitationCase-4.0", IsNullable=true, Order=0)]
        [System.Xml.Serialization.XmlElementAttribute("Case", typeof(Oasis.LegalXml.CourtFiling.v40.Civil.CivilCaseType), Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CivilCase-4.0", IsNullable=true, Order=0)]
        [System.Xml.Serialization.XmlElementAttribute("Case", typeof(Oasis.LegalXml.CourtFiling.v40.Criminal.CriminalCaseType), Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CriminalCase-4.0", IsNullable=true, Order=0)]
        [System.Xml.Serialization.XmlElementAttribute("Case", typeof(Oasis.LegalXml.CourtFiling.v40.Domestic.DomesticCaseType), Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:DomesticCase-4.0", IsNullable=true, Order=0)]
        [System.Xml.Serialization.XmlElementAttribute("Case", typeof(Oasis.LegalXml.CourtFiling.v40.Juvenile.JuvenileCaseType), Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:JuvenileCase-4.0", IsNullable=true, Order=0)]
        public object Case {
            get {
                return this.caseField;
            }
            set {
                if ((object.ReferenceEquals(this.caseField, value) != true)) {
                    this.caseField = value;
                    this.caseTypeSelectionField = Oasis.LegalXml.CourtFiling.v40.Ecf.EcfHelper.SelectionOf(value);
                    this.RaisePropertyChanged("Case");
                }
            }
        }
        
        /// <summary>
        /// Which case type Case holds; kept as set, it does not change how Case is written.
        /// </summary>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public Oasis.LegalXml.CourtFiling.v40.Ecf.CaseTypeSelectionType CaseTypeSelection {
            get {
                return this.caseTypeSelectionField;
            }
            set {
                if ((this.caseTypeSelectionField != value)) {
                    this.caseTypeSelectionField = value;
                    this.RaisePropertyChanged("CaseTypeSelection");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("ReviewedLeadDocument", Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CommonTypes-4.0", Order=1)]
        public Oasis.LegalXml.CourtFiling.v40.Ecf.ReviewedDocumentType ReviewedLeadDocument {
            get {
                return this.reviewedLeadDocumentField;
            }
            set {
                if ((object.ReferenceEquals(this.reviewedLeadDocumentField, value) != true)) {
                    this.reviewedLeadDocumentField = value;
                    this.RaisePropertyChanged("ReviewedLeadDocument");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("ReviewedConnectedDocument", Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CommonTypes-4.0", Order=2)]
        public System.Collections.Generic.List<Oasis.LegalXml.CourtFiling.v40.Ecf.ReviewedDocumentType> ReviewedConnectedDocument {
            get {
                return this.reviewedConnectedDocumentField;
            }
            set {
                if ((object.ReferenceEquals(this.reviewedConnectedDocumentField, value) != true)) {
                    this.reviewedConnectedDocumentField = value;
                    this.RaisePropertyChanged("ReviewedConnectedDocument");
                }
            }
        }
    }
}
namespace Oasis.LegalXml.CourtFiling.v40.WebServiceMessagingProfile {
    // ECF 4.0 Web Service Messaging Profile: the message bodies of the MDE operations.
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="urn:oasis:names:tc:legalxml-courtfiling:wsdl:WebServiceMessagingProfile-Definitions-4.0", TypeName="RecordFilingRequestMessageType")]
    [System.Xml.Serialization.XmlRootAttribute("RecordFilingRequestMessage", Namespace="urn:oasis:names:tc:legalxml-courtfiling:wsdl:WebServiceMessagingProfile-Definitions-4.0", IsNullable=false)]
    public class RecordFilingRequestMessageType : Oasis.LegalXml.CourtFiling.v40.Ecf.ElectronicFilingMessageType {
        
        private Oasis.LegalXml.CourtFiling.v40.Core.CoreFilingMessageType coreFilingMessageField;
        
        private Oasis.LegalXml.CourtFiling.v40.Payment.PaymentMessageType paymentMessageField;
        
        private Oasis.LegalXml.CourtFiling.v40.Docketing.RecordDocketingMessageType recordDocketingMessageField;
        
        public RecordFilingRequestMessageType() {
            Oasis.LegalXml.CourtFiling.v40.Ecf.EcfHelper.AddNameSpaces(this.namespaces);
        }
        [System.NonSerializedAttribute()]
        [System.Xml.Serialization.XmlNamespaceDeclarationsAttribute()]
        public System.Xml.Serialization.XmlSerializerNamespaces namespaces = new System.Xml.Serialization.XmlSerializerNamespaces();
        
        [System.Xml.Serialization.XmlElementAttribute("CoreFilingMessage", Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CoreFilingMessage-4.0", Order=0)]
        public Oasis.LegalXml.CourtFiling.v40.Core.CoreFilingMessageType CoreFilingMessage {
            get {
                return this.coreFilingMessageField;
            }
            set {
                if ((object.ReferenceEquals(this.coreFilingMessageField, value) != true)) {
                    this.coreFilingMessageField = value;
                    this.RaisePropertyChanged("CoreFilingMessage");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("PaymentMessage", Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:PaymentMessage-4.0", Order=1)]
        public Oasis.LegalXml.CourtFiling.v40.Payment.PaymentMessageType PaymentMessage {
            get {
                return this.paymentMessageField;
            }
            set {
                if ((object.ReferenceEquals(this.paymentMessageField, value) != true)) {
                    this.paymentMessageField = value;
                    this.RaisePropertyChanged("PaymentMessage");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("RecordDocketingMessage", Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:RecordDocketingMessage-4.0", Order=2)]
        public Oasis.LegalXml.CourtFiling.v40.Docketing.RecordDocketingMessageType RecordDocketingMessage {
            get {
                return this.recordDocketingMessageField;
            }
            set {
                if ((object.ReferenceEquals(this.recordDocketingMessageField, value) != true)) {
                    this.recordDocketingMessageField = value;
                    this.RaisePropertyChanged("RecordDocketingMessage");
                }
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="urn:oasis:names:tc:legalxml-courtfiling:wsdl:WebServiceMessagingProfile-Definitions-4.0", TypeName="ReviewFilingRequestMessageType")]
    [System.Xml.Serialization.XmlRootAttribute("ReviewFilingRequestMessage", Namespace="urn:oasis:names:tc:legalxml-courtfiling:wsdl:WebServiceMessagingProfile-Definitions-4.0", IsNullable=false)]
    public class ReviewFilingRequestMessageType : Oasis.LegalXml.CourtFiling.v40.Ecf.ElectronicFilingMessageType {
        
        private Oasis.LegalXml.CourtFiling.v40.Core.CoreFilingMessageType coreFilingMessageField;
        
        private Oasis.LegalXml.CourtFiling.v40.Payment.PaymentMessageType paymentMessageField;
        
        public ReviewFilingRequestMessageType() {
        }
        
        [System.Xml.Serialization.XmlElementAttribute("CoreFilingMessage", Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CoreFilingMessage-4.0", Order=0)]
        public Oasis.LegalXml.CourtFiling.v40.Core.CoreFilingMessageType CoreFilingMessage {
            get {
                return this.coreFilingMessageField;
            }
            set {
                if ((object.ReferenceEquals(this.coreFilingMessageField, value) != true)) {
                    this.coreFilingMessageField = value;
                    this.RaisePropertyChanged("CoreFilingMessage");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("PaymentMessage", Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:PaymentMessage-4.0", Order=1)]
        public Oasis.LegalXml.CourtFiling.v40.Payment.PaymentMessageType PaymentMessage {
            get {
                return this.paymentMessageField;
            }
            set {
                if ((object.ReferenceEquals(this.paymentMessageField, value) != true)) {
                    this.paymentMessageField = value;
                    this.RaisePropertyChanged("PaymentMessage");
                }
            }
        }
    }
}
