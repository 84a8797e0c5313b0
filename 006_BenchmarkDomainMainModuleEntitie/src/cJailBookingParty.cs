using System;
using System.CodeDom.Compiler;
using System.Collections.Generic;
using System.Linq;
using System.ComponentModel;
using System.Diagnostics.CodeAnalysis;
using System.Runtime.Serialization;
using FENRIZA.Domain.Core.Entities;

namespace Benchmark.Domain.MainModule.Entities
{
    [GeneratedCode("STE-EF", ".NET 4.0")]
    [DataContract(IsReference = true)]
    [KnownType(typeof(cJailBooking))]
    [ExcludeFromCodeCoverage]
    public class cJailBookingParty : Publisher, IObjectWithChangeTracker, INotifyPropertyChanged
    {
        private g _globalClass = null;
        
        public g GlobalClass
        {
            get { return _globalClass; }
            set { _globalClass = value; }
        }

        public cJailBookingParty()
        {
        }

        private int _jailBookingPartyID;
        private int? _jailBookingID;
        private string _partyType;
        private string _lastName;
        private string _firstName;
        private string _middleName;
        private string _aliasName;
        private DateTime? _dateOfBirth;
        private string _race;
        private string _gender;
        private string _sSN;
        private string _height;
        private string _weight;
        private string _eyeColor;
        private string _hairColor;
        private string _identifyingCharacteristics;
        private string _address1;
        private string _address2;
        private string _city;
        private string _state;
        private string _zipCode;
        private string _country;
        private string _comments;
        private int? _partyID;
        private string _jailReferenceNumber;
        private string _jailPartyReferenceNumber;
        private string _homePhone;
        private string _cellPhone;
        private string _workPhone;
        private string _driversLicenseNumber;
        private string _driversLicenseState;
        private string _driversLicenseClass;
        private string _driversLicenseExpYear;
        private string _prefixName;
        private string _suffixName;
        private string _addressType;
        private string _phoneType;
        private string _phone;
        private string _email;
        private int? _createByUserID;
        private DateTime? _createDate;
        private int? _modifyByUserID;
        private DateTime? _modifyDate;

        public string TableName
        {
            get
            {
                return "tblJailBookingParty";
            }
        }
        public Int32 ID
        {
            get
            {
                Int32 id = 0;
                Int32.TryParse(JailBookingPartyID.ToString(), out id);
                return id;
            }
        }
        [DataMember]
        public int JailBookingPartyID
        {
            get { return _jailBookingPartyID; }
            set
            {
                if (_jailBookingPartyID != value)
                {
                    PublishChanged("JailBookingPartyID", _jailBookingPartyID, value);
                    if (ChangeTracker.ChangeTrackingEnabled && ChangeTracker.State != ObjectState.Added)
                    {
                        throw new InvalidOperationException("The property 'JailBookingPartyID' is part of the object's key and cannot be changed. Changes to key properties can only be made when the object is not being tracked or is in the Added state.");
                    }
                    _jailBookingPartyID = value;
                    OnPropertyChanged("JailBookingPartyID");
                }
            }
        }

