/*
 * Holds one jail booking record as a serializable entity: scalar fields for the person, address,
 * phones, licence, case, import, release and review status, plus four child collections for
 * charges, documents, parties and party images. Each non-key scalar setter follows one path: it
 * does nothing if the value is unchanged, otherwise it passes the old and new value to
 * PublishChanged, hands the old value to the change tracker, stores the new value, then raises
 * PropertyChanged and marks the object Modified. The collection handlers keep each child's
 * JailBooking back-reference pointing at this booking and, while tracking is on, record additions
 * and removals. Deserialization suppresses those handlers and turns tracking on when it finishes,
 * and moving to the Deleted state empties all four collections.
 */
using System;
using FENRIZA.Domain.Core.Entities;

namespace Benchmark.Domain.MainModule.Entities
{
    /// <summary>
    /// No Metadata Documentation available.
    /// </summary>
    [global::System.Runtime.Serialization.DataContractAttribute(IsReference = true)]
    [global::System.Runtime.Serialization.KnownTypeAttribute(typeof(cJailBookingCharge))]
    [global::System.Runtime.Serialization.KnownTypeAttribute(typeof(cJailBookingDocument))]
    [global::System.Runtime.Serialization.KnownTypeAttribute(typeof(cJailBookingParty))]
    [global::System.Runtime.Serialization.KnownTypeAttribute(typeof(cJailBookingPartyImage))]
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("STE-EF", ".NET 4.0")]
    [global::System.Diagnostics.CodeAnalysis.ExcludeFromCodeCoverage]
    public class cJailBooking: Publisher, FENRIZA.Domain.Core.Entities.IObjectWithChangeTracker, global::System.ComponentModel.INotifyPropertyChanged, IPublisher
    {
        /// <summary>
        /// Reference class to the general class
        /// </summary>
        public g GlobalClass
        {
            // Plain get and set with no PublishChanged, change tracking or PropertyChanged, unlike
            // the data properties below. It carries no DataMember attribute, so the data contract
            // serializer leaves it out and a deserialized booking has it null until it is assigned
            // again.
            get { return _globalClass; }
            set { _globalClass = value; }
        }
        private g _globalClass;
    
        /// <summary>
        /// Gets the name of the table attached to this entity
        /// </summary>
        public string TableName
        {
            get
            {
                // A fixed table name that every instance returns, independent of any field. It is
                // not a DataMember, so it is never serialized and cannot be changed per object.
                return @"tblJailBooking";
            }
        }
    
        /// <summary>
        /// Gets the id of the List Item
        /// </summary>
        public int ID
        {
            get
            {
                // Starts at 0 so that a failed parse yields 0 rather than an undefined value.
                int a = 0;
                // The key is turned into text and parsed back. For a key of 42 the text is "42"
                // and the result is 42, so in practice ID equals JailBookingID. If parsing ever
                // failed, TryParse would leave a at 0 and ID would read 0.
                int.TryParse(JailBookingID.ToString(), out a);
                return a;
            }
        }
    
        #region Primitive Properties
    
        /// <summary>
        /// The primary key. It has its own setter rules: it may only change while tracking is off
        /// or the object is in the Added state, and unlike the other properties it never records an
        /// original value with the tracker.
        /// </summary>
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public int JailBookingID
        {
            get
            {
                return _jailBookingID;
            }
            set
            {
                // An int compare, so assigning the current key again returns at once and raises no
                // event and no exception, even when tracking is on.
                if (_jailBookingID != value)
                {
                    // PublishChanged runs before the key check below, so it has already been
                    // called with the old and new key by the time an assignment is refused by the
                    // exception.
                    PublishChanged("JailBookingID", _jailBookingID, value);
    
                    // Reading ChangeTracker creates a tracker if none exists yet. With tracking
                    // off, any state allows the change. With tracking on, only Added does, so a
                    // tracked object loaded as Unchanged or Modified cannot get a new key.
                    if (ChangeTracker.ChangeTrackingEnabled && ChangeTracker.State != FENRIZA.Domain.Core.Entities.ObjectState.Added)
                    {
                        // The exception leaves _jailBookingID unchanged and raises no
                        // PropertyChanged, because it is thrown before the assignment.
                        throw new global::System.InvalidOperationException("The property 'JailBookingID' is part of the object's key and cannot be changed. Changes to key properties can only be made when the object is not being tracked or is in the Added state.");
                    }
                    // No RecordOriginalValue call here, so the tracker keeps no earlier key to
                    // compare against.
                    _jailBookingID = value;
                    // Marks the object Modified unless it is Added or Deleted. A key change
                    // allowed with tracking off on an Unchanged object therefore still moves it to
                    // Modified.
                    OnPropertyChanged("JailBookingID");
                }
            }
        }
        private int _jailBookingID;
    
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string BookingNumber
        {
            get
            {
                return _bookingNumber;
            }
            set
            {
                // String != compares contents, not references, so assigning an equal string such
                // as a second "B123" does nothing. null and string.Empty count as different, so
                // going from null to "" runs the whole setter path.
                if (_bookingNumber != value)
                {
                    // Receives the property name as a string. The same literal is used for
                    // RecordOriginalValue and OnPropertyChanged, and all three must match the
                    // property name exactly, or listeners and the tracker will key the change
                    // under a name that does not exist.
                    PublishChanged("BookingNumber", _bookingNumber, value);
                    // Must run before the field is overwritten, because it is passed
                    // _bookingNumber while that field still holds the old value. Swapping it with
                    // the next line would record the new value as the original.
                    ChangeTracker.RecordOriginalValue("BookingNumber", _bookingNumber);
                    _bookingNumber = value;
                    // Raised only after the field holds the new value, so a PropertyChanged
                    // handler that reads BookingNumber sees the updated text.
                    OnPropertyChanged("BookingNumber");
                }
            }
        }
        private string _bookingNumber;
    
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string NameRefNumber
        {
            get
            {
                return _nameRefNumber;
            }
            set
            {
                if (_nameRefNumber != value)
                {
                    PublishChanged("NameRefNumber", _nameRefNumber, value);
                    ChangeTracker.RecordOriginalValue("NameRefNumber", _nameRefNumber);
                    _nameRefNumber = value;
                    OnPropertyChanged("NameRefNumber");
                }
            }
        }
        private string _nameRefNumber;
    
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.DateTime> DateTimeIn
        {
            get
            {
                return _dateTimeIn;
            }
            set
            {
                // Lifted comparison on a nullable DateTime: null against a value counts as a
                // change, two nulls do not, and two equal dates do not. A date that differs only
                // in ticks counts as a change.
                if (_dateTimeIn != value)
                {
                    PublishChanged("DateTimeIn", _dateTimeIn, value);
                    ChangeTracker.RecordOriginalValue("DateTimeIn", _dateTimeIn);
                    _dateTimeIn = value;
                    OnPropertyChanged("DateTimeIn");
                }
            }
        }
        private Nullable<global::System.DateTime> _dateTimeIn;
    
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string Obts
        {
            get
            {
                return _obts;
            }
            set
            {
                if (_obts != value)
                {
                    PublishChanged("Obts", _obts, value);
                    ChangeTracker.RecordOriginalValue("Obts", _obts);
                    _obts = value;
                    OnPropertyChanged("Obts");
                }
            }
        }
        private string _obts;
    
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<bool> Juvenile
        {
            get
            {
                return _juvenile;
            }
            set
            {
                // Nullable bool has three distinct values. Going from null to false is a change
                // that runs the full setter path, and NewJailBooking relies on this to move
                // Juvenile from null to false.
                if (_juvenile != value)
                {
                    PublishChanged("Juvenile", _juvenile, value);
                    // Hands the tracker the earlier nullable value, which may be null on a fresh
                    // object, so null is a possible original value for this property.
                    ChangeTracker.RecordOriginalValue("Juvenile", _juvenile);
                    _juvenile = value;
                    OnPropertyChanged("Juvenile");
                }
            }
        }
        private Nullable<bool> _juvenile;
    
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<bool> Sealed
        {
            get
            {
                return _sealed;
            }
            set
            {
                if (_sealed != value)
                {
                    PublishChanged("Sealed", _sealed, value);
                    ChangeTracker.RecordOriginalValue("Sealed", _sealed);
                    _sealed = value;
                    OnPropertyChanged("Sealed");
                }
            }
        }
        private Nullable<bool> _sealed;
    
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string LastName
        {
            get
            {
                return _lastName;
            }
            set
            {
                if (_lastName != value)
                {
                    PublishChanged("LastName", _lastName, value);
                    ChangeTracker.RecordOriginalValue("LastName", _lastName);
                    _lastName = value;
                    OnPropertyChanged("LastName");
                }
            }
        }
        private string _lastName;
    
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string FirstName
        {
            get
            {
                return _firstName;
            }
            set
            {
                if (_firstName != value)
                {
                    PublishChanged("FirstName", _firstName, value);
                    ChangeTracker.RecordOriginalValue("FirstName", _firstName);
                    _firstName = value;
                    OnPropertyChanged("FirstName");
                }
            }
        }
        private string _firstName;
    
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string MiddleName
        {
            get
            {
                return _middleName;
            }
            set
            {
                if (_middleName != value)
                {
                    PublishChanged("MiddleName", _middleName, value);
                    ChangeTracker.RecordOriginalValue("MiddleName", _middleName);
                    _middleName = value;
                    OnPropertyChanged("MiddleName");
                }
            }
        }
        private string _middleName;
    
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string AliasName
        {
            get
            {
                return _aliasName;
            }
            set
            {
                if (_aliasName != value)
                {
                    PublishChanged("AliasName", _aliasName, value);
                    ChangeTracker.RecordOriginalValue("AliasName", _aliasName);
                    _aliasName = value;
                    OnPropertyChanged("AliasName");
                }
            }
        }
        private string _aliasName;
    
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.DateTime> DateOfBirth
        {
            get
            {
                return _dateOfBirth;
            }
            set
            {
                if (_dateOfBirth != value)
                {
                    PublishChanged("DateOfBirth", _dateOfBirth, value);
                    ChangeTracker.RecordOriginalValue("DateOfBirth", _dateOfBirth);
                    _dateOfBirth = value;
                    OnPropertyChanged("DateOfBirth");
                }
            }
        }
        private Nullable<global::System.DateTime> _dateOfBirth;
    
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string Race
        {
            get
            {
                return _race;
            }
            set
            {
                if (_race != value)
                {
                    PublishChanged("Race", _race, value);
                    ChangeTracker.RecordOriginalValue("Race", _race);
                    _race = value;
                    OnPropertyChanged("Race");
                }
            }
        }
        private string _race;
    
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string Gender
        {
            get
            {
                return _gender;
            }
            set
            {
                if (_gender != value)
                {
                    PublishChanged("Gender", _gender, value);
                    ChangeTracker.RecordOriginalValue("Gender", _gender);
                    _gender = value;
                    OnPropertyChanged("Gender");
                }
            }
        }
        private string _gender;
    
        /// <summary>
        /// Same path as the other string properties. The value is kept as entered, with no format
        /// check or trimming.
        /// </summary>
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string SSN
        {
            get
            {
                return _sSN;
            }
            set
            {
                if (_sSN != value)
                {
                    PublishChanged("SSN", _sSN, value);
                    ChangeTracker.RecordOriginalValue("SSN", _sSN);
                    _sSN = value;
                    OnPropertyChanged("SSN");
                }
            }
        }
        private string _sSN;
    
        /// <summary>
        /// Height and the following physical description fields are free text, not numbers, so no
        /// unit or range is enforced anywhere in this class.
        /// </summary>
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string Height
        {
            get
            {
                return _height;
            }
            set
            {
                if (_height != value)
                {
                    PublishChanged("Height", _height, value);
                    ChangeTracker.RecordOriginalValue("Height", _height);
                    _height = value;
                    OnPropertyChanged("Height");
                }
            }
        }
        private string _height;
    
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string Weight
        {
            get
            {
                return _weight;
            }
            set
            {
                if (_weight != value)
                {
                    PublishChanged("Weight", _weight, value);
                    ChangeTracker.RecordOriginalValue("Weight", _weight);
                    _weight = value;
                    OnPropertyChanged("Weight");
                }
            }
        }
        private string _weight;
    
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string EyeColor
        {
            get
            {
                return _eyeColor;
            }
            set
            {
                if (_eyeColor != value)
                {
                    PublishChanged("EyeColor", _eyeColor, value);
                    ChangeTracker.RecordOriginalValue("EyeColor", _eyeColor);
                    _eyeColor = value;
                    OnPropertyChanged("EyeColor");
                }
            }
        }
        private string _eyeColor;
    
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string HairColor
        {
            get
            {
                return _hairColor;
            }
            set
            {
                if (_hairColor != value)
                {
                    PublishChanged("HairColor", _hairColor, value);
                    ChangeTracker.RecordOriginalValue("HairColor", _hairColor);
                    _hairColor = value;
                    OnPropertyChanged("HairColor");
                }
            }
        }
        private string _hairColor;
    
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string IdentifyingCharacteristics
        {
            get
            {
                return _identifyingCharacteristics;
            }
            set
            {
                if (_identifyingCharacteristics != value)
                {
                    PublishChanged("IdentifyingCharacteristics", _identifyingCharacteristics, value);
                    ChangeTracker.RecordOriginalValue("IdentifyingCharacteristics", _identifyingCharacteristics);
                    _identifyingCharacteristics = value;
                    OnPropertyChanged("IdentifyingCharacteristics");
                }
            }
        }
        private string _identifyingCharacteristics;
    
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string Address1
        {
            get
            {
                return _address1;
            }
            set
            {
                if (_address1 != value)
                {
                    PublishChanged("Address1", _address1, value);
                    ChangeTracker.RecordOriginalValue("Address1", _address1);
                    _address1 = value;
                    OnPropertyChanged("Address1");
                }
            }
        }
        private string _address1;
    
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string Address2
        {
            get
            {
                return _address2;
            }
            set
            {
                if (_address2 != value)
                {
                    PublishChanged("Address2", _address2, value);
                    ChangeTracker.RecordOriginalValue("Address2", _address2);
                    _address2 = value;
                    OnPropertyChanged("Address2");
                }
            }
        }
        private string _address2;
    
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string City
        {
            get
            {
                return _city;
            }
            set
            {
                if (_city != value)
                {
                    PublishChanged("City", _city, value);
                    ChangeTracker.RecordOriginalValue("City", _city);
                    _city = value;
                    OnPropertyChanged("City");
                }
            }
        }
        private string _city;
    
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string State
        {
            get
            {
                return _state;
            }
            set
            {
                if (_state != value)
                {
                    PublishChanged("State", _state, value);
                    ChangeTracker.RecordOriginalValue("State", _state);
                    _state = value;
                    OnPropertyChanged("State");
                }
            }
        }
        private string _state;
    
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string ZipCode
        {
            get
            {
                return _zipCode;
            }
            set
            {
                if (_zipCode != value)
                {
                    PublishChanged("ZipCode", _zipCode, value);
                    ChangeTracker.RecordOriginalValue("ZipCode", _zipCode);
                    _zipCode = value;
                    OnPropertyChanged("ZipCode");
                }
            }
        }
        private string _zipCode;
    
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string Country
        {
            get
            {
                return _country;
            }
            set
            {
                if (_country != value)
                {
                    PublishChanged("Country", _country, value);
                    ChangeTracker.RecordOriginalValue("Country", _country);
                    _country = value;
                    OnPropertyChanged("Country");
                }
            }
        }
        private string _country;
    
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string Comments
        {
            get
            {
                return _comments;
            }
            set
            {
                if (_comments != value)
                {
                    PublishChanged("Comments", _comments, value);
                    ChangeTracker.RecordOriginalValue("Comments", _comments);
                    _comments = value;
                    OnPropertyChanged("Comments");
                }
            }
        }
        private string _comments;
    
        /// <summary>
        /// A nullable int compared with lifted !=, so null and 0 are different values.
        /// NewJailBooking sets this to 0, not null, so a fresh booking reports a CaseID of 0.
        /// </summary>
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<int> CaseID
        {
            get
            {
                return _caseID;
            }
            set
            {
                if (_caseID != value)
                {
                    PublishChanged("CaseID", _caseID, value);
                    ChangeTracker.RecordOriginalValue("CaseID", _caseID);
                    _caseID = value;
                    OnPropertyChanged("CaseID");
                }
            }
        }
        private Nullable<int> _caseID;
    
        /// <summary>
        /// Follows the same nullable rule as CaseID and is likewise set to 0 by NewJailBooking.
        /// </summary>
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<int> PartyID
        {
            get
            {
                return _partyID;
            }
            set
            {
                if (_partyID != value)
                {
                    PublishChanged("PartyID", _partyID, value);
                    ChangeTracker.RecordOriginalValue("PartyID", _partyID);
                    _partyID = value;
                    OnPropertyChanged("PartyID");
                }
            }
        }
        private Nullable<int> _partyID;
    
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string JailReferenceNumber
        {
            get
            {
                return _jailReferenceNumber;
            }
            set
            {
                if (_jailReferenceNumber != value)
                {
                    PublishChanged("JailReferenceNumber", _jailReferenceNumber, value);
                    ChangeTracker.RecordOriginalValue("JailReferenceNumber", _jailReferenceNumber);
                    _jailReferenceNumber = value;
                    OnPropertyChanged("JailReferenceNumber");
                }
            }
        }
        private string _jailReferenceNumber;
    
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string JailPartyReferenceNumber
        {
            get
            {
                return _jailPartyReferenceNumber;
            }
            set
            {
                if (_jailPartyReferenceNumber != value)
                {
                    PublishChanged("JailPartyReferenceNumber", _jailPartyReferenceNumber, value);
                    ChangeTracker.RecordOriginalValue("JailPartyReferenceNumber", _jailPartyReferenceNumber);
                    _jailPartyReferenceNumber = value;
                    OnPropertyChanged("JailPartyReferenceNumber");
                }
            }
        }
        private string _jailPartyReferenceNumber;
    
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string HomePhone
        {
            get
            {
                return _homePhone;
            }
            set
            {
                if (_homePhone != value)
                {
                    PublishChanged("HomePhone", _homePhone, value);
                    ChangeTracker.RecordOriginalValue("HomePhone", _homePhone);
                    _homePhone = value;
                    OnPropertyChanged("HomePhone");
                }
            }
        }
        private string _homePhone;
    
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string CellPhone
        {
            get
            {
                return _cellPhone;
            }
            set
            {
                if (_cellPhone != value)
                {
                    PublishChanged("CellPhone", _cellPhone, value);
                    ChangeTracker.RecordOriginalValue("CellPhone", _cellPhone);
                    _cellPhone = value;
                    OnPropertyChanged("CellPhone");
                }
            }
        }
        private string _cellPhone;
    
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string WorkPhone
        {
            get
            {
                return _workPhone;
            }
            set
            {
                if (_workPhone != value)
                {
                    PublishChanged("WorkPhone", _workPhone, value);
                    ChangeTracker.RecordOriginalValue("WorkPhone", _workPhone);
                    _workPhone = value;
                    OnPropertyChanged("WorkPhone");
                }
            }
        }
        private string _workPhone;
    
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string DriversLicenseNumber
        {
            get
            {
                return _driversLicenseNumber;
            }
            set
            {
                if (_driversLicenseNumber != value)
                {
                    PublishChanged("DriversLicenseNumber", _driversLicenseNumber, value);
                    ChangeTracker.RecordOriginalValue("DriversLicenseNumber", _driversLicenseNumber);
                    _driversLicenseNumber = value;
                    OnPropertyChanged("DriversLicenseNumber");
                }
            }
        }
        private string _driversLicenseNumber;
    
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string DriversLicenseState
        {
            get
            {
                return _driversLicenseState;
            }
            set
            {
                if (_driversLicenseState != value)
                {
                    PublishChanged("DriversLicenseState", _driversLicenseState, value);
                    ChangeTracker.RecordOriginalValue("DriversLicenseState", _driversLicenseState);
                    _driversLicenseState = value;
                    OnPropertyChanged("DriversLicenseState");
                }
            }
        }
        private string _driversLicenseState;
    
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string DriversLicenseClass
        {
            get
            {
                return _driversLicenseClass;
            }
            set
            {
                if (_driversLicenseClass != value)
                {
                    PublishChanged("DriversLicenseClass", _driversLicenseClass, value);
                    ChangeTracker.RecordOriginalValue("DriversLicenseClass", _driversLicenseClass);
                    _driversLicenseClass = value;
                    OnPropertyChanged("DriversLicenseClass");
                }
            }
        }
        private string _driversLicenseClass;
    
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string DriversLicenseExpYear
        {
            get
            {
                return _driversLicenseExpYear;
            }
            set
            {
                if (_driversLicenseExpYear != value)
                {
                    PublishChanged("DriversLicenseExpYear", _driversLicenseExpYear, value);
                    ChangeTracker.RecordOriginalValue("DriversLicenseExpYear", _driversLicenseExpYear);
                    _driversLicenseExpYear = value;
                    OnPropertyChanged("DriversLicenseExpYear");
                }
            }
        }
        private string _driversLicenseExpYear;
    
        /// <summary>
        /// NewJailBooking does not set this date, so on a new booking it stays null until assigned.
        /// </summary>
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.DateTime> DateConfined
        {
            get
            {
                return _dateConfined;
            }
            set
            {
                if (_dateConfined != value)
                {
                    PublishChanged("DateConfined", _dateConfined, value);
                    ChangeTracker.RecordOriginalValue("DateConfined", _dateConfined);
                    _dateConfined = value;
                    OnPropertyChanged("DateConfined");
                }
            }
        }
        private Nullable<global::System.DateTime> _dateConfined;
    
        /// <summary>
        /// Stored as one string with no size limit in this class. Each change passes both the old
        /// and the new full text to PublishChanged and the old text to the tracker.
        /// </summary>
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string RawImportData
        {
            get
            {
                return _rawImportData;
            }
            set
            {
                if (_rawImportData != value)
                {
                    PublishChanged("RawImportData", _rawImportData, value);
                    ChangeTracker.RecordOriginalValue("RawImportData", _rawImportData);
                    _rawImportData = value;
                    OnPropertyChanged("RawImportData");
                }
            }
        }
        private string _rawImportData;
    
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string UpdateType
        {
            get
            {
                return _updateType;
            }
            set
            {
                if (_updateType != value)
                {
                    PublishChanged("UpdateType", _updateType, value);
                    ChangeTracker.RecordOriginalValue("UpdateType", _updateType);
                    _updateType = value;
                    OnPropertyChanged("UpdateType");
                }
            }
        }
        private string _updateType;
    
        /// <summary>
        /// A nullable int, not a bool. NewJailBooking starts it at 0, and any other number, or
        /// null, is accepted unchanged.
        /// </summary>
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<int> ReadyToProcess
        {
            get
            {
                return _readyToProcess;
            }
            set
            {
                if (_readyToProcess != value)
                {
                    PublishChanged("ReadyToProcess", _readyToProcess, value);
                    ChangeTracker.RecordOriginalValue("ReadyToProcess", _readyToProcess);
                    _readyToProcess = value;
                    OnPropertyChanged("ReadyToProcess");
                }
            }
        }
        private Nullable<int> _readyToProcess;
    
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string UnableToProcessReason
        {
            get
            {
                return _unableToProcessReason;
            }
            set
            {
                if (_unableToProcessReason != value)
                {
                    PublishChanged("UnableToProcessReason", _unableToProcessReason, value);
                    ChangeTracker.RecordOriginalValue("UnableToProcessReason", _unableToProcessReason);
                    _unableToProcessReason = value;
                    OnPropertyChanged("UnableToProcessReason");
                }
            }
        }
        private string _unableToProcessReason;
    
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string Custody
        {
            get
            {
                return _custody;
            }
            set
            {
                if (_custody != value)
                {
                    PublishChanged("Custody", _custody, value);
                    ChangeTracker.RecordOriginalValue("Custody", _custody);
                    _custody = value;
                    OnPropertyChanged("Custody");
                }
            }
        }
        private string _custody;
    
        /// <summary>
        /// The name passed to PublishChanged, the tracker and PropertyChanged is the lowercase
        /// "prefixName", matching this property's own spelling. A rename must change all three
        /// literals along with the property.
        /// </summary>
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string prefixName
        {
            get
            {
                return _prefixName;
            }
            set
            {
                if (_prefixName != value)
                {
                    PublishChanged("prefixName", _prefixName, value);
                    ChangeTracker.RecordOriginalValue("prefixName", _prefixName);
                    _prefixName = value;
                    OnPropertyChanged("prefixName");
                }
            }
        }
        private string _prefixName;
    
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string SuffixName
        {
            get
            {
                return _suffixName;
            }
            set
            {
                if (_suffixName != value)
                {
                    PublishChanged("SuffixName", _suffixName, value);
                    ChangeTracker.RecordOriginalValue("SuffixName", _suffixName);
                    _suffixName = value;
                    OnPropertyChanged("SuffixName");
                }
            }
        }
        private string _suffixName;
    
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string AddressType
        {
            get
            {
                return _addressType;
            }
            set
            {
                if (_addressType != value)
                {
                    PublishChanged("AddressType", _addressType, value);
                    ChangeTracker.RecordOriginalValue("AddressType", _addressType);
                    _addressType = value;
                    OnPropertyChanged("AddressType");
                }
            }
        }
        private string _addressType;
    
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string PhoneType
        {
            get
            {
                return _phoneType;
            }
            set
            {
                if (_phoneType != value)
                {
                    PublishChanged("PhoneType", _phoneType, value);
                    ChangeTracker.RecordOriginalValue("PhoneType", _phoneType);
                    _phoneType = value;
                    OnPropertyChanged("PhoneType");
                }
            }
        }
        private string _phoneType;
    
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string Phone
        {
            get
            {
                return _phone;
            }
            set
            {
                if (_phone != value)
                {
                    PublishChanged("Phone", _phone, value);
                    ChangeTracker.RecordOriginalValue("Phone", _phone);
                    _phone = value;
                    OnPropertyChanged("Phone");
                }
            }
        }
        private string _phone;
    
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string Email
        {
            get
            {
                return _email;
            }
            set
            {
                if (_email != value)
                {
                    PublishChanged("Email", _email, value);
                    ChangeTracker.RecordOriginalValue("Email", _email);
                    _email = value;
                    OnPropertyChanged("Email");
                }
            }
        }
        private string _email;
    
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string RefNumber
        {
            get
            {
                return _refNumber;
            }
            set
            {
                if (_refNumber != value)
                {
                    PublishChanged("RefNumber", _refNumber, value);
                    ChangeTracker.RecordOriginalValue("RefNumber", _refNumber);
                    _refNumber = value;
                    OnPropertyChanged("RefNumber");
                }
            }
        }
        private string _refNumber;
    
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string Agency
        {
            get
            {
                return _agency;
            }
            set
            {
                if (_agency != value)
                {
                    PublishChanged("Agency", _agency, value);
                    ChangeTracker.RecordOriginalValue("Agency", _agency);
                    _agency = value;
                    OnPropertyChanged("Agency");
                }
            }
        }
        private string _agency;
    
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string JurisdictionNumber
        {
            get
            {
                return _jurisdictionNumber;
            }
            set
            {
                if (_jurisdictionNumber != value)
                {
                    PublishChanged("JurisdictionNumber", _jurisdictionNumber, value);
                    ChangeTracker.RecordOriginalValue("JurisdictionNumber", _jurisdictionNumber);
                    _jurisdictionNumber = value;
                    OnPropertyChanged("JurisdictionNumber");
                }
            }
        }
        private string _jurisdictionNumber;
    
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string CaseNumber
        {
            get
            {
                return _caseNumber;
            }
            set
            {
                if (_caseNumber != value)
                {
                    PublishChanged("CaseNumber", _caseNumber, value);
                    ChangeTracker.RecordOriginalValue("CaseNumber", _caseNumber);
                    _caseNumber = value;
                    OnPropertyChanged("CaseNumber");
                }
            }
        }
        private string _caseNumber;
    
        /// <summary>
        /// A three-state flag set to false by NewJailBooking. Null, false and true each count as
        /// distinct values for change detection.
        /// </summary>
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<bool> CreatePendingCase
        {
            get
            {
                return _createPendingCase;
            }
            set
            {
                if (_createPendingCase != value)
                {
                    PublishChanged("CreatePendingCase", _createPendingCase, value);
                    ChangeTracker.RecordOriginalValue("CreatePendingCase", _createPendingCase);
                    _createPendingCase = value;
                    OnPropertyChanged("CreatePendingCase");
                }
            }
        }
        private Nullable<bool> _createPendingCase;
    
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string ImportErrors
        {
            get
            {
                return _importErrors;
            }
            set
            {
                if (_importErrors != value)
                {
                    PublishChanged("ImportErrors", _importErrors, value);
                    ChangeTracker.RecordOriginalValue("ImportErrors", _importErrors);
                    _importErrors = value;
                    OnPropertyChanged("ImportErrors");
                }
            }
        }
        private string _importErrors;
    
        /// <summary>
        /// NewJailBooking leaves this date null, while it sets the related release text fields to
        /// empty strings.
        /// </summary>
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.DateTime> ReleaseDate
        {
            get
            {
                return _releaseDate;
            }
            set
            {
                if (_releaseDate != value)
                {
                    PublishChanged("ReleaseDate", _releaseDate, value);
                    ChangeTracker.RecordOriginalValue("ReleaseDate", _releaseDate);
                    _releaseDate = value;
                    OnPropertyChanged("ReleaseDate");
                }
            }
        }
        private Nullable<global::System.DateTime> _releaseDate;
    
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string ReleasedBy
        {
            get
            {
                return _releasedBy;
            }
            set
            {
                if (_releasedBy != value)
                {
                    PublishChanged("ReleasedBy", _releasedBy, value);
                    ChangeTracker.RecordOriginalValue("ReleasedBy", _releasedBy);
                    _releasedBy = value;
                    OnPropertyChanged("ReleasedBy");
                }
            }
        }
        private string _releasedBy;
    
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string InmateStatus
        {
            get
            {
                return _inmateStatus;
            }
            set
            {
                if (_inmateStatus != value)
                {
                    PublishChanged("InmateStatus", _inmateStatus, value);
                    ChangeTracker.RecordOriginalValue("InmateStatus", _inmateStatus);
                    _inmateStatus = value;
                    OnPropertyChanged("InmateStatus");
                }
            }
        }
        private string _inmateStatus;
    
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string ReleaseReason
        {
            get
            {
                return _releaseReason;
            }
            set
            {
                if (_releaseReason != value)
                {
                    PublishChanged("ReleaseReason", _releaseReason, value);
                    ChangeTracker.RecordOriginalValue("ReleaseReason", _releaseReason);
                    _releaseReason = value;
                    OnPropertyChanged("ReleaseReason");
                }
            }
        }
        private string _releaseReason;
    
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string ReleasedToWhom
        {
            get
            {
                return _releasedToWhom;
            }
            set
            {
                if (_releasedToWhom != value)
                {
                    PublishChanged("ReleasedToWhom", _releasedToWhom, value);
                    ChangeTracker.RecordOriginalValue("ReleasedToWhom", _releasedToWhom);
                    _releasedToWhom = value;
                    OnPropertyChanged("ReleasedToWhom");
                }
            }
        }
        private string _releasedToWhom;
    
        /// <summary>
        /// NewJailBooking sets neither user ID, so both stay null on a new booking, unlike CaseID
        /// and PartyID, which start at 0.
        /// </summary>
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<int> CreateByUserID
        {
            get
            {
                return _createByUserID;
            }
            set
            {
                if (_createByUserID != value)
                {
                    PublishChanged("CreateByUserID", _createByUserID, value);
                    ChangeTracker.RecordOriginalValue("CreateByUserID", _createByUserID);
                    _createByUserID = value;
                    OnPropertyChanged("CreateByUserID");
                }
            }
        }
        private Nullable<int> _createByUserID;
    
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.DateTime> CreateDate
        {
            get
            {
                // When no date is stored, the getter returns the current local time at the moment
                // of reading. Nothing is written back, so two reads can differ, and anything that
                // reads through the property, including the serializer, sees that time rather than
                // null.
                if( this._createDate == null)
                    return DateTime.Now;
                else
                    return _createDate;
            }
            set
            {
                // Compares against the stored field, not the getter. Assigning null while the
                // field is null is therefore a no-op, even though the getter would have reported
                // the current time.
                if (_createDate != value)
                {
                    PublishChanged("CreateDate", _createDate, value);
                    // The original value handed to the tracker is the raw field, so it is null
                    // when no date was ever stored, not the time the getter would have shown.
                    ChangeTracker.RecordOriginalValue("CreateDate", _createDate);
                    _createDate = value;
                    OnPropertyChanged("CreateDate");
                }
            }
        }
        private Nullable<global::System.DateTime> _createDate;
    
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<int> ModifyByUserID
        {
            get
            {
                return _modifyByUserID;
            }
            set
            {
                if (_modifyByUserID != value)
                {
                    PublishChanged("ModifyByUserID", _modifyByUserID, value);
                    ChangeTracker.RecordOriginalValue("ModifyByUserID", _modifyByUserID);
                    _modifyByUserID = value;
                    OnPropertyChanged("ModifyByUserID");
                }
            }
        }
        private Nullable<int> _modifyByUserID;
    
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.DateTime> ModifyDate
        {
            get
            {
                // Works like CreateDate: with nothing stored, each read returns the current local
                // time, and the field itself stays null.
                if( this._modifyDate == null)
                    return DateTime.Now;
                else
                    return _modifyDate;
            }
            set
            {
                if (_modifyDate != value)
                {
                    PublishChanged("ModifyDate", _modifyDate, value);
                    ChangeTracker.RecordOriginalValue("ModifyDate", _modifyDate);
                    _modifyDate = value;
                    OnPropertyChanged("ModifyDate");
                }
            }
        }
        private Nullable<global::System.DateTime> _modifyDate;
    
        /// <summary>
        /// Stored as read and written, with no current-time fallback, so a booking never accepted
        /// reports null here.
        /// </summary>
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.DateTime> AcceptedDate
        {
            get
            {
                return _acceptedDate;
            }
            set
            {
                if (_acceptedDate != value)
                {
                    PublishChanged("AcceptedDate", _acceptedDate, value);
                    ChangeTracker.RecordOriginalValue("AcceptedDate", _acceptedDate);
                    _acceptedDate = value;
                    OnPropertyChanged("AcceptedDate");
                }
            }
        }
        private Nullable<global::System.DateTime> _acceptedDate;
    
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.DateTime> RejectedDate
        {
            get
            {
                return _rejectedDate;
            }
            set
            {
                if (_rejectedDate != value)
                {
                    PublishChanged("RejectedDate", _rejectedDate, value);
                    ChangeTracker.RecordOriginalValue("RejectedDate", _rejectedDate);
                    _rejectedDate = value;
                    OnPropertyChanged("RejectedDate");
                }
            }
        }
        private Nullable<global::System.DateTime> _rejectedDate;
    
        /// <summary>
        /// NewJailBooking starts this at an empty string, while RejectedDate is left null.
        /// </summary>
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string RejectedReason
        {
            get
            {
                return _rejectedReason;
            }
            set
            {
                if (_rejectedReason != value)
                {
                    PublishChanged("RejectedReason", _rejectedReason, value);
                    ChangeTracker.RecordOriginalValue("RejectedReason", _rejectedReason);
                    _rejectedReason = value;
                    OnPropertyChanged("RejectedReason");
                }
            }
        }
        private string _rejectedReason;
    
        #endregion
        #region Navigation Properties
    
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public FENRIZA.Domain.Core.Entities.TrackableCollection<cJailBookingCharge> JailBookingCharges
        {
            get
            {
                // Created on first read, so callers always get a collection and never null. The
                // fixup handler is attached at creation, so items added through this getter are
                // wired up from the start.
                if (_jailBookingCharges == null)
                {
                    _jailBookingCharges = new FENRIZA.Domain.Core.Entities.TrackableCollection<cJailBookingCharge>();
                    // Without this subscription, items added to the collection would keep their
                    // own JailBooking value, and tracking would never record the addition.
                    _jailBookingCharges.CollectionChanged += FixupJailBookingCharges;
                }
                return _jailBookingCharges;
            }
            set
            {
                // Reference comparison, so assigning the same collection instance again is
                // ignored. A different instance holding the same items still counts as a
                // replacement.
                if (!ReferenceEquals(_jailBookingCharges, value))
                {
                    // Collections can only be replaced while tracking is off. With tracking on,
                    // callers must add and remove items on the existing collection so that each
                    // change is recorded.
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        throw new global::System.InvalidOperationException("Cannot set the FixupChangeTrackingCollection when ChangeTracking is enabled");
                    }
                    if (_jailBookingCharges != null)
                    {
                        // Detaches the handler from the outgoing collection, so later edits to it
                        // no longer touch this booking's children or tracker.
                        _jailBookingCharges.CollectionChanged -= FixupJailBookingCharges;
                    }
                    _jailBookingCharges = value;
                    // Null is allowed here. The field is then left empty, and the next read of the
                    // getter creates and wires a fresh empty collection.
                    if (_jailBookingCharges != null)
                    {
                        _jailBookingCharges.CollectionChanged += FixupJailBookingCharges;
                    }
                    // Replacing the collection does not run the fixup for the items it already
                    // holds. Their JailBooking references are left as they were, and no additions
                    // are recorded.
                    OnNavigationPropertyChanged("JailBookingCharges");
                }
            }
        }
        private FENRIZA.Domain.Core.Entities.TrackableCollection<cJailBookingCharge> _jailBookingCharges;
    
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public FENRIZA.Domain.Core.Entities.TrackableCollection<cJailBookingDocument> JailBookingDocuments
        {
            get
            {
                // Same lazy creation as JailBookingCharges, wired to FixupJailBookingDocuments.
                if (_jailBookingDocuments == null)
                {
                    _jailBookingDocuments = new FENRIZA.Domain.Core.Entities.TrackableCollection<cJailBookingDocument>();
                    _jailBookingDocuments.CollectionChanged += FixupJailBookingDocuments;
                }
                return _jailBookingDocuments;
            }
            set
            {
                // Same replacement rules as JailBookingCharges: ignored for the same instance and
                // refused while tracking is on.
                if (!ReferenceEquals(_jailBookingDocuments, value))
                {
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        throw new global::System.InvalidOperationException("Cannot set the FixupChangeTrackingCollection when ChangeTracking is enabled");
                    }
                    if (_jailBookingDocuments != null)
                    {
                        _jailBookingDocuments.CollectionChanged -= FixupJailBookingDocuments;
                    }
                    _jailBookingDocuments = value;
                    if (_jailBookingDocuments != null)
                    {
                        _jailBookingDocuments.CollectionChanged += FixupJailBookingDocuments;
                    }
                    OnNavigationPropertyChanged("JailBookingDocuments");
                }
            }
        }
        private FENRIZA.Domain.Core.Entities.TrackableCollection<cJailBookingDocument> _jailBookingDocuments;
    
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public FENRIZA.Domain.Core.Entities.TrackableCollection<cJailBookingParty> JailBookingParties
        {
            get
            {
                // Lazily created and wired to FixupJailBookingParties, so the getter never returns
                // null.
                if (_jailBookingParties == null)
                {
                    _jailBookingParties = new FENRIZA.Domain.Core.Entities.TrackableCollection<cJailBookingParty>();
                    _jailBookingParties.CollectionChanged += FixupJailBookingParties;
                }
                return _jailBookingParties;
            }
            set
            {
                if (!ReferenceEquals(_jailBookingParties, value))
                {
                    // Throws before any handler is moved, so a refused replacement leaves the old
                    // collection and its subscription in place.
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        throw new global::System.InvalidOperationException("Cannot set the FixupChangeTrackingCollection when ChangeTracking is enabled");
                    }
                    if (_jailBookingParties != null)
                    {
                        _jailBookingParties.CollectionChanged -= FixupJailBookingParties;
                    }
                    _jailBookingParties = value;
                    if (_jailBookingParties != null)
                    {
                        _jailBookingParties.CollectionChanged += FixupJailBookingParties;
                    }
                    OnNavigationPropertyChanged("JailBookingParties");
                }
            }
        }
        private FENRIZA.Domain.Core.Entities.TrackableCollection<cJailBookingParty> _jailBookingParties;
    
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public FENRIZA.Domain.Core.Entities.TrackableCollection<cJailBookingPartyImage> JailBookingPartyImages
        {
            get
            {
                // Lazily created and wired to FixupJailBookingPartyImages.
                if (_jailBookingPartyImages == null)
                {
                    _jailBookingPartyImages = new FENRIZA.Domain.Core.Entities.TrackableCollection<cJailBookingPartyImage>();
                    _jailBookingPartyImages.CollectionChanged += FixupJailBookingPartyImages;
                }
                return _jailBookingPartyImages;
            }
            set
            {
                if (!ReferenceEquals(_jailBookingPartyImages, value))
                {
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        throw new global::System.InvalidOperationException("Cannot set the FixupChangeTrackingCollection when ChangeTracking is enabled");
                    }
                    if (_jailBookingPartyImages != null)
                    {
                        _jailBookingPartyImages.CollectionChanged -= FixupJailBookingPartyImages;
                    }
                    // Any items already in the incoming collection keep their current JailBooking
                    // reference, because only later collection changes reach the fixup handler.
                    _jailBookingPartyImages = value;
                    if (_jailBookingPartyImages != null)
                    {
                        _jailBookingPartyImages.CollectionChanged += FixupJailBookingPartyImages;
                    }
                    OnNavigationPropertyChanged("JailBookingPartyImages");
                }
            }
        }
        private FENRIZA.Domain.Core.Entities.TrackableCollection<cJailBookingPartyImage> _jailBookingPartyImages;
    
        #endregion
        #region ChangeTracking
    
        /// <summary>
        /// Called by every scalar setter after the field is stored. It moves the state to Modified
        /// and then notifies listeners.
        /// </summary>
        protected virtual void OnPropertyChanged(String propertyName)
        {
            // Only states other than Added and Deleted are promoted to Modified. An Added object
            // stays Added so it is still inserted as new, and a Deleted one stays Deleted. This
            // runs whether or not ChangeTrackingEnabled is set.
            if (ChangeTracker.State != FENRIZA.Domain.Core.Entities.ObjectState.Added && ChangeTracker.State != FENRIZA.Domain.Core.Entities.ObjectState.Deleted)
            {
                ChangeTracker.State = FENRIZA.Domain.Core.Entities.ObjectState.Modified;
            }
            // Checked because the event has no subscribers until someone attaches through the
            // INotifyPropertyChanged interface.
            if (_propertyChanged != null)
            {
                _propertyChanged(this, new global::System.ComponentModel.PropertyChangedEventArgs(propertyName));
            }
        }
    
        /// <summary>
        /// Used only by the collection setters. Unlike OnPropertyChanged it leaves the tracker
        /// state alone, so replacing a collection does not by itself mark the booking Modified.
        /// </summary>
        protected virtual void OnNavigationPropertyChanged(String propertyName)
        {
            if (_propertyChanged != null)
            {
                _propertyChanged(this, new global::System.ComponentModel.PropertyChangedEventArgs(propertyName));
            }
        }
    
        /// <summary>
        /// An explicit interface implementation, so subscribers must reach it through an
        /// INotifyPropertyChanged reference. It forwards to the private _propertyChanged event that
        /// both notify methods raise.
        /// </summary>
        event global::System.ComponentModel.PropertyChangedEventHandler global::System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        {
            add
            {
                _propertyChanged += value;
            }
            remove
            {
                _propertyChanged -= value;
            }
        }
        /// <summary>
        /// The single delegate list behind the interface event, shared by OnPropertyChanged and
        /// OnNavigationPropertyChanged.
        /// </summary>
        private event global::System.ComponentModel.PropertyChangedEventHandler _propertyChanged;
    
        /// <summary>
        /// Marked DataMember, so the tracker and its state travel with the entity when it is
        /// serialized.
        /// </summary>
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public FENRIZA.Domain.Core.Entities.ObjectChangeTracker ChangeTracker
        {
    		get
    		{
    			// Created on first access, so every setter that reads ChangeTracker gets a live
    			// tracker. Creation also subscribes HandleObjectStateChanging, so a later move to
    			// Deleted clears the collections.
    			if (_changeTracker == null)
                {
    			    _changeTracker = new FENRIZA.Domain.Core.Entities.ObjectChangeTracker();
    			    _changeTracker.ObjectStateChanging += HandleObjectStateChanging;
                }
    			return _changeTracker;
            }
    		set
    		{
                // Unhooks the outgoing tracker first, so its state changes no longer clear this
                // booking's collections.
                if(_changeTracker != null)
                {
                    _changeTracker.ObjectStateChanging -= HandleObjectStateChanging;
                }
                _changeTracker = value;
                // A null assignment is allowed. The next read of the getter then creates and
                // subscribes a new tracker.
                if(_changeTracker != null)
                {
                    _changeTracker.ObjectStateChanging += HandleObjectStateChanging;
                }
            }
        }
        private FENRIZA.Domain.Core.Entities.ObjectChangeTracker _changeTracker;
    
        /// <summary>
        /// Runs when the tracker announces a state change, before or during it as the tracker
        /// defines. Only a move to Deleted acts, and it empties all four child collections.
        /// </summary>
        private void HandleObjectStateChanging(object sender, FENRIZA.Domain.Core.Entities.ObjectStateChangingEventArgs e)
        {
            if (e.NewState == FENRIZA.Domain.Core.Entities.ObjectState.Deleted)
            {
                ClearNavigationProperties();
            }
        }
    
        /// <summary>
        /// True only between OnDeserializingMethod and OnDeserializedMethod. Every fixup handler
        /// checks it and returns early while it is set.
        /// </summary>
        protected bool IsDeserializing { get; private set; }
    
        [global::System.Runtime.Serialization.OnDeserializingAttribute]
        public void OnDeserializingMethod(global::System.Runtime.Serialization.StreamingContext context)
        {
            // Set before any members are read in, so collections filled during deserialization do
            // not reassign back-references or record additions.
            IsDeserializing = true;
        }
    
        [global::System.Runtime.Serialization.OnDeserializedAttribute]
        public void OnDeserializedMethod(global::System.Runtime.Serialization.StreamingContext context)
        {
            // Cleared when deserialization finishes, so later collection edits go through the
            // fixup handlers again.
            IsDeserializing = false;
            // Every deserialized booking comes back with tracking turned on. After this, the
            // collection setters throw, and fixup handlers record changes with the tracker.
            ChangeTracker.ChangeTrackingEnabled = true;
        }
    
        /// <summary>
        /// Reads each collection through its getter, so a null collection is created before Clear
        /// is called, and none of the four calls can hit a null reference.
        /// </summary>
        protected virtual void ClearNavigationProperties()
        {
            JailBookingCharges.Clear();
            JailBookingDocuments.Clear();
            JailBookingParties.Clear();
            JailBookingPartyImages.Clear();
        }
    
        /// <summary>
        /// Runs for every change to JailBookingCharges. A single event can carry both new and old
        /// items, as a replace does, and both lists are handled in turn.
        /// </summary>
        private void FixupJailBookingCharges(object sender, global::System.Collections.Specialized.NotifyCollectionChangedEventArgs e)
        {
            // Returning here during deserialization keeps the back-references and tracker contents
            // exactly as they were read in.
            if (IsDeserializing)
            {
                return;
            }
            // NewItems is null for changes that only remove items, so the check avoids iterating a
            // null list.
            if (e.NewItems != null)
            {
                foreach (cJailBookingCharge item in e.NewItems)
                {
                    // Sets the child's back-reference for every added item, whether or not
                    // tracking is on, so the parent collection and the child's JailBooking stay
                    // consistent.
                    item.JailBooking = this;
                    // Tracking on the child is started only when this booking is tracked and the
                    // child is not yet tracked, so a child already being tracked is left as it is.
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        if (!item.ChangeTracker.ChangeTrackingEnabled)
                        {
    						item.StartTracking();
                        }
    				    // Records the addition under the collection's property name. The name
    				    // string must match the property for the tracker to apply the change to
    				    // the right collection.
    				    ChangeTracker.RecordAdditionToCollectionProperties("JailBookingCharges", item);
                    }
                }
            }
            // Handles removals after additions. In a replace, the incoming item is wired first and
            // the outgoing one is unwired afterwards.
            if (e.OldItems != null)
            {
                foreach (cJailBookingCharge item in e.OldItems)
                {
                    // Clears the back-reference only if the child still points at this booking. An
                    // item that has already been moved to another booking keeps its new parent.
                    if (ReferenceEquals(item.JailBooking, this))
                    {
                        item.JailBooking = null;
                    }
    				// Removal is recorded even when the child's back-reference pointed elsewhere,
    				// because the item did leave this collection.
    				if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        ChangeTracker.RecordRemovalFromCollectionProperties("JailBookingCharges", item);
                    }
                }
            }
        }
    
        /// <summary>
        /// Same logic as FixupJailBookingCharges, applied to documents and recorded under the name
        /// JailBookingDocuments.
        /// </summary>
        private void FixupJailBookingDocuments(object sender, global::System.Collections.Specialized.NotifyCollectionChangedEventArgs e)
        {
            if (IsDeserializing)
            {
                return;
            }
            if (e.NewItems != null)
            {
                foreach (cJailBookingDocument item in e.NewItems)
                {
                    // Every added document's JailBooking is pointed at this booking before any
                    // tracking step.
                    item.JailBooking = this;
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        if (!item.ChangeTracker.ChangeTrackingEnabled)
                        {
    						item.StartTracking();
                        }
    				    ChangeTracker.RecordAdditionToCollectionProperties("JailBookingDocuments", item);
                    }
                }
            }
            if (e.OldItems != null)
            {
                foreach (cJailBookingDocument item in e.OldItems)
                {
                    // Only unlinks documents whose JailBooking is still this booking.
                    if (ReferenceEquals(item.JailBooking, this))
                    {
                        item.JailBooking = null;
                    }
    				if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        ChangeTracker.RecordRemovalFromCollectionProperties("JailBookingDocuments", item);
                    }
                }
            }
        }
    
        /// <summary>
        /// Same logic for parties, recorded under the name JailBookingParties.
        /// </summary>
        private void FixupJailBookingParties(object sender, global::System.Collections.Specialized.NotifyCollectionChangedEventArgs e)
        {
            if (IsDeserializing)
            {
                return;
            }
            if (e.NewItems != null)
            {
                foreach (cJailBookingParty item in e.NewItems)
                {
                    item.JailBooking = this;
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        if (!item.ChangeTracker.ChangeTrackingEnabled)
                        {
    						item.StartTracking();
                        }
    				    ChangeTracker.RecordAdditionToCollectionProperties("JailBookingParties", item);
                    }
                }
            }
            if (e.OldItems != null)
            {
                foreach (cJailBookingParty item in e.OldItems)
                {
                    // A removed party that already belongs to another booking keeps that link.
                    // Only a party still pointing here has its JailBooking set to null.
                    if (ReferenceEquals(item.JailBooking, this))
                    {
                        item.JailBooking = null;
                    }
    				if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        ChangeTracker.RecordRemovalFromCollectionProperties("JailBookingParties", item);
                    }
                }
            }
        }
    
        /// <summary>
        /// Same logic for party images, recorded under the name JailBookingPartyImages.
        /// </summary>
        private void FixupJailBookingPartyImages(object sender, global::System.Collections.Specialized.NotifyCollectionChangedEventArgs e)
        {
            if (IsDeserializing)
            {
                return;
            }
            if (e.NewItems != null)
            {
                foreach (cJailBookingPartyImage item in e.NewItems)
                {
                    item.JailBooking = this;
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        // Starts tracking on an image that is not yet tracked, before its addition
                        // is recorded on this booking's tracker.
                        if (!item.ChangeTracker.ChangeTrackingEnabled)
                        {
    						item.StartTracking();
                        }
    				    ChangeTracker.RecordAdditionToCollectionProperties("JailBookingPartyImages", item);
                    }
                }
            }
            if (e.OldItems != null)
            {
                foreach (cJailBookingPartyImage item in e.OldItems)
                {
                    if (ReferenceEquals(item.JailBooking, this))
                    {
                        item.JailBooking = null;
                    }
    				if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        // Recorded only while this booking is tracked. Removals made with tracking
                        // off leave no trace in the tracker.
                        ChangeTracker.RecordRemovalFromCollectionProperties("JailBookingPartyImages", item);
                    }
                }
            }
        }
    
        #endregion
    
        #region Static Methods
    
        /// <summary>
        /// Create a new cJailBooking object.
        /// </summary>
        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1806")]
        public static cJailBooking NewJailBooking()
        {
            // Built with the parameterless constructor, so every field starts at its default (null
            // for strings and nullables, 0 for the key) before the assignments below.
            cJailBooking cJailBooking = new cJailBooking();
            // Each assignment differs from the null default, so every line below runs the full
            // setter path: PublishChanged, RecordOriginalValue with a null original, and
            // OnPropertyChanged.
            cJailBooking.BookingNumber = string.Empty;
            cJailBooking.NameRefNumber = string.Empty;
            cJailBooking.Obts = string.Empty;
            // Flags start as false, not null, so a new booking reports an explicit No for
            // Juvenile, Sealed and CreatePendingCase.
            cJailBooking.Juvenile = false;
            cJailBooking.Sealed = false;
            cJailBooking.LastName = string.Empty;
            cJailBooking.FirstName = string.Empty;
            cJailBooking.MiddleName = string.Empty;
            cJailBooking.AliasName = string.Empty;
            cJailBooking.Race = string.Empty;
            cJailBooking.Gender = string.Empty;
            cJailBooking.SSN = string.Empty;
            cJailBooking.Height = string.Empty;
            cJailBooking.Weight = string.Empty;
            cJailBooking.EyeColor = string.Empty;
            cJailBooking.HairColor = string.Empty;
            cJailBooking.IdentifyingCharacteristics = string.Empty;
            cJailBooking.Address1 = string.Empty;
            cJailBooking.Address2 = string.Empty;
            cJailBooking.City = string.Empty;
            cJailBooking.State = string.Empty;
            cJailBooking.ZipCode = string.Empty;
            cJailBooking.Country = string.Empty;
            cJailBooking.Comments = string.Empty;
            // Numeric references start at 0 rather than null. Code telling a new booking apart by
            // a null CaseID or PartyID would not match one made here.
            cJailBooking.CaseID = 0;
            cJailBooking.PartyID = 0;
            cJailBooking.JailReferenceNumber = string.Empty;
            cJailBooking.JailPartyReferenceNumber = string.Empty;
            cJailBooking.HomePhone = string.Empty;
            cJailBooking.CellPhone = string.Empty;
            cJailBooking.WorkPhone = string.Empty;
            cJailBooking.DriversLicenseNumber = string.Empty;
            cJailBooking.DriversLicenseState = string.Empty;
            cJailBooking.DriversLicenseClass = string.Empty;
            cJailBooking.DriversLicenseExpYear = string.Empty;
            cJailBooking.RawImportData = string.Empty;
            cJailBooking.UpdateType = string.Empty;
            // Starts at 0. The user IDs and all date fields are not set here and remain null, so
            // CreateDate and ModifyDate read as the current time until they are assigned.
            cJailBooking.ReadyToProcess = 0;
            cJailBooking.UnableToProcessReason = string.Empty;
            cJailBooking.Custody = string.Empty;
            cJailBooking.prefixName = string.Empty;
            cJailBooking.SuffixName = string.Empty;
            cJailBooking.AddressType = string.Empty;
            cJailBooking.PhoneType = string.Empty;
            cJailBooking.Phone = string.Empty;
            cJailBooking.Email = string.Empty;
            cJailBooking.RefNumber = string.Empty;
            cJailBooking.Agency = string.Empty;
            cJailBooking.JurisdictionNumber = string.Empty;
            cJailBooking.CaseNumber = string.Empty;
            cJailBooking.CreatePendingCase = false;
            cJailBooking.ImportErrors = string.Empty;
            cJailBooking.ReleasedBy = string.Empty;
            cJailBooking.InmateStatus = string.Empty;
            cJailBooking.ReleaseReason = string.Empty;
            cJailBooking.ReleasedToWhom = string.Empty;
            cJailBooking.RejectedReason = string.Empty;
            // The key is still 0 and no collection has been created yet. The first read of any
            // collection creates an empty one with its handler attached.
            return cJailBooking;
        }
    
        #endregion
        #region IPublisher Implementation
        /// <summary>
        /// Part of the IPublisher contract. The getter always returns null and the setter discards
        /// what it is given, so a booking reports no parent table.
        /// </summary>
        public string ParentTableName
        {
            get
            {
                return null;
            }
            set
            {
            }
        }
        /// <summary>
        /// Always reports 0, whatever is assigned, because the setter stores nothing.
        /// </summary>
        public int? ParentTableID
        {
            get
            {
                return 0;
            }
            set
            {
            }
        }
        #endregion
    
    }

}
