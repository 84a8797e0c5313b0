using System;
using System.Xml.Serialization;

namespace Oasis.LegalXml.CourtFiling.v40.Ecf   
{
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CommonTypes-4.0", TypeName="PersonOrganizationAssociationType")]
    [System.Xml.Serialization.XmlRootAttribute("PersonOrganizationAssociation", Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CommonTypes-4.0", IsNullable=false, ElementName="PersonOrganizationAssociationType")]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    public class PersonOrganizationAssociationType : Niem.NiemCore.v20.PersonOrganizationAssociationType {
        
        private Niem.NiemCore.v20.TextType entityAssociationTypeCode;

        public PersonOrganizationAssociationType() {}
        public PersonOrganizationAssociationType(Niem.NiemCore.v20.TextType entityAssociationTypeCode)
        {
            this.entityAssociationTypeCode = entityAssociationTypeCode;
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=0, ElementName="EntityAssociationTypeCode")]
        public Niem.NiemCore.v20.TextType EntityAssociationTypeCode {
            get {
                return this.entityAssociationTypeCode;
            }
            set {
                if (value == null)
                {
                    throw new System.ArgumentNullException("EntityAssociationTypeCode");
                }
                if ((object.ReferenceEquals(this.entityAssociationTypeCode, value) != true)) {
                    this.entityAssociationTypeCode = value;
                    this.RaisePropertyChanged("EntityAssociationTypeCode");
                }
            }
        }
    }
}
