using System;
using System.Diagnostics;
using System.Xml.Serialization;
using System.Xml.Schema;
using System.Runtime;
using System.ServiceModel;

namespace Oasis.LegalXml.CourtFiling.v40.Ecf {
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Xml.Serialization.XmlRootAttribute("SubjectType", Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CommonTypes-4.0", IsNullable=true, ElementName="SubjectType")]
    [System.Xml.Serialization.XmlTypeAttribute(TypeName="SubjectType", Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CommonTypes-4.0")]
    public class SubjectType : Niem.Domains.Jxdm.v40.SubjectType {
        
        private Oasis.LegalXml.CourtFiling.v40.Ecf.PersonAugmentationType personAugmentation;
        
        private Niem.NiemCore.v20.IdentificationType subjectICEIdentification;
        
        public SubjectType() {
        }
        
        public SubjectType(Oasis.LegalXml.CourtFiling.v40.Ecf.PersonAugmentationType personAugmentation, Niem.NiemCore.v20.IdentificationType subjectICEIdentification) {
            this.personAugmentation = personAugmentation;
            this.subjectICEIdentification = subjectICEIdentification;
        }

        [System.Xml.Serialization.XmlElementAttribute(Order=0, ElementName="PersonAugmentation")]
        public Oasis.LegalXml.CourtFiling.v40.Ecf.PersonAugmentationType PersonAugmentation {
            get {
                return this.personAugmentation;
            }
            set {
                if ((value == null)) {
                    throw new System.ArgumentNullException("PersonAugmentation");
                }
                if ((this.personAugmentation != value)) {
                    this.personAugmentation = value;
                    this.RaisePropertyChanged("PersonAugmentation");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=1, ElementName="SubjectICEIdentification")]
        public Niem.NiemCore.v20.IdentificationType SubjectICEIdentification {
            get {
                return this.subjectICEIdentification;
            }
            set {
                if ((value == null)) {
                    throw new System.ArgumentNullException("SubjectICEIdentification");
                }
                if ((this.subjectICEIdentification != value)) {
                    this.subjectICEIdentification = value;
                    this.RaisePropertyChanged("SubjectICEIdentification");
                }
            }
        }
    }
}
