/*
 * Defines one change-tracked entity for the Entity Framework object-context model. It is a booking
 * record with an integer key, many nullable scalar columns and four collections of related child
 * entities. Every scalar setter wraps its field write in ReportPropertyChanging and
 * ReportPropertyChanged, so the EntityObject base can capture the original value and mark the
 * property modified. Only the key setter first compares the old and new values. The collections
 * have no backing fields and are fetched from the relationship manager by association name and
 * role. The static factory returns a detached instance with only the key set, and every other
 * member keeps its default until assigned.
 */
namespace Benchmark.Infrastructure.Data.MainModule.Model {
    #region Entities

    /// <summary>
    /// No Metadata Documentation available.
    /// </summary>
    [global::System.Serializable()]
    [global::System.Data.Objects.DataClasses.EdmEntityTypeAttribute(NamespaceName="Benchmark.Infrastructure.Data.MainModule.Model", Name="cJailBooking")]
    [global::System.Runtime.Serialization.DataContractAttribute(IsReference=true)]
    public class cJailBooking : global::System.Data.Objects.DataClasses.EntityObject {
        /// <summary>
        /// Create a new cJailBooking object.
        /// </summary>
        /// <param name="jailBookingID">Initial value of the JailBookingID property.</param>
        public static cJailBooking CreatecJailBooking(int jailBookingID) {
            // The object initializer sends the key through the property setter, not straight into
            // the field. For example, CreatecJailBooking(42) starts with _JailBookingID at 0.
            // Since 42 differs, both notifications fire and the field becomes 42. With an argument
            // of 0 the comparison is false and nothing fires, but the key ends up 0 either way.
            // The new object is not attached to any context yet, so changing its key here meets no
            // change-tracker restriction.
            return new cJailBooking() {
                JailBookingID = jailBookingID
            };
        }
        #region Primitive Properties
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=true, IsNullable=false)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public int JailBookingID {
            // Returns the backing field directly, with no validation on read.
            get {
                return _JailBookingID;
            }
            set {
                // The equality guard exists only on the key. A same-value assignment raises no
                // notification at all, so it never reaches the change tracker's rules for editing
                // key properties on an attached entity. A different value still goes through both
                // report calls.
                if (_JailBookingID != value) {
                    // This runs before the write so the change tracker can still read the old
                    // value and keep it as the original.
                    ReportPropertyChanging("JailBookingID");
                    // For a non-nullable int, SetValidValue returns the value unchanged. No range
                    // is enforced, so 0 and negative numbers are stored as given.
                    _JailBookingID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                    // Runs after the write. The base class records JailBookingID as changed and
                    // raises PropertyChanged for any subscribers.
                    ReportPropertyChanged("JailBookingID");
                }
            }
        }
        /// <summary>
        /// Starts at 0 in a new instance. That is why the factory's comparison against 0 decides
        /// whether notifications fire.
        /// </summary>
        private int _JailBookingID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string BookingNumber {
            get {
                return _BookingNumber;
            }
            // Unlike the key setter, this has no equality check. Every assignment raises both
            // notifications, even when the new string equals the stored one.
            set {
                ReportPropertyChanging("BookingNumber");
                // The second argument, true, declares the value nullable, so a null string is
                // stored as null instead of being rejected. With false, SetValidValue would throw
                // on null. The flag and IsNullable in the attribute above describe the same column
                // and agree here.
                _BookingNumber = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("BookingNumber");
            }
        }
        /// <summary>
        /// Null until something assigns it; no default text is supplied.
        /// </summary>
        private string _BookingNumber;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string NameRefNumber {
            get {
                return _NameRefNumber;
            }
            set {
                // The literal passed to both report calls is the name under which the change is
                // recorded. Renaming the property means updating the declaration and both literals
                // together.
                ReportPropertyChanging("NameRefNumber");
                _NameRefNumber = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("NameRefNumber");
            }
        }
        /// <summary>
        /// Holds whatever string was last assigned, null included; no trimming or casing is applied
        /// on the way in.
        /// </summary>
        private string _NameRefNumber;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> DateTimeIn {
            get {
                return _DateTimeIn;
            }
            set {
                // For Nullable<DateTime>, SetValidValue takes no nullable flag, because the type
                // itself allows null. Null passes through unchanged.
                ReportPropertyChanging("DateTimeIn");
                _DateTimeIn = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("DateTimeIn");
            }
        }
        /// <summary>
        /// Null until assigned. The Kind of a stored DateTime is whatever the caller supplied,
        /// since nothing here converts time zones.
        /// </summary>
        private global::System.Nullable<global::System.DateTime> _DateTimeIn;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string Obts {
            get {
                return _Obts;
            }
            set {
                // Same nullable-string path as the other text columns: null and empty strings are
                // both accepted and stored as given.
                ReportPropertyChanging("Obts");
                _Obts = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("Obts");
            }
        }
        private string _Obts;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<bool> Juvenile {
            // Three possible states: true, false and null.
            get {
                return _Juvenile;
            }
            set {
                // Readers should test HasValue, use GetValueOrDefault, or compare with true.
                // Casting a null Nullable<bool> to bool throws InvalidOperationException.
                ReportPropertyChanging("Juvenile");
                _Juvenile = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("Juvenile");
            }
        }
        private global::System.Nullable<bool> _Juvenile;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<bool> Sealed {
            // The property name Sealed compiles because C# keywords are case-sensitive and only
            // lowercase sealed is reserved.
            get {
                return _Sealed;
            }
            set {
                // Like Juvenile, this stores null as a distinct third state, and each assignment
                // is reported even if the value is unchanged.
                ReportPropertyChanging("Sealed");
                _Sealed = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("Sealed");
            }
        }
        private global::System.Nullable<bool> _Sealed;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string LastName {
            get {
                return _LastName;
            }
            set {
                // No length limit, trimming or casing is applied in memory. Any limit the database
                // places on the column is not checked by this setter.
                ReportPropertyChanging("LastName");
                _LastName = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("LastName");
            }
        }
        private string _LastName;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string FirstName {
            get {
                return _FirstName;
            }
            set {
                // Stored independently of the other name parts; setting it does not touch
                // LastName, MiddleName or AliasName.
                ReportPropertyChanging("FirstName");
                _FirstName = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("FirstName");
            }
        }
        private string _FirstName;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string MiddleName {
            get {
                return _MiddleName;
            }
            set {
                // Null and an empty string are kept as two different values here; nothing converts
                // one into the other.
                ReportPropertyChanging("MiddleName");
                _MiddleName = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("MiddleName");
            }
        }
        private string _MiddleName;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string AliasName {
            get {
                return _AliasName;
            }
            set {
                // A single string field, so it can hold only one value at a time, and each
                // assignment replaces the previous one.
                ReportPropertyChanging("AliasName");
                _AliasName = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("AliasName");
            }
        }
        private string _AliasName;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> DateOfBirth {
            get {
                return _DateOfBirth;
            }
            set {
                // No range check: a future date or DateTime.MinValue is accepted in memory, and
                // only the store can refuse it on save.
                ReportPropertyChanging("DateOfBirth");
                _DateOfBirth = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("DateOfBirth");
            }
        }
        private global::System.Nullable<global::System.DateTime> _DateOfBirth;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string Race {
            get {
                return _Race;
            }
            set {
                // Accepts any text; no fixed set of values is enforced by this class.
                ReportPropertyChanging("Race");
                _Race = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("Race");
            }
        }
        private string _Race;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string Gender {
            get {
                return _Gender;
            }
            set {
                // Like Race, a free string with no enumeration behind it, so comparisons elsewhere
                // depend on exact spelling and case.
                ReportPropertyChanging("Gender");
                _Gender = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("Gender");
            }
        }
        private string _Gender;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string SSN {
            get {
                return _SSN;
            }
            set {
                // Kept as the plain string given, with no format check applied. The DataMember
                // attribute includes it in data-contract serialization like every other scalar
                // here.
                ReportPropertyChanging("SSN");
                _SSN = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("SSN");
            }
        }
        private string _SSN;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string Height {
            get {
                return _Height;
            }
            set {
                // Held as text, so it is never parsed or compared numerically here, and any
                // conversion is up to the reader.
                ReportPropertyChanging("Height");
                _Height = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("Height");
            }
        }
        private string _Height;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string Weight {
            get {
                return _Weight;
            }
            set {
                // Also text rather than a number. A value such as "180" and one with a unit suffix
                // are both accepted unchanged.
                ReportPropertyChanging("Weight");
                _Weight = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("Weight");
            }
        }
        private string _Weight;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string EyeColor {
            get {
                return _EyeColor;
            }
            set {
                // Free text with no validation; the two reporting literals must keep matching the
                // property name.
                ReportPropertyChanging("EyeColor");
                _EyeColor = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("EyeColor");
            }
        }
        private string _EyeColor;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string HairColor {
            get {
                return _HairColor;
            }
            set {
                // Same nullable-string handling as EyeColor, with each assignment reported even if
                // the value repeats.
                ReportPropertyChanging("HairColor");
                _HairColor = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("HairColor");
            }
        }
        private string _HairColor;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string IdentifyingCharacteristics {
            get {
                return _IdentifyingCharacteristics;
            }
            set {
                // A single free-form string with no length checked in memory, so longer values
                // reach the store untouched.
                ReportPropertyChanging("IdentifyingCharacteristics");
                _IdentifyingCharacteristics = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("IdentifyingCharacteristics");
            }
        }
        private string _IdentifyingCharacteristics;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string Address1 {
            get {
                return _Address1;
            }
            set {
                // The first of two separate street-line fields; nothing joins or splits them.
                ReportPropertyChanging("Address1");
                _Address1 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("Address1");
            }
        }
        private string _Address1;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string Address2 {
            get {
                return _Address2;
            }
            set {
                // Independent of Address1; the class does not require either line to be filled
                // before the other.
                ReportPropertyChanging("Address2");
                _Address2 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("Address2");
            }
        }
        private string _Address2;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string City {
            get {
                return _City;
            }
            set {
                ReportPropertyChanging("City");
                // Stored as given. City, State, ZipCode and Country are not cross-checked against
                // each other.
                _City = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("City");
            }
        }
        private string _City;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string State {
            get {
                return _State;
            }
            set {
                ReportPropertyChanging("State");
                // A plain string property. Its name does not collide with EntityState on the base
                // class, so both coexist.
                _State = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("State");
            }
        }
        private string _State;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string ZipCode {
            get {
                return _ZipCode;
            }
            set {
                ReportPropertyChanging("ZipCode");
                // Kept as text, so leading zeros survive. For example, "02134" stays "02134",
                // where an int would have become 2134.
                _ZipCode = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("ZipCode");
            }
        }
        private string _ZipCode;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string Country {
            get {
                return _Country;
            }
            set {
                ReportPropertyChanging("Country");
                // Null by default, with no fallback country filled in.
                _Country = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("Country");
            }
        }
        private string _Country;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string Comments {
            get {
                return _Comments;
            }
            set {
                ReportPropertyChanging("Comments");
                // Free-form text, null allowed; each write is tracked like any other scalar.
                _Comments = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("Comments");
            }
        }
        private string _Comments;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<int> CaseID {
            get {
                return _CaseID;
            }
            set {
                ReportPropertyChanging("CaseID");
                // A plain nullable int with no navigation property in this class. Assigning it
                // links or loads no related entity, and any relationship exists only in the
                // database.
                _CaseID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CaseID");
            }
        }
        private global::System.Nullable<int> _CaseID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<int> PartyID {
            get {
                return _PartyID;
            }
            set {
                ReportPropertyChanging("PartyID");
                // Like CaseID, a bare scalar: changing it does not touch JailBookingParties or any
                // other collection on this object.
                _PartyID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("PartyID");
            }
        }
        private global::System.Nullable<int> _PartyID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string JailReferenceNumber {
            get {
                return _JailReferenceNumber;
            }
            set {
                ReportPropertyChanging("JailReferenceNumber");
                // A string, not a number, so the exact characters assigned are what get stored and
                // compared.
                _JailReferenceNumber = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("JailReferenceNumber");
            }
        }
        private string _JailReferenceNumber;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string JailPartyReferenceNumber {
            get {
                return _JailPartyReferenceNumber;
            }
            set {
                ReportPropertyChanging("JailPartyReferenceNumber");
                // Separate from JailReferenceNumber; the class keeps no link between the two
                // values.
                _JailPartyReferenceNumber = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("JailPartyReferenceNumber");
            }
        }
        private string _JailPartyReferenceNumber;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string HomePhone {
            get {
                return _HomePhone;
            }
            set {
                ReportPropertyChanging("HomePhone");
                // One of three separate phone strings. None is formatted or validated here.
                _HomePhone = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("HomePhone");
            }
        }
        private string _HomePhone;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string CellPhone {
            get {
                return _CellPhone;
            }
            set {
                ReportPropertyChanging("CellPhone");
                // Independent of HomePhone and WorkPhone, and also of the generic Phone property
                // further down.
                _CellPhone = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("CellPhone");
            }
        }
        private string _CellPhone;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string WorkPhone {
            get {
                return _WorkPhone;
            }
            set {
                ReportPropertyChanging("WorkPhone");
                // Same handling as the other phone fields: any text or null is accepted.
                _WorkPhone = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("WorkPhone");
            }
        }
        private string _WorkPhone;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string DriversLicenseNumber {
            get {
                return _DriversLicenseNumber;
            }
            set {
                ReportPropertyChanging("DriversLicenseNumber");
                // Free text, with no check of format against DriversLicenseState.
                _DriversLicenseNumber = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("DriversLicenseNumber");
            }
        }
        private string _DriversLicenseNumber;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string DriversLicenseState {
            get {
                return _DriversLicenseState;
            }
            set {
                ReportPropertyChanging("DriversLicenseState");
                // Not tied to State, the address field; each is set and tracked on its own.
                _DriversLicenseState = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("DriversLicenseState");
            }
        }
        private string _DriversLicenseState;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string DriversLicenseClass {
            get {
                return _DriversLicenseClass;
            }
            set {
                ReportPropertyChanging("DriversLicenseClass");
                // A free string; the class enforces no list of classes.
                _DriversLicenseClass = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("DriversLicenseClass");
            }
        }
        private string _DriversLicenseClass;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string DriversLicenseExpYear {
            get {
                return _DriversLicenseExpYear;
            }
            set {
                ReportPropertyChanging("DriversLicenseExpYear");
                // Held as a string, so a year is not parsed or range-checked. "2030" and "30" are
                // both accepted as they stand.
                _DriversLicenseExpYear = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("DriversLicenseExpYear");
            }
        }
        private string _DriversLicenseExpYear;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> DateConfined {
            get {
                return _DateConfined;
            }
            set {
                ReportPropertyChanging("DateConfined");
                // Another independent nullable date. No ordering against DateTimeIn or ReleaseDate
                // is enforced.
                _DateConfined = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("DateConfined");
            }
        }
        private global::System.Nullable<global::System.DateTime> _DateConfined;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string RawImportData {
            get {
                return _RawImportData;
            }
            set {
                ReportPropertyChanging("RawImportData");
                // Can hold a large string. It is tracked like any other scalar, so every
                // assignment marks it modified and it is included in the update the context sends.
                _RawImportData = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("RawImportData");
            }
        }
        private string _RawImportData;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string UpdateType {
            get {
                return _UpdateType;
            }
            set {
                ReportPropertyChanging("UpdateType");
                // Plain text; the class attaches no behaviour to particular values.
                _UpdateType = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("UpdateType");
            }
        }
        private string _UpdateType;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<int> ReadyToProcess {
            get {
                return _ReadyToProcess;
            }
            set {
                ReportPropertyChanging("ReadyToProcess");
                // An int rather than a bool, so any integer, including negatives, is accepted. The
                // class gives no meaning to particular values.
                _ReadyToProcess = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ReadyToProcess");
            }
        }
        private global::System.Nullable<int> _ReadyToProcess;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string UnableToProcessReason {
            get {
                return _UnableToProcessReason;
            }
            set {
                ReportPropertyChanging("UnableToProcessReason");
                // A free string, not linked to ReadyToProcess by any code here.
                _UnableToProcessReason = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("UnableToProcessReason");
            }
        }
        private string _UnableToProcessReason;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string Custody {
            get {
                return _Custody;
            }
            set {
                ReportPropertyChanging("Custody");
                // Free text with null allowed.
                _Custody = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("Custody");
            }
        }
        private string _Custody;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string prefixName {
            get {
                return _prefixName;
            }
            set {
                ReportPropertyChanging("prefixName");
                // The lowercase first letter is part of the name. Both literals use the same
                // casing, and they must keep doing so because property names are case-sensitive.
                _prefixName = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("prefixName");
            }
        }
        private string _prefixName;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string SuffixName {
            get {
                return _SuffixName;
            }
            set {
                ReportPropertyChanging("SuffixName");
                // Stored independently of prefixName and the other name parts.
                _SuffixName = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("SuffixName");
            }
        }
        private string _SuffixName;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string AddressType {
            get {
                return _AddressType;
            }
            set {
                ReportPropertyChanging("AddressType");
                // A free string that describes nothing by itself in this class; no list of address
                // kinds is enforced.
                _AddressType = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("AddressType");
            }
        }
        private string _AddressType;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string PhoneType {
            get {
                return _PhoneType;
            }
            set {
                ReportPropertyChanging("PhoneType");
                // Like AddressType, a plain string with no enumeration behind it.
                _PhoneType = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("PhoneType");
            }
        }
        private string _PhoneType;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string Phone {
            get {
                return _Phone;
            }
            set {
                ReportPropertyChanging("Phone");
                // A separate value from HomePhone, CellPhone and WorkPhone. Setting one never
                // copies into another.
                _Phone = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("Phone");
            }
        }
        private string _Phone;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string Email {
            get {
                return _Email;
            }
            set {
                ReportPropertyChanging("Email");
                // No format validation: any text, including an empty string, is stored.
                _Email = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("Email");
            }
        }
        private string _Email;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string RefNumber {
            get {
                return _RefNumber;
            }
            set {
                ReportPropertyChanging("RefNumber");
                // A string distinct from the other reference-number properties; none of them are
                // kept in sync.
                _RefNumber = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("RefNumber");
            }
        }
        private string _RefNumber;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string Agency {
            get {
                return _Agency;
            }
            set {
                ReportPropertyChanging("Agency");
                // Free text with null allowed.
                _Agency = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("Agency");
            }
        }
        private string _Agency;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string JurisdictionNumber {
            get {
                return _JurisdictionNumber;
            }
            set {
                ReportPropertyChanging("JurisdictionNumber");
                // Held as a string, so non-numeric characters and leading zeros are preserved.
                _JurisdictionNumber = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("JurisdictionNumber");
            }
        }
        private string _JurisdictionNumber;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string CaseNumber {
            get {
                return _CaseNumber;
            }
            set {
                ReportPropertyChanging("CaseNumber");
                // Independent of CaseID. Setting the text does not update the integer, and the
                // reverse is also true.
                _CaseNumber = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("CaseNumber");
            }
        }
        private string _CaseNumber;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<bool> CreatePendingCase {
            get {
                return _CreatePendingCase;
            }
            set {
                ReportPropertyChanging("CreatePendingCase");
                // A three-state flag. Null is neither true nor false, so a check such as == true
                // treats null like false.
                _CreatePendingCase = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CreatePendingCase");
            }
        }
        private global::System.Nullable<bool> _CreatePendingCase;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string ImportErrors {
            get {
                return _ImportErrors;
            }
            set {
                ReportPropertyChanging("ImportErrors");
                // A free string that can accumulate any text the caller assigns; the setter
                // replaces rather than appends.
                _ImportErrors = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("ImportErrors");
            }
        }
        private string _ImportErrors;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> ReleaseDate {
            get {
                return _ReleaseDate;
            }
            set {
                ReportPropertyChanging("ReleaseDate");
                // No relation to DateTimeIn or DateConfined is enforced, so an earlier release
                // date is accepted.
                _ReleaseDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ReleaseDate");
            }
        }
        private global::System.Nullable<global::System.DateTime> _ReleaseDate;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string ReleasedBy {
            get {
                return _ReleasedBy;
            }
            set {
                ReportPropertyChanging("ReleasedBy");
                // Plain text, not a user id, unlike CreateByUserID and ModifyByUserID below.
                _ReleasedBy = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("ReleasedBy");
            }
        }
        private string _ReleasedBy;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string InmateStatus {
            get {
                return _InmateStatus;
            }
            set {
                ReportPropertyChanging("InmateStatus");
                // A free string; no set of statuses is enforced here.
                _InmateStatus = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("InmateStatus");
            }
        }
        private string _InmateStatus;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string ReleaseReason {
            get {
                return _ReleaseReason;
            }
            set {
                ReportPropertyChanging("ReleaseReason");
                // Free text with null allowed, tracked like the other release fields.
                _ReleaseReason = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("ReleaseReason");
            }
        }
        private string _ReleaseReason;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string ReleasedToWhom {
            get {
                return _ReleasedToWhom;
            }
            set {
                ReportPropertyChanging("ReleasedToWhom");
                // A plain string, independent of ReleasedBy.
                _ReleasedToWhom = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("ReleasedToWhom");
            }
        }
        private string _ReleasedToWhom;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<int> CreateByUserID {
            get {
                return _CreateByUserID;
            }
            set {
                ReportPropertyChanging("CreateByUserID");
                // A nullable int stored as given. The class fills in no current-user value on its
                // own.
                _CreateByUserID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CreateByUserID");
            }
        }
        private global::System.Nullable<int> _CreateByUserID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> CreateDate {
            get {
                return _CreateDate;
            }
            set {
                ReportPropertyChanging("CreateDate");
                // Not set automatically: creating the object through the factory leaves this null
                // until assigned.
                _CreateDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CreateDate");
            }
        }
        private global::System.Nullable<global::System.DateTime> _CreateDate;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<int> ModifyByUserID {
            get {
                return _ModifyByUserID;
            }
            set {
                ReportPropertyChanging("ModifyByUserID");
                // Nothing in this class updates it when other properties change; callers have to
                // set it.
                _ModifyByUserID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ModifyByUserID");
            }
        }
        private global::System.Nullable<int> _ModifyByUserID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> ModifyDate {
            get {
                return _ModifyDate;
            }
            set {
                ReportPropertyChanging("ModifyDate");
                // Likewise, assigning any other property leaves this date unchanged.
                _ModifyDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ModifyDate");
            }
        }
        private global::System.Nullable<global::System.DateTime> _ModifyDate;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> AcceptedDate {
            get {
                return _AcceptedDate;
            }
            set {
                ReportPropertyChanging("AcceptedDate");
                // Independent of RejectedDate. The class enforces no relation between the two, so
                // both, either or neither may be set.
                _AcceptedDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("AcceptedDate");
            }
        }
        private global::System.Nullable<global::System.DateTime> _AcceptedDate;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> RejectedDate {
            get {
                return _RejectedDate;
            }
            set {
                ReportPropertyChanging("RejectedDate");
                // A nullable date set only by explicit assignment.
                _RejectedDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("RejectedDate");
            }
        }
        private global::System.Nullable<global::System.DateTime> _RejectedDate;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string RejectedReason {
            get {
                return _RejectedReason;
            }
            set {
                ReportPropertyChanging("RejectedReason");
                // Free text with null allowed. This is the last scalar, and it follows the same
                // report, write, report order as the rest.
                _RejectedReason = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("RejectedReason");
            }
        }
        private string _RejectedReason;

