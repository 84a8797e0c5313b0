namespace Niem.NiemCore.v20 {
    using Niem.Structures.v20;
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/niem-core/2.0", TypeName="EntityType")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlRootAttribute("NiemEntity", Namespace = "http://niem.gov/niem/niem-core/2.0", IsNullable = true, ElementName = "EntityType")]
    [System.Xml.Serialization.XmlInclude(typeof(ReferenceType))]
    [System.Xml.Serialization.XmlInclude(typeof(Oasis.LegalXml.CourtFiling.v40.Ecf.OrganizationType))]
    [System.Xml.Serialization.XmlInclude(typeof(Oasis.LegalXml.CourtFiling.v40.Ecf.PersonType))]
    [System.Xml.Serialization.XmlInclude(typeof(Oasis.LegalXml.CourtFiling.v40.Ecf.CaseParticipantType))]
    public partial class EntityType : ComplexObjectType {
        
        private object entityRepresentation;
        
        private EntityRepresentationTpes entityRepresentationType;
        
        public EntityType() {
        }
        
        public EntityType(object entityRepresentation, EntityRepresentationTpes entityRepresentationType) {
            this.entityRepresentation = entityRepresentation;
            this.entityRepresentationType = entityRepresentationType;
        }

        public EntityType(OrganizationType organization)
        {
            entityRepresentation = organization;
            entityRepresentationType = EntityRepresentationTpes.EntityOrganization;
        }
        public EntityType(ReferenceType reference, EntityRepresentationTpes entityRepresentationType)
        {
            entityRepresentation = reference;
            this.entityRepresentationType = entityRepresentationType;
        }

        public EntityType(PersonType person)
        {
            entityRepresentation = person;
            entityRepresentationType = EntityRepresentationTpes.EntityPerson;

        }
        public EntityType(Oasis.LegalXml.CourtFiling.v40.Ecf.PersonType person)
        {
            entityRepresentation = person;
            entityRepresentationType = EntityRepresentationTpes.EcfPerson;

        }
        public EntityType(Oasis.LegalXml.CourtFiling.v40.Ecf.OrganizationType organization)
        {
            entityRepresentation = organization;
            entityRepresentationType = EntityRepresentationTpes.EcfOrganization;

        }
        
        [System.Xml.Serialization.XmlElementAttribute("EntityPerson", typeof(Oasis.LegalXml.CourtFiling.v40.Ecf.PersonType), Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CommonTypes-4.0", Order=0)]
        [System.Xml.Serialization.XmlElementAttribute("EntityOrganization", typeof(OrganizationType), IsNullable=true, Order=0)]
        [System.Xml.Serialization.XmlElementAttribute("EntityOrganizationReference", typeof(ReferenceType), Order=0)]
        [System.Xml.Serialization.XmlElementAttribute("EntityPerson", typeof(PersonType), IsNullable=true, Order=0)]
        [System.Xml.Serialization.XmlElementAttribute("EntityOrganization", typeof(Oasis.LegalXml.CourtFiling.v40.Ecf.OrganizationType), Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CommonTypes-4.0", Order=0)]
        [System.Xml.Serialization.XmlElementAttribute("EntityPersonReference", typeof(ReferenceType), Order=0)]
        [System.Xml.Serialization.XmlChoiceIdentifierAttribute("EntityRepresentationType")]
        public object EntityRepresentation {
            get {
                return this.entityRepresentation;
            }
            set {
                if ((object.ReferenceEquals(this.entityRepresentation, value) != true)) {
                    this.entityRepresentation = value;
                    this.RaisePropertyChanged("EntityRepresentation");
                }
            }
        }
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        [System.Xml.Serialization.XmlElementAttribute("EntityRepresentationType", Order=1)]
        public EntityRepresentationTpes EntityRepresentationType {
            get {
                return this.entityRepresentationType;
            }
            set {
                if ((this.entityRepresentationType.Equals(value) != true)) {
                    this.entityRepresentationType = value;
                    this.RaisePropertyChanged("EntityRepresentationType");
                }
            }
        }

        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public string FullName
        {
            get
            {

                PersonType person = null;
                string givenName;
                string middleName;
                string lastName;
                string suffix;
                string fullName;

                var fullNameResult = string.Empty;
                if (entityRepresentationType == EntityRepresentationTpes.EntityPerson
                    || entityRepresentationType == EntityRepresentationTpes.EcfPerson)
                {
                    person = EntityRepresentation as PersonType;
                    if (person != null && person.PersonName != null && person.PersonName.Count > 0)
                    {
                        person.PersonName[0].ToSimpleType(out givenName, out middleName, out lastName, out suffix, out fullName, out fullNameResult);
                    }
                }
                return fullNameResult;

            }
        }
    }
}
