using System;
using System.ComponentModel;
using System.Runtime.CompilerServices;
using System.Runtime.Serialization;
using FENRIZA.Domain.Core.Entities;
namespace Benchmark.Domain.MainModule.Entities
{
    [DataContract(IsReference = true), KnownType(typeof(cCourtType)), KnownType(typeof(cCaseType))]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("STE-EF", ".NET 4.0"), System.Diagnostics.CodeAnalysis.ExcludeFromCodeCoverageAttribute]
    public partial class cStatute : Publisher, IObjectWithChangeTracker, INotifyPropertyChanged
    {    
        [DataMember]
        public int StatuteID
        {
            get { return _statuteID; }
            set 
            {
                if (_statuteID != value)
                {
                    PublishChanged("StatuteID", _statuteID, value);
                    if (ChangeTracker.ChangeTrackingEnabled && ChangeTracker.State != ObjectState.Added)
                    {
                        throw new InvalidOperationException("The property 'StatuteID' is part of the object's key and cannot be changed. Changes to key properties can only be made when the object is not being tracked or is in the Added state.");
                    }
                    _statuteID = value; 
                    OnPropertyChanged("StatuteID");
                }
            }
        }
        private int _statuteID;

        [DataMember]
        public string UserDefinedCode
        {
            get { return _userDefinedCode; }
            set 
            {
                if (_userDefinedCode != value)
                {
                    PublishChanged("UserDefinedCode", _userDefinedCode, value);
                    ChangeTracker.RecordOriginalValue("UserDefinedCode", _userDefinedCode);
                    _userDefinedCode = value; 
                    OnPropertyChanged("UserDefinedCode");
                }
            }
        }
        private string _userDefinedCode;

        [DataMember]
        public string StatuteNumber
        {
            get { return _statuteNumber; }
            set 
            {
                if (_statuteNumber != value)
                {
                    PublishChanged("StatuteNumber", _statuteNumber, value);
                    ChangeTracker.RecordOriginalValue("StatuteNumber", _statuteNumber);
                    _statuteNumber = value; 
                    OnPropertyChanged("StatuteNumber");
                }
            }
        }
        private string _statuteNumber;

        [DataMember]
        public string StatuteShortDescription
        {
            get { return _statuteShortDescription; }
            set 
            {
                if (_statuteShortDescription != value)
                {
                    PublishChanged("StatuteShortDescription", _statuteShortDescription, value);
                    ChangeTracker.RecordOriginalValue("StatuteShortDescription", _statuteShortDescription);
                    _statuteShortDescription = value; 
                    OnPropertyChanged("StatuteShortDescription");
                }
            }
        }
        private string _statuteShortDescription;

        [DataMember]
        public string StatuteLongDescription
        {
            get { return _statuteLongDescription; }
            set 
            {
                if (_statuteLongDescription != value)
                {
                    PublishChanged("StatuteLongDescription", _statuteLongDescription, value);
                    ChangeTracker.RecordOriginalValue("StatuteLongDescription", _statuteLongDescription);
                    _statuteLongDescription = value; 
                    OnPropertyChanged("StatuteLongDescription");
                }
            }
        }
        private string _statuteLongDescription;

        [DataMember]
        public bool? Active
        {
            get { return _active; }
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
        private bool? _active;

        [DataMember]
        public string ChargeLevel
        {
            get { return _chargeLevel; }
            set 
            {
                if (_chargeLevel != value)
                {
                    PublishChanged("ChargeLevel", _chargeLevel, value);
                    ChangeTracker.RecordOriginalValue("ChargeLevel", _chargeLevel);
                    _chargeLevel = value; 
                    OnPropertyChanged("ChargeLevel");
                }
            }
        }
        private string _chargeLevel;

        [DataMember]
        public string ChargeDegree
        {
            get { return _chargeDegree; }
            set 
            {
                if (_chargeDegree != value)
                {
                    PublishChanged("ChargeDegree", _chargeDegree, value);
                    ChangeTracker.RecordOriginalValue("ChargeDegree", _chargeDegree);
                    _chargeDegree = value; 
                    OnPropertyChanged("ChargeDegree");
                }
            }
        }
        private string _chargeDegree;

        [DataMember]
        public string GeneralOffenseCharacter
        {
            get { return _generalOffenseCharacter; }
            set 
            {
                if (_generalOffenseCharacter != value)
                {
                    PublishChanged("GeneralOffenseCharacter", _generalOffenseCharacter, value);
                    ChangeTracker.RecordOriginalValue("GeneralOffenseCharacter", _generalOffenseCharacter);
                    _generalOffenseCharacter = value; 
                    OnPropertyChanged("GeneralOffenseCharacter");
                }
            }
        }
        private string _generalOffenseCharacter;

        [DataMember]
        public string Chapter
        {
            get { return _chapter; }
            set 
            {
                if (_chapter != value)
                {
                    PublishChanged("Chapter", _chapter, value);
                    ChangeTracker.RecordOriginalValue("Chapter", _chapter);
                    _chapter = value; 
                    OnPropertyChanged("Chapter");
                }
            }
        }
        private string _chapter;

        [DataMember]
        public string Section
        {
            get { return _section; }
            set 
            {
                if (_section != value)
                {
                    PublishChanged("Section", _section, value);
                    ChangeTracker.RecordOriginalValue("Section", _section);
                    _section = value; 
                    OnPropertyChanged("Section");
                }
            }
        }
        private string _section;

        [DataMember]
        public string Subsection
        {
            get { return _subsection; }
            set 
            {
                if (_subsection != value)
                {
                    PublishChanged("Subsection", _subsection, value);
                    ChangeTracker.RecordOriginalValue("Subsection", _subsection);
                    _subsection = value; 
                    OnPropertyChanged("Subsection");
                }
            }
        }
        private string _subsection;

        [DataMember]
        public string OrdinanceNumber
        {
            get { return _ordinanceNumber; }
            set 
            {
                if (_ordinanceNumber != value)
                {
                    PublishChanged("OrdinanceNumber", _ordinanceNumber, value);
                    ChangeTracker.RecordOriginalValue("OrdinanceNumber", _ordinanceNumber);
                    _ordinanceNumber = value; 
                    OnPropertyChanged("OrdinanceNumber");
                }
            }
        }
        private string _ordinanceNumber;

        [DataMember]
        public string StateCode
        {
            get { return _stateCode; }
            set 
            {
                if (_stateCode != value)
                {
                    PublishChanged("StateCode", _stateCode, value);
                    ChangeTracker.RecordOriginalValue("StateCode", _stateCode);
                    _stateCode = value; 
                    OnPropertyChanged("StateCode");
                }
            }
        }
        private string _stateCode;

        [DataMember]
        public string OffenseActivity
        {
            get { return _offenseActivity; }
            set 
            {
                if (_offenseActivity != value)
                {
                    PublishChanged("OffenseActivity", _offenseActivity, value);
                    ChangeTracker.RecordOriginalValue("OffenseActivity", _offenseActivity);
                    _offenseActivity = value; 
                    OnPropertyChanged("OffenseActivity");
                }
            }
        }
        private string _offenseActivity;

        [DataMember]
        public string ChargeCode
        {
            get { return _chargeCode; }
            set 
            {
                if (_chargeCode != value)
                {
                    PublishChanged("ChargeCode", _chargeCode, value);
                    ChangeTracker.RecordOriginalValue("ChargeCode", _chargeCode);
                    _chargeCode = value; 
                    OnPropertyChanged("ChargeCode");
                }
            }
        }
        private string _chargeCode;

        [DataMember]
        public string ViolationCode
        {
            get { return _violationCode; }
            set 
            {
                if (_violationCode != value)
                {
                    PublishChanged("ViolationCode", _violationCode, value);
                    ChangeTracker.RecordOriginalValue("ViolationCode", _violationCode);
                    _violationCode = value; 
                    OnPropertyChanged("ViolationCode");
                }
            }
        }
        private string _violationCode;

        [DataMember]
        public bool? StateStatute
        {
            get { return _stateStatute; }
            set 
            {
                if (_stateStatute != value)
                {
                    PublishChanged("StateStatute", _stateStatute, value);
                    ChangeTracker.RecordOriginalValue("StateStatute", _stateStatute);
                    _stateStatute = value; 
                    OnPropertyChanged("StateStatute");
                }
            }
        }
        private bool? _stateStatute;

        [DataMember]
        public bool? CitationRequired
        {
            get { return _citationRequired; }
            set 
            {
                if (_citationRequired != value)
                {
                    PublishChanged("CitationRequired", _citationRequired, value);
                    ChangeTracker.RecordOriginalValue("CitationRequired", _citationRequired);
                    _citationRequired = value; 
                    OnPropertyChanged("CitationRequired");
                }
            }
        }
        private bool? _citationRequired;

        [DataMember]
        public int? TemplateID
        {
            get { return _templateID; }
            set 
            {
                if (_templateID != value)
                {
                    PublishChanged("TemplateID", _templateID, value);
                    ChangeTracker.RecordOriginalValue("TemplateID", _templateID);
            
                    _templateID = value; 
                    OnPropertyChanged("TemplateID");
                }
            }
        }
        private int? _templateID;

        [DataMember]
        public int? DefaultCourtTypeID
        {
            get { return _defaultCourtTypeID; }
            set 
            {
                if (_defaultCourtTypeID != value)
                {
                    PublishChanged("DefaultCourtTypeID", _defaultCourtTypeID, value);
                    ChangeTracker.RecordOriginalValue("DefaultCourtTypeID", _defaultCourtTypeID);
                    if (!IsDeserializing)
                    {
                        if (CourtType != null && CourtType.CourtTypeID != value)
                        {
                            CourtType = null;
                        }
                    }
                    _defaultCourtTypeID = value; 
                    OnPropertyChanged("DefaultCourtTypeID");
                }
            }
        }
        private int? _defaultCourtTypeID;

        [DataMember]
        public int? DefaultCaseTypeID
        {
            get { return _defaultCaseTypeID; }
            set 
            {
                if (_defaultCaseTypeID != value)
                {
                    PublishChanged("DefaultCaseTypeID", _defaultCaseTypeID, value);
                    ChangeTracker.RecordOriginalValue("DefaultCaseTypeID", _defaultCaseTypeID);
                    if (!IsDeserializing)
                    {
                        if (CaseType != null && CaseType.CaseTypeID != value)
                        {
                            CaseType = null;
                        }
                    }
                    _defaultCaseTypeID = value; 
                    OnPropertyChanged("DefaultCaseTypeID");
                }
            }
        }
        private int? _defaultCaseTypeID;

        [DataMember]
        public decimal? MinFineAmount
        {
            get { return _minFineAmount; }
            set 
            {
                if (_minFineAmount != value)
                {
                    PublishChanged("MinFineAmount", _minFineAmount, value);
                    ChangeTracker.RecordOriginalValue("MinFineAmount", _minFineAmount);
                    _minFineAmount = value; 
                    OnPropertyChanged("MinFineAmount");
                }
            }
        }
        private decimal? _minFineAmount;

        [DataMember]
        public decimal? MaxFineAmount
        {
            get { return _maxFineAmount; }
            set 
            {
                if (_maxFineAmount != value)
                {
                    PublishChanged("MaxFineAmount", _maxFineAmount, value);
                    ChangeTracker.RecordOriginalValue("MaxFineAmount", _maxFineAmount);
                    _maxFineAmount = value; 
                    OnPropertyChanged("MaxFineAmount");
                }
            }
        }
        private decimal? _maxFineAmount;

        [DataMember]
        public decimal? DiscretionaryFineAmount
        {
            get { return _discretionaryFineAmount; }
            set 
            {
                if (_discretionaryFineAmount != value)
                {
                    PublishChanged("DiscretionaryFineAmount", _discretionaryFineAmount, value);
                    ChangeTracker.RecordOriginalValue("DiscretionaryFineAmount", _discretionaryFineAmount);
                    _discretionaryFineAmount = value; 
                    OnPropertyChanged("DiscretionaryFineAmount");
                }
            }
        }
        private decimal? _discretionaryFineAmount;

        [DataMember]
        public decimal? MinCourtCost
        {
            get { return _minCourtCost; }
            set 
            {
                if (_minCourtCost != value)
                {
                    PublishChanged("MinCourtCost", _minCourtCost, value);
                    ChangeTracker.RecordOriginalValue("MinCourtCost", _minCourtCost);
                    _minCourtCost = value; 
                    OnPropertyChanged("MinCourtCost");
                }
            }
        }
        private decimal? _minCourtCost;

        [DataMember]
        public decimal? MaxCourtCost
        {
            get { return _maxCourtCost; }
            set 
            {
                if (_maxCourtCost != value)
                {
                    PublishChanged("MaxCourtCost", _maxCourtCost, value);
                    ChangeTracker.RecordOriginalValue("MaxCourtCost", _maxCourtCost);
                    _maxCourtCost = value; 
                    OnPropertyChanged("MaxCourtCost");
                }
            }
        }
        private decimal? _maxCourtCost;

        [DataMember]
        public decimal? ServiceFee
        {
            get { return _serviceFee; }
            set 
            {
                if (_serviceFee != value)
                {
                    PublishChanged("ServiceFee", _serviceFee, value);
                    ChangeTracker.RecordOriginalValue("ServiceFee", _serviceFee);
                    _serviceFee = value; 
                    OnPropertyChanged("ServiceFee");
                }
            }
        }
        private decimal? _serviceFee;

        [DataMember]
        public string ProratedFineBasedOn
        {
            get { return _proratedFineBasedOn; }
            set 
            {
                if (_proratedFineBasedOn != value)
                {
                    PublishChanged("ProratedFineBasedOn", _proratedFineBasedOn, value);
                    ChangeTracker.RecordOriginalValue("ProratedFineBasedOn", _proratedFineBasedOn);
                    _proratedFineBasedOn = value; 
                    OnPropertyChanged("ProratedFineBasedOn");
                }
            }
        }
        private string _proratedFineBasedOn;

        [DataMember]
        public string ProratedFineString
        {
            get { return _proratedFineString; }
            set 
            {
                if (_proratedFineString != value)
                {
                    PublishChanged("ProratedFineString", _proratedFineString, value);
                    ChangeTracker.RecordOriginalValue("ProratedFineString", _proratedFineString);
                    _proratedFineString = value; 
                    OnPropertyChanged("ProratedFineString");
                }
            }
        }
        private string _proratedFineString;

        [DataMember]
        public short? FineRequirementType
        {
            get { return _fineRequirementType; }
            set 
            {
                if (_fineRequirementType != value)
                {
                    PublishChanged("FineRequirementType", _fineRequirementType, value);
                    ChangeTracker.RecordOriginalValue("FineRequirementType", _fineRequirementType);
                    _fineRequirementType = value; 
                    OnPropertyChanged("FineRequirementType");
                }
            }
        }
        private short? _fineRequirementType;

        [DataMember]
        public bool? AllowSchool
        {
            get { return _allowSchool; }
            set 
            {
                if (_allowSchool != value)
                {
                    PublishChanged("AllowSchool", _allowSchool, value);
                    ChangeTracker.RecordOriginalValue("AllowSchool", _allowSchool);
                    _allowSchool = value; 
                    OnPropertyChanged("AllowSchool");
                }
            }
        }
        private bool? _allowSchool;

        [DataMember]
        public decimal? SchoolFineDiscount
        {
            get { return _schoolFineDiscount; }
            set 
            {
                if (_schoolFineDiscount != value)
                {
                    PublishChanged("SchoolFineDiscount", _schoolFineDiscount, value);
                    ChangeTracker.RecordOriginalValue("SchoolFineDiscount", _schoolFineDiscount);
                    _schoolFineDiscount = value; 
                    OnPropertyChanged("SchoolFineDiscount");
                }
            }
        }
        private decimal? _schoolFineDiscount;

        [DataMember]
        public int? CourtCostFeeID
        {
            get { return _courtCostFeeID; }
            set 
            {
                if (_courtCostFeeID != value)
                {
                    PublishChanged("CourtCostFeeID", _courtCostFeeID, value);
                    ChangeTracker.RecordOriginalValue("CourtCostFeeID", _courtCostFeeID);
            
                    _courtCostFeeID = value; 
                    OnPropertyChanged("CourtCostFeeID");
                }
            }
        }
        private int? _courtCostFeeID;

        [DataMember]
        public short? CaseEventRequired
        {
            get { return _caseEventRequired; }
            set 
            {
                if (_caseEventRequired != value)
                {
                    PublishChanged("CaseEventRequired", _caseEventRequired, value);
                    ChangeTracker.RecordOriginalValue("CaseEventRequired", _caseEventRequired);
                    _caseEventRequired = value; 
                    OnPropertyChanged("CaseEventRequired");
                }
            }
        }
        private short? _caseEventRequired;

        [DataMember]
        public bool? SendToTCATS
        {
            get { return _sendToTCATS; }
            set 
            {
                if (_sendToTCATS != value)
                {
                    PublishChanged("SendToTCATS", _sendToTCATS, value);
                    ChangeTracker.RecordOriginalValue("SendToTCATS", _sendToTCATS);
                    _sendToTCATS = value; 
                    OnPropertyChanged("SendToTCATS");
                }
            }
        }
        private bool? _sendToTCATS;

        [DataMember]
        public string ViolationGroup
        {
            get { return _violationGroup; }
            set 
            {
                if (_violationGroup != value)
                {
                    PublishChanged("ViolationGroup", _violationGroup, value);
                    ChangeTracker.RecordOriginalValue("ViolationGroup", _violationGroup);
                    _violationGroup = value; 
                    OnPropertyChanged("ViolationGroup");
                }
            }
        }
        private string _violationGroup;

        [DataMember]
        public string ComplaintVerbiage
        {
            get { return _complaintVerbiage; }
            set 
            {
                if (_complaintVerbiage != value)
                {
                    PublishChanged("ComplaintVerbiage", _complaintVerbiage, value);
                    ChangeTracker.RecordOriginalValue("ComplaintVerbiage", _complaintVerbiage);
                    _complaintVerbiage = value; 
                    OnPropertyChanged("ComplaintVerbiage");
                }
            }
        }
        private string _complaintVerbiage;

        [DataMember]
        public string AllowedOffenseActivity
        {
            get { return _allowedOffenseActivity; }
            set 
            {
                if (_allowedOffenseActivity != value)
                {
                    PublishChanged("AllowedOffenseActivity", _allowedOffenseActivity, value);
                    ChangeTracker.RecordOriginalValue("AllowedOffenseActivity", _allowedOffenseActivity);
                    _allowedOffenseActivity = value; 
                    OnPropertyChanged("AllowedOffenseActivity");
                }
            }
        }
        private string _allowedOffenseActivity;

        [DataMember]
        public string AllowedDrugType
        {
            get { return _allowedDrugType; }
            set 
            {
                if (_allowedDrugType != value)
                {
                    PublishChanged("AllowedDrugType", _allowedDrugType, value);
                    ChangeTracker.RecordOriginalValue("AllowedDrugType", _allowedDrugType);
                    _allowedDrugType = value; 
                    OnPropertyChanged("AllowedDrugType");
                }
            }
        }
        private string _allowedDrugType;

        [DataMember]
        public int? MinAgeRequired
        {
            get { return _minAgeRequired; }
            set 
            {
                if (_minAgeRequired != value)
                {
                    PublishChanged("MinAgeRequired", _minAgeRequired, value);
                    ChangeTracker.RecordOriginalValue("MinAgeRequired", _minAgeRequired);
                    _minAgeRequired = value; 
                    OnPropertyChanged("MinAgeRequired");
                }
            }
        }
        private int? _minAgeRequired;

        [DataMember]
        public decimal? MinBondAmount
        {
            get { return _minBondAmount; }
            set 
            {
                if (_minBondAmount != value)
                {
                    PublishChanged("MinBondAmount", _minBondAmount, value);
                    ChangeTracker.RecordOriginalValue("MinBondAmount", _minBondAmount);
                    _minBondAmount = value; 
                    OnPropertyChanged("MinBondAmount");
                }
            }
        }
        private decimal? _minBondAmount;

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
        private int? _createByUserID;

        [DataMember]
        public DateTime? CreateDate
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
        private DateTime? _createDate;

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
        private int? _modifyByUserID;

        [DataMember]
        public DateTime? ModifyDate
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
        private DateTime? _modifyDate;

        [DataMember]
        public string DefaultBondReleaseOptions
        {
            get { return _defaultBondReleaseOptions; }
            set 
            {
                if (_defaultBondReleaseOptions != value)
                {
                    PublishChanged("DefaultBondReleaseOptions", _defaultBondReleaseOptions, value);
                    ChangeTracker.RecordOriginalValue("DefaultBondReleaseOptions", _defaultBondReleaseOptions);
                    _defaultBondReleaseOptions = value; 
                    OnPropertyChanged("DefaultBondReleaseOptions");
                }
            }
        }
        private string _defaultBondReleaseOptions;

        [DataMember]
        public string FDLECode
        {
            get { return _fDLECode; }
            set 
            {
                if (_fDLECode != value)
                {
                    PublishChanged("FDLECode", _fDLECode, value);
                    ChangeTracker.RecordOriginalValue("FDLECode", _fDLECode);
                    _fDLECode = value; 
                    OnPropertyChanged("FDLECode");
                }
            }
        }
        private string _fDLECode;

        [DataMember]
        public string MinConfinementLength
        {
            get { return _minConfinementLength; }
            set 
            {
                if (_minConfinementLength != value)
                {
                    PublishChanged("MinConfinementLength", _minConfinementLength, value);
                    ChangeTracker.RecordOriginalValue("MinConfinementLength", _minConfinementLength);
                    _minConfinementLength = value; 
                    OnPropertyChanged("MinConfinementLength");
                }
            }
        }
        private string _minConfinementLength;

        [DataMember]
        public string MaxConfinementLength
        {
            get { return _maxConfinementLength; }
            set 
            {
                if (_maxConfinementLength != value)
                {
                    PublishChanged("MaxConfinementLength", _maxConfinementLength, value);
                    ChangeTracker.RecordOriginalValue("MaxConfinementLength", _maxConfinementLength);
                    _maxConfinementLength = value; 
                    OnPropertyChanged("MaxConfinementLength");
                }
            }
        }
        private string _maxConfinementLength;

        [DataMember]
        public bool? DrugRelated
        {
            get { return _drugRelated; }
            set 
            {
                if (_drugRelated != value)
                {
                    PublishChanged("DrugRelated", _drugRelated, value);
                    ChangeTracker.RecordOriginalValue("DrugRelated", _drugRelated);
                    _drugRelated = value; 
                    OnPropertyChanged("DrugRelated");
                }
            }
        }
        private bool? _drugRelated;

        [DataMember]
        public bool? WeaponsRelated
        {
            get { return _weaponsRelated; }
            set 
            {
                if (_weaponsRelated != value)
                {
                    PublishChanged("WeaponsRelated", _weaponsRelated, value);
                    ChangeTracker.RecordOriginalValue("WeaponsRelated", _weaponsRelated);
                    _weaponsRelated = value; 
                    OnPropertyChanged("WeaponsRelated");
                }
            }
        }
        private bool? _weaponsRelated;

        [DataMember]
        public int? FTAStatuteID
        {
            get { return _fTAStatuteID; }
            set 
            {
                if (_fTAStatuteID != value)
                {
                    PublishChanged("FTAStatuteID", _fTAStatuteID, value);
                    ChangeTracker.RecordOriginalValue("FTAStatuteID", _fTAStatuteID);
            
                    _fTAStatuteID = value; 
                    OnPropertyChanged("FTAStatuteID");
                }
            }
        }
        private int? _fTAStatuteID;

        [DataMember]
        public decimal? FTABondAmount
        {
            get { return _fTABondAmount; }
            set 
            {
                if (_fTABondAmount != value)
                {
                    PublishChanged("FTABondAmount", _fTABondAmount, value);
                    ChangeTracker.RecordOriginalValue("FTABondAmount", _fTABondAmount);
                    _fTABondAmount = value; 
                    OnPropertyChanged("FTABondAmount");
                }
            }
        }
        private decimal? _fTABondAmount;

        [DataMember]
        public bool? ExcludeFromBCCS
        {
            get { return _excludeFromBCCS; }
            set 
            {
                if (_excludeFromBCCS != value)
                {
                    PublishChanged("ExcludeFromBCCS", _excludeFromBCCS, value);
                    ChangeTracker.RecordOriginalValue("ExcludeFromBCCS", _excludeFromBCCS);
                    _excludeFromBCCS = value; 
                    OnPropertyChanged("ExcludeFromBCCS");
                }
            }
        }
        private bool? _excludeFromBCCS;

        [DataMember]
        public string TCATSViolationType
        {
            get { return _tCATSViolationType; }
            set 
            {
                if (_tCATSViolationType != value)
                {
                    PublishChanged("TCATSViolationType", _tCATSViolationType, value);
                    ChangeTracker.RecordOriginalValue("TCATSViolationType", _tCATSViolationType);
                    _tCATSViolationType = value; 
                    OnPropertyChanged("TCATSViolationType");
                }
            }
        }
        private string _tCATSViolationType;

        [DataMember]
        public DateTime? StartEffectiveDate
        {
            get { return _startEffectiveDate; }
            set 
            {
                if (_startEffectiveDate != value)
                {
                    PublishChanged("StartEffectiveDate", _startEffectiveDate, value);
                    ChangeTracker.RecordOriginalValue("StartEffectiveDate", _startEffectiveDate);
                    _startEffectiveDate = value; 
                    OnPropertyChanged("StartEffectiveDate");
                }
            }
        }
        private DateTime? _startEffectiveDate;

        [DataMember]
        public DateTime? EndEffectiveDate
        {
            get { return _endEffectiveDate; }
            set 
            {
                if (_endEffectiveDate != value)
                {
                    PublishChanged("EndEffectiveDate", _endEffectiveDate, value);
                    ChangeTracker.RecordOriginalValue("EndEffectiveDate", _endEffectiveDate);
                    _endEffectiveDate = value; 
                    OnPropertyChanged("EndEffectiveDate");
                }
            }
        }
        private DateTime? _endEffectiveDate;

        [DataMember]
        public int? MergeToStatuteID
        {
            get { return _mergeToStatuteID; }
            set 
            {
                if (_mergeToStatuteID != value)
                {
                    PublishChanged("MergeToStatuteID", _mergeToStatuteID, value);
                    ChangeTracker.RecordOriginalValue("MergeToStatuteID", _mergeToStatuteID);
            
                    _mergeToStatuteID = value; 
                    OnPropertyChanged("MergeToStatuteID");
                }
            }
        }
        private int? _mergeToStatuteID;

        [DataMember]
        public int? StatuteCategoryID
        {
            get { return _statuteCategoryID; }
            set 
            {
                if (_statuteCategoryID != value)
                {
                    PublishChanged("StatuteCategoryID", _statuteCategoryID, value);
                    ChangeTracker.RecordOriginalValue("StatuteCategoryID", _statuteCategoryID);
            
                    _statuteCategoryID = value; 
                    OnPropertyChanged("StatuteCategoryID");
                }
            }
        }
        private int? _statuteCategoryID;

        [DataMember]
        public string SRSCategory
        {
            get { return _sRSCategory; }
            set 
            {
                if (_sRSCategory != value)
                {
                    PublishChanged("SRSCategory", _sRSCategory, value);
                    ChangeTracker.RecordOriginalValue("SRSCategory", _sRSCategory);
                    _sRSCategory = value; 
                    OnPropertyChanged("SRSCategory");
                }
            }
        }
        private string _sRSCategory;

        [DataMember]
        public int? StatuteFineGroupID
        {
            get { return _statuteFineGroupID; }
            set 
            {
                if (_statuteFineGroupID != value)
                {
                    PublishChanged("StatuteFineGroupID", _statuteFineGroupID, value);
                    ChangeTracker.RecordOriginalValue("StatuteFineGroupID", _statuteFineGroupID);
            
                    _statuteFineGroupID = value; 
                    OnPropertyChanged("StatuteFineGroupID");
                }
            }
        }
        private int? _statuteFineGroupID;

        [DataMember]
        public bool? RequireSpeeds
        {
            get { return _requireSpeeds; }
            set 
            {
                if (_requireSpeeds != value)
                {
                    PublishChanged("RequireSpeeds", _requireSpeeds, value);
                    ChangeTracker.RecordOriginalValue("RequireSpeeds", _requireSpeeds);
                    _requireSpeeds = value; 
                    OnPropertyChanged("RequireSpeeds");
                }
            }
        }
        private bool? _requireSpeeds;

        [DataMember]
        public decimal? AdditionalCourtCost
        {
            get { return _additionalCourtCost; }
            set 
            {
                if (_additionalCourtCost != value)
                {
                    PublishChanged("AdditionalCourtCost", _additionalCourtCost, value);
                    ChangeTracker.RecordOriginalValue("AdditionalCourtCost", _additionalCourtCost);
                    _additionalCourtCost = value; 
                    OnPropertyChanged("AdditionalCourtCost");
                }
            }
        }
        private decimal? _additionalCourtCost;

        [DataMember]
        public decimal? JuvenileMinCourtCost
        {
            get { return _juvenileMinCourtCost; }
            set 
            {
                if (_juvenileMinCourtCost != value)
                {
                    PublishChanged("JuvenileMinCourtCost", _juvenileMinCourtCost, value);
                    ChangeTracker.RecordOriginalValue("JuvenileMinCourtCost", _juvenileMinCourtCost);
                    _juvenileMinCourtCost = value; 
                    OnPropertyChanged("JuvenileMinCourtCost");
                }
            }
        }
        private decimal? _juvenileMinCourtCost;

        [DataMember]
        public decimal? JuvenileAdditionalCourtCost
        {
            get { return _juvenileAdditionalCourtCost; }
            set 
            {
                if (_juvenileAdditionalCourtCost != value)
                {
                    PublishChanged("JuvenileAdditionalCourtCost", _juvenileAdditionalCourtCost, value);
                    ChangeTracker.RecordOriginalValue("JuvenileAdditionalCourtCost", _juvenileAdditionalCourtCost);
                    _juvenileAdditionalCourtCost = value; 
                    OnPropertyChanged("JuvenileAdditionalCourtCost");
                }
            }
        }
        private decimal? _juvenileAdditionalCourtCost;

        [DataMember]
        public decimal? CivilHearingMinCourtCost
        {
            get { return _civilHearingMinCourtCost; }
            set 
            {
                if (_civilHearingMinCourtCost != value)
                {
                    PublishChanged("CivilHearingMinCourtCost", _civilHearingMinCourtCost, value);
                    ChangeTracker.RecordOriginalValue("CivilHearingMinCourtCost", _civilHearingMinCourtCost);
                    _civilHearingMinCourtCost = value; 
                    OnPropertyChanged("CivilHearingMinCourtCost");
                }
            }
        }
        private decimal? _civilHearingMinCourtCost;

        [DataMember]
        public int? ChargePoints
        {
            get { return _chargePoints; }
            set 
            {
                if (_chargePoints != value)
                {
                    PublishChanged("ChargePoints", _chargePoints, value);
                    ChangeTracker.RecordOriginalValue("ChargePoints", _chargePoints);
                    _chargePoints = value; 
                    OnPropertyChanged("ChargePoints");
                }
            }
        }
        private int? _chargePoints;

        [DataMember]
        public int? DisallowSchoolOverageAmount
        {
            get { return _disallowSchoolOverageAmount; }
            set 
            {
                if (_disallowSchoolOverageAmount != value)
                {
                    PublishChanged("DisallowSchoolOverageAmount", _disallowSchoolOverageAmount, value);
                    ChangeTracker.RecordOriginalValue("DisallowSchoolOverageAmount", _disallowSchoolOverageAmount);
                    _disallowSchoolOverageAmount = value; 
                    OnPropertyChanged("DisallowSchoolOverageAmount");
                }
            }
        }
        private int? _disallowSchoolOverageAmount;

        [DataMember]
        public string CCISViolationType
        {
            get { return _cCISViolationType; }
            set 
            {
                if (_cCISViolationType != value)
                {
                    PublishChanged("CCISViolationType", _cCISViolationType, value);
                    ChangeTracker.RecordOriginalValue("CCISViolationType", _cCISViolationType);
                    _cCISViolationType = value; 
                    OnPropertyChanged("CCISViolationType");
                }
            }
        }
        private string _cCISViolationType;

        [DataMember]
        public bool? VORRequired
        {
            get { return _vORRequired; }
            set 
            {
                if (_vORRequired != value)
                {
                    PublishChanged("VORRequired", _vORRequired, value);
                    ChangeTracker.RecordOriginalValue("VORRequired", _vORRequired);
                    _vORRequired = value; 
                    OnPropertyChanged("VORRequired");
                }
            }
        }
        private bool? _vORRequired;

        [DataMember]
        public decimal? JuvenileServiceFee
        {
            get { return _juvenileServiceFee; }
            set 
            {
                if (_juvenileServiceFee != value)
                {
                    PublishChanged("JuvenileServiceFee", _juvenileServiceFee, value);
                    ChangeTracker.RecordOriginalValue("JuvenileServiceFee", _juvenileServiceFee);
                    _juvenileServiceFee = value; 
                    OnPropertyChanged("JuvenileServiceFee");
                }
            }
        }
        private decimal? _juvenileServiceFee;

        [DataMember]
        public decimal? ConstructionZoneModifier
        {
            get { return _constructionZoneModifier; }
            set 
            {
                if (_constructionZoneModifier != value)
                {
                    PublishChanged("ConstructionZoneModifier", _constructionZoneModifier, value);
                    ChangeTracker.RecordOriginalValue("ConstructionZoneModifier", _constructionZoneModifier);
                    _constructionZoneModifier = value; 
                    OnPropertyChanged("ConstructionZoneModifier");
                }
            }
        }
        private decimal? _constructionZoneModifier;

        [DataMember]
        public decimal? SchoolZoneModifier
        {
            get { return _schoolZoneModifier; }
            set 
            {
                if (_schoolZoneModifier != value)
                {
                    PublishChanged("SchoolZoneModifier", _schoolZoneModifier, value);
                    ChangeTracker.RecordOriginalValue("SchoolZoneModifier", _schoolZoneModifier);
                    _schoolZoneModifier = value; 
                    OnPropertyChanged("SchoolZoneModifier");
                }
            }
        }
        private decimal? _schoolZoneModifier;

        [DataMember]
        public string CCOCSubType
        {
            get { return _cCOCSubType; }
            set 
            {
                if (_cCOCSubType != value)
                {
                    PublishChanged("CCOCSubType", _cCOCSubType, value);
                    ChangeTracker.RecordOriginalValue("CCOCSubType", _cCOCSubType);
                    _cCOCSubType = value; 
                    OnPropertyChanged("CCOCSubType");
                }
            }
        }
        private string _cCOCSubType;

        [DataMember]
        public int? StatuteCategory2ID
        {
            get { return _statuteCategory2ID; }
            set 
            {
                if (_statuteCategory2ID != value)
                {
                    PublishChanged("StatuteCategory2ID", _statuteCategory2ID, value);
                    ChangeTracker.RecordOriginalValue("StatuteCategory2ID", _statuteCategory2ID);
            
                    _statuteCategory2ID = value; 
                    OnPropertyChanged("StatuteCategory2ID");
                }
            }
        }
        private int? _statuteCategory2ID;

        [DataMember]
        public Benchmark.Domain.MainModule.Entities.cCourtType CourtType
        {
            get { return _courtType; }
            set
            {
                if (!ReferenceEquals(_courtType, value))
                {
                    var previousValue = _courtType;
                    _courtType = value;
                    FixupCourtType(previousValue);
                    OnNavigationPropertyChanged("CourtType");
                }
            }
        }
        private Benchmark.Domain.MainModule.Entities.cCourtType _courtType;

        [DataMember]
        public Benchmark.Domain.MainModule.Entities.cCaseType CaseType
        {
            get { return _caseType; }
            set
            {
                if (!ReferenceEquals(_caseType, value))
                {
                    var previousValue = _caseType;
                    _caseType = value;
                    FixupCaseType(previousValue);
                    OnNavigationPropertyChanged("CaseType");
                }
            }
        }
        private Benchmark.Domain.MainModule.Entities.cCaseType _caseType;

        protected virtual void OnPropertyChanged(string propertyName)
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

        protected virtual void OnNavigationPropertyChanged(string propertyName)
        {
            if (_propertyChanged != null)
            {
                _propertyChanged(this, new PropertyChangedEventArgs(propertyName));
            }
        }

        #region INotifyPropertyChanged Members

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

        #region ChangeTracking
    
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
        private ObjectChangeTracker _changeTracker;
    
        private void HandleObjectStateChanging(object sender, ObjectStateChangingEventArgs e)
        {
            if (e.NewState == ObjectState.Deleted)
            {
                ClearNavigationProperties();
            }
        }

        #endregion
        #region ChangeTrackingHelpers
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
            CourtType = null;
            CaseType = null;
        }
        #endregion

        #region Association Fixup
        private void FixupCourtType(cCourtType previousValue, bool skipKeys = false)
        {
            if (IsDeserializing)
            {
                return;
            }
        
            if (CourtType != null)
            {
                DefaultCourtTypeID = CourtType.CourtTypeID;
            }
            else if (!skipKeys)
            {
                DefaultCourtTypeID = null;
            }

            if (ChangeTracker.ChangeTrackingEnabled)
            {
                if (ChangeTracker.OriginalValues.ContainsKey("CourtType")
                    && ChangeTracker.OriginalValues["CourtType"] == CourtType)
                {
                    ChangeTracker.OriginalValues.Remove("CourtType");
                }
                else
                {
                    ChangeTracker.RecordOriginalValue("CourtType", previousValue);
                }
                if (CourtType != null && !CourtType.ChangeTracker.ChangeTrackingEnabled)
                {
                    CourtType.StartTracking();
                }
            }
        }
        
        private void FixupCaseType(cCaseType previousValue, bool skipKeys = false)
        {
            if (IsDeserializing)
            {
                return;
            }
        
            if (CaseType != null)
            {
                DefaultCaseTypeID = CaseType.CaseTypeID;
            }
            else if (!skipKeys)
            {
                DefaultCaseTypeID = null;
            }

            if (ChangeTracker.ChangeTrackingEnabled)
            {
                if (ChangeTracker.OriginalValues.ContainsKey("CaseType")
                    && ChangeTracker.OriginalValues["CaseType"] == CaseType)
                {
                    ChangeTracker.OriginalValues.Remove("CaseType");
                }
                else
                {
                    ChangeTracker.RecordOriginalValue("CaseType", previousValue);
                }
                if (CaseType != null && !CaseType.ChangeTracker.ChangeTrackingEnabled)
                {
                    CaseType.StartTracking();
                }
            }
        }
        #endregion
    }
}
