namespace Niem.NiemCore.v20
{

    /// <summary>
    /// A data type for the mailing and geophysical addresses of a location.
    /// </summary>
    [System.Diagnostics.DebuggerStepThrough()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/niem-core/2.0", TypeName="AddressType")]
    [System.Xml.Serialization.XmlRootAttribute("Address", Namespace="http://niem.gov/niem/niem-core/2.0", IsNullable=true, ElementName="AddressType")]
    public class AddressType : Niem.Structures.v20.ComplexObjectType
    {

        private System.Collections.Generic.List<object> addressRepresentations;

        public AddressType() { }

        public AddressType( string address1, string address2, string city, string state, string zipCode) : base()
        {
            if ((string.IsNullOrEmpty(address1) &&
                string.IsNullOrEmpty(address2) &&
                string.IsNullOrEmpty(city) &&
                string.IsNullOrEmpty(state) &&
                string.IsNullOrEmpty(zipCode)) == false)
            {
                this.addressRepresentations = new System.Collections.Generic.List<object>();
                this.addressRepresentations.Add(new StructuredAddressType(address1, address2, city, state, zipCode));
                System.Text.StringBuilder sb = new System.Text.StringBuilder();
                if (string.IsNullOrEmpty(address1) == false)
                    sb.Append(address1.Trim());
                if (string.IsNullOrEmpty(address2) == false)
                    sb.Append(" " + address2.Trim());
                if (string.IsNullOrEmpty(city) == false)
                    sb.Append(" " + city.Trim());
                if (string.IsNullOrEmpty(state) == false)
                    sb.Append(" " + state.Trim());
                if (string.IsNullOrEmpty(zipCode) == false)
                    sb.Append(" " + zipCode.Trim());
                this.addressRepresentations.Add(new TextType(sb.ToString().Trim()));
            }
        }

        public void ToSimpleType(out string address1, out string address2, out string city, out string state, out string zipCode, out string addressFullText)
        {
            address1 = string.Empty;
            address2 = string.Empty;
            city = string.Empty;
            state = string.Empty;
            zipCode = string.Empty;
            addressFullText = string.Empty;

            if (this.addressRepresentations != null && this.addressRepresentations.Count > 0)
            {
                for (int ri = 0; ri < this.addressRepresentations.Count; ri++)
                {
                    if (this.addressRepresentations[ri] is StructuredAddressType)
                    {
                        StructuredAddressType sat = this.addressRepresentations[ri] as StructuredAddressType;
                        sat.ToSimpleType(
                            out address1,
                            out address2,
                            out city,
                            out state,
                            out zipCode);
                    }
                    else if(this.addressRepresentations[ri] is TextType)
                    {
                        TextType tt = this.addressRepresentations[ri] as TextType;
                        addressFullText = (tt != null) ? tt.ToString() : string.Empty;
                    }
                }
            }
        }

        public AddressType( System.Collections.Generic.List<object> addressRepresentations)
        {
            this.addressRepresentations = addressRepresentations;
        }

        /// <summary>
        /// A single line text representation of an address.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("AddressFullText",typeof(Niem.NiemCore.v20.TextType), IsNullable=true, Order=0)]
        /// <summary>
        /// A data type for the structured representation of an address.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("StructuredAddress",typeof(Niem.NiemCore.v20.StructuredAddressType), IsNullable=true, Order=0)]
        public System.Collections.Generic.List<object> AddressRepresentations {
            get
            {
                return this.addressRepresentations;
            }
            set {
                if ((object.ReferenceEquals(this.addressRepresentations, value) != true))
                {
                    this.addressRepresentations = value;
                    this.RaisePropertyChanged("AddressRepresentations");
                }
            }
        }
    }


    /// <summary>
    /// DEPRECATED:  This component has been replaced with core:ContactInformation
    /// 
    /// A data type for a location and street address.
    /// </summary>
    [System.Diagnostics.DebuggerStepThrough()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/niem-core/2.0", TypeName="StructuredAddressType")]
    [System.Xml.Serialization.XmlRootAttribute("StructuredAddress", Namespace="http://niem.gov/niem/niem-core/2.0", IsNullable=true, ElementName="StructuredAddressType")]
    public class StructuredAddressType : Niem.Structures.v20.ComplexObjectType
    {

        private System.Collections.Generic.List<TextType> addressRecipientName;

        private object[] addressDeliveryPoints;

        private AddressDeliveryPointType[] addressDeliveryPointTypes;

        private System.Collections.Generic.List<ProperNameTextType> locationCityName;

        private System.Collections.Generic.List<object> locationCounty;

        private System.Collections.Generic.List<object> locationState;

        private System.Collections.Generic.List<object> locationCountry;

        private System.Collections.Generic.List<Niem.Proxy.xsd.v20.String> locationPostalCode;

        private System.Collections.Generic.List<Niem.Proxy.xsd.v20.String> locationPostalExtensionCode;

        public StructuredAddressType() { }

        public StructuredAddressType(string address1, string address2, string city, string state, string zipCode)
            : base()
        {
            if (string.IsNullOrEmpty(address1) == false || string.IsNullOrEmpty(address2) == false)
            {
                int rc = 0;
                if (string.IsNullOrEmpty(address1) && string.IsNullOrEmpty(address2) == false)
                {
                    address1 = address2;
                    address2 = string.Empty;
                }
                if (string.IsNullOrEmpty(address1) == false)
                    rc++;
                if (string.IsNullOrEmpty(address2) == false)
                    rc++;
                if (rc > 0)
                {
                    this.addressDeliveryPointTypes = new AddressDeliveryPointType[rc];
                    this.addressDeliveryPoints = new object[rc];
                    if (string.IsNullOrEmpty(address1) == false)
                    {
                        this.addressDeliveryPointTypes[0] = AddressDeliveryPointType.AddressDeliveryPointText;
                        this.addressDeliveryPoints[0] = new TextType(address1);
                    }
                    if (string.IsNullOrEmpty(address2) == false)
                    {
                        this.addressDeliveryPointTypes[1] = AddressDeliveryPointType.AddressDeliveryPointText;
                        this.addressDeliveryPoints[1] = new TextType(address2);
                    }
                }
            }
            if (string.IsNullOrEmpty(city) == false)
            {
                this.locationCityName = NiemStringHelper<ProperNameTextType>.ToList(city);
            }
            if (string.IsNullOrEmpty(state) == false)
            {
                this.locationState = new System.Collections.Generic.List<object>();

                if ( System.Enum.IsDefined(typeof(Niem.UspsStates.v20.USStateCodeSimpleType), state))
                {
                    Niem.UspsStates.v20.USStateCodeSimpleType sc = (Niem.UspsStates.v20.USStateCodeSimpleType)System.Enum.Parse(typeof(Niem.UspsStates.v20.USStateCodeSimpleType), state);
                    Niem.UspsStates.v20.USStateCodeType stateType = new Niem.UspsStates.v20.USStateCodeType();
                    stateType.Value = sc;
                    this.locationState.Add(stateType);
                }
                this.locationState.Add(new ProperNameTextType(state));

            }
            if (string.IsNullOrEmpty(zipCode) == false)
            {
                this.locationPostalCode = NiemStringHelper<Niem.Proxy.xsd.v20.String>.ToList(zipCode);
            }
        }

        public void ToSimpleType(
            out string address1,
            out string address2,
            out string city,
            out string state,
            out string zipCode)
        {
            address1 = string.Empty;
            address2 = string.Empty;
            city = string.Empty;
            state = string.Empty;
            zipCode = string.Empty;

            if (this.addressDeliveryPoints != null && this.addressDeliveryPoints.Length > 0 &&
                this.addressDeliveryPointTypes != null && this.addressDeliveryPointTypes.Length>0)
            {
                switch (this.addressDeliveryPointTypes[0])
                {
                    case AddressDeliveryPointType.LocationStreet:
                        StreetType st = this.addressDeliveryPoints[0] as StreetType;
                        address1 = (st != null && st.StreetFullText != null && st.StreetFullText.Count > 0) ? st.StreetFullText[0].ToString() : string.Empty;
                        break;
                    case AddressDeliveryPointType.AddressDeliveryPointText:
                        TextType tt = this.addressDeliveryPoints[0] as TextType;
                        address1 = (tt != null) ? tt.ToString() : string.Empty;
                        break;
                }
            }
            if (this.addressDeliveryPoints != null && this.addressDeliveryPoints.Length > 1 && 
                this.addressDeliveryPointTypes != null && this.addressDeliveryPointTypes.Length>1)
            {
                switch (this.addressDeliveryPointTypes[1])
                {
                    case AddressDeliveryPointType.AddressDeliveryPointText:
                        TextType tt = this.addressDeliveryPoints[1] as TextType;
                        address2 = (tt != null) ? tt.ToString() : string.Empty;
                        break;
                }
            }

            city = NiemStringHelper<ProperNameTextType>.FirstValue(this.locationCityName);

            if (this.locationState != null && this.locationState.Count > 0)
            {
                if (this.locationState[0] is Niem.UspsStates.v20.USStateCodeType)
                {
                    Niem.UspsStates.v20.USStateCodeType sc = this.locationState[0] as Niem.UspsStates.v20.USStateCodeType;
                    state = sc.Value.ToString();
                }
                else if (this.locationState[0] is ProperNameTextType)
                {
                    ProperNameTextType pd = this.locationState[0] as ProperNameTextType;
                    state = (pd != null) ? pd.ToString() : string.Empty;
                }
            }
            zipCode = NiemStringHelper<Niem.Proxy.xsd.v20.String>
                .FirstValue(this.locationPostalCode);
        }

        public StructuredAddressType( System.Collections.Generic.List<TextType> addressRecipientName, object[] addressDeliveryPoints, AddressDeliveryPointType[] addressDeliveryPointTypes, System.Collections.Generic.List<ProperNameTextType> locationCityName, System.Collections.Generic.List<object> locationCounty, System.Collections.Generic.List<object> locationState, System.Collections.Generic.List<object> locationCountry, System.Collections.Generic.List<Niem.Proxy.xsd.v20.String> locationPostalCode, System.Collections.Generic.List<Niem.Proxy.xsd.v20.String> locationPostalExtensionCode)
        {
            this.addressRecipientName = addressRecipientName;
            this.addressDeliveryPoints = addressDeliveryPoints;
            this.addressDeliveryPointTypes = addressDeliveryPointTypes;
            this.locationCityName = locationCityName;
            this.locationCounty = locationCounty;
            this.locationState = locationState;
            this.locationCountry = locationCountry;
            this.locationPostalCode = locationPostalCode;
            this.locationPostalExtensionCode = locationPostalExtensionCode;
        }

        /// <summary>
        /// A reference to the name of the addressee to who the correspondence is to be sent.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("AddressRecipientName", IsNullable=true, Order=0)]
        public System.Collections.Generic.List<TextType> AddressRecipientName {
            get
            {
                return this.addressRecipientName;
            }
            set {
                if ((object.ReferenceEquals(this.addressRecipientName, value) != true))
                {
                    this.addressRecipientName = value;
                    this.RaisePropertyChanged("AddressRecipientName");
                }
            }
        }

        /// <summary>
        /// A reference to a textual representation of a single layout object of an address.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("AddressSecondaryUnitText",typeof(Niem.NiemCore.v20.TextType), IsNullable=true, Order=1)]
        /// <summary>
        /// A reference to a textual representation of a single layout object of an address.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("AddressDeliveryPointText",typeof(Niem.NiemCore.v20.TextType), IsNullable=true, Order=1)]
        /// <summary>
        /// A reference to a textual representation of a single layout object of an address.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("AddressPrivateMailboxText",typeof(Niem.NiemCore.v20.TextType), IsNullable=true, Order=1)]
        /// <summary>
        /// A structured representation of a street name or number.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("LocationStreet",typeof(Niem.NiemCore.v20.StreetType), IsNullable=true, Order=1)]
        [System.Xml.Serialization.XmlChoiceIdentifierAttribute("AddressDeliveryPointTypes")]
        /// <summary>
        /// An identifier for an address delivery point where mail is delivered by the U.S. Postal Service.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("AddressDeliveryPointID",typeof(Niem.Proxy.xsd.v20.String), IsNullable=true, Order=1)]
        /// <summary>
        /// A postal service designation for a street.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("LocationRouteName",typeof(Niem.NiemCore.v20.TextType), IsNullable=true, Order=1)]
        public object[] AddressDeliveryPoints {
            get
            {
                return this.addressDeliveryPoints;
            }
            set {
                if ((object.ReferenceEquals(this.addressDeliveryPoints, value) != true))
                {
                    this.addressDeliveryPoints = value;
                    this.RaisePropertyChanged("AddressDeliveryPoints");
                }
            }
        }

        [System.Xml.Serialization.XmlIgnoreAttribute()]
        [System.Xml.Serialization.XmlElementAttribute("AddressDeliveryPointTypes", Order=2)]
        public AddressDeliveryPointType[] AddressDeliveryPointTypes {
            get
            {
                return this.addressDeliveryPointTypes;
            }
            set {
                if ((object.ReferenceEquals(this.addressDeliveryPointTypes, value) != true))
                {
                    this.addressDeliveryPointTypes = value;
                    this.RaisePropertyChanged("AddressDeliveryPointTypes");
                }
            }
        }

        /// <summary>
        /// A city, town, or village where an address is located.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("LocationCityName", IsNullable=true, Order=3)]
        public System.Collections.Generic.List<ProperNameTextType> LocationCityName {
            get
            {
                return this.locationCityName;
            }
            set {
                if ((object.ReferenceEquals(this.locationCityName, value) != true))
                {
                    this.locationCityName = value;
                    this.RaisePropertyChanged("LocationCityName");
                }
            }
        }

        /// <summary>
        /// A name of a county or county equivalent.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("LocationCountyName",typeof(Niem.NiemCore.v20.ProperNameTextType), IsNullable=true, Order=4)]
        /// <summary>
        /// A FIPS alphabetic or numeric county code.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("LocationCountyCode",typeof(Niem.Fips64.v20.USCountyCodeType), IsNullable=true, Order=4)]
        public System.Collections.Generic.List<object> LocationCounty {
            get
            {
                return this.locationCounty;
            }
            set {
                if ((object.ReferenceEquals(this.locationCounty, value) != true))
                {
                    this.locationCounty = value;
                    this.RaisePropertyChanged("LocationCounty");
                }
            }
        }

        /// <summary>
        /// A name of a U.S. state.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("LocationStateName",typeof(Niem.NiemCore.v20.ProperNameTextType), IsNullable=true, Order=5)]
        /// <summary>
        /// A two-letter abbreviation of a U.S. state name defined and maintained by the U.S. Postal Service.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("LocationStateUSPostalServiceCode",typeof(Niem.UspsStates.v20.USStateCodeType), IsNullable=true, Order=5)]
        public System.Collections.Generic.List<object> LocationState {
            get
            {
                return this.locationState;
            }
            set {
                if ((object.ReferenceEquals(this.locationState, value) != true))
                {
                    this.locationState = value;
                    this.RaisePropertyChanged("LocationState");
                }
            }
        }

        /// <summary>
        /// A name of a country.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("LocationCountryName",typeof(Niem.NiemCore.v20.ProperNameTextType), IsNullable=true, Order=6)]
        /// <summary>
        /// A name of a country defined and maintained by FIPS 10-4.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("LocationCountryFIPS10-4Code",typeof(Niem.Fips104.v20.CountryCodeType), IsNullable=true, Order=6)]
        public System.Collections.Generic.List<object> LocationCountry {
            get
            {
                return this.locationCountry;
            }
            set {
                if ((object.ReferenceEquals(this.locationCountry, value) != true))
                {
                    this.locationCountry = value;
                    this.RaisePropertyChanged("LocationCountry");
                }
            }
        }

        /// <summary>
        /// An identifier assigned by the U.S. Postal Service indicating the five digital zone improvement plan (ZIP) code of an address.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("LocationPostalCode", IsNullable=true, Order=7)]
        public System.Collections.Generic.List<Niem.Proxy.xsd.v20.String> LocationPostalCode {
            get
            {
                return this.locationPostalCode;
            }
            set {
                if ((object.ReferenceEquals(this.locationPostalCode, value) != true))
                {
                    this.locationPostalCode = value;
                    this.RaisePropertyChanged("LocationPostalCode");
                }
            }
        }

        /// <summary>
        /// An identifier assigned by the U.S. Postal Service indicating the four digit extension code of a zone improvement plan (ZIP+4) code of an address.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("LocationPostalExtensionCode", IsNullable=true, Order=8)]
        public System.Collections.Generic.List<Niem.Proxy.xsd.v20.String> LocationPostalExtensionCode {
            get
            {
                return this.locationPostalExtensionCode;
            }
            set {
                if ((object.ReferenceEquals(this.locationPostalExtensionCode, value) != true))
                {
                    this.locationPostalExtensionCode = value;
                    this.RaisePropertyChanged("LocationPostalExtensionCode");
                }
            }
        }
    }


    /// <summary>
    /// DEPRECATED:  This component has been replaced with core:StreetFullText,core:StreetName
    /// 
    /// A data type for the name and classification of a street or road.
    /// </summary>
    [System.Diagnostics.DebuggerStepThrough()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/niem-core/2.0", TypeName="StreetType")]
    [System.Xml.Serialization.XmlRootAttribute("LocationStreet", Namespace="http://niem.gov/niem/niem-core/2.0", IsNullable=true, ElementName="StreetType")]
    public class StreetType : Niem.Structures.v20.ComplexObjectType
    {

        private System.Collections.Generic.List<TextType> streetFullText;

        private System.Collections.Generic.List<TextType> streetNumberText;

        private System.Collections.Generic.List<TextType> streetPredirectionalText;

        private System.Collections.Generic.List<ProperNameTextType> streetName;

        private System.Collections.Generic.List<TextType> streetCategoryText;

        private System.Collections.Generic.List<TextType> streetPostdirectionalText;

        private System.Collections.Generic.List<TextType> streetExtensionText;

        public StreetType() { }

        public StreetType(string street)
        {
            this.streetFullText = new System.Collections.Generic.List<TextType>();
            this.streetFullText.Add(new TextType(street));
        }

        public StreetType( System.Collections.Generic.List<TextType> streetFullText, System.Collections.Generic.List<TextType> streetNumberText, System.Collections.Generic.List<TextType> streetPredirectionalText, System.Collections.Generic.List<ProperNameTextType> streetName, System.Collections.Generic.List<TextType> streetCategoryText, System.Collections.Generic.List<TextType> streetPostdirectionalText, System.Collections.Generic.List<TextType> streetExtensionText)
        {
            this.streetFullText = streetFullText;
            this.streetNumberText = streetNumberText;
            this.streetPredirectionalText = streetPredirectionalText;
            this.streetName = streetName;
            this.streetCategoryText = streetCategoryText;
            this.streetPostdirectionalText = streetPostdirectionalText;
            this.streetExtensionText = streetExtensionText;
        }

        /// <summary>
        /// A complete name and number for a street, including a description of its predirectional, category, and postdirectional name.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("StreetFullText", IsNullable=true, Order=0)]
        public System.Collections.Generic.List<TextType> StreetFullText {
            get
            {
                return this.streetFullText;
            }
            set {
                if ((object.ReferenceEquals(this.streetFullText, value) != true))
                {
                    this.streetFullText = value;
                    this.RaisePropertyChanged("StreetFullText");
                }
            }
        }

        /// <summary>
        /// A descriptive text portion of the house number of the building located on a street.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("StreetNumberText", IsNullable=true, Order=1)]
        public System.Collections.Generic.List<TextType> StreetNumberText {
            get
            {
                return this.streetNumberText;
            }
            set {
                if ((object.ReferenceEquals(this.streetNumberText, value) != true))
                {
                    this.streetNumberText = value;
                    this.RaisePropertyChanged("StreetNumberText");
                }
            }
        }

        /// <summary>
        /// A descriptive text portion of a direction or cardinal orientation that precedes a street name.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("StreetPredirectionalText", IsNullable=true, Order=2)]
        public System.Collections.Generic.List<TextType> StreetPredirectionalText {
            get
            {
                return this.streetPredirectionalText;
            }
            set {
                if ((object.ReferenceEquals(this.streetPredirectionalText, value) != true))
                {
                    this.streetPredirectionalText = value;
                    this.RaisePropertyChanged("StreetPredirectionalText");
                }
            }
        }

        /// <summary>
        /// A designation for a street.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("StreetName", IsNullable=true, Order=3)]
        public System.Collections.Generic.List<ProperNameTextType> StreetName {
            get
            {
                return this.streetName;
            }
            set {
                if ((object.ReferenceEquals(this.streetName, value) != true))
                {
                    this.streetName = value;
                    this.RaisePropertyChanged("StreetName");
                }
            }
        }

        /// <summary>
        /// A descriptive text portion of a street name that has a special meaning relative to the geographic area in which it is situated.  This is usually an indication of street type or classification like "avenue", "boulevard", "street", or "highway".  The Spanish language form "avenida" is also valid for this.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("StreetCategoryText", IsNullable=true, Order=4)]
        public System.Collections.Generic.List<TextType> StreetCategoryText {
            get
            {
                return this.streetCategoryText;
            }
            set {
                if ((object.ReferenceEquals(this.streetCategoryText, value) != true))
                {
                    this.streetCategoryText = value;
                    this.RaisePropertyChanged("StreetCategoryText");
                }
            }
        }

        /// <summary>
        /// A descriptive text portion of a direction or cardinal orientation that follows a street name.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("StreetPostdirectionalText", IsNullable=true, Order=5)]
        public System.Collections.Generic.List<TextType> StreetPostdirectionalText {
            get
            {
                return this.streetPostdirectionalText;
            }
            set {
                if ((object.ReferenceEquals(this.streetPostdirectionalText, value) != true))
                {
                    this.streetPostdirectionalText = value;
                    this.RaisePropertyChanged("StreetPostdirectionalText");
                }
            }
        }

        /// <summary>
        /// A descriptive text portion that follows a street name or number.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("StreetExtensionText", IsNullable=true, Order=6)]
        public System.Collections.Generic.List<TextType> StreetExtensionText {
            get
            {
                return this.streetExtensionText;
            }
            set {
                if ((object.ReferenceEquals(this.streetExtensionText, value) != true))
                {
                    this.streetExtensionText = value;
                    this.RaisePropertyChanged("StreetExtensionText");
                }
            }
        }
    }



    /// <summary>
    /// DEPRECATED:  This component has been replaced by ContactInformation which offers an extensible replacement.
    /// 
    /// A data type for the ways for communicating with an entity.
    /// </summary>
    [System.Xml.Serialization.XmlRootAttribute("ContactInformation", Namespace = "http://niem.gov/niem/niem-core/2.0", IsNullable = true, ElementName = "ContactInformationType")]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace = "http://niem.gov/niem/niem-core/2.0", TypeName = "ContactInformationType")]
    public class ContactInformationType : Niem.Structures.v20.ComplexObjectType
    {

        private System.Collections.Generic.List<object> contactMeans;

        private System.Collections.Generic.List<EntityType> contactEntity;

        private System.Collections.Generic.List<TextType> contactEntityDescriptionText;

        private System.Collections.Generic.List<TextType> contactInformationDescriptionText;

        private System.Collections.Generic.List<PersonType> contactResponder;

        public ContactInformationType() { }

        public ContactInformationType(string address1, string address2, string city, string state, string zipCode, string phoneNumber, string extension, string emailAddress)
        {
            if ((string.IsNullOrEmpty(address1) &&
                string.IsNullOrEmpty(address2) &&
                string.IsNullOrEmpty(city) &&
                string.IsNullOrEmpty(state) &&
                string.IsNullOrEmpty(zipCode) &&
                string.IsNullOrEmpty(emailAddress) &&
                string.IsNullOrEmpty(phoneNumber)) == false)
            {
                this.contactMeans = new System.Collections.Generic.List<object>();

                if (string.IsNullOrEmpty(emailAddress) == false)
                {
                    string[] emails = emailAddress.Split(';');
                    if (emails != null && emails.Length > 0)
                    {
                        foreach (string email in emails)
                        {
                            string eml = email.Trim();
                            if (string.IsNullOrEmpty(eml) == false)
                            {
                                this.contactMeans.Add(new Niem.Proxy.xsd.v20.String(eml));
                            }
                        }
                    }
                }
                if (string.IsNullOrEmpty(address1) == false ||
                    string.IsNullOrEmpty(address2) == false ||
                    string.IsNullOrEmpty(city) == false ||
                    string.IsNullOrEmpty(state) == false ||
                    string.IsNullOrEmpty(zipCode) == false)
                {
                    this.contactMeans.Add(new AddressType(address1, address2, city, state, zipCode));
                }
                if (string.IsNullOrEmpty(phoneNumber) == false)
                {
                    this.contactMeans.Add(new TelephoneNumberType(phoneNumber, extension));
                }
            }
        }

        public void ToSimpleType(out string address1, out string address2, out string city, out string state, out string zipCode, out string addressFullText, out string phoneNumber, out string extension, out string emailAddress)
        {
            address1 = string.Empty;
            address2 = string.Empty;
            city = string.Empty;
            state = string.Empty;
            zipCode = string.Empty;
            addressFullText = string.Empty;
            phoneNumber = string.Empty;
            extension = string.Empty;
            emailAddress = string.Empty;

            if (this.contactMeans != null && this.contactMeans.Count > 0)
            {
                System.Text.StringBuilder sb = new System.Text.StringBuilder();
                int ec = 0;
                for (int ci = 0; ci < this.contactMeans.Count; ci++)
                {
                    if (this.contactMeans[ci] is Niem.Proxy.xsd.v20.String)
                    {
                        Niem.Proxy.xsd.v20.String olString = this.contactMeans[ci] as Niem.Proxy.xsd.v20.String;
                        string email = olString.ToString();
                        if (string.IsNullOrEmpty(email) == false)
                        {
                            ec++;
                            if (ec > 1)
                                sb.Append(";");
                            sb.Append(email);
                        }
                    }
                    else if (this.contactMeans[ci] is AddressType)
                    {
                        AddressType at = this.contactMeans[ci] as AddressType;
                        at.ToSimpleType(
                            out address1,
                            out address2,
                            out city,
                            out state,
                            out zipCode,
                            out addressFullText);
                    }
                    else if (this.contactMeans[ci] is TelephoneNumberType)
                    {
                        TelephoneNumberType tt = this.contactMeans[ci] as TelephoneNumberType;
                        tt.ToSimpleType(out phoneNumber, out extension);
                    }
                }
                if (ec > 0)
                {
                    emailAddress = sb.ToString();
                }
            }
        }

        public ContactInformationType(System.Collections.Generic.List<object> contactMeans, System.Collections.Generic.List<EntityType> contactEntity, System.Collections.Generic.List<TextType> contactEntityDescriptionText, System.Collections.Generic.List<TextType> contactInformationDescriptionText, System.Collections.Generic.List<PersonType> contactResponder)
        {
            this.contactMeans = contactMeans;
            this.contactEntity = contactEntity;
            this.contactEntityDescriptionText = contactEntityDescriptionText;
            this.contactInformationDescriptionText = contactInformationDescriptionText;
            this.contactResponder = contactResponder;
        }

        /// <summary>
        /// A telephone number at which an entity may be contacted.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("ContactTelephoneNumber", typeof(Niem.NiemCore.v20.TelephoneNumberType), IsNullable = true, Order = 0)]
        /// <summary>
        /// A network address that identifies an electronic mail account at which an entity may be contacted.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("ContactEmailID", typeof(Niem.Proxy.xsd.v20.String), IsNullable = true, Order = 0)]
        [System.Xml.Serialization.XmlElementAttribute("ContactMailingAddress", typeof(Niem.NiemCore.v20.AddressType), IsNullable = true, Order = 0)]
        public System.Collections.Generic.List<object> ContactMeans
        {
            get
            {
                return this.contactMeans;
            }
            set
            {
                if ((object.ReferenceEquals(this.contactMeans, value) != true))
                {
                    this.contactMeans = value;
                    this.RaisePropertyChanged("ContactMeans");
                }
            }
        }

        /// <summary>
        /// A reference to an additional entity such as an agency or organization available for contact.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("ContactEntity", IsNullable = true, Order = 1)]
        public System.Collections.Generic.List<EntityType> ContactEntity
        {
            get
            {
                return this.contactEntity;
            }
            set
            {
                if ((object.ReferenceEquals(this.contactEntity, value) != true))
                {
                    this.contactEntity = value;
                    this.RaisePropertyChanged("ContactEntity");
                }
            }
        }

        /// <summary>
        /// A textual description of the entity to be contacted.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("ContactEntityDescriptionText", IsNullable = true, Order = 2)]
        public System.Collections.Generic.List<TextType> ContactEntityDescriptionText
        {
            get
            {
                return this.contactEntityDescriptionText;
            }
            set
            {
                if ((object.ReferenceEquals(this.contactEntityDescriptionText, value) != true))
                {
                    this.contactEntityDescriptionText = value;
                    this.RaisePropertyChanged("ContactEntityDescriptionText");
                }
            }
        }

        /// <summary>
        /// A textual description of the contact list returned.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("ContactInformationDescriptionText", IsNullable = true, Order = 3)]
        public System.Collections.Generic.List<TextType> ContactInformationDescriptionText
        {
            get
            {
                return this.contactInformationDescriptionText;
            }
            set
            {
                if ((object.ReferenceEquals(this.contactInformationDescriptionText, value) != true))
                {
                    this.contactInformationDescriptionText = value;
                    this.RaisePropertyChanged("ContactInformationDescriptionText");
                }
            }
        }

        /// <summary>
        /// A person that is the contact for the activity specified.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("ContactResponder", IsNullable = true, Order = 4)]
        public System.Collections.Generic.List<PersonType> ContactResponder
        {
            get
            {
                return this.contactResponder;
            }
            set
            {
                if ((object.ReferenceEquals(this.contactResponder, value) != true))
                {
                    this.contactResponder = value;
                    this.RaisePropertyChanged("ContactResponder");
                }
            }
        }
    }



    /// <summary>
    /// A data type for the structural representation of a conventional telephone number.
    /// </summary>
    [System.Xml.Serialization.XmlRootAttribute("TelephoneNumber", Namespace = "http://niem.gov/niem/niem-core/2.0", IsNullable = true, ElementName = "TelephoneNumberType")]
    [System.Diagnostics.DebuggerStepThrough()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace = "http://niem.gov/niem/niem-core/2.0", TypeName = "TelephoneNumberType")]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    public class TelephoneNumberType : Niem.Structures.v20.ComplexObjectType
    {

        private System.Collections.Generic.List<Niem.Structures.v20.ComplexObjectType> telephoneNumberRepresentations;

        public TelephoneNumberType() { }

        public TelephoneNumberType(string phoneNumber)
            : this(phoneNumber, string.Empty)
        {
        }

        public TelephoneNumberType(string phoneNumber, string extension)
        {
            this.telephoneNumberRepresentations = new System.Collections.Generic.List<Structures.v20.ComplexObjectType>() {
                new FullTelephoneNumberType(phoneNumber,extension)
            };
        }

        public void ToSimpleType(out string phoneNumber, out string extension)
        {
            phoneNumber = string.Empty;
            extension = string.Empty;
            if (this.telephoneNumberRepresentations != null && this.telephoneNumberRepresentations.Count > 0)
            {
                if (this.telephoneNumberRepresentations[0] is FullTelephoneNumberType)
                {
                    FullTelephoneNumberType ftnt = this.telephoneNumberRepresentations[0] as FullTelephoneNumberType;
                    ftnt.ToSimpleType(out phoneNumber,out extension );
                }
            }
        }

        public TelephoneNumberType( System.Collections.Generic.List<Niem.Structures.v20.ComplexObjectType> telephoneNumberRepresentations)
        {
            this.telephoneNumberRepresentations = telephoneNumberRepresentations;
        }

        /// <summary>
        /// A North American Numbering Plan (NANP) telephone number.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("NANPTelephoneNumber", typeof(Niem.NiemCore.v20.NANPTelephoneNumberType), IsNullable=true, Order=0)]
        /// <summary>
        /// A reference to a composite representation of a conventional North American Numbering Plan (NANP) telephone number and its extension.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("FullTelephoneNumber", typeof(Niem.NiemCore.v20.FullTelephoneNumberType), IsNullable = true, Order = 0)]
        /// <summary>
        /// An international telephone number.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("InternationalTelephoneNumber", typeof(Niem.NiemCore.v20.InternationalTelephoneNumberType), IsNullable=true, Order=0)]
        public System.Collections.Generic.List<Niem.Structures.v20.ComplexObjectType> TelephoneNumberRepresentations {
            get
            {
                return this.telephoneNumberRepresentations;
            }
            set {
                if ((object.ReferenceEquals(this.telephoneNumberRepresentations, value) != true))
                {
                    this.telephoneNumberRepresentations = value;
                    this.RaisePropertyChanged("TelephoneNumberRepresentations");
                }
            }
        }

    }
}
