using System;
using System.Xml.Serialization;

namespace Oasis.LegalXml.CourtFiling.v40.Ecf   
{
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CommonTypes-4.0", TypeName="OrganizationType")]
    [System.Xml.Serialization.XmlRootAttribute("EntityOrganization", Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CommonTypes-4.0", IsNullable=false, ElementName="OrganizationType")]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    public class OrganizationType : Niem.NiemCore.v20.OrganizationType {
        
        private OrganizationAugmentationType organizationAugmentation;

        public OrganizationType() {}
        public OrganizationType(OrganizationAugmentationType organizationAugmentation)
        {
            this.organizationAugmentation = organizationAugmentation;
        }
        public OrganizationType(string id, string eportalOrganizationId, string name, string eportalUnitId, string unitName, string eportalSubUnitId, string subUnitName, string address1, string address2, string city, string state,
                    string zipCode, string phoneNumber, string extension, string emailAddress)
            :base(id, eportalOrganizationId, name, eportalUnitId, unitName, eportalSubUnitId, subUnitName,
                  address1, address2, city, state, zipCode, phoneNumber, extension, emailAddress)
        {
            
        }

        [System.Xml.Serialization.XmlElementAttribute(Namespace="http://niem.gov/niem/domains/jxdm/4.0", Order=0, ElementName="OrganizationAugmentation")]
        public OrganizationAugmentationType OrganizationAugmentation {
            get {
                return this.organizationAugmentation;
            }
            set {
                if (value == null)
                {
                    throw new System.ArgumentNullException("OrganizationAugmentation");
                }
                if ((object.ReferenceEquals(this.organizationAugmentation, value) != true)) {
                    this.organizationAugmentation = value;
                    this.RaisePropertyChanged("OrganizationAugmentation");
                }
            }
        }
    }
}
