namespace Niem.NiemCore.v20 {
    using Niem.Structures.v20;
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/niem-core/2.0", TypeName="LocationType")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlRootAttribute("IncidentLocation", Namespace = "http://niem.gov/niem/niem-core/2.0", IsNullable = true, ElementName = "LocationType")]
    public partial class LocationType : ComplexObjectType {
        
        private System.Collections.Generic.List<AddressType> locationAddress;
        
        private System.Collections.Generic.List<TextType> locationDescriptionText;
        
        private System.Collections.Generic.List<ProperNameTextType> locationName;
        
        public LocationType() {
        }
        
        public LocationType(System.Collections.Generic.List<AddressType> locationAddress, System.Collections.Generic.List<TextType> locationDescriptionText, System.Collections.Generic.List<ProperNameTextType> locationName) {
            this.locationAddress = locationAddress;
            this.locationDescriptionText = locationDescriptionText;
            this.locationName = locationName;
        }
        
        [System.Xml.Serialization.XmlElementAttribute("LocationAddress", IsNullable = true, Order = 0)]
        public System.Collections.Generic.List<AddressType> LocationAddress {
            get {
                return this.locationAddress;
            }
            set {
                if ((((object)(this.locationAddress) == (object)(value)) 
                            != true)) {
                    this.locationAddress = value;
                    this.RaisePropertyChanged("LocationAddress");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("LocationDescriptionText", IsNullable = true, Order = 1)]
        public System.Collections.Generic.List<TextType> LocationDescriptionText {
            get {
                return this.locationDescriptionText;
            }
            set {
                if ((((object)(this.locationDescriptionText) == (object)(value)) 
                            != true)) {
                    this.locationDescriptionText = value;
                    this.RaisePropertyChanged("LocationDescriptionText");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("LocationName", IsNullable = true, Order = 2)]
        public System.Collections.Generic.List<ProperNameTextType> LocationName {
            get {
                return this.locationName;
            }
            set {
                if ((((object)(this.locationName) == (object)(value)) 
                            != true)) {
                    this.locationName = value;
                    this.RaisePropertyChanged("LocationName");
                }
            }
        }
    }
}
