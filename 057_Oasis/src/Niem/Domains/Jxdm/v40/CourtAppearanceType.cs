namespace Niem.Domains.Jxdm.v40 {
    [System.Xml.Serialization.XmlRootAttribute("CourtAppearance", Namespace="http://niem.gov/niem/domains/jxdm/4.0", IsNullable=true, ElementName="CourtAppearanceType")]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/domains/jxdm/4.0", TypeName="CourtAppearanceType")]
    public class CourtAppearanceType : Niem.Structures.v20.ComplexObjectType {
        
        private System.Collections.Generic.List<Niem.NiemCore.v20.DateType> courtAppearanceDate;
        
        public CourtAppearanceType() {
        }
        
        public CourtAppearanceType(System.Collections.Generic.List<Niem.NiemCore.v20.DateType> courtAppearanceDate) {
            this.courtAppearanceDate = courtAppearanceDate;
        }
        
        [System.Xml.Serialization.XmlElementAttribute("CourtAppearanceDate", IsNullable=true, Order=0)]
        public System.Collections.Generic.List<Niem.NiemCore.v20.DateType> CourtAppearanceDate {
            get {
                return this.courtAppearanceDate;
            }
            set {
                if ((object.ReferenceEquals(this.courtAppearanceDate, value) != true)) {
                    this.courtAppearanceDate = value;
                    this.RaisePropertyChanged("CourtAppearanceDate");
                }
            }
        }
    }
}
