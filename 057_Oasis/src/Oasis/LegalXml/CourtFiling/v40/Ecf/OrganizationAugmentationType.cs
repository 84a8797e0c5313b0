using System;
using System.Collections.Generic;
using System.Xml.Serialization;

namespace Oasis.LegalXml.CourtFiling.v40.Ecf   
{
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CommonTypes-4.0", TypeName="OrganizationAugmentationType")]
    [System.Xml.Serialization.XmlRootAttribute("OrganizationAugmentation", Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CommonTypes-4.0", IsNullable=false, ElementName="OrganizationAugmentationType")]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    public class OrganizationAugmentationType : Niem.Structures.v20.AugmentationType {
        
        private ElectronicServiceInformationType electronicServiceInformation;
        
        private List<Niem.NiemCore.v20.ContactInformationType> contactInformation;
        
        private List<Niem.NiemCore.v20.OrganizationContactInformationAssociationType> organizationContactInformationAssociation;

        public OrganizationAugmentationType() {}
        public OrganizationAugmentationType(ElectronicServiceInformationType electronicServiceInformation, List<Niem.NiemCore.v20.ContactInformationType> contactInformation, List<Niem.NiemCore.v20.OrganizationContactInformationAssociationType> organizationContactInformationAssociation)
        {
            this.electronicServiceInformation = electronicServiceInformation;
            this.contactInformation = contactInformation;
            this.organizationContactInformationAssociation = organizationContactInformationAssociation;
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=0, ElementName="ElectronicServiceInformation")]
        public ElectronicServiceInformationType ElectronicServiceInformation {
            get {
                return this.electronicServiceInformation;
            }
            set {
                if (value == null)
                {
                    throw new System.ArgumentNullException("ElectronicServiceInformation");
                }
                if ((object.ReferenceEquals(this.electronicServiceInformation, value) != true)) {
                    this.electronicServiceInformation = value;
                    this.RaisePropertyChanged("ElectronicServiceInformation");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("ContactInformation", Namespace="http://niem.gov/niem/niem-core/2.0", IsNullable=true, Order=1)]
        public List<Niem.NiemCore.v20.ContactInformationType> ContactInformation {
            get {
                return this.contactInformation;
            }
            set {
                if ((object.ReferenceEquals(this.contactInformation, value) != true)) {
                    this.contactInformation = value;
                    this.RaisePropertyChanged("ContactInformation");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("OrganizationContactInformationAssociation", Namespace="http://niem.gov/niem/niem-core/2.0", IsNullable=true, Order=2)]
        public List<Niem.NiemCore.v20.OrganizationContactInformationAssociationType> OrganizationContactInformationAssociation {
            get {
                return this.organizationContactInformationAssociation;
            }
            set {
                if ((object.ReferenceEquals(this.organizationContactInformationAssociation, value) != true)) {
                    this.organizationContactInformationAssociation = value;
                    this.RaisePropertyChanged("OrganizationContactInformationAssociation");
                }
            }
        }
    }
}
