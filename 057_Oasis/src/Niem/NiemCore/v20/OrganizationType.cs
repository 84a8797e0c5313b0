namespace Niem.NiemCore.v20 {
    using Niem.Structures.v20;
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/niem-core/2.0", TypeName="OrganizationType")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlRootAttribute("EntityOrganization", Namespace = "http://niem.gov/niem/niem-core/2.0", IsNullable = true, ElementName = "OrganizationType")]
    public partial class OrganizationType : ComplexObjectType {
        
        private System.Collections.Generic.List<IdentificationType> organizationIdentification;
        
        private System.Collections.Generic.List<LocationType> organizationLocation;
        
        private System.Collections.Generic.List<TextType> organizationName;
        
        private System.Collections.Generic.List<ContactInformationType> organizationPrimaryContactInformation;
        
        private System.Collections.Generic.List<TextType> organizationSubUnitName;
        
        private System.Collections.Generic.List<IdentificationType> organizationTaxIdentification;
        
        private System.Collections.Generic.List<TextType> organizationUnitName;

        public OrganizationType() {
        }
        
        public OrganizationType(string eportalOrganizationId, 
                                string name, 
                                string eportalUnitId, 
                                string unitName, 
                                string eportalSubUnitId, 
                                string subUnitName ) : this(string.Empty,
                                                            eportalOrganizationId,
                                                            name,
                                                            eportalUnitId,
                                                            unitName,
                                                            eportalSubUnitId,
                                                            subUnitName, 
                                                            string.Empty, 
                                                            string.Empty, 
                                                            string.Empty, 
                                                            string.Empty, 
                                                            string.Empty, 
                                                            string.Empty, 
                                                            string.Empty, 
                                                            string.Empty)
        {
            
        }

        public OrganizationType(string id,
                                string eportalOrganizationId, 
                                string name, 
                                string eportalUnitId, 
                                string unitName, 
                                string eportalSubUnitId, 
                                string subUnitName,
                                string address1, string address2, string city, string state, string zipCode,
                                string phoneNumber, string extension,
                                string emailAddress
                            ) 
        {
            if (!string.IsNullOrEmpty(id))
            {
                Id = id;
            }

            organizationName = NiemStringHelper<TextType>.ToList(name);
            organizationUnitName = NiemStringHelper<TextType>.ToList(unitName);
            OrganizationSubUnitName = NiemStringHelper<TextType>.ToList(subUnitName);

            if (!string.IsNullOrEmpty(address1) && !string.IsNullOrEmpty(city) && !string.IsNullOrEmpty(zipCode))
            {
                organizationLocation = new System.Collections.Generic.List<LocationType>()
                    {
                        new LocationType()
                        {
                            LocationAddress = new System.Collections.Generic.List<AddressType>() 
                            {
                                new AddressType(address1, address2, city, state, zipCode)
                            }
                        }
                    };
            }

            if (!string.IsNullOrEmpty(address1) || !string.IsNullOrEmpty(address2) || !string.IsNullOrEmpty(city) ||
                !string.IsNullOrEmpty(state) || !string.IsNullOrEmpty(zipCode) || !string.IsNullOrEmpty(phoneNumber) ||
                !string.IsNullOrEmpty(emailAddress))
            {
                organizationPrimaryContactInformation = new System.Collections.Generic.List<ContactInformationType>()
                {
                    new ContactInformationType(address1, address2, city, state, zipCode, phoneNumber, extension, emailAddress)
                };
            }

            if (!string.IsNullOrEmpty(eportalOrganizationId) || !string.IsNullOrEmpty(eportalUnitId) || !string.IsNullOrEmpty(eportalSubUnitId))
            {
                
                System.Collections.Generic.List<IdentificationType> identifications = new System.Collections.Generic.List<IdentificationType>();
                if(!string.IsNullOrEmpty(eportalOrganizationId))
                {
                    identifications.Add(new IdentificationType(eportalOrganizationId, "FLEPORTAL_ORGANIZATION"));
                }

                if (!string.IsNullOrEmpty(eportalUnitId))
                {
                    identifications.Add(new IdentificationType(eportalUnitId, "FLEPORTAL_ORGANIZATION_UNIT"));
                }

                if (!string.IsNullOrEmpty(eportalSubUnitId))
                {
                    identifications.Add(new IdentificationType(eportalSubUnitId, "FLEPORTAL_ORGANIZATION_SUBUNIT"));
                }

                organizationIdentification = identifications;
            
            }
            
        }
        
        

        public void ToSimpleType(out string id,
                                out string eportalOrganizationId,
                                out string name,
                                out string eportalUnitId,
                                out string unitName,
                                string eportalSubUnitId,
                                string subUnitName,
                                out string address1, out string address2, out string city, out string state, out string zipCode,out string addressFullText,
                                out string phoneNumber, out string extension,
                                out string emailAddress
                                )
        {
            
                id = (!string.IsNullOrEmpty(Id) ? Id : string.Empty);
                name = NiemStringHelper<TextType>.FirstValue(organizationName);
                unitName = NiemStringHelper<TextType>.FirstValue(organizationUnitName);
                subUnitName = NiemStringHelper<TextType>.FirstValue(organizationSubUnitName);

                address1 = string.Empty;
                address2 = string.Empty;
                city = string.Empty;
                state = string.Empty;
                zipCode = string.Empty;
                addressFullText = string.Empty;

                phoneNumber = string.Empty;
                extension = string.Empty;
                emailAddress = string.Empty;

                eportalOrganizationId = string.Empty;
                eportalUnitId = string.Empty;
                eportalSubUnitId = string.Empty;

                if (organizationPrimaryContactInformation != null && organizationPrimaryContactInformation.Count > 0)
                {
                    organizationPrimaryContactInformation[0].ToSimpleType(out address1, out address2,  out city, out state, out zipCode, out addressFullText, out phoneNumber, out extension, out emailAddress);
                }

                if (organizationIdentification != null && organizationIdentification.Count > 0)
                {
                    var orgIdent = organizationIdentification.Find(ident => NiemStringHelper<TextType>.FirstValue(ident.IdentificationCategories) == "FLEPORTAL_ORGANIZATION");
                    if (orgIdent != null)
                    {
                        eportalOrganizationId = NiemStringHelper<Proxy.xsd.v20.String>.FirstValue(orgIdent.IdentificationID);
                    }

                    orgIdent = organizationIdentification.Find(ident => NiemStringHelper<TextType>.FirstValue(ident.IdentificationCategories) == "FLEPORTAL_ORGANIZATION_UNIT");
                    if (orgIdent != null)
                    {
                        eportalUnitId = NiemStringHelper<Proxy.xsd.v20.String>.FirstValue(orgIdent.IdentificationID);
                    }

                    orgIdent = organizationIdentification.Find(ident => NiemStringHelper<TextType>.FirstValue(ident.IdentificationCategories) == "FLEPORTAL_ORGANIZATION_SUBUNIT");
                    if (orgIdent != null)
                    {
                        eportalSubUnitId = NiemStringHelper<Proxy.xsd.v20.String>.FirstValue(orgIdent.IdentificationID);
                    }

                }
            
        }

        public OrganizationType(System.Collections.Generic.List<IdentificationType> organizationIdentification, System.Collections.Generic.List<LocationType> organizationLocation, System.Collections.Generic.List<TextType> organizationName, System.Collections.Generic.List<ContactInformationType> organizationPrimaryContactInformation, System.Collections.Generic.List<TextType> organizationSubUnitName, System.Collections.Generic.List<IdentificationType> organizationTaxIdentification, System.Collections.Generic.List<TextType> organizationUnitName) {
            this.organizationIdentification = organizationIdentification;
            this.organizationLocation = organizationLocation;
            this.organizationName = organizationName;
            this.organizationPrimaryContactInformation = organizationPrimaryContactInformation;
            this.organizationSubUnitName = organizationSubUnitName;
            this.organizationTaxIdentification = organizationTaxIdentification;
            this.organizationUnitName = organizationUnitName;
        }

        [System.Xml.Serialization.XmlElementAttribute("OrganizationIdentification", IsNullable = true, Order = 0)]
        public System.Collections.Generic.List<IdentificationType> OrganizationIdentification {
            get {
                return this.organizationIdentification;
            }
            set {
                if ((((object)(this.organizationIdentification) == (object)(value)) 
                            != true)) {
                    this.organizationIdentification = value;
                    this.RaisePropertyChanged("OrganizationIdentification");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("OrganizationLocation", IsNullable = true, Order = 1)]
        public System.Collections.Generic.List<LocationType> OrganizationLocation {
            get {
                return this.organizationLocation;
            }
            set {
                if ((((object)(this.organizationLocation) == (object)(value)) 
                            != true)) {
                    this.organizationLocation = value;
                    this.RaisePropertyChanged("OrganizationLocation");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("OrganizationName", IsNullable = true, Order = 2)]
        public System.Collections.Generic.List<TextType> OrganizationName {
            get {
                return this.organizationName;
            }
            set {
                if ((((object)(this.organizationName) == (object)(value)) 
                            != true)) {
                    this.organizationName = value;
                    this.RaisePropertyChanged("OrganizationName");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("OrganizationPrimaryContactInformation", IsNullable = true, Order = 3)]
        public System.Collections.Generic.List<ContactInformationType> OrganizationPrimaryContactInformation {
            get {
                return this.organizationPrimaryContactInformation;
            }
            set {
                if ((((object)(this.organizationPrimaryContactInformation) == (object)(value)) 
                            != true)) {
                    this.organizationPrimaryContactInformation = value;
                    this.RaisePropertyChanged("OrganizationPrimaryContactInformation");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("OrganizationSubUnitName", IsNullable = true, Order = 4)]
        public System.Collections.Generic.List<TextType> OrganizationSubUnitName {
            get {
                return this.organizationSubUnitName;
            }
            set {
                if ((((object)(this.organizationSubUnitName) == (object)(value)) 
                            != true)) {
                    this.organizationSubUnitName = value;
                    this.RaisePropertyChanged("OrganizationSubUnitName");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("OrganizationTaxIdentification", IsNullable = true, Order = 5)]
        public System.Collections.Generic.List<IdentificationType> OrganizationTaxIdentification {
            get {
                return this.organizationTaxIdentification;
            }
            set {
                if ((((object)(this.organizationTaxIdentification) == (object)(value)) 
                            != true)) {
                    this.organizationTaxIdentification = value;
                    this.RaisePropertyChanged("OrganizationTaxIdentification");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("OrganizationUnitName", IsNullable = true, Order = 6)]
        public System.Collections.Generic.List<TextType> OrganizationUnitName {
            get {
                return this.organizationUnitName;
            }
            set {
                if ((((object)(this.organizationUnitName) == (object)(value)) 
                            != true)) {
                    this.organizationUnitName = value;
                    this.RaisePropertyChanged("OrganizationUnitName");
                }
            }
        }
    }
}
