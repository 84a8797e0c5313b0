namespace Niem.Domains.Jxdm.v40 {
    [System.Xml.Serialization.XmlRootAttribute("ArrestWarrant", Namespace="http://niem.gov/niem/domains/jxdm/4.0", IsNullable=true, ElementName="WarrantType")]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/domains/jxdm/4.0", TypeName="WarrantType")]
    public class WarrantType : CourtOrderType {
        
        private System.Collections.Generic.List<Niem.fbi.v20.EXLCodeType> items2;
        
        public WarrantType() {
        }
        
        public WarrantType(System.Collections.Generic.List<Niem.fbi.v20.EXLCodeType> items2) {
            this.items2 = items2;
        }
        
        [System.Xml.Serialization.XmlElementAttribute("WarrantExtraditionLimitationCode", IsNullable=true, Order=0)]
        public System.Collections.Generic.List<Niem.fbi.v20.EXLCodeType> Items2 {
            get {
                return this.items2;
            }
            set {
                if ((object.ReferenceEquals(this.items2, value) != true)) {
                    this.items2 = value;
                    this.RaisePropertyChanged("Items2");
                }
            }
        }
    }
}
