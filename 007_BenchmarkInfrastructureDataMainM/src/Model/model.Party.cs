/*
 * Holds one party record as an Entity Framework entity: cParty derives from EntityObject, is keyed
 * on the integer PartyID, carries a long list of optional scalar columns and exposes nine
 * one-to-many navigation collections. Each scalar setter wraps its field write between
 * ReportPropertyChanging and ReportPropertyChanged, so an attached context's change tracker and
 * any PropertyChanging or PropertyChanged subscriber learn of the assignment. The navigation
 * properties keep no fields of their own; they fetch collections from the entity's
 * RelationshipManager by association and role name. CreatecParty builds a detached instance with
 * only the key filled.
 */
namespace Benchmark.Infrastructure.Data.MainModule.Model
{
    using System;
    using System.Data.Objects.DataClasses;
    using System.Runtime.Serialization;
    using System.Xml.Serialization;
    
    /// <summary>
    /// Serializable allows runtime serialization of the field values. DataContract with
    /// IsReference=true makes the DataContractSerializer write each cParty instance once and refer
    /// to it by id afterwards, so a graph in which related objects lead back to the same party
    /// serializes without duplicating or looping. EdmEntityTypeAttribute binds the class to the
    /// model entity cParty in the Benchmark.Infrastructure.Data.MainModule.Model namespace; both
    /// strings must agree with the conceptual model for the metadata to map this class.
    /// </summary>
    [Serializable()]
    [DataContract(IsReference=true)]
    [EdmEntityTypeAttribute(NamespaceName="Benchmark.Infrastructure.Data.MainModule.Model", Name="cParty")]
    public class cParty : EntityObject
    {
        #region Factory Method
        /// <summary>
        /// Create a new cParty object.
        /// </summary>
        /// <param name="partyID">Initial value of the PartyID property.</param>
        public static cParty CreatecParty(int partyID)
        {
            // Uses the parameterless constructor, so the new object is detached: no context tracks
            // it, and the setter's notifications reach only event subscribers, which a brand-new
            // instance does not yet have. Nothing here fetches a key from the database; the caller
            // supplies the value.
            cParty cParty = new cParty();
            // PartyID is the one scalar marked IsNullable=false, and it is the factory's only
            // argument. Worked example: CreatecParty(42) runs the setter with _PartyID still 0,
            // the equality check passes, and both notifications fire around storing 42.
            // CreatecParty(0) finds _PartyID already 0, so the setter returns without notifying
            // and the field keeps its default.
            cParty.PartyID = partyID;
            // The returned object has every other scalar at null, the byte array included, and
            // each navigation property yields an empty collection until rows are added or loaded.
            // Values set on the object before it is added to a context are carried along as part
            // of the new entity.
            return cParty;
        }
        #endregion
        #region Primitive Properties
        /// <summary>
        /// Value of <see cref="_PartyID" /> property. 
        /// </summary>
        private int _PartyID;
        ///<Summary>
        ///No Metadata Documentation available.
        ///</Summary>
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=true, IsNullable=false)]
        [DataMemberAttribute()]
        public int PartyID
        {
            // Returns the backing field directly. An instance built with new rather than
            // CreatecParty reads 0 here until a key is assigned.
            get
            {
                return _PartyID;
            }
            // PartyID is the entity key (EntityKeyProperty=true), and Entity Framework does not
            // let the key of an attached, already-saved entity change. The equality guard below is
            // the only one among the scalar setters; it turns assigning the current key into a
            // no-op, so re-assigning an unchanged key on a tracked entity never reaches that
            // rejection.
            set
            {
                // Worked example: with _PartyID at 17, assigning 17 skips the block and raises
                // nothing. Assigning 18 enters it; on a detached object the field becomes 18
                // between the two notifications, while on a tracked, already-saved entity the
                // framework refuses the key change.
                if (_PartyID != value)
                {
                    // Must run before the field write. The change tracker reads the
                    // still-unchanged field here to keep it as the original value, and
                    // PropertyChanging subscribers see the old key. Writing first would leave the
                    // tracker recording the new value as the original one.
                    this.ReportPropertyChanging("PartyID");
                    // For a non-nullable int, SetValidValue returns its argument unchanged. The
                    // call mirrors the validation step that the other setters apply to their own
                    // types.
                    this._PartyID = StructuralObject.SetValidValue(value);
                    // Runs only after the field holds the new value, so PropertyChanged
                    // subscribers and the tracker read the updated key. The Changing/Changed pair
                    // must stay balanced around exactly one write.
                    this.ReportPropertyChanged("PartyID");
                }
            }
        }
        /// <summary>
        /// Value of <see cref="_PartyCode" /> property. 
        /// </summary>
        private String _PartyCode;
        ///<Summary>
        ///No Metadata Documentation available.
        ///</Summary>
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public String PartyCode
        {
            // Returns whatever was last stored, null included. None of the string getters
            // substitute a default for null, so callers must handle null before calling string
            // methods on the result.
            get
            {
                return _PartyCode;
            }
            // From here on, the setters have no equality test. Assigning the value already stored
            // still raises both notifications, so a tracked entity is told about the write and
            // subscribers run even when nothing differs.
            set
            {
                this.ReportPropertyChanging("PartyCode");
                // The true argument tells SetValidValue that the value may be null, matching
                // IsNullable=true on the attribute. With false, a null assignment would throw a
                // constraint error instead of being stored.
                this._PartyCode = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("PartyCode");
            }
        }
        /// <summary>
        /// Value of <see cref="_PrimaryPartyType" /> property. 
        /// </summary>
        private String _PrimaryPartyType;
        ///<Summary>
        ///No Metadata Documentation available.
        ///</Summary>
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public String PrimaryPartyType
        {
            get
            {
                return _PrimaryPartyType;
            }
            // The literal passed to both Report calls is the model name of the property. The
            // tracker and the events identify the member by this string, so renaming the property
            // means renaming these strings in step; otherwise change reporting names a member that
            // does not exist.
            set
            {
                this.ReportPropertyChanging("PrimaryPartyType");
                this._PrimaryPartyType = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("PrimaryPartyType");
            }
        }
        /// <summary>
        /// Value of <see cref="_PrimaryPartySubType" /> property. 
        /// </summary>
        private String _PrimaryPartySubType;
        ///<Summary>
        ///No Metadata Documentation available.
        ///</Summary>
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public String PrimaryPartySubType
        {
            get
            {
                return _PrimaryPartySubType;
            }
            set
            {
                // PrimaryPartySubType is stored independently of PrimaryPartyType: neither setter
                // checks or clears the other. A sub-type can therefore be set with no type, and
                // changing the type leaves the old sub-type in place.
                this.ReportPropertyChanging("PrimaryPartySubType");
                this._PrimaryPartySubType = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("PrimaryPartySubType");
            }
        }
        /// <summary>
        /// Value of <see cref="_Employer" /> property. 
        /// </summary>
        private String _Employer;
        ///<Summary>
        ///No Metadata Documentation available.
        ///</Summary>
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public String Employer
        {
            get
            {
                return _Employer;
            }
            set
            {
                this.ReportPropertyChanging("Employer");
                // SetValidValue passes strings through unchanged, so Employer = " x " keeps its
                // surrounding spaces and letter case. None of the string setters trims or
                // normalizes its value.
                this._Employer = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("Employer");
            }
        }
        /// <summary>
        /// Value of <see cref="_AgencyID" /> property. 
        /// </summary>
        private Nullable<int> _AgencyID;
        ///<Summary>
        ///No Metadata Documentation available.
        ///</Summary>
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<int> AgencyID
        {
            get
            {
                return _AgencyID;
            }
            // The nullable-int overload of SetValidValue accepts null and any value from
            // int.MinValue to int.MaxValue. Assigning 99 stores 99 whether or not a matching
            // agency exists, because this is a plain column with no navigation property of its own
            // in this class.
            set
            {
                this.ReportPropertyChanging("AgencyID");
                this._AgencyID = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("AgencyID");
            }
        }
        /// <summary>
        /// Value of <see cref="_DivisionID" /> property. 
        /// </summary>
        private Nullable<int> _DivisionID;
        ///<Summary>
        ///No Metadata Documentation available.
        ///</Summary>
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<int> DivisionID
        {
            get
            {
                return _DivisionID;
            }
            set
            {
                // Changing DivisionID does not load, attach or detach any related object; only
                // this column value and its change notifications are affected.
                this.ReportPropertyChanging("DivisionID");
                this._DivisionID = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("DivisionID");
            }
        }
        /// <summary>
        /// Value of <see cref="_DepartmentID" /> property. 
        /// </summary>
        private Nullable<int> _DepartmentID;
        ///<Summary>
        ///No Metadata Documentation available.
        ///</Summary>
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<int> DepartmentID
        {
            get
            {
                return _DepartmentID;
            }
            // DepartmentID, DivisionID and AgencyID are three separate columns. Setting one never
            // adjusts the others, so keeping them consistent with each other happens outside this
            // class.
            set
            {
                this.ReportPropertyChanging("DepartmentID");
                this._DepartmentID = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("DepartmentID");
            }
        }
        /// <summary>
        /// Value of <see cref="_Active" /> property. 
        /// </summary>
        private Nullable<bool> _Active;
        ///<Summary>
        ///No Metadata Documentation available.
        ///</Summary>
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<bool> Active
        {
            get
            {
                return _Active;
            }
            // Nullable<bool> has three states. Worked example: with Active null, p.Active == true
            // is false while p.Active != false is true, so code that reads this flag must decide
            // how null counts. The setter stores null exactly as given.
            set
            {
                this.ReportPropertyChanging("Active");
                this._Active = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("Active");
            }
        }
        /// <summary>
        /// Value of <see cref="_DOB" /> property. 
        /// </summary>
        private Nullable<global::System.DateTime> _DOB;
        ///<Summary>
        ///No Metadata Documentation available.
        ///</Summary>
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.DateTime> DOB
        {
            get
            {
                return _DOB;
            }
            // The date is stored exactly as assigned. Nothing here checks that DOB lies in the
            // past or comes before DOD.
            set
            {
                this.ReportPropertyChanging("DOB");
                this._DOB = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("DOB");
            }
        }
        /// <summary>
        /// Value of <see cref="_DOD" /> property. 
        /// </summary>
        private Nullable<global::System.DateTime> _DOD;
        ///<Summary>
        ///No Metadata Documentation available.
        ///</Summary>
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.DateTime> DOD
        {
            get
            {
                return _DOD;
            }
            // Each setter reports only its own name. A subscriber that derives something from DOB
            // and DOD together, such as an age, must react to both property names to stay current.
            set
            {
                this.ReportPropertyChanging("DOD");
                this._DOD = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("DOD");
            }
        }
        /// <summary>
        /// Value of <see cref="_Gender" /> property. 
        /// </summary>
        private String _Gender;
        ///<Summary>
        ///No Metadata Documentation available.
        ///</Summary>
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public String Gender
        {
            get
            {
                return _Gender;
            }
            // Free text rather than an enum: any string in any letter case is accepted, so
            // comparisons against codes should account for case and spelling variants.
            set
            {
                this.ReportPropertyChanging("Gender");
                this._Gender = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("Gender");
            }
        }
        /// <summary>
        /// Value of <see cref="_HairColor" /> property. 
        /// </summary>
        private String _HairColor;
        ///<Summary>
        ///No Metadata Documentation available.
        ///</Summary>
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public String HairColor
        {
            get
            {
                return _HairColor;
            }
            set
            {
                this.ReportPropertyChanging("HairColor");
                this._HairColor = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("HairColor");
            }
        }
        /// <summary>
        /// Value of <see cref="_EyeColor" /> property. 
        /// </summary>
        private String _EyeColor;
        ///<Summary>
        ///No Metadata Documentation available.
        ///</Summary>
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public String EyeColor
        {
            get
            {
                return _EyeColor;
            }
            // HairColor and EyeColor follow the same pattern as the other descriptive strings;
            // neither is checked against a list of allowed values here.
            set
            {
                this.ReportPropertyChanging("EyeColor");
                this._EyeColor = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("EyeColor");
            }
        }
        /// <summary>
        /// Value of <see cref="_SSN" /> property. 
        /// </summary>
        private String _SSN;
        ///<Summary>
        ///No Metadata Documentation available.
        ///</Summary>
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public String SSN
        {
            get
            {
                return _SSN;
            }
            // Kept as a string, so leading zeros and separators survive exactly as entered. This
            // setter enforces no format or length.
            set
            {
                this.ReportPropertyChanging("SSN");
                this._SSN = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("SSN");
            }
        }
        /// <summary>
        /// Value of <see cref="_Classification" /> property. 
        /// </summary>
        private String _Classification;
        ///<Summary>
        ///No Metadata Documentation available.
        ///</Summary>
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public String Classification
        {
            get
            {
                return _Classification;
            }
            // No list of permitted classifications is consulted; any string or null goes straight
            // to the field.
            set
            {
                this.ReportPropertyChanging("Classification");
                this._Classification = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("Classification");
            }
        }
        /// <summary>
        /// Value of <see cref="_DriversLicenseNumber" /> property. 
        /// </summary>
        private String _DriversLicenseNumber;
        ///<Summary>
        ///No Metadata Documentation available.
        ///</Summary>
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public String DriversLicenseNumber
        {
            get
            {
                return _DriversLicenseNumber;
            }
            set
            {
                this.ReportPropertyChanging("DriversLicenseNumber");
                this._DriversLicenseNumber = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("DriversLicenseNumber");
            }
        }
        /// <summary>
        /// Value of <see cref="_DriversLicenseState" /> property. 
        /// </summary>
        private String _DriversLicenseState;
        ///<Summary>
        ///No Metadata Documentation available.
        ///</Summary>
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public String DriversLicenseState
        {
            get
            {
                return _DriversLicenseState;
            }
            // DriversLicenseNumber, DriversLicenseState and DriversLicenseClass have separate
            // setters. Updating a license takes three Changing/Changed pairs, and a subscriber
            // reacting to the first one sees the other two still holding their old values.
            set
            {
                this.ReportPropertyChanging("DriversLicenseState");
                this._DriversLicenseState = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("DriversLicenseState");
            }
        }
        /// <summary>
        /// Value of <see cref="_DriversLicenseClass" /> property. 
        /// </summary>
        private String _DriversLicenseClass;
        ///<Summary>
        ///No Metadata Documentation available.
        ///</Summary>
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public String DriversLicenseClass
        {
            get
            {
                return _DriversLicenseClass;
            }
            set
            {
                this.ReportPropertyChanging("DriversLicenseClass");
                this._DriversLicenseClass = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("DriversLicenseClass");
            }
        }
        /// <summary>
        /// Value of <see cref="_DriversLicenseExpirationYear" /> property. 
        /// </summary>
        private Nullable<int> _DriversLicenseExpirationYear;
        ///<Summary>
        ///No Metadata Documentation available.
        ///</Summary>
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<int> DriversLicenseExpirationYear
        {
            get
            {
                return _DriversLicenseExpirationYear;
            }
            // An integer year, not a date. Any int is accepted, so 5 or -1 are stored as readily
            // as a four-digit year, and null means no year is recorded.
            set
            {
                this.ReportPropertyChanging("DriversLicenseExpirationYear");
                this._DriversLicenseExpirationYear = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("DriversLicenseExpirationYear");
            }
        }
        /// <summary>
        /// Value of <see cref="_DLOverride" /> property. 
        /// </summary>
        private Nullable<bool> _DLOverride;
        ///<Summary>
        ///No Metadata Documentation available.
        ///</Summary>
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<bool> DLOverride
        {
            get
            {
                return _DLOverride;
            }
            // A Nullable<bool> flag stored without reference to the license fields above. Setting
            // it neither changes nor checks DriversLicenseNumber or the other license values.
            set
            {
                this.ReportPropertyChanging("DLOverride");
                this._DLOverride = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("DLOverride");
            }
        }
        /// <summary>
        /// Value of <see cref="_Height" /> property. 
        /// </summary>
        private String _Height;
        ///<Summary>
        ///No Metadata Documentation available.
        ///</Summary>
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public String Height
        {
            get
            {
                return _Height;
            }
            // Height and Weight are strings, so a reading such as 5'10 or 180 lb is kept as typed.
            // Sorting or arithmetic needs the caller to parse the text first; for example, ordinal
            // string order puts "100" before "99".
            set
            {
                this.ReportPropertyChanging("Height");
                this._Height = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("Height");
            }
        }
        /// <summary>
        /// Value of <see cref="_Weight" /> property. 
        /// </summary>
        private String _Weight;
        ///<Summary>
        ///No Metadata Documentation available.
        ///</Summary>
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public String Weight
        {
            get
            {
                return _Weight;
            }
            set
            {
                this.ReportPropertyChanging("Weight");
                this._Weight = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("Weight");
            }
        }
        /// <summary>
        /// Value of <see cref="_IdentifyingCharacteristics" /> property. 
        /// </summary>
        private String _IdentifyingCharacteristics;
        ///<Summary>
        ///No Metadata Documentation available.
        ///</Summary>
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public String IdentifyingCharacteristics
        {
            get
            {
                return _IdentifyingCharacteristics;
            }
            // Free-form text with no length limit in this class. Any maximum belongs to the store
            // column and is not checked when this setter runs.
            set
            {
                this.ReportPropertyChanging("IdentifyingCharacteristics");
                this._IdentifyingCharacteristics = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("IdentifyingCharacteristics");
            }
        }
        /// <summary>
        /// Value of <see cref="_Race" /> property. 
        /// </summary>
        private String _Race;
        ///<Summary>
        ///No Metadata Documentation available.
        ///</Summary>
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public String Race
        {
            get
            {
                return _Race;
            }
            set
            {
                this.ReportPropertyChanging("Race");
                this._Race = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("Race");
            }
        }
        /// <summary>
        /// Value of <see cref="_CountryOfBirth" /> property. 
        /// </summary>
        private String _CountryOfBirth;
        ///<Summary>
        ///No Metadata Documentation available.
        ///</Summary>
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public String CountryOfBirth
        {
            get
            {
                return _CountryOfBirth;
            }
            // CountryOfBirth, and CityOfBirth and StateOfBirth further down, are independent
            // strings. Nothing checks that a city lies in the given state or country.
            set
            {
                this.ReportPropertyChanging("CountryOfBirth");
                this._CountryOfBirth = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("CountryOfBirth");
            }
        }
        /// <summary>
        /// Value of <see cref="_CountryOfCitizenship" /> property. 
        /// </summary>
        private String _CountryOfCitizenship;
        ///<Summary>
        ///No Metadata Documentation available.
        ///</Summary>
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public String CountryOfCitizenship
        {
            get
            {
                return _CountryOfCitizenship;
            }
            set
            {
                this.ReportPropertyChanging("CountryOfCitizenship");
                this._CountryOfCitizenship = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("CountryOfCitizenship");
            }
        }
        /// <summary>
        /// Value of <see cref="_USCitizen" /> property. 
        /// </summary>
        private String _USCitizen;
        ///<Summary>
        ///No Metadata Documentation available.
        ///</Summary>
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public String USCitizen
        {
            get
            {
                return _USCitizen;
            }
            // A string rather than a Nullable<bool> like Active, so it can hold values beyond true
            // and false. Code comparing it must match the encoding used in the stored rows.
            set
            {
                this.ReportPropertyChanging("USCitizen");
                this._USCitizen = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("USCitizen");
            }
        }
        /// <summary>
        /// Value of <see cref="_NeedsInterpreterLanguage" /> property. 
        /// </summary>
        private String _NeedsInterpreterLanguage;
        ///<Summary>
        ///No Metadata Documentation available.
        ///</Summary>
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public String NeedsInterpreterLanguage
        {
            get
            {
                return _NeedsInterpreterLanguage;
            }
            set
            {
                this.ReportPropertyChanging("NeedsInterpreterLanguage");
                this._NeedsInterpreterLanguage = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("NeedsInterpreterLanguage");
            }
        }
        /// <summary>
        /// Value of <see cref="_StateIDNumber" /> property. 
        /// </summary>
        private String _StateIDNumber;
        ///<Summary>
        ///No Metadata Documentation available.
        ///</Summary>
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public String StateIDNumber
        {
            get
            {
                return _StateIDNumber;
            }
            set
            {
                // The identifier strings from StateIDNumber through BadgeNumber share this
                // pattern. No uniqueness check happens here, so two cParty objects can hold the
                // same number unless the store rejects it on save.
                this.ReportPropertyChanging("StateIDNumber");
                this._StateIDNumber = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("StateIDNumber");
            }
        }
        /// <summary>
        /// Value of <see cref="_DOCNumber" /> property. 
        /// </summary>
        private String _DOCNumber;
        ///<Summary>
        ///No Metadata Documentation available.
        ///</Summary>
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public String DOCNumber
        {
            get
            {
                return _DOCNumber;
            }
            set
            {
                this.ReportPropertyChanging("DOCNumber");
                this._DOCNumber = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("DOCNumber");
            }
        }
        /// <summary>
        /// Value of <see cref="_FBINumber" /> property. 
        /// </summary>
        private String _FBINumber;
        ///<Summary>
        ///No Metadata Documentation available.
        ///</Summary>
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public String FBINumber
        {
            get
            {
                return _FBINumber;
            }
            set
            {
                this.ReportPropertyChanging("FBINumber");
                this._FBINumber = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("FBINumber");
            }
        }
        /// <summary>
        /// Value of <see cref="_BarNumber" /> property. 
        /// </summary>
        private String _BarNumber;
        ///<Summary>
        ///No Metadata Documentation available.
        ///</Summary>
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public String BarNumber
        {
            get
            {
                return _BarNumber;
            }
            set
            {
                this.ReportPropertyChanging("BarNumber");
                this._BarNumber = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("BarNumber");
            }
        }
        /// <summary>
        /// Value of <see cref="_ORINumber" /> property. 
        /// </summary>
        private String _ORINumber;
        ///<Summary>
        ///No Metadata Documentation available.
        ///</Summary>
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public String ORINumber
        {
            get
            {
                return _ORINumber;
            }
            set
            {
                this.ReportPropertyChanging("ORINumber");
                this._ORINumber = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("ORINumber");
            }
        }
        /// <summary>
        /// Value of <see cref="_BadgeNumber" /> property. 
        /// </summary>
        private String _BadgeNumber;
        ///<Summary>
        ///No Metadata Documentation available.
        ///</Summary>
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public String BadgeNumber
        {
            get
            {
                return _BadgeNumber;
            }
            set
            {
                this.ReportPropertyChanging("BadgeNumber");
                this._BadgeNumber = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("BadgeNumber");
            }
        }
        /// <summary>
        /// Value of <see cref="_Comments" /> property. 
        /// </summary>
        private String _Comments;
        ///<Summary>
        ///No Metadata Documentation available.
        ///</Summary>
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public String Comments
        {
            get
            {
                return _Comments;
            }
            // Assigning replaces the whole value, so appending means reading Comments, which may
            // be null, and assigning back the joined string. In C#, null + "x" yields "x", so
            // starting from a null value does not throw.
            set
            {
                this.ReportPropertyChanging("Comments");
                this._Comments = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("Comments");
            }
        }
        /// <summary>
        /// Value of <see cref="_EMailAddress" /> property. 
        /// </summary>
        private String _EMailAddress;
        ///<Summary>
        ///No Metadata Documentation available.
        ///</Summary>
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public String EMailAddress
        {
            get
            {
                return _EMailAddress;
            }
            // No address format check happens here; any string or null is stored.
            set
            {
                this.ReportPropertyChanging("EMailAddress");
                this._EMailAddress = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("EMailAddress");
            }
        }
        /// <summary>
        /// Value of <see cref="_ContactName" /> property. 
        /// </summary>
        private String _ContactName;
        ///<Summary>
        ///No Metadata Documentation available.
        ///</Summary>
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public String ContactName
        {
            get
            {
                return _ContactName;
            }
            set
            {
                this.ReportPropertyChanging("ContactName");
                this._ContactName = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("ContactName");
            }
        }
        /// <summary>
        /// Value of <see cref="_SignatureFile" /> property. 
        /// </summary>
        private byte[] _SignatureFile;
        ///<Summary>
        ///No Metadata Documentation available.
        ///</Summary>
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public byte[] SignatureFile
        {
            // This is the only getter that routes its field through StructuralObject.GetValidValue
            // instead of returning it directly. Arrays are mutable reference types, so whether
            // callers share the stored array decides whether editing its bytes can change the
            // entity silently; keep the call when changing this getter.
            get
            {
                return StructuralObject.GetValidValue(_SignatureFile);
            }
            // Assigning a new array raises both notifications. Changing bytes inside an array that
            // is already assigned never passes through this setter, so the tracker is not told
            // about such in-place edits; assign a new array to record a change.
            set
            {
                this.ReportPropertyChanging("SignatureFile");
                this._SignatureFile = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("SignatureFile");
            }
        }
        /// <summary>
        /// Value of <see cref="_DefaultParentPartyID" /> property. 
        /// </summary>
        private Nullable<int> _DefaultParentPartyID;
        ///<Summary>
        ///No Metadata Documentation available.
        ///</Summary>
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<int> DefaultParentPartyID
        {
            get
            {
                return _DefaultParentPartyID;
            }
            // Holds another party's PartyID as a plain number. Nothing here loads that party or
            // prevents the value from equalling this entity's own PartyID.
            set
            {
                this.ReportPropertyChanging("DefaultParentPartyID");
                this._DefaultParentPartyID = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("DefaultParentPartyID");
            }
        }
        /// <summary>
        /// Value of <see cref="_MergedToPartyID" /> property. 
        /// </summary>
        private Nullable<int> _MergedToPartyID;
        ///<Summary>
        ///No Metadata Documentation available.
        ///</Summary>
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<int> MergedToPartyID
        {
            get
            {
                return _MergedToPartyID;
            }
            // Worked example: party 17 with MergedToPartyID = 23 points at party 23. The class
            // does not follow chains, so if party 23 has its own MergedToPartyID, finding the
            // final target is the caller's job.
            set
            {
                this.ReportPropertyChanging("MergedToPartyID");
                this._MergedToPartyID = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("MergedToPartyID");
            }
        }
        /// <summary>
        /// Value of <see cref="_UserLogin" /> property. 
        /// </summary>
        private String _UserLogin;
        ///<Summary>
        ///No Metadata Documentation available.
        ///</Summary>
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public String UserLogin
        {
            get
            {
                return _UserLogin;
            }
            // The login values are plain columns on the party row itself. Setting UserLogin
            // creates no other object, and a party with UserLogin null simply has these columns
            // unset.
            set
            {
                this.ReportPropertyChanging("UserLogin");
                this._UserLogin = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("UserLogin");
            }
        }
        /// <summary>
        /// Value of <see cref="_UserActive" /> property. 
        /// </summary>
        private Nullable<bool> _UserActive;
        ///<Summary>
        ///No Metadata Documentation available.
        ///</Summary>
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<bool> UserActive
        {
            get
            {
                return _UserActive;
            }
            // Independent of Active above: one flag can be true while the other is false or null,
            // and neither setter touches the other.
            set
            {
                this.ReportPropertyChanging("UserActive");
                this._UserActive = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("UserActive");
            }
        }
        /// <summary>
        /// Value of <see cref="_UserRoleID" /> property. 
        /// </summary>
        private Nullable<int> _UserRoleID;
        ///<Summary>
        ///No Metadata Documentation available.
        ///</Summary>
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<int> UserRoleID
        {
            get
            {
                return _UserRoleID;
            }
            set
            {
                this.ReportPropertyChanging("UserRoleID");
                this._UserRoleID = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("UserRoleID");
            }
        }
        /// <summary>
        /// Value of <see cref="_UserPassword" /> property. 
        /// </summary>
        private String _UserPassword;
        ///<Summary>
        ///No Metadata Documentation available.
        ///</Summary>
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public String UserPassword
        {
            get
            {
                return _UserPassword;
            }
            set
            {
                this.ReportPropertyChanging("UserPassword");
                this._UserPassword = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("UserPassword");
            }
        }
        /// <summary>
        /// Value of <see cref="_UserLoginCount" /> property. 
        /// </summary>
        private Nullable<int> _UserLoginCount;
        ///<Summary>
        ///No Metadata Documentation available.
        ///</Summary>
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<int> UserLoginCount
        {
            get
            {
                return _UserLoginCount;
            }
            // Null means no count is stored, which is not the same as 0. C# lifted arithmetic
            // keeps null: with the property null, UserLoginCount + 1 is null and UserLoginCount++
            // leaves it null, so code that counts logins must first replace null with 0.
            set
            {
                this.ReportPropertyChanging("UserLoginCount");
                this._UserLoginCount = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("UserLoginCount");
            }
        }
        /// <summary>
        /// Value of <see cref="_UserGUID" /> property. 
        /// </summary>
        private Nullable<int> _UserGUID;
        ///<Summary>
        ///No Metadata Documentation available.
        ///</Summary>
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<int> UserGUID
        {
            get
            {
                return _UserGUID;
            }
            // Despite its name this is a Nullable<int>, so only values in the int range can be
            // stored, and it behaves like the other nullable integer columns.
            set
            {
                this.ReportPropertyChanging("UserGUID");
                this._UserGUID = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("UserGUID");
            }
        }
        /// <summary>
        /// Value of <see cref="_UserLastLogin" /> property. 
        /// </summary>
        private Nullable<global::System.DateTime> _UserLastLogin;
        ///<Summary>
        ///No Metadata Documentation available.
        ///</Summary>
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.DateTime> UserLastLogin
        {
            get
            {
                return _UserLastLogin;
            }
            // Not updated automatically by anything in this class; the value changes only when a
            // caller assigns it.
            set
            {
                this.ReportPropertyChanging("UserLastLogin");
                this._UserLastLogin = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("UserLastLogin");
            }
        }
        /// <summary>
        /// Value of <see cref="_UserDefaultCheckoutLocation" /> property. 
        /// </summary>
        private String _UserDefaultCheckoutLocation;
        ///<Summary>
        ///No Metadata Documentation available.
        ///</Summary>
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public String UserDefaultCheckoutLocation
        {
            get
            {
                return _UserDefaultCheckoutLocation;
            }
            set
            {
                this.ReportPropertyChanging("UserDefaultCheckoutLocation");
                this._UserDefaultCheckoutLocation = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("UserDefaultCheckoutLocation");
            }
        }
        /// <summary>
        /// Value of <see cref="_UserAutoLoginCode" /> property. 
        /// </summary>
        private String _UserAutoLoginCode;
        ///<Summary>
        ///No Metadata Documentation available.
        ///</Summary>
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public String UserAutoLoginCode
        {
            get
            {
                return _UserAutoLoginCode;
            }
            set
            {
                this.ReportPropertyChanging("UserAutoLoginCode");
                this._UserAutoLoginCode = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("UserAutoLoginCode");
            }
        }
        /// <summary>
        /// Value of <see cref="_PIACallDate" /> property. 
        /// </summary>
        private Nullable<global::System.DateTime> _PIACallDate;
        ///<Summary>
        ///No Metadata Documentation available.
        ///</Summary>
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.DateTime> PIACallDate
        {
            get
            {
                return _PIACallDate;
            }
            set
            {
                this.ReportPropertyChanging("PIACallDate");
                this._PIACallDate = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("PIACallDate");
            }
        }
        /// <summary>
        /// Value of <see cref="_ShowInBatchScan" /> property. 
        /// </summary>
        private Nullable<bool> _ShowInBatchScan;
        ///<Summary>
        ///No Metadata Documentation available.
        ///</Summary>
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<bool> ShowInBatchScan
        {
            get
            {
                return _ShowInBatchScan;
            }
            set
            {
                this.ReportPropertyChanging("ShowInBatchScan");
                this._ShowInBatchScan = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("ShowInBatchScan");
            }
        }
        /// <summary>
        /// Value of <see cref="_CountyBranchID" /> property. 
        /// </summary>
        private Nullable<int> _CountyBranchID;
        ///<Summary>
        ///No Metadata Documentation available.
        ///</Summary>
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<int> CountyBranchID
        {
            get
            {
                return _CountyBranchID;
            }
            set
            {
                this.ReportPropertyChanging("CountyBranchID");
                this._CountyBranchID = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("CountyBranchID");
            }
        }
        /// <summary>
        /// Value of <see cref="_EscrowAccountID" /> property. 
        /// </summary>
        private Nullable<int> _EscrowAccountID;
        ///<Summary>
        ///No Metadata Documentation available.
        ///</Summary>
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<int> EscrowAccountID
        {
            get
            {
                return _EscrowAccountID;
            }
            set
            {
                this.ReportPropertyChanging("EscrowAccountID");
                this._EscrowAccountID = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("EscrowAccountID");
            }
        }
        /// <summary>
        /// Value of <see cref="_ICPConnection" /> property. 
        /// </summary>
        private Nullable<short> _ICPConnection;
        ///<Summary>
        ///No Metadata Documentation available.
        ///</Summary>
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<short> ICPConnection
        {
            get
            {
                return _ICPConnection;
            }
            // Nullable<short> holds values from -32768 to 32767. Assigning an int requires a cast,
            // and an unchecked cast of 40000 wraps to -25536, which is then stored without
            // complaint.
            set
            {
                this.ReportPropertyChanging("ICPConnection");
                this._ICPConnection = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("ICPConnection");
            }
        }
        /// <summary>
        /// Value of <see cref="_ICPEmail" /> property. 
        /// </summary>
        private Nullable<bool> _ICPEmail;
        ///<Summary>
        ///No Metadata Documentation available.
        ///</Summary>
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<bool> ICPEmail
        {
            get
            {
                return _ICPEmail;
            }
            set
            {
                this.ReportPropertyChanging("ICPEmail");
                this._ICPEmail = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("ICPEmail");
            }
        }
        /// <summary>
        /// Value of <see cref="_InmateID" /> property. 
        /// </summary>
        private String _InmateID;
        ///<Summary>
        ///No Metadata Documentation available.
        ///</Summary>
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public String InmateID
        {
            get
            {
                return _InmateID;
            }
            // A string, unlike the integer id columns above, so codes with leading zeros or
            // letters are preserved as entered.
            set
            {
                this.ReportPropertyChanging("InmateID");
                this._InmateID = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("InmateID");
            }
        }
        /// <summary>
        /// Value of <see cref="_CreateByUserID" /> property. 
        /// </summary>
        private Nullable<int> _CreateByUserID;
        ///<Summary>
        ///No Metadata Documentation available.
        ///</Summary>
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<int> CreateByUserID
        {
            get
            {
                return _CreateByUserID;
            }
            // Nothing in this class fills CreateByUserID or CreateDate; CreatecParty leaves both
            // null, and they stay null until a caller assigns them.
            set
            {
                this.ReportPropertyChanging("CreateByUserID");
                this._CreateByUserID = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("CreateByUserID");
            }
        }
        /// <summary>
        /// Value of <see cref="_CreateDate" /> property. 
        /// </summary>
        private Nullable<global::System.DateTime> _CreateDate;
        ///<Summary>
        ///No Metadata Documentation available.
        ///</Summary>
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.DateTime> CreateDate
        {
            get
            {
                return _CreateDate;
            }
            set
            {
                this.ReportPropertyChanging("CreateDate");
                this._CreateDate = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("CreateDate");
            }
        }
        /// <summary>
        /// Value of <see cref="_ModifyByUserID" /> property. 
        /// </summary>
        private Nullable<int> _ModifyByUserID;
        ///<Summary>
        ///No Metadata Documentation available.
        ///</Summary>
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<int> ModifyByUserID
        {
            get
            {
                return _ModifyByUserID;
            }
            set
            {
                this.ReportPropertyChanging("ModifyByUserID");
                this._ModifyByUserID = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("ModifyByUserID");
            }
        }
        /// <summary>
        /// Value of <see cref="_ModifyDate" /> property. 
        /// </summary>
        private Nullable<global::System.DateTime> _ModifyDate;
        ///<Summary>
        ///No Metadata Documentation available.
        ///</Summary>
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.DateTime> ModifyDate
        {
            get
            {
                return _ModifyDate;
            }
            // Setting any other property does not touch ModifyByUserID or ModifyDate; this audit
            // pair changes only through its own two setters.
            set
            {
                this.ReportPropertyChanging("ModifyDate");
                this._ModifyDate = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("ModifyDate");
            }
        }
        /// <summary>
        /// Value of <see cref="_Name" /> property. 
        /// </summary>
        private String _Name;
        ///<Summary>
        ///No Metadata Documentation available.
        ///</Summary>
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public String Name
        {
            get
            {
                return _Name;
            }
            // A single string on the party, separate from the Names collection below. Adding a
            // cPartyName there does not update Name, and setting Name adds nothing to the
            // collection.
            set
            {
                this.ReportPropertyChanging("Name");
                this._Name = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("Name");
            }
        }
        /// <summary>
        /// Value of <see cref="_PasswordLastModified" /> property. 
        /// </summary>
        private Nullable<global::System.DateTime> _PasswordLastModified;
        ///<Summary>
        ///No Metadata Documentation available.
        ///</Summary>
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.DateTime> PasswordLastModified
        {
            get
            {
                return _PasswordLastModified;
            }
            set
            {
                this.ReportPropertyChanging("PasswordLastModified");
                this._PasswordLastModified = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("PasswordLastModified");
            }
        }
        /// <summary>
        /// Value of <see cref="_PasswordMinimumLength" /> property. 
        /// </summary>
        private Nullable<int> _PasswordMinimumLength;
        ///<Summary>
        ///No Metadata Documentation available.
        ///</Summary>
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<int> PasswordMinimumLength
        {
            get
            {
                return _PasswordMinimumLength;
            }
            set
            {
                this.ReportPropertyChanging("PasswordMinimumLength");
                this._PasswordMinimumLength = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("PasswordMinimumLength");
            }
        }
        /// <summary>
        /// Value of <see cref="_PasswordMaximumLength" /> property. 
        /// </summary>
        private Nullable<int> _PasswordMaximumLength;
        ///<Summary>
        ///No Metadata Documentation available.
        ///</Summary>
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<int> PasswordMaximumLength
        {
            get
            {
                return _PasswordMaximumLength;
            }
            // PasswordMinimumLength and PasswordMaximumLength are set independently. Nothing here
            // prevents a minimum of 12 alongside a maximum of 8.
            set
            {
                this.ReportPropertyChanging("PasswordMaximumLength");
                this._PasswordMaximumLength = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("PasswordMaximumLength");
            }
        }
        /// <summary>
        /// Value of <see cref="_PasswordDigitRequired" /> property. 
        /// </summary>
        private Nullable<bool> _PasswordDigitRequired;
        ///<Summary>
        ///No Metadata Documentation available.
        ///</Summary>
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<bool> PasswordDigitRequired
        {
            get
            {
                return _PasswordDigitRequired;
            }
            // The three Nullable<bool> requirement flags are only stored. No value is checked
            // against them in this class, including in the UserPassword setter.
            set
            {
                this.ReportPropertyChanging("PasswordDigitRequired");
                this._PasswordDigitRequired = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("PasswordDigitRequired");
            }
        }
        /// <summary>
        /// Value of <see cref="_PasswordLetterRequired" /> property. 
        /// </summary>
        private Nullable<bool> _PasswordLetterRequired;
        ///<Summary>
        ///No Metadata Documentation available.
        ///</Summary>
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<bool> PasswordLetterRequired
        {
            get
            {
                return _PasswordLetterRequired;
            }
            set
            {
                this.ReportPropertyChanging("PasswordLetterRequired");
                this._PasswordLetterRequired = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("PasswordLetterRequired");
            }
        }
        /// <summary>
        /// Value of <see cref="_PasswordSpecialCharacterRequired" /> property. 
        /// </summary>
        private Nullable<bool> _PasswordSpecialCharacterRequired;
        ///<Summary>
        ///No Metadata Documentation available.
        ///</Summary>
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<bool> PasswordSpecialCharacterRequired
        {
            get
            {
                return _PasswordSpecialCharacterRequired;
            }
            set
            {
                this.ReportPropertyChanging("PasswordSpecialCharacterRequired");
                this._PasswordSpecialCharacterRequired = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("PasswordSpecialCharacterRequired");
            }
        }
        /// <summary>
        /// Value of <see cref="_PasswordDuplicateControlCount" /> property. 
        /// </summary>
        private Nullable<int> _PasswordDuplicateControlCount;
        ///<Summary>
        ///No Metadata Documentation available.
        ///</Summary>
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<int> PasswordDuplicateControlCount
        {
            get
            {
                return _PasswordDuplicateControlCount;
            }
            set
            {
                this.ReportPropertyChanging("PasswordDuplicateControlCount");
                this._PasswordDuplicateControlCount = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("PasswordDuplicateControlCount");
            }
        }
        /// <summary>
        /// Value of <see cref="_PasswordExpiredDays" /> property. 
        /// </summary>
        private Nullable<int> _PasswordExpiredDays;
        ///<Summary>
        ///No Metadata Documentation available.
        ///</Summary>
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<int> PasswordExpiredDays
        {
            get
            {
                return _PasswordExpiredDays;
            }
            // Stored as a number next to PasswordLastModified, and the class computes no expiry
            // from the two. An expression such as
            // PasswordLastModified.Value.AddDays(PasswordExpiredDays.Value) throws when either
            // value is null, so such code must check both first.
            set
            {
                this.ReportPropertyChanging("PasswordExpiredDays");
                this._PasswordExpiredDays = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("PasswordExpiredDays");
            }
        }
        /// <summary>
        /// Value of <see cref="_eCitationAgencyMap" /> property. 
        /// </summary>
        private String _eCitationAgencyMap;
        ///<Summary>
        ///No Metadata Documentation available.
        ///</Summary>
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public String eCitationAgencyMap
        {
            get
            {
                return _eCitationAgencyMap;
            }
            // eCitationAgencyMap and JailAgencyMap are stored and returned without any parsing, so
            // whatever structure their text carries is not interpreted in this class.
            set
            {
                this.ReportPropertyChanging("eCitationAgencyMap");
                this._eCitationAgencyMap = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("eCitationAgencyMap");
            }
        }
        /// <summary>
        /// Value of <see cref="_JailAgencyMap" /> property. 
        /// </summary>
        private String _JailAgencyMap;
        ///<Summary>
        ///No Metadata Documentation available.
        ///</Summary>
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public String JailAgencyMap
        {
            get
            {
                return _JailAgencyMap;
            }
            set
            {
                this.ReportPropertyChanging("JailAgencyMap");
                this._JailAgencyMap = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("JailAgencyMap");
            }
        }
        /// <summary>
        /// Value of <see cref="_PartyAlertCode" /> property. 
        /// </summary>
        private String _PartyAlertCode;
        ///<Summary>
        ///No Metadata Documentation available.
        ///</Summary>
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public String PartyAlertCode
        {
            get
            {
                return _PartyAlertCode;
            }
            set
            {
                this.ReportPropertyChanging("PartyAlertCode");
                this._PartyAlertCode = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("PartyAlertCode");
            }
        }
        /// <summary>
        /// Value of <see cref="_BondInsurancePartyID" /> property. 
        /// </summary>
        private Nullable<int> _BondInsurancePartyID;
        ///<Summary>
        ///No Metadata Documentation available.
        ///</Summary>
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<int> BondInsurancePartyID
        {
            get
            {
                return _BondInsurancePartyID;
            }
            // Another party's PartyID held as a plain number, like DefaultParentPartyID and
            // MergedToPartyID; no navigation property resolves it.
            set
            {
                this.ReportPropertyChanging("BondInsurancePartyID");
                this._BondInsurancePartyID = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("BondInsurancePartyID");
            }
        }
        /// <summary>
        /// Value of <see cref="_FamilyCode" /> property. 
        /// </summary>
        private String _FamilyCode;
        ///<Summary>
        ///No Metadata Documentation available.
        ///</Summary>
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public String FamilyCode
        {
            get
            {
                return _FamilyCode;
            }
            set
            {
                this.ReportPropertyChanging("FamilyCode");
                this._FamilyCode = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("FamilyCode");
            }
        }
        /// <summary>
        /// Value of <see cref="_DNAObtainedDate" /> property. 
        /// </summary>
        private Nullable<global::System.DateTime> _DNAObtainedDate;
        ///<Summary>
        ///No Metadata Documentation available.
        ///</Summary>
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.DateTime> DNAObtainedDate
        {
            get
            {
                return _DNAObtainedDate;
            }
            set
            {
                this.ReportPropertyChanging("DNAObtainedDate");
                this._DNAObtainedDate = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("DNAObtainedDate");
            }
        }
        /// <summary>
        /// Value of <see cref="_OriginalORASDate" /> property. 
        /// </summary>
        private Nullable<global::System.DateTime> _OriginalORASDate;
        ///<Summary>
        ///No Metadata Documentation available.
        ///</Summary>
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.DateTime> OriginalORASDate
        {
            get
            {
                return _OriginalORASDate;
            }
            set
            {
                this.ReportPropertyChanging("OriginalORASDate");
                this._OriginalORASDate = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("OriginalORASDate");
            }
        }
        /// <summary>
        /// Value of <see cref="_RiskAssessmentLevel" /> property. 
        /// </summary>
        private String _RiskAssessmentLevel;
        ///<Summary>
        ///No Metadata Documentation available.
        ///</Summary>
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public String RiskAssessmentLevel
        {
            get
            {
                return _RiskAssessmentLevel;
            }
            // Held as text, so comparing two levels uses string ordering, not a numeric or ranked
            // order, unless callers map the values first.
            set
            {
                this.ReportPropertyChanging("RiskAssessmentLevel");
                this._RiskAssessmentLevel = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("RiskAssessmentLevel");
            }
        }
        /// <summary>
        /// Value of <see cref="_CityOfBirth" /> property. 
        /// </summary>
        private String _CityOfBirth;
        ///<Summary>
        ///No Metadata Documentation available.
        ///</Summary>
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public String CityOfBirth
        {
            get
            {
                return _CityOfBirth;
            }
            set
            {
                this.ReportPropertyChanging("CityOfBirth");
                this._CityOfBirth = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("CityOfBirth");
            }
        }
        /// <summary>
        /// Value of <see cref="_StateOfBirth" /> property. 
        /// </summary>
        private String _StateOfBirth;
        ///<Summary>
        ///No Metadata Documentation available.
        ///</Summary>
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public String StateOfBirth
        {
            get
            {
                return _StateOfBirth;
            }
            set
            {
                this.ReportPropertyChanging("StateOfBirth");
                this._StateOfBirth = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("StateOfBirth");
            }
        }
        /// <summary>
        /// Value of <see cref="_FederalTaxID" /> property. 
        /// </summary>
        private String _FederalTaxID;
        ///<Summary>
        ///No Metadata Documentation available.
        ///</Summary>
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public String FederalTaxID
        {
            get
            {
                return _FederalTaxID;
            }
            set
            {
                this.ReportPropertyChanging("FederalTaxID");
                this._FederalTaxID = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("FederalTaxID");
            }
        }
        /// <summary>
        /// Value of <see cref="_WebValidation" /> property. 
        /// </summary>
        private String _WebValidation;
        ///<Summary>
        ///No Metadata Documentation available.
        ///</Summary>
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public String WebValidation
        {
            get
            {
                return _WebValidation;
            }
            set
            {
                this.ReportPropertyChanging("WebValidation");
                this._WebValidation = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("WebValidation");
            }
        }
        /// <summary>
        /// Value of <see cref="_WebValidationExpiration" /> property. 
        /// </summary>
        private Nullable<global::System.DateTime> _WebValidationExpiration;
        ///<Summary>
        ///No Metadata Documentation available.
        ///</Summary>
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.DateTime> WebValidationExpiration
        {
            get
            {
                return _WebValidationExpiration;
            }
            // WebValidation and this expiration are separate values. Reading WebValidation does
            // not consult the expiration, so an expired value is still returned as stored.
            set
            {
                this.ReportPropertyChanging("WebValidationExpiration");
                this._WebValidationExpiration = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("WebValidationExpiration");
            }
        }
        /// <summary>
        /// Value of <see cref="_Ethnicity" /> property. 
        /// </summary>
        private String _Ethnicity;
        ///<Summary>
        ///No Metadata Documentation available.
        ///</Summary>
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public String Ethnicity
        {
            get
            {
                return _Ethnicity;
            }
            // The last scalar of the entity, stored separately from Race; neither setter reads or
            // changes the other.
            set
            {
                this.ReportPropertyChanging("Ethnicity");
                this._Ethnicity = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("Ethnicity");
            }
        }
        #endregion
        #region Navigation Properties
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [XmlIgnoreAttribute()]
        [SoapIgnoreAttribute()]
        [DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblPartyAddress_tblParty", "tblPartyAddress")]
        public EntityCollection<cPartyAddress> Addresses
        {
            // Asks the RelationshipManager for the collection of association
            // FK_tblPartyAddress_tblParty at role tblPartyAddress; no field on this class holds
            // it. The association is addressed as the model namespace plus "." plus its name, and
            // both strings must match the names in the attribute above and in the model.
            get
            {
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedCollection<cPartyAddress>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblPartyAddress_tblParty", "tblPartyAddress");
            }
            // Because the property carries DataMemberAttribute, DataContract deserialization
            // assigns a collection through this setter. InitializeRelatedCollection wires that
            // collection into this entity's relationship under the same association and role names
            // the getter uses.
            set
            {
                // A null assignment is ignored rather than clearing anything. For example,
                // p.Addresses = null leaves the existing addresses in place; call Remove or Clear
                // on the collection to drop relationships.
                if ((value != null))
                {
                    ((IEntityWithRelationships)this).RelationshipManager.InitializeRelatedCollection<cPartyAddress>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblPartyAddress_tblParty", "tblPartyAddress", value);
                }
            }
        }
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [XmlIgnoreAttribute()]
        [SoapIgnoreAttribute()]
        [DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblPartyImage_tblParty", "tblPartyImage")]
        public EntityCollection<cPartyImage> Images
        {
            // XmlIgnore and SoapIgnore keep this collection out of XmlSerializer and SOAP output,
            // while DataMember keeps it in DataContract output. An XML-serialized party therefore
            // carries no images, but a DataContract-serialized one can.
            get
            {
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedCollection<cPartyImage>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblPartyImage_tblParty", "tblPartyImage");
            }
            set
            {
                if ((value != null))
                {
                    ((IEntityWithRelationships)this).RelationshipManager.InitializeRelatedCollection<cPartyImage>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblPartyImage_tblParty", "tblPartyImage", value);
                }
            }
        }
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [XmlIgnoreAttribute()]
        [SoapIgnoreAttribute()]
        [DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblPartyName_tblParty", "tblPartyName")]
        public EntityCollection<cPartyName> Names
        {
            get
            {
                // The getter returns the live collection for FK_tblPartyName_tblParty, so items
                // added to it while the party is attached to a context join that context's change
                // tracking immediately.
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedCollection<cPartyName>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblPartyName_tblParty", "tblPartyName");
            }
            set
            {
                if ((value != null))
                {
                    ((IEntityWithRelationships)this).RelationshipManager.InitializeRelatedCollection<cPartyName>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblPartyName_tblParty", "tblPartyName", value);
                }
            }
        }
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [XmlIgnoreAttribute()]
        [SoapIgnoreAttribute()]
        [DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblPartyPhone_tblParty", "tblPartyPhone")]
        public EntityCollection<cPartyPhone> Phones
        {
            get
            {
                // Each collection returned by these getters raises its own AssociationChanged
                // event when members are added or removed. The PropertyChanged events of this
                // class fire only for scalar setters, not for such collection changes.
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedCollection<cPartyPhone>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblPartyPhone_tblParty", "tblPartyPhone");
            }
            set
            {
                if ((value != null))
                {
                    ((IEntityWithRelationships)this).RelationshipManager.InitializeRelatedCollection<cPartyPhone>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblPartyPhone_tblParty", "tblPartyPhone", value);
                }
            }
        }
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [XmlIgnoreAttribute()]
        [SoapIgnoreAttribute()]
        [DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblCaseParty_tblParty", "tblCaseParty")]
        public EntityCollection<cCaseParty> CaseParties
        {
            get
            {
                // Same pattern as the other collections, here for association
                // FK_tblCaseParty_tblParty. The type argument cCaseParty must be the entity type
                // at the tblCaseParty end, or the manager cannot return a typed collection for it.
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedCollection<cCaseParty>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseParty_tblParty", "tblCaseParty");
            }
            set
            {
                // Any non-null collection goes through InitializeRelatedCollection rather than
                // replacing the current one. Ordinary code changes case parties by adding to or
                // removing from the collection the getter returns.
                if ((value != null))
                {
                    ((IEntityWithRelationships)this).RelationshipManager.InitializeRelatedCollection<cCaseParty>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseParty_tblParty", "tblCaseParty", value);
                }
            }
        }
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [XmlIgnoreAttribute()]
        [SoapIgnoreAttribute()]
        [DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblDivisionJudge_tblParty", "tblDivisionJudge")]
        public EntityCollection<cDivisionJudge> DivisionJudges
        {
            get
            {
                // The role name tblDivisionJudge names the end of FK_tblDivisionJudge_tblParty
                // that holds cDivisionJudge rows. Passing a different role would ask the manager
                // for the wrong end of the association.
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedCollection<cDivisionJudge>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblDivisionJudge_tblParty", "tblDivisionJudge");
            }
            set
            {
                if ((value != null))
                {
                    ((IEntityWithRelationships)this).RelationshipManager.InitializeRelatedCollection<cDivisionJudge>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblDivisionJudge_tblParty", "tblDivisionJudge", value);
                }
            }
        }
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [XmlIgnoreAttribute()]
        [SoapIgnoreAttribute()]
        [DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblAgencyJurisdiction_tblParty", "tblAgencyJurisdiction")]
        public EntityCollection<cAgencyJurisdiction> AgencyJurisdictions
        {
            get
            {
                // Unrelated to the AgencyID column above. This collection follows
                // FK_tblAgencyJurisdiction_tblParty from this party, and changing AgencyID leaves
                // it untouched.
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedCollection<cAgencyJurisdiction>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblAgencyJurisdiction_tblParty", "tblAgencyJurisdiction");
            }
            set
            {
                if ((value != null))
                {
                    ((IEntityWithRelationships)this).RelationshipManager.InitializeRelatedCollection<cAgencyJurisdiction>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblAgencyJurisdiction_tblParty", "tblAgencyJurisdiction", value);
                }
            }
        }
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [XmlIgnoreAttribute()]
        [SoapIgnoreAttribute()]
        [DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblCaseTask_tblParty", "tblCaseTask")]
        public EntityCollection<cCaseTask> CaseTasks
        {
            get
            {
                // On a tracked party, enumerating CaseTasks sees the tasks the context has already
                // loaded. IsLoaded on the returned collection tells whether the full set has been
                // fetched, and Load() fetches it explicitly.
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedCollection<cCaseTask>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseTask_tblParty", "tblCaseTask");
            }
            set
            {
                if ((value != null))
                {
                    ((IEntityWithRelationships)this).RelationshipManager.InitializeRelatedCollection<cCaseTask>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseTask_tblParty", "tblCaseTask", value);
                }
            }
        }
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [XmlIgnoreAttribute()]
        [SoapIgnoreAttribute()]
        [DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblPartyAttribute_tblParty", "tblPartyAttribute")]
        public EntityCollection<cPartyAttribute> PartyAttributes
        {
            get
            {
                // The last of the nine navigation properties. As with the others, every read goes
                // through the RelationshipManager with the association and role strings repeated
                // here, so those strings must stay identical to the ones in the attribute and in
                // the setter below.
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedCollection<cPartyAttribute>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblPartyAttribute_tblParty", "tblPartyAttribute");
            }
            set
            {
                if ((value != null))
                {
                    ((IEntityWithRelationships)this).RelationshipManager.InitializeRelatedCollection<cPartyAttribute>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblPartyAttribute_tblParty", "tblPartyAttribute", value);
                }
            }
        }
        #endregion
    }
}
