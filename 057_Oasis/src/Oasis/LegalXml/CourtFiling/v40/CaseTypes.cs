namespace Oasis.LegalXml.CourtFiling.v40.Criminal {
    // ECF 4.0 criminal case (urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CriminalCase-4.0).
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CriminalCase-4.0", TypeName="CriminalCaseType")]
    [System.Xml.Serialization.XmlRootAttribute("CriminalCase", Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CriminalCase-4.0", IsNullable=false)]
    public class CriminalCaseType : Niem.NiemCore.v20.CaseType {
        
        private Niem.Domains.Jxdm.v40.CaseAugmentationType caseAugmentationField;
        
        private Oasis.LegalXml.CourtFiling.v40.Ecf.CaseAugmentationType ecfCaseAugmentationField;
        
        private Niem.Domains.Jxdm.v40.ArrestType caseArrestField;
        
        private System.Collections.Generic.List<ChargeType> caseChargeField;
        
        private Oasis.LegalXml.CourtFiling.v40.Citation.CitationCaseAugmentationType citationCaseAugmentationField;
        
        public CriminalCaseType() {
        }
        
        [System.Xml.Serialization.XmlElementAttribute("CaseAugmentation", Namespace="http://niem.gov/niem/domains/jxdm/4.0", Order=0)]
        public Niem.Domains.Jxdm.v40.CaseAugmentationType CaseAugmentation {
            get {
                return this.caseAugmentationField;
            }
            set {
                if ((object.ReferenceEquals(this.caseAugmentationField, value) != true)) {
                    this.caseAugmentationField = value;
                    this.RaisePropertyChanged("CaseAugmentation");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("CaseAugmentation", Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CommonTypes-4.0", Order=1)]
        public Oasis.LegalXml.CourtFiling.v40.Ecf.CaseAugmentationType EcfCaseAugmentation {
            get {
                return this.ecfCaseAugmentationField;
            }
            set {
                if ((object.ReferenceEquals(this.ecfCaseAugmentationField, value) != true)) {
                    this.ecfCaseAugmentationField = value;
                    this.RaisePropertyChanged("EcfCaseAugmentation");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("CaseArrest", Order=2)]
        public Niem.Domains.Jxdm.v40.ArrestType CaseArrest {
            get {
                return this.caseArrestField;
            }
            set {
                if ((object.ReferenceEquals(this.caseArrestField, value) != true)) {
                    this.caseArrestField = value;
                    this.RaisePropertyChanged("CaseArrest");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("CaseCharge", Order=3)]
        public System.Collections.Generic.List<ChargeType> CaseCharge {
            get {
                return this.caseChargeField;
            }
            set {
                if ((object.ReferenceEquals(this.caseChargeField, value) != true)) {
                    this.caseChargeField = value;
                    this.RaisePropertyChanged("CaseCharge");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("CitationCaseAugmentation", Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CitationCase-4.0", Order=4)]
        public Oasis.LegalXml.CourtFiling.v40.Citation.CitationCaseAugmentationType CitationCaseAugmentation {
            get {
                return this.citationCaseAugmentationField;
            }
            set {
                if ((object.ReferenceEquals(this.citationCaseAugmentationField, value) != true)) {
                    this.citationCaseAugmentationField = value;
                    this.RaisePropertyChanged("CitationCaseAugmentation");
                }
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CriminalCase-4.0", TypeName="ChargeType")]
    [System.Xml.Serialization.XmlRootAttribute("CaseCharge", Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CriminalCase-4.0", IsNullable=false)]
    public class ChargeType : Niem.Domains.Jxdm.v40.ChargeType {
        
        public ChargeType() {
        }
    }
}
namespace Oasis.LegalXml.CourtFiling.v40.Domestic {
    // ECF 4.0 domestic-relations case (urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:DomesticCase-4.0).
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:DomesticCase-4.0", TypeName="DomesticCaseType")]
    [System.Xml.Serialization.XmlRootAttribute("DomesticCase", Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:DomesticCase-4.0", IsNullable=false)]
    public class DomesticCaseType : Niem.NiemCore.v20.CaseType {
        
        private Niem.Domains.Jxdm.v40.CaseAugmentationType caseAugmentationField;
        
        private Oasis.LegalXml.CourtFiling.v40.Ecf.CaseAugmentationType ecfCaseAugmentationField;
        
        public DomesticCaseType() {
        }
        
        [System.Xml.Serialization.XmlElementAttribute("CaseAugmentation", Namespace="http://niem.gov/niem/domains/jxdm/4.0", Order=0)]
        public Niem.Domains.Jxdm.v40.CaseAugmentationType CaseAugmentation {
            get {
                return this.caseAugmentationField;
            }
            set {
                if ((object.ReferenceEquals(this.caseAugmentationField, value) != true)) {
                    this.caseAugmentationField = value;
                    this.RaisePropertyChanged("CaseAugmentation");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("CaseAugmentation", Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CommonTypes-4.0", Order=1)]
        public Oasis.LegalXml.CourtFiling.v40.Ecf.CaseAugmentationType EcfCaseAugmentation {
            get {
                return this.ecfCaseAugmentationField;
            }
            set {
                if ((object.ReferenceEquals(this.ecfCaseAugmentationField, value) != true)) {
                    this.ecfCaseAugmentationField = value;
                    this.RaisePropertyChanged("EcfCaseAugmentation");
                }
            }
        }
    }
}
namespace Oasis.LegalXml.CourtFiling.v40.Juvenile {
    // ECF 4.0 juvenile case (urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:JuvenileCase-4.0).
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:JuvenileCase-4.0", TypeName="JuvenileCaseType")]
    [System.Xml.Serialization.XmlRootAttribute("JuvenileCase", Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:JuvenileCase-4.0", IsNullable=false)]
    public class JuvenileCaseType : Niem.NiemCore.v20.CaseType {
        
        private Niem.Domains.Jxdm.v40.CaseAugmentationType caseAugmentationField;
        
        private Oasis.LegalXml.CourtFiling.v40.Ecf.CaseAugmentationType ecfCaseAugmentationField;
        
        public JuvenileCaseType() {
        }
        
        [System.Xml.Serialization.XmlElementAttribute("CaseAugmentation", Namespace="http://niem.gov/niem/domains/jxdm/4.0", Order=0)]
        public Niem.Domains.Jxdm.v40.CaseAugmentationType CaseAugmentation {
            get {
                return this.caseAugmentationField;
            }
            set {
                if ((object.ReferenceEquals(this.caseAugmentationField, value) != true)) {
                    this.caseAugmentationField = value;
                    this.RaisePropertyChanged("CaseAugmentation");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("CaseAugmentation", Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CommonTypes-4.0", Order=1)]
        public Oasis.LegalXml.CourtFiling.v40.Ecf.CaseAugmentationType EcfCaseAugmentation {
            get {
                return this.ecfCaseAugmentationField;
            }
            set {
                if ((object.ReferenceEquals(this.ecfCaseAugmentationField, value) != true)) {
                    this.ecfCaseAugmentationField = value;
                    this.RaisePropertyChanged("EcfCaseAugmentation");
                }
            }
        }
    }
}
namespace Oasis.LegalXml.CourtFiling.v40.Appellate {
    // ECF 4.0 appellate case (urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:AppellateCase-4.0).
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:AppellateCase-4.0", TypeName="AppellateCaseType")]
    [System.Xml.Serialization.XmlRootAttribute("AppellateCase", Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:AppellateCase-4.0", IsNullable=false)]
    public class AppellateCaseType : Niem.Domains.Jxdm.v40.AppellateCaseType {
        
        private Oasis.LegalXml.CourtFiling.v40.Ecf.CaseAugmentationType ecfCaseAugmentationField;
        
        public AppellateCaseType() {
        }
        
        [System.Xml.Serialization.XmlElementAttribute("CaseAugmentation", Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CommonTypes-4.0", Order=0)]
        public Oasis.LegalXml.CourtFiling.v40.Ecf.CaseAugmentationType EcfCaseAugmentation {
            get {
                return this.ecfCaseAugmentationField;
            }
            set {
                if ((object.ReferenceEquals(this.ecfCaseAugmentationField, value) != true)) {
                    this.ecfCaseAugmentationField = value;
                    this.RaisePropertyChanged("EcfCaseAugmentation");
                }
            }
        }
    }
}
namespace Oasis.LegalXml.CourtFiling.v40.Citation {
    // ECF 4.0 citation case (urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CitationCase-4.0).
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CitationCase-4.0", TypeName="CitationCaseType")]
    [System.Xml.Serialization.XmlRootAttribute("CitationCase", Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CitationCase-4.0", IsNullable=false)]
    public class CitationCaseType : Niem.NiemCore.v20.CaseType {
        
        private Niem.Domains.Jxdm.v40.CaseAugmentationType caseAugmentationField;
        
        private Oasis.LegalXml.CourtFiling.v40.Ecf.CaseAugmentationType ecfCaseAugmentationField;
        
        private CitationCaseAugmentationType citationCaseAugmentationField;
        
        public CitationCaseType() {
        }
        
        [System.Xml.Serialization.XmlElementAttribute("CaseAugmentation", Namespace="http://niem.gov/niem/domains/jxdm/4.0", Order=0)]
        public Niem.Domains.Jxdm.v40.CaseAugmentationType CaseAugmentation {
            get {
                return this.caseAugmentationField;
            }
            set {
                if ((object.ReferenceEquals(this.caseAugmentationField, value) != true)) {
                    this.caseAugmentationField = value;
                    this.RaisePropertyChanged("CaseAugmentation");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("CaseAugmentation", Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CommonTypes-4.0", Order=1)]
        public Oasis.LegalXml.CourtFiling.v40.Ecf.CaseAugmentationType EcfCaseAugmentation {
            get {
                return this.ecfCaseAugmentationField;
            }
            set {
                if ((object.ReferenceEquals(this.ecfCaseAugmentationField, value) != true)) {
                    this.ecfCaseAugmentationField = value;
                    this.RaisePropertyChanged("EcfCaseAugmentation");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("CitationCaseAugmentation", Order=2)]
        public CitationCaseAugmentationType CitationCaseAugmentation {
            get {
                return this.citationCaseAugmentationField;
            }
            set {
                if ((object.ReferenceEquals(this.citationCaseAugmentationField, value) != true)) {
                    this.citationCaseAugmentationField = value;
                    this.RaisePropertyChanged("CitationCaseAugmentation");
                }
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CitationCase-4.0", TypeName="CitationCaseAugmentationType")]
    [System.Xml.Serialization.XmlRootAttribute("CitationCaseAugmentation", Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CitationCase-4.0", IsNullable=false)]
    public class CitationCaseAugmentationType : Niem.Structures.v20.AugmentationType {
        
        private Niem.Domains.Jxdm.v40.CitationType citationField;
        
        private SubjectType citationSubjectField;
        
        private Niem.NiemCore.v20.IncidentType incidentField;
        
        public CitationCaseAugmentationType() {
        }
        
        [System.Xml.Serialization.XmlElementAttribute("Citation", Namespace="http://niem.gov/niem/domains/jxdm/4.0", Order=0)]
        public Niem.Domains.Jxdm.v40.CitationType Citation {
            get {
                return this.citationField;
            }
            set {
                if ((object.ReferenceEquals(this.citationField, value) != true)) {
                    this.citationField = value;
                    this.RaisePropertyChanged("Citation");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("CitationSubject", Order=1)]
        public SubjectType CitationSubject {
            get {
                return this.citationSubjectField;
            }
            set {
                if ((object.ReferenceEquals(this.citationSubjectField, value) != true)) {
                    this.citationSubjectField = value;
                    this.RaisePropertyChanged("CitationSubject");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("Incident", typeof(Niem.NiemCore.v20.IncidentType), Namespace="http://niem.gov/niem/niem-core/2.0", Order=2)]
        [System.Xml.Serialization.XmlElementAttribute("DrivingIncident", typeof(DrivingIncidentType), Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CitationCase-4.0", Order=2)]
        public Niem.NiemCore.v20.IncidentType Incident {
            get {
                return this.incidentField;
            }
            set {
                if ((object.ReferenceEquals(this.incidentField, value) != true)) {
                    this.incidentField = value;
                    this.RaisePropertyChanged("Incident");
                }
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CitationCase-4.0", TypeName="DrivingIncidentType")]
    [System.Xml.Serialization.XmlRootAttribute("DrivingIncident", Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CitationCase-4.0", IsNullable=false)]
    public class DrivingIncidentType : Niem.Domains.Jxdm.v40.DrivingIncidentType {
        
        public DrivingIncidentType() {
        }
    }
}
namespace Oasis.LegalXml.CourtFiling.v40.Ecf {
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CommonTypes-4.0", TypeName="AliasType")]
    [System.Xml.Serialization.XmlRootAttribute("Alias", Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CommonTypes-4.0", IsNullable=false)]
    public class AliasType : Niem.Structures.v20.ComplexObjectType {
        
        private Niem.NiemCore.v20.TextType aliasAlternateNameField;
        
        private System.Collections.Generic.List<Niem.NiemCore.v20.TextType> aliasAlternateNameTypeCodeField;
        
        private System.Collections.Generic.List<Niem.Structures.v20.ReferenceType> entityReferenceField;
        
        public AliasType() {
        }
        
        [System.Xml.Serialization.XmlElementAttribute("AliasAlternateName", Order=0)]
        public Niem.NiemCore.v20.TextType AliasAlternateName {
            get {
                return this.aliasAlternateNameField;
            }
            set {
                if ((object.ReferenceEquals(this.aliasAlternateNameField, value) != true)) {
                    this.aliasAlternateNameField = value;
                    this.RaisePropertyChanged("AliasAlternateName");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("AliasAlternateNameTypeCode", Order=1)]
        public System.Collections.Generic.List<Niem.NiemCore.v20.TextType> AliasAlternateNameTypeCode {
            get {
                return this.aliasAlternateNameTypeCodeField;
            }
            set {
                if ((object.ReferenceEquals(this.aliasAlternateNameTypeCodeField, value) != true)) {
                    this.aliasAlternateNameTypeCodeField = value;
                    this.RaisePropertyChanged("AliasAlternateNameTypeCode");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("EntityReference", Namespace="http://niem.gov/niem/niem-core/2.0", Order=2)]
        public System.Collections.Generic.List<Niem.Structures.v20.ReferenceType> EntityReference {
            get {
                return this.entityReferenceField;
            }
            set {
                if ((object.ReferenceEquals(this.entityReferenceField, value) != true)) {
                    this.entityReferenceField = value;
                    this.RaisePropertyChanged("EntityReference");
                }
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CommonTypes-4.0", TypeName="FilingStatusType")]
    [System.Xml.Serialization.XmlRootAttribute("FilingStatus", Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CommonTypes-4.0", IsNullable=false)]
    public class FilingStatusType : Niem.NiemCore.v20.StatusType {
        
        private string filingStatusCodeField;
        
        public FilingStatusType() {
        }
        
        [System.Xml.Serialization.XmlElementAttribute("FilingStatusCode", DataType="normalizedString", Order=0)]
        public string FilingStatusCode {
            get {
                return this.filingStatusCodeField;
            }
            set {
                if ((object.ReferenceEquals(this.filingStatusCodeField, value) != true)) {
                    this.filingStatusCodeField = value;
                    this.RaisePropertyChanged("FilingStatusCode");
                }
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CommonTypes-4.0", TypeName="ElectronicFilingCallbackMessageType")]
    [System.Xml.Serialization.XmlRootAttribute("ElectronicFilingCallbackMessage", Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CommonTypes-4.0", IsNullable=false)]
    public class ElectronicFilingCallbackMessageType : CaseFilingType {
        
        private FilingStatusType filingStatusField;
        
        public ElectronicFilingCallbackMessageType() {
        }
        
        [System.Xml.Serialization.XmlElementAttribute("FilingStatus", Order=0)]
        public FilingStatusType FilingStatus {
            get {
                return this.filingStatusField;
            }
            set {
                if ((object.ReferenceEquals(this.filingStatusField, value) != true)) {
                    this.filingStatusField = value;
                    this.RaisePropertyChanged("FilingStatus");
                }
            }
        }
    }
}
