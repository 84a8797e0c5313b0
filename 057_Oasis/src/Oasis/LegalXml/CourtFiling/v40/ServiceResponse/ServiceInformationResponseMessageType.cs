namespace Oasis.LegalXml.CourtFiling.v40.ServiceResponse {
    using System.Xml.Serialization;
    
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:ServiceInformationResponseMessage-4" +
        ".0", TypeName="ServiceInformationResponseMessageType")]
    [System.Xml.Serialization.XmlRootAttribute("ServiceInformationResponseMessage", Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:ServiceInformationResponseMessag" +
        "e-4.0", IsNullable=false, ElementName="ServiceInformationResponseMessageType")]
    public class ServiceInformationResponseMessageType : Oasis.LegalXml.CourtFiling.v40.Ecf.QueryResponseMessageType {
        
        private Niem.Proxy.xsd.v20.String caseTrackingIDField;

        private System.Collections.Generic.List<Niem.NiemCore.v20.EntityType> serviceRecipientField;
        
        public ServiceInformationResponseMessageType() {
        }
        
        public ServiceInformationResponseMessageType(Niem.Proxy.xsd.v20.String caseTrackingID, System.Collections.Generic.List<Niem.NiemCore.v20.EntityType> serviceRecipient) {
            this.caseTrackingIDField = caseTrackingID;
            this.serviceRecipientField = serviceRecipient;
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Namespace="http://niem.gov/niem/niem-core/2.0", IsNullable=true, Order=0)]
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

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("ServiceRecipient", Order=1)]
        public System.Collections.Generic.List<Niem.NiemCore.v20.EntityType> ServiceRecipient {
            get {
                return this.serviceRecipientField;
            }
            set {
                if ((object.ReferenceEquals(this.serviceRecipientField, value) != true)) {
                    this.serviceRecipientField = value;
                    this.RaisePropertyChanged("ServiceRecipient");
                }
            }
        }
    }
}
