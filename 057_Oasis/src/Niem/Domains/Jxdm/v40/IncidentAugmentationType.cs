namespace Niem.Domains.Jxdm.v40 {
    [System.Xml.Serialization.XmlRootAttribute("IncidentAugmentation", Namespace="http://niem.gov/niem/domains/jxdm/4.0", IsNullable=false, ElementName="IncidentAugmentationType")]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/domains/jxdm/4.0", TypeName="IncidentAugmentationType")]
    public class IncidentAugmentationType : Niem.Structures.v20.AugmentationType {
        
        private System.Collections.Generic.List<Niem.Structures.v20.ReferenceType> incidentDamagedPropertyReference;
        
        private System.Collections.Generic.List<Niem.Proxy.xsd.v20.Boolean> incidentOfficialPresentIndicator;
        
        private System.Collections.Generic.List<Niem.Proxy.xsd.v20.Boolean> incidentTrafficAccidentInvolvedIndicator;
        
        public IncidentAugmentationType() {
        }
        
        public IncidentAugmentationType(System.Collections.Generic.List<Niem.Structures.v20.ReferenceType> incidentDamagedPropertyReference, System.Collections.Generic.List<Niem.Proxy.xsd.v20.Boolean> incidentOfficialPresentIndicator, System.Collections.Generic.List<Niem.Proxy.xsd.v20.Boolean> incidentTrafficAccidentInvolvedIndicator) {
            this.incidentDamagedPropertyReference = incidentDamagedPropertyReference;
            this.incidentOfficialPresentIndicator = incidentOfficialPresentIndicator;
            this.incidentTrafficAccidentInvolvedIndicator = incidentTrafficAccidentInvolvedIndicator;
        }
        
        [System.Xml.Serialization.XmlElementAttribute("IncidentDamagedPropertyReference", Order=0)]
        public System.Collections.Generic.List<Niem.Structures.v20.ReferenceType> IncidentDamagedPropertyReference {
            get {
                return this.incidentDamagedPropertyReference;
            }
            set {
                if ((object.ReferenceEquals(this.incidentDamagedPropertyReference, value) != true)) {
                    this.incidentDamagedPropertyReference = value;
                    this.RaisePropertyChanged("IncidentDamagedPropertyReference");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("IncidentOfficialPresentIndicator", IsNullable=true, Order=1)]
        public System.Collections.Generic.List<Niem.Proxy.xsd.v20.Boolean> IncidentOfficialPresentIndicator {
            get {
                return this.incidentOfficialPresentIndicator;
            }
            set {
                if ((object.ReferenceEquals(this.incidentOfficialPresentIndicator, value) != true)) {
                    this.incidentOfficialPresentIndicator = value;
                    this.RaisePropertyChanged("IncidentOfficialPresentIndicator");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("IncidentTrafficAccidentInvolvedIndicator", IsNullable=true, Order=2)]
        public System.Collections.Generic.List<Niem.Proxy.xsd.v20.Boolean> IncidentTrafficAccidentInvolvedIndicator {
            get {
                return this.incidentTrafficAccidentInvolvedIndicator;
            }
            set {
                if ((object.ReferenceEquals(this.incidentTrafficAccidentInvolvedIndicator, value) != true)) {
                    this.incidentTrafficAccidentInvolvedIndicator = value;
                    this.RaisePropertyChanged("IncidentTrafficAccidentInvolvedIndicator");
                }
            }
        }
    }
}
