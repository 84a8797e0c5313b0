using System;
using System.Linq;
using System.Collections.Generic;
using System.Collections.Specialized;
using System.Runtime.Serialization;
using System.ComponentModel;
using System.CodeDom.Compiler;
using System.Diagnostics.CodeAnalysis;
using FENRIZA.Domain.Core.Entities;

namespace Benchmark.Domain.MainModule.Entities
{
    [DataContract(IsReference = true)]
    [KnownType(typeof(cPartyAddress))]
    [KnownType(typeof(cPartyImage))]
    [KnownType(typeof(cPartyName))]
    [KnownType(typeof(cPartyPhone))]
    [KnownType(typeof(cCaseParty))]
    [KnownType(typeof(cDivisionJudge))]
    [KnownType(typeof(cAgencyJurisdiction))]
    [KnownType(typeof(cCaseTask))]
    [KnownType(typeof(cPartyAttribute))]
    [GeneratedCode("STE-EF", ".NET 4.0")]
    [ExcludeFromCodeCoverage]
    public class cParty : Publisher, IObjectWithChangeTracker, INotifyPropertyChanged, IPublisher
    {
        private g _globalClass;
        public g GlobalClass
        {
            get { return _globalClass; }
            set { _globalClass = value; }
        }
        public string TableName
        {
            get { return "tblParty"; }
        }
        public int ID
        {
            get
            {
                int intToReturn = 0;
                int.TryParse(PartyID.ToString(), out intToReturn);

                return intToReturn;
            }
        }
        #region Primitive Properties
    