        #endregion
        #region Navigation Properties
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Xml.Serialization.XmlIgnoreAttribute()]
        [global::System.Xml.Serialization.SoapIgnoreAttribute()]
        [global::System.Data.Objects.DataClasses.EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblJailBookingCharge_tblJailBooking", "tblJailBookingCharge")]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Data.Objects.DataClasses.EntityCollection<cJailBookingCharge> JailBookingCharges {
            // Each read asks the relationship manager for the collection for this association and
            // the child-end role, instead of reading a field. The first string is the
            // namespace-qualified association name matching the attribute above, and the second is
            // the role name. Whether a read also loads rows depends on the context's lazy-loading
            // setting. The DataMember attribute serializes the collection by data contract, while
            // XmlIgnore and SoapIgnore keep it out of XML and SOAP serialization.
            get {
                return ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedCollection<cJailBookingCharge>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblJailBookingCharge_tblJailBooking", "tblJailBookingCharge");
            }
            set {
                // A null assignment is ignored and leaves the current collection in place, so
                // emptying it has to go through the collection's own methods. A non-null
                // collection is passed to InitializeRelatedCollection to become the one this end
                // of the association uses.
                if ((value != null)) {
                    ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.InitializeRelatedCollection<cJailBookingCharge>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblJailBookingCharge_tblJailBooking", "tblJailBookingCharge", value);
                }
            }
        }
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Xml.Serialization.XmlIgnoreAttribute()]
        [global::System.Xml.Serialization.SoapIgnoreAttribute()]
        [global::System.Data.Objects.DataClasses.EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblJailBookingDocument_tblJailBooking", "tblJailBookingDocument")]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Data.Objects.DataClasses.EntityCollection<cJailBookingDocument> JailBookingDocuments {
            // Uses a different association and role than JailBookingCharges; the four collections
            // are independent, and adding to one does not affect the others.
            get {
                return ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedCollection<cJailBookingDocument>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblJailBookingDocument_tblJailBooking", "tblJailBookingDocument");
            }
            set {
                // Same null guard as the charges setter: only a non-null collection reaches the
                // relationship manager.
                if ((value != null)) {
                    ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.InitializeRelatedCollection<cJailBookingDocument>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblJailBookingDocument_tblJailBooking", "tblJailBookingDocument", value);
                }
            }
        }
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Xml.Serialization.XmlIgnoreAttribute()]
        [global::System.Xml.Serialization.SoapIgnoreAttribute()]
        [global::System.Data.Objects.DataClasses.EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblJailBookingParty_tblJailBooking", "tblJailBookingParty")]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Data.Objects.DataClasses.EntityCollection<cJailBookingParty> JailBookingParties {
            // The association name string must match the one in the attribute, or the manager
            // cannot find this relationship.
            get {
                return ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedCollection<cJailBookingParty>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblJailBookingParty_tblJailBooking", "tblJailBookingParty");
            }
            set {
                // As with the other collections, assigning null changes nothing.
                if ((value != null)) {
                    ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.InitializeRelatedCollection<cJailBookingParty>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblJailBookingParty_tblJailBooking", "tblJailBookingParty", value);
                }
            }
        }
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Xml.Serialization.XmlIgnoreAttribute()]
        [global::System.Xml.Serialization.SoapIgnoreAttribute()]
        [global::System.Data.Objects.DataClasses.EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblJailBookingPartyImage_tblJailBooking", "tblJailBookingPartyImage")]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Data.Objects.DataClasses.EntityCollection<cJailBookingPartyImage> JailBookingPartyImages {
            // The last of the four collections, resolved the same way by association name and the
            // role name of the image end.
            get {
                return ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedCollection<cJailBookingPartyImage>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblJailBookingPartyImage_tblJailBooking", "tblJailBookingPartyImage");
            }
            set {
                // Ignores null and otherwise passes the given collection to the relationship
                // manager, just like the other three setters.
                if ((value != null)) {
                    ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.InitializeRelatedCollection<cJailBookingPartyImage>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblJailBookingPartyImage_tblJailBooking", "tblJailBookingPartyImage", value);
                }
            }
        }

        #endregion
    }
    
    #endregion
    
}
