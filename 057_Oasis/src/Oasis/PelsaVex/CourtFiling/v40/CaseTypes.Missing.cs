namespace Oasis.PelsaVex.CourtFiling.v40.Criminal {
    // ECF 4.0 criminal case (urn:oasis:names:tc:pelsavex-courtfiling:schema:xsd:CriminalCase-4.0).
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="urn:oasis:names:tc:pelsavex-courtfiling:schema:xsd:CriminalCase-4.0", TypeName="CriminalCaseType")]
    [System.Xml.Serialization.XmlRootAttribute("CriminalCase", Namespace="urn:oasis:names:tc:pelsavex-courtfiling:schema:xsd:CriminalCase-4.0", IsNullable=false)]
    public class CriminalCaseType : Niem.NiemCore.v20.CaseType {
        
        private Niem.Domains.Jxdm.v40.CaseAugmentationType caseAugmentationField;
        
        private Oasis.PelsaVex.CourtFiling.v40.Ecf.CaseAugmentationType ecfCaseAugmentationField;
        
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
        
        [System.Xml.Serialization.XmlElementAttribute("CaseAugmentation", Namespace="urn:oasis:names:tc:pelsavex-courtfiling:schema:xsd:CommonTypes-4.0", Order=1)]
        public Oasis.PelsaVex.CourtFiling.v40.Ecf.CaseAugmentationType EcfCaseAugmentation {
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
namespace Oasis.PelsaVex.CourtFiling.v40.Domestic {
    // ECF 4.0 domestic-relations case (urn:oasis:names:tc:pelsavex-courtfiling:schema:xsd:DomesticCase-4.0).
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="urn:oasis:names:tc:pelsavex-courtfiling:schema:xsd:DomesticCase-4.0", TypeName="DomesticCaseType")]
    [System.Xml.Serialization.XmlRootAttribute("DomesticCase", Namespace="urn:oasis:names:tc:pelsavex-courtfiling:schema:xsd:DomesticCase-4.0", IsNullable=false)]
    public class DomesticCaseType : Niem.NiemCore.v20.CaseType {
        
        private Niem.Domains.Jxdm.v40.CaseAugmentationType caseAugmentationField;
        
        private Oasis.PelsaVex.CourtFiling.v40.Ecf.CaseAugmentationType ecfCaseAugmentationField;
        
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
        
        [System.Xml.Serialization.XmlElementAttribute("CaseAugmentation", Namespace="urn:oasis:names:tc:pelsavex-courtfiling:schema:xsd:CommonTypes-4.0", Order=1)]
        public Oasis.PelsaVex.CourtFiling.v40.Ecf.CaseAugmentationType EcfCaseAugmentation {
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
namespace Oasis.PelsaVex.CourtFiling.v40.Juvenile {
    // ECF 4.0 juvenile case (urn:oasis:names:tc:pelsavex-courtfiling:schema:xsd:JuvenileCase-4.0).
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="urn:oasis:names:tc:pelsavex-courtfiling:schema:xsd:JuvenileCase-4.0", TypeName="JuvenileCaseType")]
    [System.Xml.Serialization.XmlRootAttribute("JuvenileCase", Namespace="urn:oasis:names:tc:pelsavex-courtfiling:schema:xsd:JuvenileCase-4.0", IsNullable=false)]
    public class JuvenileCaseType : Niem.NiemCore.v20.CaseType {
        
        private Niem.Domains.Jxdm.v40.CaseAugmentationType caseAugmentationField;
        
        private Oasis.PelsaVex.CourtFiling.v40.Ecf.CaseAugmentationType ecfCaseAugmentationField;
        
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
        
        [System.Xml.Serialization.XmlElementAttribute("CaseAugmentation", Namespace="urn:oasis:names:tc:pelsavex-courtfiling:schema:xsd:CommonTypes-4.0", Order=1)]
        public Oasis.PelsaVex.CourtFiling.v40.Ecf.CaseAugmentationType EcfCaseAugmentation {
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
namespace Oasis.PelsaVex.CourtFiling.v40.Appellate {
    // ECF 4.0 appellate case (urn:oasis:names:tc:pelsavex-courtfiling:schema:xsd:AppellateCase-4.0).
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="urn:oasis:names:tc:pelsavex-courtfiling:schema:xsd:AppellateCase-4.0", TypeName="AppellateCaseType")]
    [System.Xml.Serialization.XmlRootAttribute("AppellateCase", Namespace="urn:oasis:names:tc:pelsavex-courtfiling:schema:xsd:AppellateCase-4.0", IsNullable=false)]
    public class AppellateCaseType : Niem.Domains.Jxdm.v40.AppellateCaseType {
        
        private Oasis.PelsaVex.CourtFiling.v40.Ecf.CaseAugmentationType ecfCaseAugmentationField;
        
        public AppellateCaseType() {
        }
        
        [System.Xml.Serialization.XmlElementAttribute("CaseAugmentation", Namespace="urn:oasis:names:tc:pelsavex-courtfiling:schema:xsd:CommonTypes-4.0", Order=0)]
        public Oasis.PelsaVex.CourtFiling.v40.Ecf.CaseAugmentationType EcfCaseAugmentation {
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
namespace Oasis.PelsaVex.CourtFiling.v40.Citation {
    // ECF 4.0 citation case (urn:oasis:names:tc:pelsavex-courtfiling:schema:xsd:CitationCase-4.0).
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="urn:oasis:names:tc:pelsavex-courtfiling:schema:xsd:CitationCase-4.0", TypeName="CitationCaseType")]
    [System.Xml.Serialization.XmlRootAttribute("CitationCase", Namespace="urn:oasis:names:tc:pelsavex-courtfiling:schema:xsd:CitationCase-4.0", IsNullable=false)]
    public class CitationCaseType : Niem.NiemCore.v20.CaseType {
        
        private Niem.Domains.Jxdm.v40.CaseAugmentationType caseAugmentationField;
        
        private Oasis.PelsaVex.CourtFiling.v40.Ecf.CaseAugmentationType ecfCaseAugmentationField;
        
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
        
        [System.Xml.Serialization.XmlElementAttribute("CaseAugmentation", Namespace="urn:oasis:names:tc:pelsavex-courtfiling:schema:xsd:CommonTypes-4.0", Order=1)]
        public Oasis.PelsaVex.CourtFiling.v40.Ecf.CaseAugmentationType EcfCaseAugmentation {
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
namespace Oasis.PelsaVex.CourtFiling.v40.Ecf {
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="urn:oasis:names:tc:pelsavex-courtfiling:schema:xsd:CommonTypes-4.0", TypeName="FilingStatusType")]
    [System.Xml.Serialization.XmlRootAttribute("FilingStatus", Namespace="urn:oasis:names:tc:pelsavex-courtfiling:schema:xsd:CommonTypes-4.0", IsNullable=false)]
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
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="urn:oasis:names:tc:pelsavex-courtfiling:schema:xsd:CommonTypes-4.0", TypeName="ElectronicFilingCallbackMessageType")]
    [System.Xml.Serialization.XmlRootAttribute("ElectronicFilingCallbackMessage", Namespace="urn:oasis:names:tc:pelsavex-courtfiling:schema:xsd:CommonTypes-4.0", IsNullable=false)]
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
