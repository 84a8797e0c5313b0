namespace Niem.Domains.Jxdm.v40 {
    [System.Xml.Serialization.XmlRootAttribute("OrganizationAugmentation", Namespace="http://niem.gov/niem/domains/jxdm/4.0", IsNullable=false, ElementName="OrganizationAugmentationType")]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/domains/jxdm/4.0", TypeName="OrganizationAugmentationType")]
    public class OrganizationAugmentationType : Niem.Structures.v20.AugmentationType {
        
        private System.Collections.Generic.List<Niem.NiemCore.v20.IdentificationType> organizationORIIdentification;
        
        public OrganizationAugmentationType() {
        }
        
        public OrganizationAugmentationType(System.Collections.Generic.List<Niem.NiemCore.v20.IdentificationType> organizationORIIdentification) {
            this.organizationORIIdentification = organizationORIIdentification;
        }
        
        [System.Xml.Serialization.XmlElementAttribute("OrganizationORIIdentification", IsNullable=true, Order=0)]
        public System.Collections.Generic.List<Niem.NiemCore.v20.IdentificationType> OrganizationORIIdentification {
            get {
                return this.organizationORIIdentification;
            }
            set {
                if ((object.ReferenceEquals(this.organizationORIIdentification, value) != true)) {
                    this.organizationORIIdentification = value;
                    this.RaisePropertyChanged("OrganizationORIIdentification");
                }
            }
        }
    }
}
