namespace Niem.Domains.Jxdm.v40 {
    [System.Xml.Serialization.XmlRootAttribute("ChargeSeverityLevel", Namespace="http://niem.gov/niem/domains/jxdm/4.0", IsNullable=true, ElementName="SeverityLevelType")]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/domains/jxdm/4.0", TypeName="SeverityLevelType")]
    public class SeverityLevelType : Niem.Structures.v20.ComplexObjectType {
        
        private System.Collections.Generic.List<Niem.NiemCore.v20.TextType> severityLevelDescriptionText;
        
        private System.Collections.Generic.List<Niem.NiemCore.v20.IdentificationType> severityLevelIdentification;
        
        public SeverityLevelType() {
        }
        
        public SeverityLevelType(System.Collections.Generic.List<Niem.NiemCore.v20.TextType> severityLevelDescriptionText, System.Collections.Generic.List<Niem.NiemCore.v20.IdentificationType> severityLevelIdentification) {
            this.severityLevelDescriptionText = severityLevelDescriptionText;
            this.severityLevelIdentification = severityLevelIdentification;
        }
        
        [System.Xml.Serialization.XmlElementAttribute("SeverityLevelDescriptionText", IsNullable=true, Order=0)]
        public System.Collections.Generic.List<Niem.NiemCore.v20.TextType> SeverityLevelDescriptionText {
            get {
                return this.severityLevelDescriptionText;
            }
            set {
                if ((object.ReferenceEquals(this.severityLevelDescriptionText, value) != true)) {
                    this.severityLevelDescriptionText = value;
                    this.RaisePropertyChanged("SeverityLevelDescriptionText");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("SeverityLevelIdentification", IsNullable=true, Order=1)]
        public System.Collections.Generic.List<Niem.NiemCore.v20.IdentificationType> SeverityLevelIdentification {
            get {
                return this.severityLevelIdentification;
            }
            set {
                if ((object.ReferenceEquals(this.severityLevelIdentification, value) != true)) {
                    this.severityLevelIdentification = value;
                    this.RaisePropertyChanged("SeverityLevelIdentification");
                }
            }
        }
    }
}