        [DataMember()]
        public int PartyID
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
                    if (ChangeTracker.ChangeTrackingEnabled && ChangeTracker.State != ObjectState.Added)
                    {
                        throw new InvalidOperationException("The property 'PartyID' is part of the object's key and cannot be changed. Changes to key properties can only be made when the object is not being tracked or is in the Added state.");
                    }
                    _partyID = value;
                    OnPropertyChanged("PartyID");
                }
            }
        }
        private int _partyID;
    
        [DataMember()]
        public string PartyCode
        {
            get
            {
                return _partyCode;
            }
            set
            {
                if (_partyCode != value)
                {
                    PublishChanged("PartyCode", _partyCode, value);
                    ChangeTracker.RecordOriginalValue("PartyCode", _partyCode);
                    _partyCode = value;
                    OnPropertyChanged("PartyCode");
                }
            }
        }
        private string _partyCode;
    
        [DataMember()]
        public string PrimaryPartyType
        {
            get
            {
                return _primaryPartyType;
            }
            set
            {
                if (_primaryPartyType != value)
                {
                    PublishChanged("PrimaryPartyType", _primaryPartyType, value);
                    ChangeTracker.RecordOriginalValue("PrimaryPartyType", _primaryPartyType);
                    _primaryPartyType = value;
                    OnPropertyChanged("PrimaryPartyType");
                }
            }
        }
        private string _primaryPartyType;
    
        [DataMember()]
        public string PrimaryPartySubType
        {
            get
            {
                return _primaryPartySubType;
            }
            set
            {
                if (_primaryPartySubType != value)
                {
                    PublishChanged("PrimaryPartySubType", _primaryPartySubType, value);
                    ChangeTracker.RecordOriginalValue("PrimaryPartySubType", _primaryPartySubType);
                    _primaryPartySubType = value;
                    OnPropertyChanged("PrimaryPartySubType");
                }
            }
        }
        private string _primaryPartySubType;
    
        [DataMember()]
        public string Employer
        {
            get
            {
                return _employer;
            }
            set
            {
                if (_employer != value)
                {
                    PublishChanged("Employer", _employer, value);
                    ChangeTracker.RecordOriginalValue("Employer", _employer);
                    _employer = value;
                    OnPropertyChanged("Employer");
                }
            }
        }
        private string _employer;
    
        [DataMember()]
        public Nullable<int> AgencyID
        {
            get
            {
                return _agencyID;
            }
            set
            {
                if (_agencyID != value)
                {
                    PublishChanged("AgencyID", _agencyID, value);
                    ChangeTracker.RecordOriginalValue("AgencyID", _agencyID);
                    _agencyID = value;
                    OnPropertyChanged("AgencyID");
                }
            }
        }
        private Nullable<int> _agencyID;
    
        [DataMember()]
        public Nullable<int> DivisionID
        {
            get
            {
                return _divisionID;
            }
            set
            {
                if (_divisionID != value)
                {
                    PublishChanged("DivisionID", _divisionID, value);
                    ChangeTracker.RecordOriginalValue("DivisionID", _divisionID);
                    _divisionID = value;
                    OnPropertyChanged("DivisionID");
                }
            }
        }
        private Nullable<int> _divisionID;
    
        [DataMember()]
        public Nullable<int> DepartmentID
        {
            get
            {
                return _departmentID;
            }
            set
            {
                if (_departmentID != value)
                {
                    PublishChanged("DepartmentID", _departmentID, value);
                    ChangeTracker.RecordOriginalValue("DepartmentID", _departmentID);
                    _departmentID = value;
                    OnPropertyChanged("DepartmentID");
                }
            }
        }
        private Nullable<int> _departmentID;
    
        [DataMember()]
        public Nullable<bool> Active
        {
            get
            {
                return _active;
            }
            set
            {
                if (_active != value)
                {
                    PublishChanged("Active", _active, value);
                    ChangeTracker.RecordOriginalValue("Active", _active);
                    _active = value;
                    OnPropertyChanged("Active");
                }
            }
        }
        private Nullable<bool> _active;
    
        [DataMember()]
        public Nullable<global::System.DateTime> DOB
        {
            get
            {
                return _dOB;
            }
            set
            {
                if (_dOB != value)
                {
                    PublishChanged("DOB", _dOB, value);
                    ChangeTracker.RecordOriginalValue("DOB", _dOB);
                    _dOB = value;
                    OnPropertyChanged("DOB");
                }
            }
        }
        private Nullable<global::System.DateTime> _dOB;
    
        [DataMember()]
        public Nullable<global::System.DateTime> DOD
        {
            get
            {
                return _dOD;
            }
            set
            {
                if (_dOD != value)
                {
                    PublishChanged("DOD", _dOD, value);
                    ChangeTracker.RecordOriginalValue("DOD", _dOD);
                    _dOD = value;
                    OnPropertyChanged("DOD");
                }
            }
        }
        private Nullable<global::System.DateTime> _dOD;
    
        [DataMember()]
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
    
        [DataMember()]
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
    
        [DataMember()]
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
    
        [DataMember()]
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
    
        [DataMember()]
        public string Classification
        {
            get
            {
                return _classification;
            }
            set
            {
                if (_classification != value)
                {
                    PublishChanged("Classification", _classification, value);
                    ChangeTracker.RecordOriginalValue("Classification", _classification);
                    _classification = value;
                    OnPropertyChanged("Classification");
                }
            }
        }
        private string _classification;
    
        [DataMember()]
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
    
        [DataMember()]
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
    
        [DataMember()]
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
    
        [DataMember()]
        public Nullable<int> DriversLicenseExpirationYear
        {
            get
            {
                return _driversLicenseExpirationYear;
            }
            set
            {
                if (_driversLicenseExpirationYear != value)
                {
                    PublishChanged("DriversLicenseExpirationYear", _driversLicenseExpirationYear, value);
                    ChangeTracker.RecordOriginalValue("DriversLicenseExpirationYear", _driversLicenseExpirationYear);
                    _driversLicenseExpirationYear = value;
                    OnPropertyChanged("DriversLicenseExpirationYear");
                }
            }
        }
        private Nullable<int> _driversLicenseExpirationYear;
    
        [DataMember()]
        public Nullable<bool> DLOverride
        {
            get
            {
                return _dLOverride;
            }
            set
            {
                if (_dLOverride != value)
                {
                    PublishChanged("DLOverride", _dLOverride, value);
                    ChangeTracker.RecordOriginalValue("DLOverride", _dLOverride);
                    _dLOverride = value;
                    OnPropertyChanged("DLOverride");
                }
            }
        }
        private Nullable<bool> _dLOverride;
    
        [DataMember()]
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
    
        [DataMember()]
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
    
        [DataMember()]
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
    
        [DataMember()]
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
    
        [DataMember()]
        public string CountryOfBirth
        {
            get
            {
                return _countryOfBirth;
            }
            set
            {
                if (_countryOfBirth != value)
                {
                    PublishChanged("CountryOfBirth", _countryOfBirth, value);
                    ChangeTracker.RecordOriginalValue("CountryOfBirth", _countryOfBirth);
                    _countryOfBirth = value;
                    OnPropertyChanged("CountryOfBirth");
                }
            }
        }
        private string _countryOfBirth;
    
        [DataMember()]
        public string CountryOfCitizenship
        {
            get
            {
                return _countryOfCitizenship;
            }
            set
            {
                if (_countryOfCitizenship != value)
                {
                    PublishChanged("CountryOfCitizenship", _countryOfCitizenship, value);
                    ChangeTracker.RecordOriginalValue("CountryOfCitizenship", _countryOfCitizenship);
                    _countryOfCitizenship = value;
                    OnPropertyChanged("CountryOfCitizenship");
                }
            }
        }
        private string _countryOfCitizenship;
    
        [DataMember()]
        public string USCitizen
        {
            get
            {
                return _uSCitizen;
            }
            set
            {
                if (_uSCitizen != value)
                {
                    PublishChanged("USCitizen", _uSCitizen, value);
                    ChangeTracker.RecordOriginalValue("USCitizen", _uSCitizen);
                    _uSCitizen = value;
                    OnPropertyChanged("USCitizen");
                }
            }
        }
        private string _uSCitizen;
    
        [DataMember()]
        public string NeedsInterpreterLanguage
        {
            get
            {
                return _needsInterpreterLanguage;
            }
            set
            {
                if (_needsInterpreterLanguage != value)
                {
                    PublishChanged("NeedsInterpreterLanguage", _needsInterpreterLanguage, value);
                    ChangeTracker.RecordOriginalValue("NeedsInterpreterLanguage", _needsInterpreterLanguage);
                    _needsInterpreterLanguage = value;
                    OnPropertyChanged("NeedsInterpreterLanguage");
                }
            }
        }
        private string _needsInterpreterLanguage;
    
        [DataMember()]
        public string StateIDNumber
        {
            get
            {
                return _stateIDNumber;
            }
            set
            {
                if (_stateIDNumber != value)
                {
                    PublishChanged("StateIDNumber", _stateIDNumber, value);
                    ChangeTracker.RecordOriginalValue("StateIDNumber", _stateIDNumber);
                    _stateIDNumber = value;
                    OnPropertyChanged("StateIDNumber");
                }
            }
        }
        private string _stateIDNumber;
    
        [DataMember()]
        public string DOCNumber
        {
            get
            {
                return _dOCNumber;
            }
            set
            {
                if (_dOCNumber != value)
                {
                    PublishChanged("DOCNumber", _dOCNumber, value);
                    ChangeTracker.RecordOriginalValue("DOCNumber", _dOCNumber);
                    _dOCNumber = value;
                    OnPropertyChanged("DOCNumber");
                }
            }
        }
        private string _dOCNumber;
    
        [DataMember()]
        public string FBINumber
        {
            get
            {
                return _fBINumber;
            }
            set
            {
                if (_fBINumber != value)
                {
                    PublishChanged("FBINumber", _fBINumber, value);
                    ChangeTracker.RecordOriginalValue("FBINumber", _fBINumber);
                    _fBINumber = value;
                    OnPropertyChanged("FBINumber");
                }
            }
        }
        private string _fBINumber;
    
        [DataMember()]
        public string BarNumber
        {
            get
            {
                return _barNumber;
            }
            set
            {
                if (_barNumber != value)
                {
                    PublishChanged("BarNumber", _barNumber, value);
                    ChangeTracker.RecordOriginalValue("BarNumber", _barNumber);
                    _barNumber = value;
                    OnPropertyChanged("BarNumber");
                }
            }
        }
        private string _barNumber;
    
        [DataMember()]
        public string ORINumber
        {
            get
            {
                return _oRINumber;
            }
            set
            {
                if (_oRINumber != value)
                {
                    PublishChanged("ORINumber", _oRINumber, value);
                    ChangeTracker.RecordOriginalValue("ORINumber", _oRINumber);
                    _oRINumber = value;
                    OnPropertyChanged("ORINumber");
                }
            }
        }
        private string _oRINumber;
    
        [DataMember()]
        public string BadgeNumber
        {
            get
            {
                return _badgeNumber;
            }
            set
            {
                if (_badgeNumber != value)
                {
                    PublishChanged("BadgeNumber", _badgeNumber, value);
                    ChangeTracker.RecordOriginalValue("BadgeNumber", _badgeNumber);
                    _badgeNumber = value;
                    OnPropertyChanged("BadgeNumber");
                }
            }
        }
        private string _badgeNumber;
    
        [DataMember()]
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
    
        [DataMember()]
        public string EMailAddress
        {
            get
            {
                return _eMailAddress;
            }
            set
            {
                if (_eMailAddress != value)
                {
                    PublishChanged("EMailAddress", _eMailAddress, value);
                    ChangeTracker.RecordOriginalValue("EMailAddress", _eMailAddress);
                    _eMailAddress = value;
                    OnPropertyChanged("EMailAddress");
                }
            }
        }
        private string _eMailAddress;
    
        [DataMember()]
        public string ContactName
        {
            get
            {
                return _contactName;
            }
            set
            {
                if (_contactName != value)
                {
                    PublishChanged("ContactName", _contactName, value);
                    ChangeTracker.RecordOriginalValue("ContactName", _contactName);
                    _contactName = value;
                    OnPropertyChanged("ContactName");
                }
            }
        }
        private string _contactName;
    
        [DataMember()]
        public byte[] SignatureFile
        {
            get
            {
                return _signatureFile;
            }
            set
            {
                if (_signatureFile != value)
                {
                    PublishChanged("SignatureFile", _signatureFile, value);
                    ChangeTracker.RecordOriginalValue("SignatureFile", _signatureFile);
                    _signatureFile = value;
                    OnPropertyChanged("SignatureFile");
                }
            }
        }
        private byte[] _signatureFile;
    
        [DataMember()]
        public Nullable<int> DefaultParentPartyID
        {
            get
            {
                return _defaultParentPartyID;
            }
            set
            {
                if (_defaultParentPartyID != value)
                {
                    PublishChanged("DefaultParentPartyID", _defaultParentPartyID, value);
                    ChangeTracker.RecordOriginalValue("DefaultParentPartyID", _defaultParentPartyID);
                    _defaultParentPartyID = value;
                    OnPropertyChanged("DefaultParentPartyID");
                }
            }
        }
        private Nullable<int> _defaultParentPartyID;
    
        [DataMember()]
        public Nullable<int> MergedToPartyID
        {
            get
            {
                return _mergedToPartyID;
            }
            set
            {
                if (_mergedToPartyID != value)
                {
                    PublishChanged("MergedToPartyID", _mergedToPartyID, value);
                    ChangeTracker.RecordOriginalValue("MergedToPartyID", _mergedToPartyID);
                    _mergedToPartyID = value;
                    OnPropertyChanged("MergedToPartyID");
                }
            }
        }
        private Nullable<int> _mergedToPartyID;
    
        [DataMember()]
        public string UserLogin
        {
            get
            {
                return _userLogin;
            }
            set
            {
                if (_userLogin != value)
                {
                    PublishChanged("UserLogin", _userLogin, value);
                    ChangeTracker.RecordOriginalValue("UserLogin", _userLogin);
                    _userLogin = value;
                    OnPropertyChanged("UserLogin");
                }
            }
        }
        private string _userLogin;
    
        [DataMember()]
        public Nullable<bool> UserActive
        {
            get
            {
                return _userActive;
            }
            set
            {
                if (_userActive != value)
                {
                    PublishChanged("UserActive", _userActive, value);
                    ChangeTracker.RecordOriginalValue("UserActive", _userActive);
                    _userActive = value;
                    OnPropertyChanged("UserActive");
                }
            }
        }
        private Nullable<bool> _userActive;
    
        [DataMember()]
        public Nullable<int> UserRoleID
        {
            get
            {
                return _userRoleID;
            }
            set
            {
                if (_userRoleID != value)
                {
                    PublishChanged("UserRoleID", _userRoleID, value);
                    ChangeTracker.RecordOriginalValue("UserRoleID", _userRoleID);
                    _userRoleID = value;
                    OnPropertyChanged("UserRoleID");
                }
            }
        }
        private Nullable<int> _userRoleID;
    
        [DataMember()]
        public string UserPassword
        {
            get
            {
                return _userPassword;
            }
            set
            {
                if (_userPassword != value)
                {
                    PublishChanged("UserPassword", _userPassword, value);
                    ChangeTracker.RecordOriginalValue("UserPassword", _userPassword);
                    _userPassword = value;
                    OnPropertyChanged("UserPassword");
                }
            }
        }
        private string _userPassword;
    
        [DataMember()]
        public Nullable<int> UserLoginCount
        {
            get
            {
                return _userLoginCount;
            }
            set
            {
                if (_userLoginCount != value)
                {
                    PublishChanged("UserLoginCount", _userLoginCount, value);
                    ChangeTracker.RecordOriginalValue("UserLoginCount", _userLoginCount);
                    _userLoginCount = value;
                    OnPropertyChanged("UserLoginCount");
                }
            }
        }
        private Nullable<int> _userLoginCount;
    
        [DataMember()]
        public Nullable<int> UserGUID
        {
            get
            {
                return _userGUID;
            }
            set
            {
                if (_userGUID != value)
                {
                    PublishChanged("UserGUID", _userGUID, value);
                    ChangeTracker.RecordOriginalValue("UserGUID", _userGUID);
                    _userGUID = value;
                    OnPropertyChanged("UserGUID");
                }
            }
        }
        private Nullable<int> _userGUID;
    
        [DataMember()]
        public Nullable<global::System.DateTime> UserLastLogin
        {
            get
            {
                return _userLastLogin;
            }
            set
            {
                if (_userLastLogin != value)
                {
                    PublishChanged("UserLastLogin", _userLastLogin, value);
                    ChangeTracker.RecordOriginalValue("UserLastLogin", _userLastLogin);
                    _userLastLogin = value;
                    OnPropertyChanged("UserLastLogin");
                }
            }
        }
        private Nullable<global::System.DateTime> _userLastLogin;
    
        [DataMember()]
        public string UserDefaultCheckoutLocation
        {
            get
            {
                return _userDefaultCheckoutLocation;
            }
            set
            {
                if (_userDefaultCheckoutLocation != value)
                {
                    PublishChanged("UserDefaultCheckoutLocation", _userDefaultCheckoutLocation, value);
                    ChangeTracker.RecordOriginalValue("UserDefaultCheckoutLocation", _userDefaultCheckoutLocation);
                    _userDefaultCheckoutLocation = value;
                    OnPropertyChanged("UserDefaultCheckoutLocation");
                }
            }
        }
        private string _userDefaultCheckoutLocation;
    
        [DataMember()]
        public string UserAutoLoginCode
        {
            get
            {
                return _userAutoLoginCode;
            }
            set
            {
                if (_userAutoLoginCode != value)
                {
                    PublishChanged("UserAutoLoginCode", _userAutoLoginCode, value);
                    ChangeTracker.RecordOriginalValue("UserAutoLoginCode", _userAutoLoginCode);
                    _userAutoLoginCode = value;
                    OnPropertyChanged("UserAutoLoginCode");
                }
            }
        }
        private string _userAutoLoginCode;
    
        [DataMember()]
        public Nullable<global::System.DateTime> PIACallDate
        {
            get
            {
                return _pIACallDate;
            }
            set
            {
                if (_pIACallDate != value)
                {
                    PublishChanged("PIACallDate", _pIACallDate, value);
                    ChangeTracker.RecordOriginalValue("PIACallDate", _pIACallDate);
                    _pIACallDate = value;
                    OnPropertyChanged("PIACallDate");
                }
            }
        }
        private Nullable<global::System.DateTime> _pIACallDate;
    
        [DataMember()]
        public Nullable<bool> ShowInBatchScan
        {
            get
            {
                return _showInBatchScan;
            }
            set
            {
                if (_showInBatchScan != value)
                {
                    PublishChanged("ShowInBatchScan", _showInBatchScan, value);
                    ChangeTracker.RecordOriginalValue("ShowInBatchScan", _showInBatchScan);
                    _showInBatchScan = value;
                    OnPropertyChanged("ShowInBatchScan");
                }
            }
        }
        private Nullable<bool> _showInBatchScan;
    
        [DataMember()]
        public Nullable<int> CountyBranchID
        {
            get
            {
                return _countyBranchID;
            }
            set
            {
                if (_countyBranchID != value)
                {
                    PublishChanged("CountyBranchID", _countyBranchID, value);
                    ChangeTracker.RecordOriginalValue("CountyBranchID", _countyBranchID);
                    _countyBranchID = value;
                    OnPropertyChanged("CountyBranchID");
                }
            }
        }
        private Nullable<int> _countyBranchID;
    
        [DataMember()]
        public Nullable<int> EscrowAccountID
        {
            get
            {
                return _escrowAccountID;
            }
            set
            {
                if (_escrowAccountID != value)
                {
                    PublishChanged("EscrowAccountID", _escrowAccountID, value);
                    ChangeTracker.RecordOriginalValue("EscrowAccountID", _escrowAccountID);
                    _escrowAccountID = value;
                    OnPropertyChanged("EscrowAccountID");
                }
            }
        }
        private Nullable<int> _escrowAccountID;
    
        [DataMember()]
        public Nullable<short> ICPConnection
        {
            get
            {
                return _iCPConnection;
            }
            set
            {
                if (_iCPConnection != value)
                {
                    PublishChanged("ICPConnection", _iCPConnection, value);
                    ChangeTracker.RecordOriginalValue("ICPConnection", _iCPConnection);
                    _iCPConnection = value;
                    OnPropertyChanged("ICPConnection");
                }
            }
        }
        private Nullable<short> _iCPConnection;
    
        [DataMember()]
        public Nullable<bool> ICPEmail
        {
            get
            {
                return _iCPEmail;
            }
            set
            {
                if (_iCPEmail != value)
                {
                    PublishChanged("ICPEmail", _iCPEmail, value);
                    ChangeTracker.RecordOriginalValue("ICPEmail", _iCPEmail);
                    _iCPEmail = value;
                    OnPropertyChanged("ICPEmail");
                }
            }
        }
        private Nullable<bool> _iCPEmail;
    
        [DataMember()]
        public string InmateID
        {
            get
            {
                return _inmateID;
            }
            set
            {
                if (_inmateID != value)
                {
                    PublishChanged("InmateID", _inmateID, value);
                    ChangeTracker.RecordOriginalValue("InmateID", _inmateID);
                    _inmateID = value;
                    OnPropertyChanged("InmateID");
                }
            }
        }
        private string _inmateID;
    
        [DataMember()]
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
    
        [DataMember()]
        public Nullable<global::System.DateTime> CreateDate
        {
            get { return _createDate ?? DateTime.Now; }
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
        private Nullable<global::System.DateTime> _createDate;
    
        [DataMember()]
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
    
        [DataMember()]
        public Nullable<global::System.DateTime> ModifyDate
        {
            get { return _modifyDate ?? DateTime.Now; }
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
    
        [DataMember()]
        public string Name
        {
            get
            {
                return _name;
            }
            set
            {
                if (_name != value)
                {
                    PublishChanged("Name", _name, value);
                    ChangeTracker.RecordOriginalValue("Name", _name);
                    _name = value;
                    OnPropertyChanged("Name");
                }
            }
        }
        private string _name;
    
        [DataMember()]
        public Nullable<global::System.DateTime> PasswordLastModified
        {
            get
            {
                return _passwordLastModified;
            }
            set
            {
                if (_passwordLastModified != value)
                {
                    PublishChanged("PasswordLastModified", _passwordLastModified, value);
                    ChangeTracker.RecordOriginalValue("PasswordLastModified", _passwordLastModified);
                    _passwordLastModified = value;
                    OnPropertyChanged("PasswordLastModified");
                }
            }
        }
        private Nullable<global::System.DateTime> _passwordLastModified;
    
        [DataMember()]
        public Nullable<int> PasswordMinimumLength
        {
            get
            {
                return _passwordMinimumLength;
            }
            set
            {
                if (_passwordMinimumLength != value)
                {
                    PublishChanged("PasswordMinimumLength", _passwordMinimumLength, value);
                    ChangeTracker.RecordOriginalValue("PasswordMinimumLength", _passwordMinimumLength);
                    _passwordMinimumLength = value;
                    OnPropertyChanged("PasswordMinimumLength");
                }
            }
        }
        private Nullable<int> _passwordMinimumLength;
    
        [DataMember()]
        public Nullable<int> PasswordMaximumLength
        {
            get
            {
                return _passwordMaximumLength;
            }
            set
            {
                if (_passwordMaximumLength != value)
                {
                    PublishChanged("PasswordMaximumLength", _passwordMaximumLength, value);
                    ChangeTracker.RecordOriginalValue("PasswordMaximumLength", _passwordMaximumLength);
                    _passwordMaximumLength = value;
                    OnPropertyChanged("PasswordMaximumLength");
                }
            }
        }
        private Nullable<int> _passwordMaximumLength;
    
        [DataMember()]
        public Nullable<bool> PasswordDigitRequired
        {
            get
            {
                return _passwordDigitRequired;
            }
            set
            {
                if (_passwordDigitRequired != value)
                {
                    PublishChanged("PasswordDigitRequired", _passwordDigitRequired, value);
                    ChangeTracker.RecordOriginalValue("PasswordDigitRequired", _passwordDigitRequired);
                    _passwordDigitRequired = value;
                    OnPropertyChanged("PasswordDigitRequired");
                }
            }
        }
        private Nullable<bool> _passwordDigitRequired;
    
        [DataMember()]
        public Nullable<bool> PasswordLetterRequired
        {
            get
            {
                return _passwordLetterRequired;
            }
            set
            {
                if (_passwordLetterRequired != value)
                {
                    PublishChanged("PasswordLetterRequired", _passwordLetterRequired, value);
                    ChangeTracker.RecordOriginalValue("PasswordLetterRequired", _passwordLetterRequired);
                    _passwordLetterRequired = value;
                    OnPropertyChanged("PasswordLetterRequired");
                }
            }
        }
        private Nullable<bool> _passwordLetterRequired;
    
        [DataMember()]
        public Nullable<bool> PasswordSpecialCharacterRequired
        {
            get
            {
                return _passwordSpecialCharacterRequired;
            }
            set
            {
                if (_passwordSpecialCharacterRequired != value)
                {
                    PublishChanged("PasswordSpecialCharacterRequired", _passwordSpecialCharacterRequired, value);
                    ChangeTracker.RecordOriginalValue("PasswordSpecialCharacterRequired", _passwordSpecialCharacterRequired);
                    _passwordSpecialCharacterRequired = value;
                    OnPropertyChanged("PasswordSpecialCharacterRequired");
                }
            }
        }
        private Nullable<bool> _passwordSpecialCharacterRequired;
    
        [DataMember()]
        public Nullable<int> PasswordDuplicateControlCount
        {
            get
            {
                return _passwordDuplicateControlCount;
            }
            set
            {
                if (_passwordDuplicateControlCount != value)
                {
                    PublishChanged("PasswordDuplicateControlCount", _passwordDuplicateControlCount, value);
                    ChangeTracker.RecordOriginalValue("PasswordDuplicateControlCount", _passwordDuplicateControlCount);
                    _passwordDuplicateControlCount = value;
                    OnPropertyChanged("PasswordDuplicateControlCount");
                }
            }
        }
        private Nullable<int> _passwordDuplicateControlCount;
    
        [DataMember()]
        public Nullable<int> PasswordExpiredDays
        {
            get
            {
                return _passwordExpiredDays;
            }
            set
            {
                if (_passwordExpiredDays != value)
                {
                    PublishChanged("PasswordExpiredDays", _passwordExpiredDays, value);
                    ChangeTracker.RecordOriginalValue("PasswordExpiredDays", _passwordExpiredDays);
                    _passwordExpiredDays = value;
                    OnPropertyChanged("PasswordExpiredDays");
                }
            }
        }
        private Nullable<int> _passwordExpiredDays;
    
        [DataMember()]
        public string eCitationAgencyMap
        {
            get
            {
                return _eCitationAgencyMap;
            }
            set
            {
                if (_eCitationAgencyMap != value)
                {
                    PublishChanged("eCitationAgencyMap", _eCitationAgencyMap, value);
                    ChangeTracker.RecordOriginalValue("eCitationAgencyMap", _eCitationAgencyMap);
                    _eCitationAgencyMap = value;
                    OnPropertyChanged("eCitationAgencyMap");
                }
            }
        }
        private string _eCitationAgencyMap;
    
        [DataMember()]
        public string JailAgencyMap
        {
            get
            {
                return _jailAgencyMap;
            }
            set
            {
                if (_jailAgencyMap != value)
                {
                    PublishChanged("JailAgencyMap", _jailAgencyMap, value);
                    ChangeTracker.RecordOriginalValue("JailAgencyMap", _jailAgencyMap);
                    _jailAgencyMap = value;
                    OnPropertyChanged("JailAgencyMap");
                }
            }
        }
        private string _jailAgencyMap;
    
        [DataMember()]
        public string PartyAlertCode
        {
            get
            {
                return _partyAlertCode;
            }
            set
            {
                if (_partyAlertCode != value)
                {
                    PublishChanged("PartyAlertCode", _partyAlertCode, value);
                    ChangeTracker.RecordOriginalValue("PartyAlertCode", _partyAlertCode);
                    _partyAlertCode = value;
                    OnPropertyChanged("PartyAlertCode");
                }
            }
        }
        private string _partyAlertCode;
    
        [DataMember()]
        public Nullable<int> BondInsurancePartyID
        {
            get
            {
                return _bondInsurancePartyID;
            }
            set
            {
                if (_bondInsurancePartyID != value)
                {
                    PublishChanged("BondInsurancePartyID", _bondInsurancePartyID, value);
                    ChangeTracker.RecordOriginalValue("BondInsurancePartyID", _bondInsurancePartyID);
                    _bondInsurancePartyID = value;
                    OnPropertyChanged("BondInsurancePartyID");
                }
            }
        }
        private Nullable<int> _bondInsurancePartyID;
    
        [DataMember()]
        public string FamilyCode
        {
            get
            {
                return _familyCode;
            }
            set
            {
                if (_familyCode != value)
                {
                    PublishChanged("FamilyCode", _familyCode, value);
                    ChangeTracker.RecordOriginalValue("FamilyCode", _familyCode);
                    _familyCode = value;
                    OnPropertyChanged("FamilyCode");
                }
            }
        }
        private string _familyCode;
    
        [DataMember()]
        public Nullable<global::System.DateTime> DNAObtainedDate
        {
            get
            {
                return _dNAObtainedDate;
            }
            set
            {
                if (_dNAObtainedDate != value)
                {
                    PublishChanged("DNAObtainedDate", _dNAObtainedDate, value);
                    ChangeTracker.RecordOriginalValue("DNAObtainedDate", _dNAObtainedDate);
                    _dNAObtainedDate = value;
                    OnPropertyChanged("DNAObtainedDate");
                }
            }
        }
        private Nullable<global::System.DateTime> _dNAObtainedDate;
    
        [DataMember()]
        public Nullable<global::System.DateTime> OriginalORASDate
        {
            get
            {
                return _originalORASDate;
            }
            set
            {
                if (_originalORASDate != value)
                {
                    PublishChanged("OriginalORASDate", _originalORASDate, value);
                    ChangeTracker.RecordOriginalValue("OriginalORASDate", _originalORASDate);
                    _originalORASDate = value;
                    OnPropertyChanged("OriginalORASDate");
                }
            }
        }
        private Nullable<global::System.DateTime> _originalORASDate;
    
        [DataMember()]
        public string RiskAssessmentLevel
        {
            get
            {
                return _riskAssessmentLevel;
            }
            set
            {
                if (_riskAssessmentLevel != value)
                {
                    PublishChanged("RiskAssessmentLevel", _riskAssessmentLevel, value);
                    ChangeTracker.RecordOriginalValue("RiskAssessmentLevel", _riskAssessmentLevel);
                    _riskAssessmentLevel = value;
                    OnPropertyChanged("RiskAssessmentLevel");
                }
            }
        }
        private string _riskAssessmentLevel;
    
        [DataMember()]
        public string CityOfBirth
        {
            get
            {
                return _cityOfBirth;
            }
            set
            {
                if (_cityOfBirth != value)
                {
                    PublishChanged("CityOfBirth", _cityOfBirth, value);
                    ChangeTracker.RecordOriginalValue("CityOfBirth", _cityOfBirth);
                    _cityOfBirth = value;
                    OnPropertyChanged("CityOfBirth");
                }
            }
        }
        private string _cityOfBirth;
    
        [DataMember()]
        public string StateOfBirth
        {
            get
            {
                return _stateOfBirth;
            }
            set
            {
                if (_stateOfBirth != value)
                {
                    PublishChanged("StateOfBirth", _stateOfBirth, value);
                    ChangeTracker.RecordOriginalValue("StateOfBirth", _stateOfBirth);
                    _stateOfBirth = value;
                    OnPropertyChanged("StateOfBirth");
                }
            }
        }
        private string _stateOfBirth;
    
        [DataMember()]
        public string FederalTaxID
        {
            get
            {
                return _federalTaxID;
            }
            set
            {
                if (_federalTaxID != value)
                {
                    PublishChanged("FederalTaxID", _federalTaxID, value);
                    ChangeTracker.RecordOriginalValue("FederalTaxID", _federalTaxID);
                    _federalTaxID = value;
                    OnPropertyChanged("FederalTaxID");
                }
            }
        }
        private string _federalTaxID;
    
        [DataMember()]
        public string WebValidation
        {
            get
            {
                return _webValidation;
            }
            set
            {
                if (_webValidation != value)
                {
                    PublishChanged("WebValidation", _webValidation, value);
                    ChangeTracker.RecordOriginalValue("WebValidation", _webValidation);
                    _webValidation = value;
                    OnPropertyChanged("WebValidation");
                }
            }
        }
        private string _webValidation;
    
        [DataMember()]
        public Nullable<global::System.DateTime> WebValidationExpiration
        {
            get
            {
                return _webValidationExpiration;
            }
            set
            {
                if (_webValidationExpiration != value)
                {
                    PublishChanged("WebValidationExpiration", _webValidationExpiration, value);
                    ChangeTracker.RecordOriginalValue("WebValidationExpiration", _webValidationExpiration);
                    _webValidationExpiration = value;
                    OnPropertyChanged("WebValidationExpiration");
                }
            }
        }
        private Nullable<global::System.DateTime> _webValidationExpiration;
    
        [DataMember()]
        public string Ethnicity
        {
            get
            {
                return _ethnicity;
            }
            set
            {
                if (_ethnicity != value)
                {
                    PublishChanged("Ethnicity", _ethnicity, value);
                    ChangeTracker.RecordOriginalValue("Ethnicity", _ethnicity);
                    _ethnicity = value;
                    OnPropertyChanged("Ethnicity");
                }
            }
        }
        private string _ethnicity;
    
        #endregion
        #region Navigation Properties
    
        [DataMember()]
        public TrackableCollection<cPartyAddress> Addresses
        {
            get
            {
                if (_addresses == null)
                {
                    _addresses = new TrackableCollection<cPartyAddress>();
                    _addresses.CollectionChanged += FixupAddresses;
                }
                return _addresses;
            }
            set
            {
                if (!ReferenceEquals(_addresses, value))
                {
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        throw new InvalidOperationException("Cannot set the FixupChangeTrackingCollection when ChangeTracking is enabled");
                    }
    
                    if (_addresses != null)
                    {
                        _addresses.CollectionChanged -= FixupAddresses;
                    }
                    _addresses = value;
                    if (_addresses != null)
                    {
                        _addresses.CollectionChanged += FixupAddresses;
                    }
                    OnNavigationPropertyChanged("Addresses");
                }
            }
        }
        private TrackableCollection<cPartyAddress> _addresses;
    
        [DataMember()]
        public TrackableCollection<cPartyImage> Images
        {
            get
            {
                if (_images == null)
                {
                    _images = new TrackableCollection<cPartyImage>();
                    _images.CollectionChanged += FixupImages;
                }
                return _images;
            }
            set
            {
                if (!ReferenceEquals(_images, value))
                {
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        throw new InvalidOperationException("Cannot set the FixupChangeTrackingCollection when ChangeTracking is enabled");
                    }
    
                    if (_images != null)
                    {
                        _images.CollectionChanged -= FixupImages;
                    }
                    _images = value;
                    if (_images != null)
                    {
                        _images.CollectionChanged += FixupImages;
                    }
                    OnNavigationPropertyChanged("Images");
                }
            }
        }
        private TrackableCollection<cPartyImage> _images;
    
        [DataMember()]
        public TrackableCollection<cPartyName> Names
        {
            get
            {
                if (_names == null)
                {
                    _names = new TrackableCollection<cPartyName>();
                    _names.CollectionChanged += FixupNames;
                }
                return _names;
            }
            set
            {
                if (!ReferenceEquals(_names, value))
                {
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        throw new InvalidOperationException("Cannot set the FixupChangeTrackingCollection when ChangeTracking is enabled");
                    }
    
                    if (_names != null)
                    {
                        _names.CollectionChanged -= FixupNames;
                    }
                    _names = value;
                    if (_names != null)
                    {
                        _names.CollectionChanged += FixupNames;
                    }
                    OnNavigationPropertyChanged("Names");
                }
            }
        }
        private TrackableCollection<cPartyName> _names;
    
        [DataMember()]
        public TrackableCollection<cPartyPhone> Phones
        {
            get
            {
                if (_phones == null)
                {
                    _phones = new TrackableCollection<cPartyPhone>();
                    _phones.CollectionChanged += FixupPhones;
                }
                return _phones;
            }
            set
            {
                if (!ReferenceEquals(_phones, value))
                {
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        throw new InvalidOperationException("Cannot set the FixupChangeTrackingCollection when ChangeTracking is enabled");
                    }
    
                    if (_phones != null)
                    {
                        _phones.CollectionChanged -= FixupPhones;
                    }
                    _phones = value;
                    if (_phones != null)
                    {
                        _phones.CollectionChanged += FixupPhones;
                    }
                    OnNavigationPropertyChanged("Phones");
                }
            }
        }
        private TrackableCollection<cPartyPhone> _phones;
    
        [DataMember()]
        public TrackableCollection<cCaseParty> CaseParties
        {
            get
            {
                if (_caseParties == null)
                {
                    _caseParties = new TrackableCollection<cCaseParty>();
                    _caseParties.CollectionChanged += FixupCaseParties;
                }
                return _caseParties;
            }
            set
            {
                if (!ReferenceEquals(_caseParties, value))
                {
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        throw new InvalidOperationException("Cannot set the FixupChangeTrackingCollection when ChangeTracking is enabled");
                    }
    
                    if (_caseParties != null)
                    {
                        _caseParties.CollectionChanged -= FixupCaseParties;
                    }
                    _caseParties = value;
                    if (_caseParties != null)
                    {
                        _caseParties.CollectionChanged += FixupCaseParties;
                    }
                    OnNavigationPropertyChanged("CaseParties");
                }
            }
        }
        private TrackableCollection<cCaseParty> _caseParties;
    
        [DataMember()]
        public TrackableCollection<cDivisionJudge> DivisionJudges
        {
            get
            {
                if (_divisionJudges == null)
                {
                    _divisionJudges = new TrackableCollection<cDivisionJudge>();
                    _divisionJudges.CollectionChanged += FixupDivisionJudges;
                }
                return _divisionJudges;
            }
            set
            {
                if (!ReferenceEquals(_divisionJudges, value))
                {
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        throw new InvalidOperationException("Cannot set the FixupChangeTrackingCollection when ChangeTracking is enabled");
                    }
    
                    if (_divisionJudges != null)
                    {
                        _divisionJudges.CollectionChanged -= FixupDivisionJudges;
                    }
                    _divisionJudges = value;
                    if (_divisionJudges != null)
                    {
                        _divisionJudges.CollectionChanged += FixupDivisionJudges;
                    }
                    OnNavigationPropertyChanged("DivisionJudges");
                }
            }
        }
        private TrackableCollection<cDivisionJudge> _divisionJudges;
    
        [DataMember()]
        public TrackableCollection<cAgencyJurisdiction> AgencyJurisdictions
        {
            get
            {
                if (_agencyJurisdictions == null)
                {
                    _agencyJurisdictions = new TrackableCollection<cAgencyJurisdiction>();
                    _agencyJurisdictions.CollectionChanged += FixupAgencyJurisdictions;
                }
                return _agencyJurisdictions;
            }
            set
            {
                if (!ReferenceEquals(_agencyJurisdictions, value))
                {
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        throw new InvalidOperationException("Cannot set the FixupChangeTrackingCollection when ChangeTracking is enabled");
                    }
    
                    if (_agencyJurisdictions != null)
                    {
                        _agencyJurisdictions.CollectionChanged -= FixupAgencyJurisdictions;
                    }
                    _agencyJurisdictions = value;
                    if (_agencyJurisdictions != null)
                    {
                        _agencyJurisdictions.CollectionChanged += FixupAgencyJurisdictions;
                    }
                    OnNavigationPropertyChanged("AgencyJurisdictions");
                }
            }
        }
        private TrackableCollection<cAgencyJurisdiction> _agencyJurisdictions;
    
        [DataMember()]
        public TrackableCollection<cCaseTask> CaseTasks
        {
            get
            {
                if (_caseTasks == null)
                {
                    _caseTasks = new TrackableCollection<cCaseTask>();
                    _caseTasks.CollectionChanged += FixupCaseTasks;
                }
                return _caseTasks;
            }
            set
            {
                if (!ReferenceEquals(_caseTasks, value))
                {
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        throw new InvalidOperationException("Cannot set the FixupChangeTrackingCollection when ChangeTracking is enabled");
                    }
    
                    if (_caseTasks != null)
                    {
                        _caseTasks.CollectionChanged -= FixupCaseTasks;
                    }
                    _caseTasks = value;
                    if (_caseTasks != null)
                    {
                        _caseTasks.CollectionChanged += FixupCaseTasks;
                    }
                    OnNavigationPropertyChanged("CaseTasks");
                }
            }
        }
        private TrackableCollection<cCaseTask> _caseTasks;
    
        [DataMember()]
        public TrackableCollection<cPartyAttribute> PartyAttributes
        {
            get
            {
                if (_partyAttributes == null)
                {
                    _partyAttributes = new TrackableCollection<cPartyAttribute>();
                    _partyAttributes.CollectionChanged += FixupPartyAttributes;
                }
                return _partyAttributes;
            }
            set
            {
                if (!ReferenceEquals(_partyAttributes, value))
                {
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        throw new InvalidOperationException("Cannot set the FixupChangeTrackingCollection when ChangeTracking is enabled");
                    }
    
                    if (_partyAttributes != null)
                    {
                        _partyAttributes.CollectionChanged -= FixupPartyAttributes;
                    }
                    _partyAttributes = value;
                    if (_partyAttributes != null)
                    {
                        _partyAttributes.CollectionChanged += FixupPartyAttributes;
                    }
                    OnNavigationPropertyChanged("PartyAttributes");
                }
            }
        }
        private TrackableCollection<cPartyAttribute> _partyAttributes;

        #endregion

        #region ChangeTracking
    
        #region Change Tracking Methods
    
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
            add
            {
                _propertyChanged += value;
            }
            remove
            {
                _propertyChanged -= value;
            }
        }
        private event PropertyChangedEventHandler _propertyChanged;

        #endregion
    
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
                if(_changeTracker != null)
                {
                    _changeTracker.ObjectStateChanging -= HandleObjectStateChanging;
                }
                _changeTracker = value;
                if(_changeTracker != null)
                {
                    _changeTracker.ObjectStateChanging += HandleObjectStateChanging;
                }
            }
        }
        private ObjectChangeTracker _changeTracker;
        
        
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
            Addresses.Clear();
            Images.Clear();
            Names.Clear();
            Phones.Clear();
            CaseParties.Clear();
            DivisionJudges.Clear();
            AgencyJurisdictions.Clear();
            CaseTasks.Clear();
            PartyAttributes.Clear();
        }

        #region Association Fixup
    
        private void FixupAddresses(object sender, NotifyCollectionChangedEventArgs e)
        {
            if (IsDeserializing)
            {
                return;
            }
    
            if (e.NewItems != null)
            {
                foreach (cPartyAddress item in e.NewItems)
                {
                    item.Party = this;
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        if (!item.ChangeTracker.ChangeTrackingEnabled)
                        {
                            item.StartTracking();
                        }
                        ChangeTracker.RecordAdditionToCollectionProperties("Addresses", item);
                    }
                }
            }
    
            if (e.OldItems != null)
            {
                foreach (cPartyAddress item in e.OldItems)
                {
                    if (ReferenceEquals(item.Party, this))
                    {
                        item.Party = null;
                    }
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        ChangeTracker.RecordRemovalFromCollectionProperties("Addresses", item);
                    }
                }
            }
        }
        private void FixupImages(object sender, NotifyCollectionChangedEventArgs e)
        {
            if (IsDeserializing)
            {
                return;
            }
    
            if (e.NewItems != null)
            {
                foreach (cPartyImage item in e.NewItems)
                {
                    item.Party = this;
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        if (!item.ChangeTracker.ChangeTrackingEnabled)
                        {
                            item.StartTracking();
                        }
                        ChangeTracker.RecordAdditionToCollectionProperties("Images", item);
                    }
                }
            }
    
            if (e.OldItems != null)
            {
                foreach (cPartyImage item in e.OldItems)
                {
                    if (ReferenceEquals(item.Party, this))
                    {
                        item.Party = null;
                    }
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        ChangeTracker.RecordRemovalFromCollectionProperties("Images", item);
                    }
                }
            }
        }
        private void FixupNames(object sender, NotifyCollectionChangedEventArgs e)
        {
            if (IsDeserializing)
            {
                return;
            }
    
            if (e.NewItems != null)
            {
                foreach (cPartyName item in e.NewItems)
                {
                    item.Party = this;
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        if (!item.ChangeTracker.ChangeTrackingEnabled)
                        {
                            item.StartTracking();
                        }
                        ChangeTracker.RecordAdditionToCollectionProperties("Names", item);
                    }
                }
            }
    
            if (e.OldItems != null)
            {
                foreach (cPartyName item in e.OldItems)
                {
                    if (ReferenceEquals(item.Party, this))
                    {
                        item.Party = null;
                    }
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        ChangeTracker.RecordRemovalFromCollectionProperties("Names", item);
                    }
                }
            }
        }
        private void FixupPhones(object sender, NotifyCollectionChangedEventArgs e)
        {
            if (IsDeserializing)
            {
                return;
            }
    
            if (e.NewItems != null)
            {
                foreach (cPartyPhone item in e.NewItems)
                {
                    item.Party = this;
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        if (!item.ChangeTracker.ChangeTrackingEnabled)
                        {
                            item.StartTracking();
                        }
                        ChangeTracker.RecordAdditionToCollectionProperties("Phones", item);
                    }
                }
            }
    
            if (e.OldItems != null)
            {
                foreach (cPartyPhone item in e.OldItems)
                {
                    if (ReferenceEquals(item.Party, this))
                    {
                        item.Party = null;
                    }
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        ChangeTracker.RecordRemovalFromCollectionProperties("Phones", item);
                    }
                }
            }
        }
        private void FixupCaseParties(object sender, NotifyCollectionChangedEventArgs e)
        {
            if (IsDeserializing)
            {
                return;
            }
    
            if (e.NewItems != null)
            {
                foreach (cCaseParty item in e.NewItems)
                {
                    item.Party = this;
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        if (!item.ChangeTracker.ChangeTrackingEnabled)
                        {
                            item.StartTracking();
                        }
                        ChangeTracker.RecordAdditionToCollectionProperties("CaseParties", item);
                    }
                }
            }
    
            if (e.OldItems != null)
            {
                foreach (cCaseParty item in e.OldItems)
                {
                    if (ReferenceEquals(item.Party, this))
                    {
                        item.Party = null;
                    }
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        ChangeTracker.RecordRemovalFromCollectionProperties("CaseParties", item);
                    }
                }
            }
        }
        private void FixupDivisionJudges(object sender, NotifyCollectionChangedEventArgs e)
        {
            if (IsDeserializing)
            {
                return;
            }
    
            if (e.NewItems != null)
            {
                foreach (cDivisionJudge item in e.NewItems)
                {
                    item.Party = this;
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        if (!item.ChangeTracker.ChangeTrackingEnabled)
                        {
                            item.StartTracking();
                        }
                        ChangeTracker.RecordAdditionToCollectionProperties("DivisionJudges", item);
                    }
                }
            }
    
            if (e.OldItems != null)
            {
                foreach (cDivisionJudge item in e.OldItems)
                {
                    if (ReferenceEquals(item.Party, this))
                    {
                        item.Party = null;
                    }
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        ChangeTracker.RecordRemovalFromCollectionProperties("DivisionJudges", item);
                    }
                }
            }
        }
        private void FixupAgencyJurisdictions(object sender, NotifyCollectionChangedEventArgs e)
        {
            if (IsDeserializing)
            {
                return;
            }
    
            if (e.NewItems != null)
            {
                foreach (cAgencyJurisdiction item in e.NewItems)
                {
                    item.Party = this;
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        if (!item.ChangeTracker.ChangeTrackingEnabled)
                        {
                            item.StartTracking();
                        }
                        ChangeTracker.RecordAdditionToCollectionProperties("AgencyJurisdictions", item);
                    }
                }
            }
    
            if (e.OldItems != null)
            {
                foreach (cAgencyJurisdiction item in e.OldItems)
                {
                    if (ReferenceEquals(item.Party, this))
                    {
                        item.Party = null;
                    }
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        ChangeTracker.RecordRemovalFromCollectionProperties("AgencyJurisdictions", item);
                    }
                }
            }
        }
        private void FixupCaseTasks(object sender, NotifyCollectionChangedEventArgs e)
        {
            if (IsDeserializing)
            {
                return;
            }
    
            if (e.NewItems != null)
            {
                foreach (cCaseTask item in e.NewItems)
                {
                    item.Party = this;
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        if (!item.ChangeTracker.ChangeTrackingEnabled)
                        {
                            item.StartTracking();
                        }
                        ChangeTracker.RecordAdditionToCollectionProperties("CaseTasks", item);
                    }
                }
            }
    
            if (e.OldItems != null)
            {
                foreach (cCaseTask item in e.OldItems)
                {
                    if (ReferenceEquals(item.Party, this))
                    {
                        item.Party = null;
                    }
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        ChangeTracker.RecordRemovalFromCollectionProperties("CaseTasks", item);
                    }
                }
            }
        }
        private void FixupPartyAttributes(object sender, NotifyCollectionChangedEventArgs e)
        {
            if (IsDeserializing)
            {
                return;
            }
    
            if (e.NewItems != null)
            {
                foreach (cPartyAttribute item in e.NewItems)
                {
                    item.Party = this;
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        if (!item.ChangeTracker.ChangeTrackingEnabled)
                        {
                            item.StartTracking();
                        }
                        ChangeTracker.RecordAdditionToCollectionProperties("PartyAttributes", item);
                    }
                }
            }
    
            if (e.OldItems != null)
            {
                foreach (cPartyAttribute item in e.OldItems)
                {
                    if (ReferenceEquals(item.Party, this))
                    {
                        item.Party = null;
                    }
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        ChangeTracker.RecordRemovalFromCollectionProperties("PartyAttributes", item);
                    }
                }
            }
        }

        #endregion
        #endregion
        public bool IsAnonymous
        {
            get
            {
                return (this.PartyID == 0);
            }
        }
        private int _matchScore;
        [DataMember()]
        public int MatchScore
        {
            get
            {
                return _matchScore;
            }
            set
            {
                if (_matchScore != value)
                {
                    _matchScore = value;
                }
            }
        }

        public string DisplayName
        {
            get
            {
                string result = "NO PARTY NAMES";

                if (this.Names != null && this.Names.Count > 0)
                {
                    result = this.Names[this.Names.Count - 1].DisplayName;
                }

                return result;
            }
        }
        public bool IsJuvenille
        {
            get { return (this.Age < 18); }
        }
        public int Age
        {
            get
            {
                if (!this.DOB.HasValue)
                    return 18;
                var today = DateTime.Now;
                var birthDate = this.DOB.Value;
                var birthdayThisYear = DateTime.MinValue;

                if (birthDate.Month == 2 && birthDate.Day == 29 && DateTime.IsLeapYear(birthDate.Year))
                    birthdayThisYear = new DateTime(today.Year, 3, 1);
                else
                    birthdayThisYear = new DateTime(today.Year, birthDate.Month, birthDate.Day);

                var age = today.Year - birthDate.Year;
                if (birthdayThisYear > today)
                    age--;

                return age;
            }
        }
        public IQueryable<PartyRights> Rights { get; set; }
        public bool CanAccess(string rightName)
        {
            if (this.Rights != null)
            {
                return (from j in this.Rights where j.RightName.Trim().ToLower() == rightName.Trim().ToLower() select j.CanAccess).FirstOrDefault();
            }
            else
                return false;
        }
        public IQueryable<cCourtType> CourtTypes { get; set; }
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
        /// <summary>
        /// the current address belonging to this party should be the one in the address collection
        /// that matches the order of the following criteria:
        /// first, active==yes && ( addresstype == 'current' || addresstype == 'mailing' ), 
        /// then active == yes && any addresstype, 
        /// then any address that has a address type != null && ( addresstype == 'current' || addresstype == 'mailing' ),
        /// then any address in the collection.
        /// </summary>
        public cPartyAddress CurrentAddress
        {
            get
            {
                cPartyAddress address = null;
                if (this.Addresses?.Count > 0)
                {
                    // Then active == yes && 'current'.
                    // Then active == yes && 'mailing'
                    string[] addressTypes = new string[] { "current", "mailing" };

                    address = this.Addresses.Where(x => x.Active.GetValueOrDefault() && !string.IsNullOrWhiteSpace(x.AddressType) 
                        && addressTypes.Contains(x.AddressType.Trim().ToLower())).OrderByDescending(x => x.ModifyDate).FirstOrDefault();

                    // Then by active == true
                    if (address==null)
                        address = this.Addresses.Where(x => x.Active.GetValueOrDefault()).OrderByDescending(x => x.ModifyDate).FirstOrDefault();

                    // Then by !string.isnullorwhitespace && ( x.addresstype=='current' || x.addresstype=='mailing' )
                    if (address==null)
                        address = this.Addresses.Where(x => !string.IsNullOrWhiteSpace(x.AddressType) 
                        && addressTypes.Contains(x.AddressType.Trim().ToLower())).OrderByDescending(x => x.ModifyDate).FirstOrDefault();

                    // And otherwise, any address in the list
                    if (address==null)
                        address = this.Addresses.OrderByDescending(x => x.ModifyDate).FirstOrDefault();
                }

                return address;
            }
        }
        public cPartyPhone PrimaryPhone
        {
            get
            {
                cPartyPhone result = null;
                if (this.Phones != null && this.Phones.Count > 0)
                {
                    result = this.Phones.FirstOrDefault(x => string.Equals(x.PhoneType, "primary", StringComparison.CurrentCultureIgnoreCase));
                    if (result == null)
                    {
                        result = this.Phones.OrderByDescending(x => x.ModifyDate).FirstOrDefault();
                    }
                }
                return result;
            }
        }
    }
}
