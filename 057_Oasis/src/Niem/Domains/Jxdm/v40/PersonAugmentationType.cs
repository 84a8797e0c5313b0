namespace Niem.Domains.Jxdm.v40 {
    [System.Xml.Serialization.XmlRootAttribute("PersonAugmentation", Namespace="http://niem.gov/niem/domains/jxdm/4.0", IsNullable=false, ElementName="PersonAugmentationType")]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/domains/jxdm/4.0", TypeName="PersonAugmentationType")]
    public class PersonAugmentationType : Niem.Structures.v20.AugmentationType {
        
        private System.Collections.Generic.List<Niem.NiemCore.v20.IdentificationType> personAFISIdentification;
        
        private System.Collections.Generic.List<Niem.NiemCore.v20.IdentificationType> personFBIIdentification;
        
        private System.Collections.Generic.List<Niem.NiemCore.v20.BiometricType> personPalmPrint;
        
        private System.Collections.Generic.List<Niem.NiemCore.v20.IdentificationType> personStateFingerprintIdentification;
        
        public PersonAugmentationType() {
        }
        
        public PersonAugmentationType(System.Collections.Generic.List<Niem.NiemCore.v20.IdentificationType> personAFISIdentification, System.Collections.Generic.List<Niem.NiemCore.v20.IdentificationType> personFBIIdentification, System.Collections.Generic.List<Niem.NiemCore.v20.BiometricType> personPalmPrint, System.Collections.Generic.List<Niem.NiemCore.v20.IdentificationType> personStateFingerprintIdentification) {
            this.personAFISIdentification = personAFISIdentification;
            this.personFBIIdentification = personFBIIdentification;
            this.personPalmPrint = personPalmPrint;
            this.personStateFingerprintIdentification = personStateFingerprintIdentification;
        }
        
        [System.Xml.Serialization.XmlElementAttribute("PersonAFISIdentification", IsNullable=true, Order=0)]
        public System.Collections.Generic.List<Niem.NiemCore.v20.IdentificationType> PersonAFISIdentification {
            get {
                return this.personAFISIdentification;
            }
            set {
                if ((object.ReferenceEquals(this.personAFISIdentification, value) != true)) {
                    this.personAFISIdentification = value;
                    this.RaisePropertyChanged("PersonAFISIdentification");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("PersonFBIIdentification", IsNullable=true, Order=1)]
        public System.Collections.Generic.List<Niem.NiemCore.v20.IdentificationType> PersonFBIIdentification {
            get {
                return this.personFBIIdentification;
            }
            set {
                if ((object.ReferenceEquals(this.personFBIIdentification, value) != true)) {
                    this.personFBIIdentification = value;
                    this.RaisePropertyChanged("PersonFBIIdentification");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("PersonPalmPrint", IsNullable=true, Order=2)]
        public System.Collections.Generic.List<Niem.NiemCore.v20.BiometricType> PersonPalmPrint {
            get {
                return this.personPalmPrint;
            }
            set {
                if ((object.ReferenceEquals(this.personPalmPrint, value) != true)) {
                    this.personPalmPrint = value;
                    this.RaisePropertyChanged("PersonPalmPrint");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("PersonStateFingerprintIdentification", IsNullable=true, Order=3)]
        public System.Collections.Generic.List<Niem.NiemCore.v20.IdentificationType> PersonStateFingerprintIdentification {
            get {
                return this.personStateFingerprintIdentification;
            }
            set {
                if ((object.ReferenceEquals(this.personStateFingerprintIdentification, value) != true)) {
                    this.personStateFingerprintIdentification = value;
                    this.RaisePropertyChanged("PersonStateFingerprintIdentification");
                }
            }
        }
    }
}
