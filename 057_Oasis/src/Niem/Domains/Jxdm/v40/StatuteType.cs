namespace Niem.Domains.Jxdm.v40 {
    [System.Xml.Serialization.XmlRootAttribute("ChargeStatute", Namespace="http://niem.gov/niem/domains/jxdm/4.0", IsNullable=true, ElementName="StatuteType")]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/domains/jxdm/4.0", TypeName="StatuteType")]
    public class StatuteType : Niem.Structures.v20.ComplexObjectType {
        
        private System.Collections.Generic.List<Niem.NiemCore.v20.IdentificationType> statuteCodeIdentification;
        
        private System.Collections.Generic.List<Niem.NiemCore.v20.IdentificationType> statuteCodeSectionIdentification;
        
        private System.Collections.Generic.List<Niem.NiemCore.v20.TextType> statuteDescriptionText;
        
        private System.Collections.Generic.List<Niem.NiemCore.v20.JurisdictionType> statuteJurisdiction;
        
        private System.Collections.Generic.List<Niem.NiemCore.v20.TextType> statuteLevelText;
        
        private System.Collections.Generic.List<Niem.NiemCore.v20.IdentificationType> statuteOffenseIdentification;
        
        public StatuteType() {
        }
        
        public StatuteType(System.Collections.Generic.List<Niem.NiemCore.v20.IdentificationType> statuteCodeIdentification, System.Collections.Generic.List<Niem.NiemCore.v20.IdentificationType> statuteCodeSectionIdentification, System.Collections.Generic.List<Niem.NiemCore.v20.TextType> statuteDescriptionText, System.Collections.Generic.List<Niem.NiemCore.v20.JurisdictionType> statuteJurisdiction, System.Collections.Generic.List<Niem.NiemCore.v20.TextType> statuteLevelText, System.Collections.Generic.List<Niem.NiemCore.v20.IdentificationType> statuteOffenseIdentification) {
            this.statuteCodeIdentification = statuteCodeIdentification;
            this.statuteCodeSectionIdentification = statuteCodeSectionIdentification;
            this.statuteDescriptionText = statuteDescriptionText;
            this.statuteJurisdiction = statuteJurisdiction;
            this.statuteLevelText = statuteLevelText;
            this.statuteOffenseIdentification = statuteOffenseIdentification;
        }
        
        [System.Xml.Serialization.XmlElementAttribute("StatuteCodeIdentification", IsNullable=true, Order=0)]
        public System.Collections.Generic.List<Niem.NiemCore.v20.IdentificationType> StatuteCodeIdentification {
            get {
                return this.statuteCodeIdentification;
            }
            set {
                if ((object.ReferenceEquals(this.statuteCodeIdentification, value) != true)) {
                    this.statuteCodeIdentification = value;
                    this.RaisePropertyChanged("StatuteCodeIdentification");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("StatuteCodeSectionIdentification", IsNullable=true, Order=1)]
        public System.Collections.Generic.List<Niem.NiemCore.v20.IdentificationType> StatuteCodeSectionIdentification {
            get {
                return this.statuteCodeSectionIdentification;
            }
            set {
                if ((object.ReferenceEquals(this.statuteCodeSectionIdentification, value) != true)) {
                    this.statuteCodeSectionIdentification = value;
                    this.RaisePropertyChanged("StatuteCodeSectionIdentification");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("StatuteDescriptionText", IsNullable=true, Order=2)]
        public System.Collections.Generic.List<Niem.NiemCore.v20.TextType> StatuteDescriptionText {
            get {
                return this.statuteDescriptionText;
            }
            set {
                if ((object.ReferenceEquals(this.statuteDescriptionText, value) != true)) {
                    this.statuteDescriptionText = value;
                    this.RaisePropertyChanged("StatuteDescriptionText");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("StatuteJurisdiction", IsNullable=true, Order=3)]
        public System.Collections.Generic.List<Niem.NiemCore.v20.JurisdictionType> StatuteJurisdiction {
            get {
                return this.statuteJurisdiction;
            }
            set {
                if ((object.ReferenceEquals(this.statuteJurisdiction, value) != true)) {
                    this.statuteJurisdiction = value;
                    this.RaisePropertyChanged("StatuteJurisdiction");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("StatuteLevelText", IsNullable=true, Order=4)]
        public System.Collections.Generic.List<Niem.NiemCore.v20.TextType> StatuteLevelText {
            get {
                return this.statuteLevelText;
            }
            set {
                if ((object.ReferenceEquals(this.statuteLevelText, value) != true)) {
                    this.statuteLevelText = value;
                    this.RaisePropertyChanged("StatuteLevelText");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("StatuteOffenseIdentification", IsNullable=true, Order=5)]
        public System.Collections.Generic.List<Niem.NiemCore.v20.IdentificationType> StatuteOffenseIdentification {
            get {
                return this.statuteOffenseIdentification;
            }
            set {
                if ((object.ReferenceEquals(this.statuteOffenseIdentification, value) != true)) {
                    this.statuteOffenseIdentification = value;
                    this.RaisePropertyChanged("StatuteOffenseIdentification");
                }
            }
        }
    }
}
