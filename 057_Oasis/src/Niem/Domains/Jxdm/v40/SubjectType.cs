using System.Diagnostics;
using System.Xml.Serialization;
using System.Xml.Schema;
using System.Collections.Generic;
using System.Runtime;
using System.ServiceModel;

namespace Niem.Domains.Jxdm.v40 {
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Xml.Serialization.XmlRootAttribute("ArrestSubject", Namespace="http://niem.gov/niem/domains/jxdm/4.0", IsNullable=true, ElementName="SubjectType")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/domains/jxdm/4.0", TypeName="SubjectType")]
    public class SubjectType : Niem.Structures.v20.ComplexObjectType {
        
        private System.Collections.Generic.List<Niem.Structures.v20.ReferenceType> roleOfPersonReference;
        
        private System.Collections.Generic.List<Niem.NiemCore.v20.IdentificationType> subjectIdentification;
        
        private System.Collections.Generic.List<Niem.NiemCore.v20.SupervisionType> subjectSupervision;
        
        public SubjectType() {
        }
        
        public SubjectType(System.Collections.Generic.List<Niem.Structures.v20.ReferenceType> roleOfPersonReference, System.Collections.Generic.List<Niem.NiemCore.v20.IdentificationType> subjectIdentification, System.Collections.Generic.List<Niem.NiemCore.v20.SupervisionType> subjectSupervision) {
            this.roleOfPersonReference = roleOfPersonReference;
            this.subjectIdentification = subjectIdentification;
            this.subjectSupervision = subjectSupervision;
        }

        [System.Xml.Serialization.XmlElementAttribute("RoleOfPersonReference", Namespace="http://niem.gov/niem/niem-core/2.0", Order=0)]
        public System.Collections.Generic.List<Niem.Structures.v20.ReferenceType> RoleOfPersonReference {
            get {
                return this.roleOfPersonReference;
            }
            set {
                if ((this.roleOfPersonReference != value)) {
                    this.roleOfPersonReference = value;
                    this.RaisePropertyChanged("RoleOfPersonReference");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("SubjectIdentification", IsNullable=true, Order=1)]
        public System.Collections.Generic.List<Niem.NiemCore.v20.IdentificationType> SubjectIdentification {
            get {
                return this.subjectIdentification;
            }
            set {
                if ((this.subjectIdentification != value)) {
                    this.subjectIdentification = value;
                    this.RaisePropertyChanged("SubjectIdentification");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("SubjectSupervision", IsNullable=true, Order=2)]
        public System.Collections.Generic.List<Niem.NiemCore.v20.SupervisionType> SubjectSupervision {
            get {
                return this.subjectSupervision;
            }
            set {
                if ((this.subjectSupervision != value)) {
                    this.subjectSupervision = value;
                    this.RaisePropertyChanged("SubjectSupervision");
                }
            }
        }
    }
}
