namespace Oasis.LegalXml.CourtFiling.v40.Ecf {
    using Niem.Structures.v20;
    using Niem.NiemCore.v20;
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CommonTypes-4.0", TypeName="QueryMessageType")]
    public class QueryMessageType : ComplexObjectType {
        
        private IdentificationType sendingMDELocationIDField;
        
        private string sendingMDEProfileCodeField;
        
        private EntityType querySubmitterField;
        
        private Niem.Domains.Jxdm.v40.CourtType caseCourtField;
        
        public QueryMessageType() {
        }
        
        [System.Xml.Serialization.XmlElementAttribute("SendingMDELocationID", Order=0)]
        public IdentificationType SendingMDELocationID {
            get {
                return this.sendingMDELocationIDField;
            }
            set {
                if ((object.ReferenceEquals(this.sendingMDELocationIDField, value) != true)) {
                    this.sendingMDELocationIDField = value;
                    this.RaisePropertyChanged("SendingMDELocationID");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("SendingMDEProfileCode", DataType="normalizedString", Order=1)]
        public string SendingMDEProfileCode {
            get {
                return this.sendingMDEProfileCodeField;
            }
            set {
                if ((object.ReferenceEquals(this.sendingMDEProfileCodeField, value) != true)) {
                    this.sendingMDEProfileCodeField = value;
                    this.RaisePropertyChanged("SendingMDEProfileCode");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("QuerySubmitter", Order=2)]
        public EntityType QuerySubmitter {
            get {
                return this.querySubmitterField;
            }
            set {
                if ((object.ReferenceEquals(this.querySubmitterField, value) != true)) {
                    this.querySubmitterField = value;
                    this.RaisePropertyChanged("QuerySubmitter");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("CaseCourt", Namespace="http://niem.gov/niem/domains/jxdm/4.0", Order=3)]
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
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CommonTypes-4.0", TypeName="QueryResponseMessageType")]
    public class QueryResponseMessageType : CaseFilingType {
        
        private EntityType querySubmitterField;
        
        private System.Collections.Generic.List<ErrorType> errorField;
        
        public QueryResponseMessageType() {
        }
        
        [System.Xml.Serialization.XmlElementAttribute("QuerySubmitter", Order=0)]
        public EntityType QuerySubmitter {
            get {
                return this.querySubmitterField;
            }
            set {
                if ((object.ReferenceEquals(this.querySubmitterField, value) != true)) {
                    this.querySubmitterField = value;
                    this.RaisePropertyChanged("QuerySubmitter");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("Error", Order=1)]
        public System.Collections.Generic.List<ErrorType> Error {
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
    }
}
