namespace Oasis.LegalXml.CourtFiling.v40.Ecf {
    
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Xml.Serialization.XmlRootAttribute("CourtEventActor", Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CommonTypes-4.0", IsNullable=false, ElementName="CourtEventActorType")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CommonTypes-4.0", TypeName="CourtEventActorType")]
    public partial class CourtEventActorType : Niem.Structures.v20.ComplexObjectType {
        
        private Niem.Structures.v20.ReferenceType actorRole;
        
        private RoleChoiceType roleChoiceName;
        
        public CourtEventActorType() {
        }
        
        public CourtEventActorType(Niem.Structures.v20.ReferenceType actorRole, RoleChoiceType roleChoiceName) {
            this.actorRole = actorRole;
            this.roleChoiceName = roleChoiceName;
        }
        
        [System.Xml.Serialization.XmlElementAttribute("RoleOfPersonReference", typeof(Niem.Structures.v20.ReferenceType), Namespace="http://niem.gov/niem/niem-core/2.0", Order=0)]
        [System.Xml.Serialization.XmlElementAttribute("RoleOfOrganizationReference", typeof(Niem.Structures.v20.ReferenceType), Namespace="http://niem.gov/niem/niem-core/2.0", Order=0)]
        [System.Xml.Serialization.XmlChoiceIdentifierAttribute("RoleChoiceName")]
        [System.Xml.Serialization.XmlElementAttribute("RoleOfItemReference", typeof(Niem.Structures.v20.ReferenceType), Namespace="http://niem.gov/niem/niem-core/2.0", Order=0)]
        public Niem.Structures.v20.ReferenceType ActorRole {
            get {
                return this.actorRole;
            }
            set {
                if ((value == null)) {
                    throw new System.ArgumentNullException("ActorRole");
                }
                if ((object.ReferenceEquals(this.actorRole, value) != true)) {
                    this.actorRole = value;
                    this.RaisePropertyChanged("ActorRole");
                }
            }
        }
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        [System.Xml.Serialization.XmlElementAttribute(Order=1)]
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