        [DataMember]
        public int? JailBookingID
        {
            get { return _jailBookingID; }
            set
            {
                if (_jailBookingID != value)
                {
                    PublishChanged("JailBookingID", _jailBookingID, value);
                    ChangeTracker.RecordOriginalValue("JailBookingID", _jailBookingID);
                    if (!IsDeserializing)
                    {
                        if (JailBooking != null && JailBooking.JailBookingID != value)
                        {
                            JailBooking = null;
                        }
                    }
                    _jailBookingID = value;
                    OnPropertyChanged("JailBookingID");
                }
            }
        }
        [DataMember]
        public string PartyType
        {
            get { return _partyType; }
            set
            {
                if (_partyType != value)
                {
                    PublishChanged("PartyType", _partyType, value);
                    ChangeTracker.RecordOriginalValue("PartyType", _partyType);
                    _partyType = value;
                    OnPropertyChanged("PartyType");
                }
            }
        }
        [DataMember]
        public string LastName
        {
            get { return _lastName; }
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
        [DataMember]
        public string FirstName
        {
            get { return _firstName; }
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
        [DataMember]
        public string MiddleName
        {
            get { return _middleName; }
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
        [DataMember]
        public string AliasName
        {
            get { return _aliasName; }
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
        [DataMember]
        public DateTime? DateOfBirth
        {
            get { return _dateOfBirth; }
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
        [DataMember]
        public string Race
        {
            get { return _race; }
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
        [DataMember]
        public string Gender
        {
            get { return _gender; }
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
        [DataMember]
        public string SSN
        {
            get { return _sSN; }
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
        [DataMember]
        public string Height
        {
            get { return _height; }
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
        [DataMember]
        public string Weight
        {
            get { return _weight; }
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
        [DataMember]
        public string EyeColor
        {
            get { return _eyeColor; }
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
        [DataMember]
        public string HairColor
        {
            get { return _hairColor; }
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
        [DataMember]
        public string IdentifyingCharacteristics
        {
            get { return _identifyingCharacteristics; }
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
        [DataMember]
        public string Address1
        {
            get { return _address1; }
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
        [DataMember]
        public string Address2
        {
            get { return _address2; }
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
        [DataMember]
        public string City
        {
            get { return _city; }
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
        [DataMember]
        public string State
        {
            get { return _state; }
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
        [DataMember]
        public string ZipCode
        {
            get { return _zipCode; }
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
        [DataMember]
        public string Country
        {
            get { return _country; }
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
        [DataMember]
        public string Comments
        {
            get { return _comments; }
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
        [DataMember]
        public int? PartyID
        {
            get { return _partyID; }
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
        [DataMember]
        public string JailReferenceNumber
        {
            get { return _jailReferenceNumber; }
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
        [DataMember]
        public string JailPartyReferenceNumber
        {
            get { return _jailPartyReferenceNumber; }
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
        [DataMember]
        public string HomePhone
        {
            get { return _homePhone; }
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
        [DataMember]
        public string CellPhone
        {
            get { return _cellPhone; }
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
        [DataMember]
        public string WorkPhone
        {
            get { return _workPhone; }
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
        [DataMember]
        public string DriversLicenseNumber
        {
            get { return _driversLicenseNumber; }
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
        [DataMember]
        public string DriversLicenseState
        {
            get { return _driversLicenseState; }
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
        [DataMember]
        public string DriversLicenseClass
        {
            get { return _driversLicenseClass; }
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
        [DataMember]
        public string DriversLicenseExpYear
        {
            get { return _driversLicenseExpYear; }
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
        [DataMember]
        public string prefixName
        {
            get { return _prefixName; }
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
        [DataMember]
        public string SuffixName
        {
            get { return _suffixName; }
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
        [DataMember]
        public string AddressType
        {
            get { return _addressType; }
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
        [DataMember]
        public string PhoneType
        {
            get { return _phoneType; }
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
        [DataMember]
        public string Phone
        {
            get { return _phone; }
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
        [DataMember]
        public string Email
        {
            get { return _email; }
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
        [DataMember]
        public int? CreateByUserID
        {
            get { return _createByUserID; }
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
        [DataMember]
        public DateTime? CreateDate
        {
            get
            {
                if ((_createDate.HasValue == false))
                {
                    return DateTime.Now;
                }
                else
                {
                    return _createDate;
                }
            }
            set
            {
                if (_createDate != value)
                {
                    PublishChanged("CreateDate", _createDate, value);
                    ChangeTracker.RecordOriginalValue("CreateDate", _createDate);
                    _createDate = value;
                    OnPropertyChanged("CreateDate");
                }
            }
        }
        [DataMember]
        public int? ModifyByUserID
        {
            get { return _modifyByUserID; }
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
        [DataMember]
        public DateTime? ModifyDate
        {
            get
            {
                if ((_modifyDate.HasValue == false))
                {
                    return DateTime.Now;
                }
                else
                {
                    return _modifyDate;
                }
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

        private cJailBooking _jailBooking;
        [DataMember]
        public cJailBooking JailBooking
        {
            get { return _jailBooking; }
            set
            {
                if (!ReferenceEquals(_jailBooking, value))
                {
                    cJailBooking previousValue = _jailBooking;
                    _jailBooking = value;
                    FixupJailBooking(previousValue);
                    OnNavigationPropertyChanged("JailBooking");
                }
            }
        }

        protected virtual void OnPropertyChanged(String propertyName)
        {
            if (ChangeTracker.State != ObjectState.Added && ChangeTracker.State != ObjectState.Deleted)
            {
                ChangeTracker.State = ObjectState.Modified;
            }
            if (_propertyChanged != null)
            {
                _propertyChanged(this, new PropertyChangedEventArgs(propertyName));
            }
        }

        protected virtual void OnNavigationPropertyChanged(String propertyName)
        {
            if (_propertyChanged != null)
            {
                _propertyChanged(this, new PropertyChangedEventArgs(propertyName));
            }
        }

        event PropertyChangedEventHandler INotifyPropertyChanged.PropertyChanged
        {
            add { _propertyChanged += value; }
            remove { _propertyChanged -= value; }
        }

        private event PropertyChangedEventHandler _propertyChanged;
        private ObjectChangeTracker _changeTracker;

        [DataMember]
        public ObjectChangeTracker ChangeTracker
        {
            get
            {
                if (_changeTracker == null)
                {
                    _changeTracker = new ObjectChangeTracker();
                    _changeTracker.ObjectStateChanging += HandleObjectStateChanging;
                }
                return _changeTracker;
            }
            set
            {
                if (_changeTracker != null)
                {
                    _changeTracker.ObjectStateChanging -= HandleObjectStateChanging;
                }
                _changeTracker = value;
                if (_changeTracker != null)
                {
                    _changeTracker.ObjectStateChanging += HandleObjectStateChanging;
                }

            }
        }

        private void HandleObjectStateChanging(object sender, ObjectStateChangingEventArgs e)
        {
            if (e.NewState == ObjectState.Deleted)
            {
                ClearNavigationProperties();
            }
        }

        protected bool IsDeserializing { get; private set; }

        [OnDeserializing]
        public void OnDeserializingMethod(StreamingContext context)
        {
            IsDeserializing = true;
        }

        [OnDeserialized]
        public void OnDeserializedMethod(StreamingContext context)
        {
            IsDeserializing = false;
            ChangeTracker.ChangeTrackingEnabled = true;
        }

        protected virtual void ClearNavigationProperties()
        {
            JailBooking = null;
        }

        private void FixupJailBooking(cJailBooking previousValue, bool skipKeys = false)
        {
            if (IsDeserializing)
            {
                return;
            }

            if (previousValue != null && previousValue.JailBookingParties.Contains(this))
            {
                previousValue.JailBookingParties.Remove(this);
            }

            if (JailBooking != null)
            {
                if (!JailBooking.JailBookingParties.Contains(this))
                {
                    JailBooking.JailBookingParties.Add(this);
                }
                JailBookingID = JailBooking.JailBookingID;
            }
            else if (!skipKeys)
            {
                JailBookingID = null;
            }

            if (ChangeTracker.ChangeTrackingEnabled)
            {
                if (ChangeTracker.OriginalValues.ContainsKey("JailBooking")
                    && (ChangeTracker.OriginalValues["JailBooking"] == JailBooking))
                {
                    ChangeTracker.OriginalValues.Remove("JailBooking");
                }
                else
                {
                    ChangeTracker.RecordOriginalValue("JailBooking", previousValue);
                }
                if (JailBooking != null && !JailBooking.ChangeTracker.ChangeTrackingEnabled)
                {
                    JailBooking.StartTracking();
                }
            }
        }

        public static cJailBookingParty NewJailBookingParty()
        {
            return new cJailBookingParty
            {
                PartyType = string.Empty,
                LastName = string.Empty,
                FirstName = string.Empty,
                MiddleName = string.Empty,
                AliasName = string.Empty,
                DateOfBirth = null,
                Race = string.Empty,
                Gender = string.Empty,
                SSN = string.Empty,
                Height = string.Empty,
                Weight = string.Empty,
                EyeColor = string.Empty,
                HairColor = string.Empty,
                IdentifyingCharacteristics = string.Empty,
                Address1 = string.Empty,
                Address2 = string.Empty,
                City = string.Empty,
                State = string.Empty,
                ZipCode = string.Empty,
                Country = string.Empty,
                Comments = string.Empty,
                PartyID = 0,
                JailReferenceNumber = string.Empty,
                JailPartyReferenceNumber = string.Empty,
                HomePhone = string.Empty,
                CellPhone = string.Empty,
                WorkPhone = string.Empty,
                DriversLicenseNumber = string.Empty,
                DriversLicenseState = string.Empty,
                DriversLicenseClass = string.Empty,
                DriversLicenseExpYear = string.Empty,
                prefixName = string.Empty,
                SuffixName = string.Empty,
                AddressType = string.Empty,
                PhoneType = string.Empty,
                Phone = string.Empty,
                Email = string.Empty,
            };
        }

        public static cJailBookingParty NewJailBookingParty(cParty party, cPartyName partyName, cPartyAddress partyAddress)
        {
            var jailBookingParty = cJailBookingParty.NewJailBookingParty();
            
            jailBookingParty.UpdatePartyFields(party);
            jailBookingParty.UpdatePartyNameFields(partyName);
            jailBookingParty.UpdatePartyAddressFields(partyAddress);

            return jailBookingParty;
        }

        public void UpdatePartyFields(cParty party)
        {
            if (party != null)
            {
                PartyID = party.PartyID;
                PartyType = party.PrimaryPartyType != null ? party.PrimaryPartyType : string.Empty;
                DateOfBirth = party.DOB;
                Race = party.Race != null ? party.Race : string.Empty;
                Gender = party.Gender != null ? party.Gender : string.Empty;
                SSN = party.SSN != null ? party.SSN : string.Empty;
                Height = party.Height != null ? party.Height : string.Empty;
                Weight = party.Weight != null ? party.Weight : string.Empty;
                EyeColor = party.EyeColor != null ? party.EyeColor : string.Empty;
                HairColor = party.HairColor != null ? party.HairColor : string.Empty;
                IdentifyingCharacteristics = party.IdentifyingCharacteristics != null ? party.IdentifyingCharacteristics : string.Empty;
                JailPartyReferenceNumber = party.InmateID != null ? party.InmateID : string.Empty;
                DriversLicenseNumber = party.DriversLicenseNumber != null ? party.DriversLicenseNumber : string.Empty;
                DriversLicenseState = party.DriversLicenseState != null ? party.DriversLicenseState : string.Empty;
                DriversLicenseClass = party.DriversLicenseClass != null ? party.DriversLicenseClass : string.Empty;
                DriversLicenseExpYear = (party.DriversLicenseExpirationYear != null ? party.DriversLicenseExpirationYear : 0).ToString();
            }
        }

        public void UpdatePartyNameFields(cPartyName partyName)
        {
            if (partyName != null)
            {
                LastName = partyName.LastOrBusinessName != null ? partyName.LastOrBusinessName : string.Empty;
                FirstName = partyName.FirstName != null ? partyName.FirstName : string.Empty;
                MiddleName = partyName.MiddleName != null ? partyName.MiddleName : string.Empty;
            }
        }

        public void UpdatePartyAddressFields(cPartyAddress partyAddress)
        {
            if (partyAddress != null)
            {
                Address1 = partyAddress.Address1 != null ? partyAddress.Address1 : string.Empty;
                Address2 = partyAddress.Address2 != null ? partyAddress.Address2 : string.Empty;
                City = partyAddress.City != null ? partyAddress.City : string.Empty;
                State = partyAddress.State != null ? partyAddress.State : string.Empty;
                ZipCode = partyAddress.Zip != null ? partyAddress.Zip : string.Empty;
                Country = partyAddress.Country != null ? partyAddress.Country : string.Empty;
            }
        }

        public string ParentTableName
        {
            get { return null; }
            set { }
        }
        public int? ParentTableID
        {
            get { return 0; }
            set { }
        }
    }
}
