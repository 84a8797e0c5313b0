namespace Oasis.UniversalBusinessLanguage {
    using System;
    using System.CodeDom.Compiler;
    using System.Collections.Generic;
    using System.Diagnostics;
    using System.Xml.Serialization;
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(TypeName="AddressType", Namespace="urn:oasis:names:specification:ubl:schema:xsd:CommonAggregateComponents-1" +
        ".0")]
    public class AddressType {
        
        private Oasis.UniversalBusinessLanguage.IdentifierType iDField;
        
        private Oasis.UniversalBusinessLanguage.PostboxType postboxField;
        
        private Oasis.UniversalBusinessLanguage.FloorType floorField;
        
        private Oasis.UniversalBusinessLanguage.RoomType roomField;
        
        private Oasis.UniversalBusinessLanguage.StreetNameType streetNameField;
        
        private Oasis.UniversalBusinessLanguage.StreetNameType additionalStreetNameField;
        
        private Oasis.UniversalBusinessLanguage.BuildingNameType buildingNameField;

        private Oasis.UniversalBusinessLanguage.BuildingNumberType buildingNumberField;
        
        private Oasis.UniversalBusinessLanguage.MailType inhouseMailField;
        
        private Oasis.UniversalBusinessLanguage.DepartmentType departmentField;
        
        private Oasis.UniversalBusinessLanguage.CityNameType cityNameField;
        
        private Oasis.UniversalBusinessLanguage.ZoneType postalZoneField;
        
        private Oasis.UniversalBusinessLanguage.CountrySubentityType countrySubentityField;
        
        private Oasis.UniversalBusinessLanguage.CodeType countrySubentityCodeField;
        
        private Oasis.UniversalBusinessLanguage.RegionType regionField;
        
        private Oasis.UniversalBusinessLanguage.DistrictType districtField;
        
        private Oasis.UniversalBusinessLanguage.TimezoneOffsetType timezoneOffsetField;
        
        private System.Collections.Generic.List<Oasis.UniversalBusinessLanguage.LineType> addressLineField;
        
        private Oasis.UniversalBusinessLanguage.CountryType countryField;
        
        private Oasis.UniversalBusinessLanguage.LocationCoordinateType locationCoordinateField;
        
        public AddressType() {
        }
        
        public AddressType(IdentifierType iD, PostboxType postbox, FloorType floor, RoomType room, StreetNameType streetName, StreetNameType additionalStreetName, BuildingNameType buildingName, BuildingNumberType buildingNumber, MailType inhouseMail, DepartmentType department, CityNameType cityName, ZoneType postalZone, CountrySubentityType countrySubentity, CodeType countrySubentityCode, RegionType region, DistrictType district, TimezoneOffsetType timezoneOffset, System.Collections.Generic.List<LineType> addressLine, CountryType country, LocationCoordinateType locationCoordinate) {
            this.iDField = iD;
            this.postboxField = postbox;
            this.floorField = floor;
            this.roomField = room;
            this.streetNameField = streetName;
            this.additionalStreetNameField = additionalStreetName;
            this.buildingNameField = buildingName;
            this.buildingNumberField = buildingNumber;
            this.inhouseMailField = inhouseMail;
            this.departmentField = department;
            this.cityNameField = cityName;
            this.postalZoneField = postalZone;
            this.countrySubentityField = countrySubentity;
            this.countrySubentityCodeField = countrySubentityCode;
            this.regionField = region;
            this.districtField = district;
            this.timezoneOffsetField = timezoneOffset;
            this.addressLineField = addressLine;
            this.countryField = country;
            this.locationCoordinateField = locationCoordinate;
        }

        [System.Xml.Serialization.XmlElementAttribute(Order=0, ElementName="ID")]
        public IdentifierType ID {
            get {
                return this.iDField;
            }
            set {
                if ((value == null)) {
                    throw new System.ArgumentNullException("ID");
                }
                if ((this.iDField != null)) {
                    if ((object.ReferenceEquals(this.iDField, value) != true)) {
                        this.iDField = value;
                    }
                }
                else{
                    this.iDField = value;
                }
            }
        }

        [System.Xml.Serialization.XmlElementAttribute(Order=1, Namespace="urn:oasis:names:specification:ubl:schema:xsd:CommonBasicComponents-1.0", ElementName="Postbox")]
        public PostboxType Postbox {
            get {
                return this.postboxField;
            }
            set {
                if ((value == null)) {
                    throw new System.ArgumentNullException("Postbox");
                }
                if ((this.postboxField != null)) {
                    if ((object.ReferenceEquals(this.postboxField, value) != true)) {
                        this.postboxField = value;
                    }
                }
                else{
                    this.postboxField = value;
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=2, Namespace="urn:oasis:names:specification:ubl:schema:xsd:CommonBasicComponents-1.0", ElementName="Floor")]
        public FloorType Floor {
            get {
                return this.floorField;
            }
            set {
                if ((value == null)) {
                    throw new System.ArgumentNullException("Floor");
                }
                if ((this.floorField != null)) {
                    if ((object.ReferenceEquals(this.floorField, value) != true)) {
                        this.floorField = value;
                    }
                }
                else{
                    this.floorField = value;
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=3, Namespace="urn:oasis:names:specification:ubl:schema:xsd:CommonBasicComponents-1.0", ElementName="Room")]
        public RoomType Room {
            get {
                return this.roomField;
            }
            set {
                if ((value == null)) {
                    throw new System.ArgumentNullException("Room");
                }
                if ((this.roomField != null)) {
                    if ((object.ReferenceEquals(this.roomField, value) != true)) {
                        this.roomField = value;
                    }
                }
                else{
                    this.roomField = value;
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=4, Namespace="urn:oasis:names:specification:ubl:schema:xsd:CommonBasicComponents-1.0", ElementName="StreetName")]
        public StreetNameType StreetName {
            get {
                return this.streetNameField;
            }
            set {
                if ((value == null)) {
                    throw new System.ArgumentNullException("StreetName");
                }
                if ((this.streetNameField != null)) {
                    if ((object.ReferenceEquals(this.streetNameField, value) != true)) {
                        this.streetNameField = value;
                    }
                }
                else{
                    this.streetNameField = value;
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=5, Namespace="urn:oasis:names:specification:ubl:schema:xsd:CommonBasicComponents-1.0", ElementName="AdditionalStreetName")]
        public StreetNameType AdditionalStreetName {
            get {
                return this.additionalStreetNameField;
            }
            set {
                if ((value == null)) {
                    throw new System.ArgumentNullException("AdditionalStreetName");
                }
                if ((this.additionalStreetNameField != null)) {
                    if ((object.ReferenceEquals(this.additionalStreetNameField, value) != true)) {
                        this.additionalStreetNameField = value;
                    }
                }
                else{
                    this.additionalStreetNameField = value;
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=6, Namespace="urn:oasis:names:specification:ubl:schema:xsd:CommonBasicComponents-1.0", ElementName="BuildingName")]
        public BuildingNameType BuildingName {
            get {
                return this.buildingNameField;
            }
            set {
                if ((value == null)) {
                    throw new System.ArgumentNullException("BuildingName");
                }
                if ((this.buildingNameField != null)) {
                    if ((object.ReferenceEquals(this.buildingNameField, value) != true)) {
                        this.buildingNameField = value;
                    }
                }
                else{
                    this.buildingNameField = value;
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=7, Namespace="urn:oasis:names:specification:ubl:schema:xsd:CommonBasicComponents-1.0", ElementName="BuildingNumber")]
        public BuildingNumberType BuildingNumber {
            get {
                return this.buildingNumberField;
            }
            set {
                if ((value == null)) {
                    throw new System.ArgumentNullException("BuildingNumber");
                }
                if ((this.buildingNumberField != null)) {
                    if ((object.ReferenceEquals(this.buildingNumberField, value) != true)) {
                        this.buildingNumberField = value;
                    }
                }
                else{
                    this.buildingNumberField = value;
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=8, Namespace="urn:oasis:names:specification:ubl:schema:xsd:CommonBasicComponents-1.0", ElementName="InhouseMail")]
        public MailType InhouseMail {
            get {
                return this.inhouseMailField;
            }
            set {
                if ((value == null)) {
                    throw new System.ArgumentNullException("InhouseMail");
                }
                if ((this.inhouseMailField != null)) {
                    if ((object.ReferenceEquals(this.inhouseMailField, value) != true)) {
                        this.inhouseMailField = value;
                    }
                }
                else{
                    this.inhouseMailField = value;
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=9, Namespace="urn:oasis:names:specification:ubl:schema:xsd:CommonBasicComponents-1.0", ElementName="Department")]
        public DepartmentType Department {
            get {
                return this.departmentField;
            }
            set {
                if ((value == null)) {
                    throw new System.ArgumentNullException("Department");
                }
                if ((this.departmentField != null)) {
                    if ((object.ReferenceEquals(this.departmentField, value) != true)) {
                        this.departmentField = value;
                    }
                }
                else{
                    this.departmentField = value;
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=10, Namespace="urn:oasis:names:specification:ubl:schema:xsd:CommonBasicComponents-1.0", ElementName="CityName")]
        public CityNameType CityName {
            get {
                return this.cityNameField;
            }
            set {
                if ((value == null)) {
                    throw new System.ArgumentNullException("CityName");
                }
                if ((this.cityNameField != null)) {
                    if ((object.ReferenceEquals(this.cityNameField, value) != true)) {
                        this.cityNameField = value;
                    }
                }
                else{
                    this.cityNameField = value;
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=11, Namespace="urn:oasis:names:specification:ubl:schema:xsd:CommonBasicComponents-1.0", ElementName="PostalZone")]
        public ZoneType PostalZone {
            get {
                return this.postalZoneField;
            }
            set {
                if ((value == null)) {
                    throw new System.ArgumentNullException("PostalZone");
                }
                if ((this.postalZoneField != null)) {
                    if ((object.ReferenceEquals(this.postalZoneField, value) != true)) {
                        this.postalZoneField = value;
                    }
                }
                else{
                    this.postalZoneField = value;
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=12, Namespace="urn:oasis:names:specification:ubl:schema:xsd:CommonBasicComponents-1.0", ElementName="CountrySubentity")]
        public CountrySubentityType CountrySubentity {
            get {
                return this.countrySubentityField;
            }
            set {
                if ((value == null)) {
                    throw new System.ArgumentNullException("CountrySubentity");
                }
                if ((this.countrySubentityField != null)) {
                    if ((object.ReferenceEquals(this.countrySubentityField, value) != true)) {
                        this.countrySubentityField = value;
                    }
                }
                else{
                    this.countrySubentityField = value;
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=13, ElementName="CountrySubentityCode")]
        public CodeType CountrySubentityCode {
            get {
                return this.countrySubentityCodeField;
            }
            set {
                if ((value == null)) {
                    throw new System.ArgumentNullException("CountrySubentityCode");
                }
                if ((this.countrySubentityCodeField != null)) {
                    if ((object.ReferenceEquals(this.countrySubentityCodeField, value) != true)) {
                        this.countrySubentityCodeField = value;
                    }
                }
                else{
                    this.countrySubentityCodeField = value;
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=14, Namespace="urn:oasis:names:specification:ubl:schema:xsd:CommonBasicComponents-1.0", ElementName="Region")]
        public RegionType Region {
            get {
                return this.regionField;
            }
            set {
                if ((value == null)) {
                    throw new System.ArgumentNullException("Region");
                }
                if ((this.regionField != null)) {
                    if ((object.ReferenceEquals(this.regionField, value) != true)) {
                        this.regionField = value;
                    }
                }
                else{
                    this.regionField = value;
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=15, Namespace="urn:oasis:names:specification:ubl:schema:xsd:CommonBasicComponents-1.0", ElementName="District")]
        public DistrictType District {
            get {
                return this.districtField;
            }
            set {
                if ((value == null)) {
                    throw new System.ArgumentNullException("District");
                }
                if ((this.districtField != null)) {
                    if ((object.ReferenceEquals(this.districtField, value) != true)) {
                        this.districtField = value;
                    }
                }
                else{
                    this.districtField = value;
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=16, Namespace="urn:oasis:names:specification:ubl:schema:xsd:CommonBasicComponents-1.0", ElementName="TimezoneOffset")]
        public TimezoneOffsetType TimezoneOffset {
            get {
                return this.timezoneOffsetField;
            }
            set {
                if ((value == null)) {
                    throw new System.ArgumentNullException("TimezoneOffset");
                }
                if ((this.timezoneOffsetField != null)) {
                    if ((object.ReferenceEquals(this.timezoneOffsetField, value) != true)) {
                        this.timezoneOffsetField = value;
                    }
                }
                else{
                    this.timezoneOffsetField = value;
                }
            }
        }
        
        [System.Xml.Serialization.XmlArrayAttribute(Order=17, ElementName="AddressLine")]
        [System.Xml.Serialization.XmlArrayItemAttribute("Line", Namespace="urn:oasis:names:specification:ubl:schema:xsd:CommonBasicComponents-1.0", IsNullable=false)]
        public System.Collections.Generic.List<Oasis.UniversalBusinessLanguage.LineType> AddressLine {
            get {
                return this.addressLineField;
            }
            set {
                if ((object.ReferenceEquals(this.addressLineField, value) != true)) {
                    this.addressLineField = value;
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=18, ElementName="Country")]
        public CountryType Country {
            get {
                return this.countryField;
            }
            set {
                if ((value == null)) {
                    throw new System.ArgumentNullException("Country");
                }
                if ((this.countryField != null)) {
                    if ((object.ReferenceEquals(this.countryField, value) != true)) {
                        this.countryField = value;
                    }
                }
                else{
                    this.countryField = value;
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=19, ElementName="LocationCoordinate")]
        public LocationCoordinateType LocationCoordinate {
            get {
                return this.locationCoordinateField;
            }
            set {
                if ((value == null)) {
                    throw new System.ArgumentNullException("LocationCoordinate");
                }
                if ((this.locationCoordinateField != null)) {
                    if ((object.ReferenceEquals(this.locationCoordinateField, value) != true)) {
                        this.locationCoordinateField = value;
                    }
                }
                else{
                    this.locationCoordinateField = value;
                }
            }
        }
    }

    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(TypeName="PaymentDateType", Namespace="urn:oasis:names:specification:ubl:schema:xsd:CommonBasicComponents-1.0")]
    public class PaymentDateType {
        
        private System.DateTime valueField;
        
        public PaymentDateType () {
        }
        
        public PaymentDateType (System.DateTime value) {
            this.valueField = value;
        }

        [System.Xml.Serialization.XmlTextAttribute(DataType="date")]
        public System.DateTime Value {
            get {
                return this.valueField;
            }
            set {
                if ((this.valueField.Equals(value) != true)) {
                    this.valueField = value;
                }
            }
        }
    }

    [System.Xml.Serialization.XmlTypeAttribute(TypeName="CardAccountType", Namespace="urn:oasis:names:specification:ubl:schema:xsd:CommonAggregateComponents-1" +
        ".0")]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    public class CardAccountType {
        
        private IdentifierType primaryAccountNumberIDField;
        
        private IdentifierType networkIDField;
        
        private CodeType cardTypeCodeField;
        
        private IdentifierType customerIDField;
        
        private ValidityStartDateType validityStartDateField;
        
        private ExpiryDateType expiryDateField;
        
        private IdentifierType issuerIDField;
        
        private IdentifierType issueNumberIDField;
        
        private IdentifierType cV2IDField;
        
        private ChipCodeType chipCodeField;
        
        private IdentifierType chipApplicationIDField;
        
        private HolderNameType holderNameField;
        
        public CardAccountType() {
        }
        
        public CardAccountType(IdentifierType primaryAccountNumberID, IdentifierType networkID, CodeType cardTypeCode, IdentifierType customerID, ValidityStartDateType validityStartDate, ExpiryDateType expiryDate, IdentifierType issuerID, IdentifierType issueNumberID, IdentifierType cV2ID, ChipCodeType chipCode, IdentifierType chipApplicationID, HolderNameType holderName) {
            this.primaryAccountNumberIDField = primaryAccountNumberID;
            this.networkIDField = networkID;
            this.cardTypeCodeField = cardTypeCode;
            this.customerIDField = customerID;
            this.validityStartDateField = validityStartDate;
            this.expiryDateField = expiryDate;
            this.issuerIDField = issuerID;
            this.issueNumberIDField = issueNumberID;
            this.cV2IDField = cV2ID;
            this.chipCodeField = chipCode;
            this.chipApplicationIDField = chipApplicationID;
            this.holderNameField = holderName;
        }

        [System.Xml.Serialization.XmlElementAttribute(Order=0, ElementName="PrimaryAccountNumberID")]
        public IdentifierType PrimaryAccountNumberID {
            get {
                return this.primaryAccountNumberIDField;
            }
            set {
                if ((value == null)) {
                    throw new System.ArgumentNullException("PrimaryAccountNumberID");
                }
                if ((this.primaryAccountNumberIDField != null)) {
                    if ((object.ReferenceEquals(this.primaryAccountNumberIDField, value) != true)) {
                        this.primaryAccountNumberIDField = value;
                    }
                }
                else{
                    this.primaryAccountNumberIDField = value;
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=1, ElementName="NetworkID")]
        public IdentifierType NetworkID {
            get {
                return this.networkIDField;
            }
            set {
                if ((value == null)) {
                    throw new System.ArgumentNullException("NetworkID");
                }
                if ((this.networkIDField != null)) {
                    if ((object.ReferenceEquals(this.networkIDField, value) != true)) {
                        this.networkIDField = value;
                    }
                }
                else{
                    this.networkIDField = value;
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=2, ElementName="CardTypeCode")]
        public CodeType CardTypeCode {
            get {
                return this.cardTypeCodeField;
            }
            set {
                if ((value == null)) {
                    throw new System.ArgumentNullException("CardTypeCode");
                }
                if ((this.cardTypeCodeField != null)) {
                    if ((object.ReferenceEquals(this.cardTypeCodeField, value) != true)) {
                        this.cardTypeCodeField = value;
                    }
                }
                else{
                    this.cardTypeCodeField = value;
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=3, ElementName="CustomerID")]
        public IdentifierType CustomerID {
            get {
                return this.customerIDField;
            }
            set {
                if ((value == null)) {
                    throw new System.ArgumentNullException("CustomerID");
                }
                if ((this.customerIDField != null)) {
                    if ((object.ReferenceEquals(this.customerIDField, value) != true)) {
                        this.customerIDField = value;
                    }
                }
                else{
                    this.customerIDField = value;
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=4, Namespace="urn:oasis:names:specification:ubl:schema:xsd:CommonBasicComponents-1.0", ElementName="ValidityStartDate")]
        public ValidityStartDateType ValidityStartDate {
            get {
                return this.validityStartDateField;
            }
            set {
                if ((value == null)) {
                    throw new System.ArgumentNullException("ValidityStartDate");
                }
                if ((this.validityStartDateField != null)) {
                    if ((object.ReferenceEquals(this.validityStartDateField, value) != true)) {
                        this.validityStartDateField = value;
                    }
                }
                else{
                    this.validityStartDateField = value;
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=5, Namespace="urn:oasis:names:specification:ubl:schema:xsd:CommonBasicComponents-1.0", ElementName="ExpiryDate")]
        public ExpiryDateType ExpiryDate {
            get {
                return this.expiryDateField;
            }
            set {
                if ((value == null)) {
                    throw new System.ArgumentNullException("ExpiryDate");
                }
                if ((this.expiryDateField != null)) {
                    if ((object.ReferenceEquals(this.expiryDateField, value) != true)) {
                        this.expiryDateField = value;
                    }
                }
                else{
                    this.expiryDateField = value;
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=6, ElementName="IssuerID")]
        public IdentifierType IssuerID {
            get {
                return this.issuerIDField;
            }
            set {
                if ((value == null)) {
                    throw new System.ArgumentNullException("IssuerID");
                }
                if ((this.issuerIDField != null)) {
                    if ((object.ReferenceEquals(this.issuerIDField, value) != true)) {
                        this.issuerIDField = value;
                    }
                }
                else{
                    this.issuerIDField = value;
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=7, ElementName="IssueNumberID")]
        public IdentifierType IssueNumberID {
            get {
                return this.issueNumberIDField;
            }
            set {
                if ((value == null)) {
                    throw new System.ArgumentNullException("IssueNumberID");
                }
                if ((this.issueNumberIDField != null)) {
                    if ((object.ReferenceEquals(this.issueNumberIDField, value) != true)) {
                        this.issueNumberIDField = value;
                    }
                }
                else{
                    this.issueNumberIDField = value;
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=8, ElementName="CV2ID")]
        public IdentifierType CV2ID {
            get {
                return this.cV2IDField;
            }
            set {
                if ((value == null)) {
                    throw new System.ArgumentNullException("CV2ID");
                }
                if ((this.cV2IDField != null)) {
                    if ((object.ReferenceEquals(this.cV2IDField, value) != true)) {
                        this.cV2IDField = value;
                    }
                }
                else{
                    this.cV2IDField = value;
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=9, ElementName="ChipCode")]
        public ChipCodeType ChipCode {
            get {
                return this.chipCodeField;
            }
            set {
                if ((value == null)) {
                    throw new System.ArgumentNullException("ChipCode");
                }
                if ((this.chipCodeField != null)) {
                    if ((object.ReferenceEquals(this.chipCodeField, value) != true)) {
                        this.chipCodeField = value;
                    }
                }
                else{
                    this.chipCodeField = value;
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=10, ElementName="ChipApplicationID")]
        public IdentifierType ChipApplicationID {
            get {
                return this.chipApplicationIDField;
            }
            set {
                if ((value == null)) {
                    throw new System.ArgumentNullException("ChipApplicationID");
                }
                if ((this.chipApplicationIDField != null)) {
                    if ((object.ReferenceEquals(this.chipApplicationIDField, value) != true)) {
                        this.chipApplicationIDField = value;
                    }
                }
                else{
                    this.chipApplicationIDField = value;
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=11, Namespace="urn:oasis:names:specification:ubl:schema:xsd:CommonBasicComponents-1.0", ElementName="HolderName")]
        public HolderNameType HolderName {
            get {
                return this.holderNameField;
            }
            set {
                if ((value == null)) {
                    throw new System.ArgumentNullException("HolderName");
                }
                if ((this.holderNameField != null)) {
                    if ((object.ReferenceEquals(this.holderNameField, value) != true)) {
                        this.holderNameField = value;
                    }
                }
                else{
                    this.holderNameField = value;
                }
            }
        }
    }
    
    [System.Xml.Serialization.XmlTypeAttribute(TypeName="FinancialAccountType", Namespace="urn:oasis:names:specification:ubl:schema:xsd:CommonAggregateComponents-1" +
        ".0")]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    public class FinancialAccountType {
        
        private IdentifierType iDField;
        
        private NameType nameField;
        
        private CodeType accountTypeCodeField;
        
        private CurrencyCodeType currencyCodeField;
        
        private BranchType financialInstitutionBranchField;
        
        private CountryType countryField;
        
        public FinancialAccountType() {
        }
        
        public FinancialAccountType(IdentifierType iD, NameType name, CodeType accountTypeCode, CurrencyCodeType currencyCode, BranchType financialInstitutionBranch, CountryType country) {
            this.iDField = iD;
            this.nameField = name;
            this.accountTypeCodeField = accountTypeCode;
            this.currencyCodeField = currencyCode;
            this.financialInstitutionBranchField = financialInstitutionBranch;
            this.countryField = country;
        }

        [System.Xml.Serialization.XmlElementAttribute(Order=0, ElementName="ID")]
        public IdentifierType ID {
            get {
                return this.iDField;
            }
            set {
                if ((value == null)) {
                    throw new System.ArgumentNullException("ID");
                }
                if ((this.iDField != null)) {
                    if ((object.ReferenceEquals(this.iDField, value) != true)) {
                        this.iDField = value;
                    }
                }
                else{
                    this.iDField = value;
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=1, Namespace="urn:oasis:names:specification:ubl:schema:xsd:CommonBasicComponents-1.0", ElementName="Name")]
        public NameType Name {
            get {
                return this.nameField;
            }
            set {
                if ((value == null)) {
                    throw new System.ArgumentNullException("Name");
                }
                if ((this.nameField != null)) {
                    if ((object.ReferenceEquals(this.nameField, value) != true)) {
                        this.nameField = value;
                    }
                }
                else{
                    this.nameField = value;
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=2, ElementName="AccountTypeCode")]
        public CodeType AccountTypeCode {
            get {
                return this.accountTypeCodeField;
            }
            set {
                if ((value == null)) {
                    throw new System.ArgumentNullException("AccountTypeCode");
                }
                if ((this.accountTypeCodeField != null)) {
                    if ((object.ReferenceEquals(this.accountTypeCodeField, value) != true)) {
                        this.accountTypeCodeField = value;
                    }
                }
                else{
                    this.accountTypeCodeField = value;
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=3, ElementName="CurrencyCode")]
        public CurrencyCodeType CurrencyCode {
            get {
                return this.currencyCodeField;
            }
            set {
                if ((value == null)) {
                    throw new System.ArgumentNullException("CurrencyCode");
                }
                if ((this.currencyCodeField != null)) {
                    if ((object.ReferenceEquals(this.currencyCodeField, value) != true)) {
                        this.currencyCodeField = value;
                    }
                }
                else{
                    this.currencyCodeField = value;
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=4, ElementName="FinancialInstitutionBranch")]
        public BranchType FinancialInstitutionBranch {
            get {
                return this.financialInstitutionBranchField;
            }
            set {
                if ((value == null)) {
                    throw new System.ArgumentNullException("FinancialInstitutionBranch");
                }
                if ((this.financialInstitutionBranchField != null)) {
                    if ((object.ReferenceEquals(this.financialInstitutionBranchField, value) != true)) {
                        this.financialInstitutionBranchField = value;
                    }
                }
                else{
                    this.financialInstitutionBranchField = value;
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=5, ElementName="Country")]
        public CountryType Country {
            get {
                return this.countryField;
            }
            set {
                if ((value == null)) {
                    throw new System.ArgumentNullException("Country");
                }
                if ((this.countryField != null)) {
                    if ((object.ReferenceEquals(this.countryField, value) != true)) {
                        this.countryField = value;
                    }
                }
                else{
                    this.countryField = value;
                }
            }
        }
    }

    [System.Xml.Serialization.XmlTypeAttribute(TypeName="CreditAccountType", Namespace="urn:oasis:names:specification:ubl:schema:xsd:CommonAggregateComponents-1" +
        ".0")]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    public class CreditAccountType {
        
        private IdentifierType accountIDField;
        
        public CreditAccountType() {
        }
        
        public CreditAccountType(IdentifierType accountID) {
            this.accountIDField = accountID;
        }

        [System.Xml.Serialization.XmlElementAttribute(Order=0, ElementName="AccountID")]
        public IdentifierType AccountID {
            get {
                return this.accountIDField;
            }
            set {
                if ((value == null)) {
                    throw new System.ArgumentNullException("AccountID");
                }
                if ((this.accountIDField != null)) {
                    if ((object.ReferenceEquals(this.accountIDField, value) != true)) {
                        this.accountIDField = value;
                    }
                }
                else{
                    this.accountIDField = value;
                }
            }
        }
    }
    
    [System.Xml.Serialization.XmlTypeAttribute(TypeName="PaymentType", Namespace="urn:oasis:names:specification:ubl:schema:xsd:CommonAggregateComponents-1" +
        ".0")]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    public class PaymentType {
        
        private IdentifierType iDField;
        
        private AmountType paidAmountField;
        
        private DateType receivedDateField;
        
        public PaymentType() {
        }
        
        public PaymentType(IdentifierType iD, AmountType paidAmount, DateType receivedDate) {
            this.iDField = iD;
            this.paidAmountField = paidAmount;
            this.receivedDateField = receivedDate;
        }

        [System.Xml.Serialization.XmlElementAttribute(Order=0, ElementName="ID")]
        public IdentifierType ID {
            get {
                return this.iDField;
            }
            set {
                if ((value == null)) {
                    throw new System.ArgumentNullException("ID");
                }
                if ((this.iDField != null)) {
                    if ((object.ReferenceEquals(this.iDField, value) != true)) {
                        this.iDField = value;
                    }
                }
                else{
                    this.iDField = value;
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=1, Namespace="urn:oasis:names:specification:ubl:schema:xsd:CommonBasicComponents-1.0", ElementName="PaidAmount")]
        public AmountType PaidAmount {
            get {
                return this.paidAmountField;
            }
            set {
                if ((value == null)) {
                    throw new System.ArgumentNullException("PaidAmount");
                }
                if ((this.paidAmountField != null)) {
                    if ((object.ReferenceEquals(this.paidAmountField, value) != true)) {
                        this.paidAmountField = value;
                    }
                }
                else{
                    this.paidAmountField = value;
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=2, Namespace="urn:oasis:names:specification:ubl:schema:xsd:CommonBasicComponents-1.0", ElementName="ReceivedDate")]
        public DateType ReceivedDate {
            get {
                return this.receivedDateField;
            }
            set {
                if ((value == null)) {
                    throw new System.ArgumentNullException("ReceivedDate");
                }
                if ((this.receivedDateField != null)) {
                    if ((object.ReferenceEquals(this.receivedDateField, value) != true)) {
                        this.receivedDateField = value;
                    }
                }
                else{
                    this.receivedDateField = value;
                }
            }
        }
    }

    [System.Xml.Serialization.XmlTypeAttribute(TypeName="PostboxType", Namespace="urn:oasis:names:specification:ubl:schema:xsd:CommonBasicComponents-1.0")]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    public class PostboxType : TextType {
        
        public PostboxType() {
        }
    }

    [System.Xml.Serialization.XmlTypeAttribute(TypeName="FloorType", Namespace="urn:oasis:names:specification:ubl:schema:xsd:CommonBasicComponents-1.0")]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    public class FloorType : TextType {
        
        public FloorType() {
        }
    }

    [System.Xml.Serialization.XmlTypeAttribute(TypeName="RoomType", Namespace="urn:oasis:names:specification:ubl:schema:xsd:CommonBasicComponents-1.0")]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    public class RoomType : TextType {
        
        public RoomType() {
        }
    }

    [System.Xml.Serialization.XmlTypeAttribute(TypeName="NameType", Namespace="urn:oasis:names:specification:ubl:schema:xsd:UnspecializedDatatypes-1.0")]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(StreetNameType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(HolderNameType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(NameType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CityNameType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(BuildingNameType))]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    public class NameType : TextType {
        
        public NameType() {
        }
    }

    [System.Xml.Serialization.XmlTypeAttribute(TypeName="StreetNameType", Namespace="urn:oasis:names:specification:ubl:schema:xsd:CommonBasicComponents-1.0")]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    public class StreetNameType : NameType {
        
        public StreetNameType() {
        }
        
        public StreetNameType(string value) {
            this.Value = value;
        }
    }

    [System.Xml.Serialization.XmlTypeAttribute(TypeName="BuildingNameType", Namespace="urn:oasis:names:specification:ubl:schema:xsd:CommonBasicComponents-1.0")]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    public class BuildingNameType : NameType {
        
        public BuildingNameType() {
        }
        
        public BuildingNameType(string value) {
            this.Value = value;
        }
    }

    [System.Xml.Serialization.XmlTypeAttribute(TypeName="DateType", Namespace="urn:oasis:names:specification:ubl:schema:xsd:CommonBasicComponents-1.0")]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    public class DateType {
        
        private System.DateTime valueField;
        
        public DateType () {
        }
        
        public DateType (System.DateTime value) {
            this.valueField = value;
        }

        [System.Xml.Serialization.XmlTextAttribute(DataType="date")]
        public System.DateTime Value {
            get {
                return this.valueField;
            }
            set {
                if ((this.valueField.Equals(value) != true)) {
                    this.valueField = value;
                }
            }
        }
    }

    [System.Xml.Serialization.XmlTypeAttribute(TypeName="BuildingNumberType", Namespace="urn:oasis:names:specification:ubl:schema:xsd:CommonBasicComponents-1.0")]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    public class BuildingNumberType : TextType {
        
        public BuildingNumberType() {
        }
    }

    [System.Xml.Serialization.XmlTypeAttribute(TypeName="MailType", Namespace="urn:oasis:names:specification:ubl:schema:xsd:CommonBasicComponents-1.0")]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    public class MailType : TextType {
        
        public MailType() {
        }
    }

    [System.Xml.Serialization.XmlTypeAttribute(TypeName="DepartmentType", Namespace="urn:oasis:names:specification:ubl:schema:xsd:CommonBasicComponents-1.0")]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    public class DepartmentType : TextType {
        
        public DepartmentType() {
        }
    }

    [System.Xml.Serialization.XmlTypeAttribute(TypeName="CityNameType", Namespace="urn:oasis:names:specification:ubl:schema:xsd:CommonBasicComponents-1.0")]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    public class CityNameType : NameType {
        
        public CityNameType() {
        }
        
        public CityNameType(string value) {
            this.Value = value;
        }
    }

    [System.Xml.Serialization.XmlTypeAttribute(TypeName="ZoneType", Namespace="urn:oasis:names:specification:ubl:schema:xsd:CommonBasicComponents-1.0")]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    public class ZoneType : TextType {
        
        public ZoneType() {
        }
    }

    [System.Xml.Serialization.XmlTypeAttribute(TypeName="CountrySubentityType", Namespace="urn:oasis:names:specification:ubl:schema:xsd:CommonBasicComponents-1.0")]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    public class CountrySubentityType : TextType {
        
        public CountrySubentityType() {
        }
    }

    [System.Xml.Serialization.XmlTypeAttribute(TypeName="RegionType", Namespace="urn:oasis:names:specification:ubl:schema:xsd:CommonBasicComponents-1.0")]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    public class RegionType : TextType {
        
        public RegionType() {
        }
    }

    [System.Xml.Serialization.XmlTypeAttribute(TypeName="DistrictType", Namespace="urn:oasis:names:specification:ubl:schema:xsd:CommonBasicComponents-1.0")]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    public class DistrictType : TextType {
        
        public DistrictType() {
        }
    }

    [System.Xml.Serialization.XmlTypeAttribute(TypeName="TimezoneOffsetType", Namespace="urn:oasis:names:specification:ubl:schema:xsd:CommonBasicComponents-1.0")]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    public class TimezoneOffsetType : TextType {
        
        public TimezoneOffsetType() {
        }
    }
}
