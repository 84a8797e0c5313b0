namespace Niem.Domains.Jxdm.v40 {
    [System.Xml.Serialization.XmlRootAttribute("DocumentCourtAssociation", Namespace="http://niem.gov/niem/domains/jxdm/4.0", IsNullable=true, ElementName="DocumentCourtAssociationType")]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/domains/jxdm/4.0", TypeName="DocumentCourtAssociationType")]
    public class DocumentCourtAssociationType : Niem.NiemCore.v20.AssociationType {
        
        private System.Collections.Generic.List<Niem.Structures.v20.ReferenceType> documentReference;
        
        private System.Collections.Generic.List<Niem.Structures.v20.ReferenceType> courtReference;
        
        public DocumentCourtAssociationType() {
        }
        
        public DocumentCourtAssociationType(System.Collections.Generic.List<Niem.Structures.v20.ReferenceType> documentReference, System.Collections.Generic.List<Niem.Structures.v20.ReferenceType> courtReference) {
            this.documentReference = documentReference;
            this.courtReference = courtReference;
        }
        
        [System.Xml.Serialization.XmlElementAttribute("DocumentReference", Namespace="http://niem.gov/niem/niem-core/2.0", Order=0)]
        public System.Collections.Generic.List<Niem.Structures.v20.ReferenceType> DocumentReference {
            get {
                return this.documentReference;
            }
            set {
                if ((object.ReferenceEquals(this.documentReference, value) != true)) {
                    this.documentReference = value;
                    this.RaisePropertyChanged("DocumentReference");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("CourtReference", Order=1)]
        public System.Collections.Generic.List<Niem.Structures.v20.ReferenceType> CourtReference {
            get {
                return this.courtReference;
            }
            set {
                if ((object.ReferenceEquals(this.courtReference, value) != true)) {
                    this.courtReference = value;
                    this.RaisePropertyChanged("CourtReference");
                }
            }
        }
    }
}
