using System;
using System.ComponentModel;
using System.Globalization;
using System.Runtime.Serialization;
using System.CodeDom.Compiler;
using FENRIZA.Domain.Core.Entities;
namespace Benchmark.Domain.MainModule.Entities
{
    [GeneratedCode("STE-EF", ".NET 4.0")]
    [System.Diagnostics.CodeAnalysis.ExcludeFromCodeCoverage]
    public class Jail_GetStatuteForAgency_Result : INotifyComplexPropertyChanging, INotifyPropertyChanged
    {
    	#region Complex Type Property - StatuteID
    
    	[DataMember]
    	public int StatuteID
    	{
    		get { return _statuteID; }
    		set
    		{
    			if (_statuteID != value)
    			{
    				OnComplexPropertyChanging();
    				_statuteID = value;
    				OnPropertyChanged("StatuteID");
    			}
    		}
    	}
    	private int _statuteID;
    
    	#endregion
    	#region Complex Type Property - UserDefinedCode
    
    	[DataMember]
    	public string UserDefinedCode
    	{
    		get { return _userDefinedCode; }
    		set
    		{
    			if (_userDefinedCode != value)
    			{
    				OnComplexPropertyChanging();
    				_userDefinedCode = value;
    				OnPropertyChanged("UserDefinedCode");
    			}
    		}
    	}
    	private string _userDefinedCode;
    
    	#endregion
    	#region Complex Type Property - StatuteNumber
    
    	[DataMember]
    	public string StatuteNumber
    	{
    		get { return _statuteNumber; }
    		set
    		{
    			if (_statuteNumber != value)
    			{
    				OnComplexPropertyChanging();
    				_statuteNumber = value;
    				OnPropertyChanged("StatuteNumber");
    			}
    		}
    	}
    	private string _statuteNumber;
    
    	#endregion
    	#region Complex Type Property - StatuteShortDescription
    
    	[DataMember]
    	public string StatuteShortDescription
    	{
    		get { return _statuteShortDescription; }
    		set
    		{
    			if (_statuteShortDescription != value)
    			{
    				OnComplexPropertyChanging();
    				_statuteShortDescription = value;
    				OnPropertyChanged("StatuteShortDescription");
    			}
    		}
    	}
    	private string _statuteShortDescription;
    
    	#endregion
    	#region Complex Type Property - StatuteLongDescription
    
    	[DataMember]
    	public string StatuteLongDescription
    	{
    		get { return _statuteLongDescription; }
    		set
    		{
    			if (_statuteLongDescription != value)
    			{
    				OnComplexPropertyChanging();
    				_statuteLongDescription = value;
    				OnPropertyChanged("StatuteLongDescription");
    			}
    		}
    	}
    	private string _statuteLongDescription;
    
    	#endregion
    	#region Complex Type Property - Active
    
    	[DataMember]
    	public Nullable<bool> Active
    	{
    		get { return _active; }
    		set
    		{
    			if (_active != value)
    			{
    				OnComplexPropertyChanging();
    				_active = value;
    				OnPropertyChanged("Active");
    			}
    		}
    	}
    	private Nullable<bool> _active;
    
    	#endregion
    	#region Complex Type Property - ChargeLevel
    
    	[DataMember]
    	public string ChargeLevel
    	{
    		get { return _chargeLevel; }
    		set
    		{
    			if (_chargeLevel != value)
    			{
    				OnComplexPropertyChanging();
    				_chargeLevel = value;
    				OnPropertyChanged("ChargeLevel");
    			}
    		}
    	}
    	private string _chargeLevel;
    
    	#endregion
    	#region Complex Type Property - ChargeDegree
    
    	[DataMember]
    	public string ChargeDegree
    	{
    		get { return _chargeDegree; }
    		set
    		{
    			if (_chargeDegree != value)
    			{
    				OnComplexPropertyChanging();
    				_chargeDegree = value;
    				OnPropertyChanged("ChargeDegree");
    			}
    		}
    	}
    	private string _chargeDegree;
    
    	#endregion
    	#region Complex Type Property - GeneralOffenseCharacter
    
    	[DataMember]
    	public string GeneralOffenseCharacter
    	{
    		get { return _generalOffenseCharacter; }
    		set
    		{
    			if (_generalOffenseCharacter != value)
    			{
    				OnComplexPropertyChanging();
    				_generalOffenseCharacter = value;
    				OnPropertyChanged("GeneralOffenseCharacter");
    			}
    		}
    	}
    	private string _generalOffenseCharacter;
    
    	#endregion
    	#region Complex Type Property - Chapter
    
    	[DataMember]
    	public string Chapter
    	{
    		get { return _chapter; }
    		set
    		{
    			if (_chapter != value)
    			{
    				OnComplexPropertyChanging();
    				_chapter = value;
    				OnPropertyChanged("Chapter");
    			}
    		}
    	}
    	private string _chapter;
    
    	#endregion
    	#region Complex Type Property - Section
    
    	[DataMember]
    	public string Section
    	{
    		get { return _section; }
    		set
    		{
    			if (_section != value)
    			{
    				OnComplexPropertyChanging();
    				_section = value;
    				OnPropertyChanged("Section");
    			}
    		}
    	}
    	private string _section;
    
    	#endregion
    	#region Complex Type Property - Subsection
    
    	[DataMember]
    	public string Subsection
    	{
    		get { return _subsection; }
    		set
    		{
    			if (_subsection != value)
    			{
    				OnComplexPropertyChanging();
    				_subsection = value;
    				OnPropertyChanged("Subsection");
    			}
    		}
    	}
    	private string _subsection;
    
    	#endregion
    	#region Complex Type Property - OrdinanceNumber
    
    	[DataMember]
    	public string OrdinanceNumber
    	{
    		get { return _ordinanceNumber; }
    		set
    		{
    			if (_ordinanceNumber != value)
    			{
    				OnComplexPropertyChanging();
    				_ordinanceNumber = value;
    				OnPropertyChanged("OrdinanceNumber");
    			}
    		}
    	}
    	private string _ordinanceNumber;
    
    	#endregion
    	#region Complex Type Property - StateCode
    
    	[DataMember]
    	public string StateCode
    	{
    		get { return _stateCode; }
    		set
    		{
    			if (_stateCode != value)
    			{
    				OnComplexPropertyChanging();
    				_stateCode = value;
    				OnPropertyChanged("StateCode");
    			}
    		}
    	}
    	private string _stateCode;
    
    	#endregion
    	#region Complex Type Property - OffenseActivity
    
    	[DataMember]
    	public string OffenseActivity
    	{
    		get { return _offenseActivity; }
    		set
    		{
    			if (_offenseActivity != value)
    			{
    				OnComplexPropertyChanging();
    				_offenseActivity = value;
    				OnPropertyChanged("OffenseActivity");
    			}
    		}
    	}
    	private string _offenseActivity;
    
    	#endregion
    	#region Complex Type Property - ChargeCode
    
    	[DataMember]
    	public string ChargeCode
    	{
    		get { return _chargeCode; }
    		set
    		{
    			if (_chargeCode != value)
    			{
    				OnComplexPropertyChanging();
    				_chargeCode = value;
    				OnPropertyChanged("ChargeCode");
    			}
    		}
    	}
    	private string _chargeCode;
    
    	#endregion
    	#region Complex Type Property - ViolationCode
    
    	[DataMember]
    	public string ViolationCode
    	{
    		get { return _violationCode; }
    		set
    		{
    			if (_violationCode != value)
    			{
    				OnComplexPropertyChanging();
    				_violationCode = value;
    				OnPropertyChanged("ViolationCode");
    			}
    		}
    	}
    	private string _violationCode;
    
    	#endregion
    	#region Complex Type Property - StateStatute
    
    	[DataMember]
    	public Nullable<bool> StateStatute
    	{
    		get { return _stateStatute; }
    		set
    		{
    			if (_stateStatute != value)
    			{
    				OnComplexPropertyChanging();
    				_stateStatute = value;
    				OnPropertyChanged("StateStatute");
    			}
    		}
    	}
    	private Nullable<bool> _stateStatute;
    
    	#endregion
    	#region Complex Type Property - CitationRequired
    
    	[DataMember]
    	public Nullable<bool> CitationRequired
    	{
    		get { return _citationRequired; }
    		set
    		{
    			if (_citationRequired != value)
    			{
    				OnComplexPropertyChanging();
    				_citationRequired = value;
    				OnPropertyChanged("CitationRequired");
    			}
    		}
    	}
    	private Nullable<bool> _citationRequired;
    
    	#endregion
    	#region Complex Type Property - TemplateID
    
    	[DataMember]
    	public Nullable<int> TemplateID
    	{
    		get { return _templateID; }
    		set
    		{
    			if (_templateID != value)
    			{
    				OnComplexPropertyChanging();
    				_templateID = value;
    				OnPropertyChanged("TemplateID");
    			}
    		}
    	}
    	private Nullable<int> _templateID;
    
    	#endregion
    	#region Complex Type Property - DefaultCourtTypeID
    
    	[DataMember]
    	public Nullable<int> DefaultCourtTypeID
    	{
    		get { return _defaultCourtTypeID; }
    		set
    		{
    			if (_defaultCourtTypeID != value)
    			{
    				OnComplexPropertyChanging();
    				_defaultCourtTypeID = value;
    				OnPropertyChanged("DefaultCourtTypeID");
    			}
    		}
    	}
    	private Nullable<int> _defaultCourtTypeID;
    
    	#endregion
    	#region Complex Type Property - DefaultCaseTypeID
    
    	[DataMember]
    	public Nullable<int> DefaultCaseTypeID
    	{
    		get { return _defaultCaseTypeID; }
    		set
    		{
    			if (_defaultCaseTypeID != value)
    			{
    				OnComplexPropertyChanging();
    				_defaultCaseTypeID = value;
    				OnPropertyChanged("DefaultCaseTypeID");
    			}
    		}
    	}
    	private Nullable<int> _defaultCaseTypeID;
    
    	#endregion
    	#region Complex Type Property - MinFineAmount
    
    	[DataMember]
    	public Nullable<decimal> MinFineAmount
    	{
    		get { return _minFineAmount; }
    		set
    		{
    			if (_minFineAmount != value)
    			{
    				OnComplexPropertyChanging();
    				_minFineAmount = value;
    				OnPropertyChanged("MinFineAmount");
    			}
    		}
    	}
    	private Nullable<decimal> _minFineAmount;
    
    	#endregion
    	#region Complex Type Property - MaxFineAmount
    
    	[DataMember]
    	public Nullable<decimal> MaxFineAmount
    	{
    		get { return _maxFineAmount; }
    		set
    		{
    			if (_maxFineAmount != value)
    			{
    				OnComplexPropertyChanging();
    				_maxFineAmount = value;
    				OnPropertyChanged("MaxFineAmount");
    			}
    		}
    	}
    	private Nullable<decimal> _maxFineAmount;
    
    	#endregion
    	#region Complex Type Property - DiscretionaryFineAmount
    
    	[DataMember]
    	public Nullable<decimal> DiscretionaryFineAmount
    	{
    		get { return _discretionaryFineAmount; }
    		set
    		{
    			if (_discretionaryFineAmount != value)
    			{
    				OnComplexPropertyChanging();
    				_discretionaryFineAmount = value;
    				OnPropertyChanged("DiscretionaryFineAmount");
    			}
    		}
    	}
    	private Nullable<decimal> _discretionaryFineAmount;
    
    	#endregion
    	#region Complex Type Property - MinCourtCost
    
    	[DataMember]
    	public Nullable<decimal> MinCourtCost
    	{
    		get { return _minCourtCost; }
    		set
    		{
    			if (_minCourtCost != value)
    			{
    				OnComplexPropertyChanging();
    				_minCourtCost = value;
    				OnPropertyChanged("MinCourtCost");
    			}
    		}
    	}
    	private Nullable<decimal> _minCourtCost;
    
    	#endregion
    	#region Complex Type Property - MaxCourtCost
    
    	[DataMember]
    	public Nullable<decimal> MaxCourtCost
    	{
    		get { return _maxCourtCost; }
    		set
    		{
    			if (_maxCourtCost != value)
    			{
    				OnComplexPropertyChanging();
    				_maxCourtCost = value;
    				OnPropertyChanged("MaxCourtCost");
    			}
    		}
    	}
    	private Nullable<decimal> _maxCourtCost;
    
    	#endregion
    	#region Complex Type Property - ServiceFee
    
    	[DataMember]
    	public Nullable<decimal> ServiceFee
    	{
    		get { return _serviceFee; }
    		set
    		{
    			if (_serviceFee != value)
    			{
    				OnComplexPropertyChanging();
    				_serviceFee = value;
    				OnPropertyChanged("ServiceFee");
    			}
    		}
    	}
    	private Nullable<decimal> _serviceFee;
    
    	#endregion
    	#region Complex Type Property - ProratedFineBasedOn
    
    	[DataMember]
    	public string ProratedFineBasedOn
    	{
    		get { return _proratedFineBasedOn; }
    		set
    		{
    			if (_proratedFineBasedOn != value)
    			{
    				OnComplexPropertyChanging();
    				_proratedFineBasedOn = value;
    				OnPropertyChanged("ProratedFineBasedOn");
    			}
    		}
    	}
    	private string _proratedFineBasedOn;
    
    	#endregion
    	#region Complex Type Property - ProratedFineString
    
    	[DataMember]
    	public string ProratedFineString
    	{
    		get { return _proratedFineString; }
    		set
    		{
    			if (_proratedFineString != value)
    			{
    				OnComplexPropertyChanging();
    				_proratedFineString = value;
    				OnPropertyChanged("ProratedFineString");
    			}
    		}
    	}
    	private string _proratedFineString;
    
    	#endregion
    	#region Complex Type Property - FineRequirementType
    
    	[DataMember]
    	public Nullable<short> FineRequirementType
    	{
    		get { return _fineRequirementType; }
    		set
    		{
    			if (_fineRequirementType != value)
    			{
    				OnComplexPropertyChanging();
    				_fineRequirementType = value;
    				OnPropertyChanged("FineRequirementType");
    			}
    		}
    	}
    	private Nullable<short> _fineRequirementType;
    
    	#endregion
    	#region Complex Type Property - AllowSchool
    
    	[DataMember]
    	public Nullable<bool> AllowSchool
    	{
    		get { return _allowSchool; }
    		set
    		{
    			if (_allowSchool != value)
    			{
    				OnComplexPropertyChanging();
    				_allowSchool = value;
    				OnPropertyChanged("AllowSchool");
    			}
    		}
    	}
    	private Nullable<bool> _allowSchool;
    
    	#endregion
    	#region Complex Type Property - SchoolFineDiscount
    
    	[DataMember]
    	public Nullable<decimal> SchoolFineDiscount
    	{
    		get { return _schoolFineDiscount; }
    		set
    		{
    			if (_schoolFineDiscount != value)
    			{
    				OnComplexPropertyChanging();
    				_schoolFineDiscount = value;
    				OnPropertyChanged("SchoolFineDiscount");
    			}
    		}
    	}
    	private Nullable<decimal> _schoolFineDiscount;
    
    	#endregion
    	#region Complex Type Property - CourtCostFeeID
    
    	[DataMember]
    	public Nullable<int> CourtCostFeeID
    	{
    		get { return _courtCostFeeID; }
    		set
    		{
    			if (_courtCostFeeID != value)
    			{
    				OnComplexPropertyChanging();
    				_courtCostFeeID = value;
    				OnPropertyChanged("CourtCostFeeID");
    			}
    		}
    	}
    	private Nullable<int> _courtCostFeeID;
    
    	#endregion
    	#region Complex Type Property - CaseEventRequired
    
    	[DataMember]
    	public Nullable<short> CaseEventRequired
    	{
    		get { return _caseEventRequired; }
    		set
    		{
    			if (_caseEventRequired != value)
    			{
    				OnComplexPropertyChanging();
    				_caseEventRequired = value;
    				OnPropertyChanged("CaseEventRequired");
    			}
    		}
    	}
    	private Nullable<short> _caseEventRequired;
    
    	#endregion
    	#region Complex Type Property - SendToTCATS
    
    	[DataMember]
    	public Nullable<bool> SendToTCATS
    	{
    		get { return _sendToTCATS; }
    		set
    		{
    			if (_sendToTCATS != value)
    			{
    				OnComplexPropertyChanging();
    				_sendToTCATS = value;
    				OnPropertyChanged("SendToTCATS");
    			}
    		}
    	}
    	private Nullable<bool> _sendToTCATS;
    
    	#endregion
    	#region Complex Type Property - ViolationGroup
    
    	[DataMember]
    	public string ViolationGroup
    	{
    		get { return _violationGroup; }
    		set
    		{
    			if (_violationGroup != value)
    			{
    				OnComplexPropertyChanging();
    				_violationGroup = value;
    				OnPropertyChanged("ViolationGroup");
    			}
    		}
    	}
    	private string _violationGroup;
    
    	#endregion
    	#region Complex Type Property - ComplaintVerbiage
    
    	[DataMember]
    	public string ComplaintVerbiage
    	{
    		get { return _complaintVerbiage; }
    		set
    		{
    			if (_complaintVerbiage != value)
    			{
    				OnComplexPropertyChanging();
    				_complaintVerbiage = value;
    				OnPropertyChanged("ComplaintVerbiage");
    			}
    		}
    	}
    	private string _complaintVerbiage;
    
    	#endregion
    	#region Complex Type Property - AllowedOffenseActivity
    
    	[DataMember]
    	public string AllowedOffenseActivity
    	{
    		get { return _allowedOffenseActivity; }
    		set
    		{
    			if (_allowedOffenseActivity != value)
    			{
    				OnComplexPropertyChanging();
    				_allowedOffenseActivity = value;
    				OnPropertyChanged("AllowedOffenseActivity");
    			}
    		}
    	}
    	private string _allowedOffenseActivity;
    
    	#endregion
    	#region Complex Type Property - AllowedDrugType
    
    	[DataMember]
    	public string AllowedDrugType
    	{
    		get { return _allowedDrugType; }
    		set
    		{
    			if (_allowedDrugType != value)
    			{
    				OnComplexPropertyChanging();
    				_allowedDrugType = value;
    				OnPropertyChanged("AllowedDrugType");
    			}
    		}
    	}
    	private string _allowedDrugType;
    
    	#endregion
    	#region Complex Type Property - MinAgeRequired
    
    	[DataMember]
    	public Nullable<int> MinAgeRequired
    	{
    		get { return _minAgeRequired; }
    		set
    		{
    			if (_minAgeRequired != value)
    			{
    				OnComplexPropertyChanging();
    				_minAgeRequired = value;
    				OnPropertyChanged("MinAgeRequired");
    			}
    		}
    	}
    	private Nullable<int> _minAgeRequired;
    
    	#endregion
    	#region Complex Type Property - MinBondAmount
    
    	[DataMember]
    	public Nullable<decimal> MinBondAmount
    	{
    		get { return _minBondAmount; }
    		set
    		{
    			if (_minBondAmount != value)
    			{
    				OnComplexPropertyChanging();
    				_minBondAmount = value;
    				OnPropertyChanged("MinBondAmount");
    			}
    		}
    	}
    	private Nullable<decimal> _minBondAmount;
    
    	#endregion
    	#region Complex Type Property - DefaultBondReleaseOptions
    
    	[DataMember]
    	public string DefaultBondReleaseOptions
    	{
    		get { return _defaultBondReleaseOptions; }
    		set
    		{
    			if (_defaultBondReleaseOptions != value)
    			{
    				OnComplexPropertyChanging();
    				_defaultBondReleaseOptions = value;
    				OnPropertyChanged("DefaultBondReleaseOptions");
    			}
    		}
    	}
    	private string _defaultBondReleaseOptions;
    
    	#endregion
    	#region Complex Type Property - FDLECode
    
    	[DataMember]
    	public string FDLECode
    	{
    		get { return _fDLECode; }
    		set
    		{
    			if (_fDLECode != value)
    			{
    				OnComplexPropertyChanging();
    				_fDLECode = value;
    				OnPropertyChanged("FDLECode");
    			}
    		}
    	}
    	private string _fDLECode;
    
    	#endregion
    	#region Complex Type Property - MinConfinementLength
    
    	[DataMember]
    	public string MinConfinementLength
    	{
    		get { return _minConfinementLength; }
    		set
    		{
    			if (_minConfinementLength != value)
    			{
    				OnComplexPropertyChanging();
    				_minConfinementLength = value;
    				OnPropertyChanged("MinConfinementLength");
    			}
    		}
    	}
    	private string _minConfinementLength;
    
    	#endregion
    	#region Complex Type Property - MaxConfinementLength
    
    	[DataMember]
    	public string MaxConfinementLength
    	{
    		get { return _maxConfinementLength; }
    		set
    		{
    			if (_maxConfinementLength != value)
    			{
    				OnComplexPropertyChanging();
    				_maxConfinementLength = value;
    				OnPropertyChanged("MaxConfinementLength");
    			}
    		}
    	}
    	private string _maxConfinementLength;
    
    	#endregion
    	#region Complex Type Property - CreateByUserID
    
    	[DataMember]
    	public Nullable<int> CreateByUserID
    	{
    		get { return _createByUserID; }
    		set
    		{
    			if (_createByUserID != value)
    			{
    				OnComplexPropertyChanging();
    				_createByUserID = value;
    				OnPropertyChanged("CreateByUserID");
    			}
    		}
    	}
    	private Nullable<int> _createByUserID;
    
    	#endregion
    	#region Complex Type Property - CreateDate
    
    	[DataMember]
    	public Nullable<System.DateTime> CreateDate
    	{
    		get { return _createDate; }
    		set
    		{
    			if (_createDate != value)
    			{
    				OnComplexPropertyChanging();
    				_createDate = value;
    				OnPropertyChanged("CreateDate");
    			}
    		}
    	}
    	private Nullable<System.DateTime> _createDate;
    
    	#endregion
    	#region Complex Type Property - ModifyByUserID
    
    	[DataMember]
    	public Nullable<int> ModifyByUserID
    	{
    		get { return _modifyByUserID; }
    		set
    		{
    			if (_modifyByUserID != value)
    			{
    				OnComplexPropertyChanging();
    				_modifyByUserID = value;
    				OnPropertyChanged("ModifyByUserID");
    			}
    		}
    	}
    	private Nullable<int> _modifyByUserID;
    
    	#endregion
    	#region Complex Type Property - ModifyDate
    
    	[DataMember]
    	public Nullable<System.DateTime> ModifyDate
    	{
    		get { return _modifyDate; }
    		set
    		{
    			if (_modifyDate != value)
    			{
    				OnComplexPropertyChanging();
    				_modifyDate = value;
    				OnPropertyChanged("ModifyDate");
    			}
    		}
    	}
    	private Nullable<System.DateTime> _modifyDate;
    
    	#endregion
    	#region Complex Type Property - DrugRelated
    
    	[DataMember]
    	public Nullable<bool> DrugRelated
    	{
    		get { return _drugRelated; }
    		set
    		{
    			if (_drugRelated != value)
    			{
    				OnComplexPropertyChanging();
    				_drugRelated = value;
    				OnPropertyChanged("DrugRelated");
    			}
    		}
    	}
    	private Nullable<bool> _drugRelated;
    
    	#endregion
    	#region Complex Type Property - WeaponsRelated
    
    	[DataMember]
    	public Nullable<bool> WeaponsRelated
    	{
    		get { return _weaponsRelated; }
    		set
    		{
    			if (_weaponsRelated != value)
    			{
    				OnComplexPropertyChanging();
    				_weaponsRelated = value;
    				OnPropertyChanged("WeaponsRelated");
    			}
    		}
    	}
    	private Nullable<bool> _weaponsRelated;
    
    	#endregion
    	#region Complex Type Property - FTAStatuteID
    
    	[DataMember]
    	public Nullable<int> FTAStatuteID
    	{
    		get { return _fTAStatuteID; }
    		set
    		{
    			if (_fTAStatuteID != value)
    			{
    				OnComplexPropertyChanging();
    				_fTAStatuteID = value;
    				OnPropertyChanged("FTAStatuteID");
    			}
    		}
    	}
    	private Nullable<int> _fTAStatuteID;
    
    	#endregion
    	#region Complex Type Property - FTABondAmount
    
    	[DataMember]
    	public Nullable<decimal> FTABondAmount
    	{
    		get { return _fTABondAmount; }
    		set
    		{
    			if (_fTABondAmount != value)
    			{
    				OnComplexPropertyChanging();
    				_fTABondAmount = value;
    				OnPropertyChanged("FTABondAmount");
    			}
    		}
    	}
    	private Nullable<decimal> _fTABondAmount;
    
    	#endregion
    	#region Complex Type Property - ExcludeFromBCCS
    
    	[DataMember]
    	public Nullable<bool> ExcludeFromBCCS
    	{
    		get { return _excludeFromBCCS; }
    		set
    		{
    			if (_excludeFromBCCS != value)
    			{
    				OnComplexPropertyChanging();
    				_excludeFromBCCS = value;
    				OnPropertyChanged("ExcludeFromBCCS");
    			}
    		}
    	}
    	private Nullable<bool> _excludeFromBCCS;
    
    	#endregion
    	#region Complex Type Property - TCATSViolationType
    
    	[DataMember]
    	public string TCATSViolationType
    	{
    		get { return _tCATSViolationType; }
    		set
    		{
    			if (_tCATSViolationType != value)
    			{
    				OnComplexPropertyChanging();
    				_tCATSViolationType = value;
    				OnPropertyChanged("TCATSViolationType");
    			}
    		}
    	}
    	private string _tCATSViolationType;
    
    	#endregion
    	#region Complex Type Property - StartEffectiveDate
    
    	[DataMember]
    	public Nullable<System.DateTime> StartEffectiveDate
    	{
    		get { return _startEffectiveDate; }
    		set
    		{
    			if (_startEffectiveDate != value)
    			{
    				OnComplexPropertyChanging();
    				_startEffectiveDate = value;
    				OnPropertyChanged("StartEffectiveDate");
    			}
    		}
    	}
    	private Nullable<System.DateTime> _startEffectiveDate;
    
    	#endregion
    	#region Complex Type Property - EndEffectiveDate
    
    	[DataMember]
    	public Nullable<System.DateTime> EndEffectiveDate
    	{
    		get { return _endEffectiveDate; }
    		set
    		{
    			if (_endEffectiveDate != value)
    			{
    				OnComplexPropertyChanging();
    				_endEffectiveDate = value;
    				OnPropertyChanged("EndEffectiveDate");
    			}
    		}
    	}
    	private Nullable<System.DateTime> _endEffectiveDate;
    
    	#endregion
    	#region Complex Type Property - MergeToStatuteID
    
    	[DataMember]
    	public Nullable<int> MergeToStatuteID
    	{
    		get { return _mergeToStatuteID; }
    		set
    		{
    			if (_mergeToStatuteID != value)
    			{
    				OnComplexPropertyChanging();
    				_mergeToStatuteID = value;
    				OnPropertyChanged("MergeToStatuteID");
    			}
    		}
    	}
    	private Nullable<int> _mergeToStatuteID;
    
    	#endregion
    	#region Complex Type Property - StatuteCategoryID
    
    	[DataMember]
    	public Nullable<int> StatuteCategoryID
    	{
    		get { return _statuteCategoryID; }
    		set
    		{
    			if (_statuteCategoryID != value)
    			{
    				OnComplexPropertyChanging();
    				_statuteCategoryID = value;
    				OnPropertyChanged("StatuteCategoryID");
    			}
    		}
    	}
    	private Nullable<int> _statuteCategoryID;
    
    	#endregion
    	#region Complex Type Property - SRSCategory
    
    	[DataMember]
    	public string SRSCategory
    	{
    		get { return _sRSCategory; }
    		set
    		{
    			if (_sRSCategory != value)
    			{
    				OnComplexPropertyChanging();
    				_sRSCategory = value;
    				OnPropertyChanged("SRSCategory");
    			}
    		}
    	}
    	private string _sRSCategory;
    
    	#endregion
    	#region Complex Type Property - StatuteFineGroupID
    
    	[DataMember]
    	public Nullable<int> StatuteFineGroupID
    	{
    		get { return _statuteFineGroupID; }
    		set
    		{
    			if (_statuteFineGroupID != value)
    			{
    				OnComplexPropertyChanging();
    				_statuteFineGroupID = value;
    				OnPropertyChanged("StatuteFineGroupID");
    			}
    		}
    	}
    	private Nullable<int> _statuteFineGroupID;
    
    	#endregion
    	#region Complex Type Property - RequireSpeeds
    
    	[DataMember]
    	public Nullable<bool> RequireSpeeds
    	{
    		get { return _requireSpeeds; }
    		set
    		{
    			if (_requireSpeeds != value)
    			{
    				OnComplexPropertyChanging();
    				_requireSpeeds = value;
    				OnPropertyChanged("RequireSpeeds");
    			}
    		}
    	}
    	private Nullable<bool> _requireSpeeds;
    
    	#endregion
    	#region Complex Type Property - AdditionalCourtCost
    
    	[DataMember]
    	public Nullable<decimal> AdditionalCourtCost
    	{
    		get { return _additionalCourtCost; }
    		set
    		{
    			if (_additionalCourtCost != value)
    			{
    				OnComplexPropertyChanging();
    				_additionalCourtCost = value;
    				OnPropertyChanged("AdditionalCourtCost");
    			}
    		}
    	}
    	private Nullable<decimal> _additionalCourtCost;
    
    	#endregion
    	#region Complex Type Property - JuvenileMinCourtCost
    
    	[DataMember]
    	public Nullable<decimal> JuvenileMinCourtCost
    	{
    		get { return _juvenileMinCourtCost; }
    		set
    		{
    			if (_juvenileMinCourtCost != value)
    			{
    				OnComplexPropertyChanging();
    				_juvenileMinCourtCost = value;
    				OnPropertyChanged("JuvenileMinCourtCost");
    			}
    		}
    	}
    	private Nullable<decimal> _juvenileMinCourtCost;
    
    	#endregion
    	#region Complex Type Property - JuvenileAdditionalCourtCost
    
    	[DataMember]
    	public Nullable<decimal> JuvenileAdditionalCourtCost
    	{
    		get { return _juvenileAdditionalCourtCost; }
    		set
    		{
    			if (_juvenileAdditionalCourtCost != value)
    			{
    				OnComplexPropertyChanging();
    				_juvenileAdditionalCourtCost = value;
    				OnPropertyChanged("JuvenileAdditionalCourtCost");
    			}
    		}
    	}
    	private Nullable<decimal> _juvenileAdditionalCourtCost;
    
    	#endregion
    	#region Complex Type Property - CivilHearingMinCourtCost
    
    	[DataMember]
    	public Nullable<decimal> CivilHearingMinCourtCost
    	{
    		get { return _civilHearingMinCourtCost; }
    		set
    		{
    			if (_civilHearingMinCourtCost != value)
    			{
    				OnComplexPropertyChanging();
    				_civilHearingMinCourtCost = value;
    				OnPropertyChanged("CivilHearingMinCourtCost");
    			}
    		}
    	}
    	private Nullable<decimal> _civilHearingMinCourtCost;
    
    	#endregion
    	#region Complex Type Property - ChargePoints
    
    	[DataMember]
    	public Nullable<int> ChargePoints
    	{
    		get { return _chargePoints; }
    		set
    		{
    			if (_chargePoints != value)
    			{
    				OnComplexPropertyChanging();
    				_chargePoints = value;
    				OnPropertyChanged("ChargePoints");
    			}
    		}
    	}
    	private Nullable<int> _chargePoints;
    
    	#endregion
    	#region Complex Type Property - DisallowSchoolOverageAmount
    
    	[DataMember]
    	public Nullable<int> DisallowSchoolOverageAmount
    	{
    		get { return _disallowSchoolOverageAmount; }
    		set
    		{
    			if (_disallowSchoolOverageAmount != value)
    			{
    				OnComplexPropertyChanging();
    				_disallowSchoolOverageAmount = value;
    				OnPropertyChanged("DisallowSchoolOverageAmount");
    			}
    		}
    	}
    	private Nullable<int> _disallowSchoolOverageAmount;
    
    	#endregion
    	#region Complex Type Property - CCISViolationType
    
    	[DataMember]
    	public string CCISViolationType
    	{
    		get { return _cCISViolationType; }
    		set
    		{
    			if (_cCISViolationType != value)
    			{
    				OnComplexPropertyChanging();
    				_cCISViolationType = value;
    				OnPropertyChanged("CCISViolationType");
    			}
    		}
    	}
    	private string _cCISViolationType;
    
    	#endregion
    	#region Complex Type Property - JuvenileServiceFee
    
    	[DataMember]
    	public Nullable<decimal> JuvenileServiceFee
    	{
    		get { return _juvenileServiceFee; }
    		set
    		{
    			if (_juvenileServiceFee != value)
    			{
    				OnComplexPropertyChanging();
    				_juvenileServiceFee = value;
    				OnPropertyChanged("JuvenileServiceFee");
    			}
    		}
    	}
    	private Nullable<decimal> _juvenileServiceFee;
    
    	#endregion
    	#region Complex Type Property - VORRequired
    
    	[DataMember]
    	public Nullable<bool> VORRequired
    	{
    		get { return _vORRequired; }
    		set
    		{
    			if (_vORRequired != value)
    			{
    				OnComplexPropertyChanging();
    				_vORRequired = value;
    				OnPropertyChanged("VORRequired");
    			}
    		}
    	}
    	private Nullable<bool> _vORRequired;
    
    	#endregion
    	#region Complex Type Property - ConstructionZoneModifier
    
    	[DataMember]
    	public Nullable<decimal> ConstructionZoneModifier
    	{
    		get { return _constructionZoneModifier; }
    		set
    		{
    			if (_constructionZoneModifier != value)
    			{
    				OnComplexPropertyChanging();
    				_constructionZoneModifier = value;
    				OnPropertyChanged("ConstructionZoneModifier");
    			}
    		}
    	}
    	private Nullable<decimal> _constructionZoneModifier;
    
    	#endregion
    	#region Complex Type Property - SchoolZoneModifier
    
    	[DataMember]
    	public Nullable<decimal> SchoolZoneModifier
    	{
    		get { return _schoolZoneModifier; }
    		set
    		{
    			if (_schoolZoneModifier != value)
    			{
    				OnComplexPropertyChanging();
    				_schoolZoneModifier = value;
    				OnPropertyChanged("SchoolZoneModifier");
    			}
    		}
    	}
    	private Nullable<decimal> _schoolZoneModifier;
    
    	#endregion
    	#region Complex Type Property - AgencyStatuteID
    
    	[DataMember]
    	public Nullable<int> AgencyStatuteID
    	{
    		get { return _agencyStatuteID; }
    		set
    		{
    			if (_agencyStatuteID != value)
    			{
    				OnComplexPropertyChanging();
    				_agencyStatuteID = value;
    				OnPropertyChanged("AgencyStatuteID");
    			}
    		}
    	}
    	private Nullable<int> _agencyStatuteID;
    
    	#endregion
    	#region Complex Type Property - AgencyID
    
    	[DataMember]
    	public Nullable<int> AgencyID
    	{
    		get { return _agencyID; }
    		set
    		{
    			if (_agencyID != value)
    			{
    				OnComplexPropertyChanging();
    				_agencyID = value;
    				OnPropertyChanged("AgencyID");
    			}
    		}
    	}
    	private Nullable<int> _agencyID;
    
    	#endregion
    	#region Complex Type Property - AgencyStatuteCode
    
    	[DataMember]
    	public string AgencyStatuteCode
    	{
    		get { return _agencyStatuteCode; }
    		set
    		{
    			if (_agencyStatuteCode != value)
    			{
    				OnComplexPropertyChanging();
    				_agencyStatuteCode = value;
    				OnPropertyChanged("AgencyStatuteCode");
    			}
    		}
    	}
    	private string _agencyStatuteCode;
    
    	#endregion
    	#region Complex Type Property - AgencyStatuteDescription
    
    	[DataMember]
    	public string AgencyStatuteDescription
    	{
    		get { return _agencyStatuteDescription; }
    		set
    		{
    			if (_agencyStatuteDescription != value)
    			{
    				OnComplexPropertyChanging();
    				_agencyStatuteDescription = value;
    				OnPropertyChanged("AgencyStatuteDescription");
    			}
    		}
    	}
    	private string _agencyStatuteDescription;
    
    	#endregion
    	#region Complex Type Property - ViolationCode1
    
    	[DataMember]
    	public string ViolationCode1
    	{
    		get { return _violationCode1; }
    		set
    		{
    			if (_violationCode1 != value)
    			{
    				OnComplexPropertyChanging();
    				_violationCode1 = value;
    				OnPropertyChanged("ViolationCode1");
    			}
    		}
    	}
    	private string _violationCode1;
    
    	#endregion
    	#region Complex Type Property - StatuteID1
    
    	[DataMember]
    	public Nullable<int> StatuteID1
    	{
    		get { return _statuteID1; }
    		set
    		{
    			if (_statuteID1 != value)
    			{
    				OnComplexPropertyChanging();
    				_statuteID1 = value;
    				OnPropertyChanged("StatuteID1");
    			}
    		}
    	}
    	private Nullable<int> _statuteID1;
    
    	#endregion
    	#region Complex Type Property - CreateByUserID1
    
    	[DataMember]
    	public Nullable<int> CreateByUserID1
    	{
    		get { return _createByUserID1; }
    		set
    		{
    			if (_createByUserID1 != value)
    			{
    				OnComplexPropertyChanging();
    				_createByUserID1 = value;
    				OnPropertyChanged("CreateByUserID1");
    			}
    		}
    	}
    	private Nullable<int> _createByUserID1;
    
    	#endregion
    	#region Complex Type Property - CreateDate1
    
    	[DataMember]
    	public Nullable<System.DateTime> CreateDate1
    	{
    		get { return _createDate1; }
    		set
    		{
    			if (_createDate1 != value)
    			{
    				OnComplexPropertyChanging();
    				_createDate1 = value;
    				OnPropertyChanged("CreateDate1");
    			}
    		}
    	}
    	private Nullable<System.DateTime> _createDate1;
    
    	#endregion
    	#region Complex Type Property - ModifyByUserID1
    
    	[DataMember]
    	public Nullable<int> ModifyByUserID1
    	{
    		get { return _modifyByUserID1; }
    		set
    		{
    			if (_modifyByUserID1 != value)
    			{
    				OnComplexPropertyChanging();
    				_modifyByUserID1 = value;
    				OnPropertyChanged("ModifyByUserID1");
    			}
    		}
    	}
    	private Nullable<int> _modifyByUserID1;
    
    	#endregion
    	#region Complex Type Property - ModifyDate1
    
    	[DataMember]
    	public Nullable<System.DateTime> ModifyDate1
    	{
    		get { return _modifyDate1; }
    		set
    		{
    			if (_modifyDate1 != value)
    			{
    				OnComplexPropertyChanging();
    				_modifyDate1 = value;
    				OnPropertyChanged("ModifyDate1");
    			}
    		}
    	}
    	private Nullable<System.DateTime> _modifyDate1;
    
    	#endregion
    
        #region Change Tracking
        #region INotifyComplexPropertyChanging Members
    
        event System.EventHandler INotifyComplexPropertyChanging.ComplexPropertyChanging
        {
            add { _complexPropertyChanging += value; }
            remove { _complexPropertyChanging -= value; }
        }
        private event System.EventHandler _complexPropertyChanging;
    
        private void OnComplexPropertyChanging()
        {
            if (_complexPropertyChanging != null)
            {
                _complexPropertyChanging(this, new EventArgs());
            }
        }
    
        #endregion
        
        #region INotifyPropertyChanged Members
        
        event PropertyChangedEventHandler INotifyPropertyChanged.PropertyChanged
        {
            add { _propertyChanged += value; }
            remove { _propertyChanged -= value; }
        }
        private event PropertyChangedEventHandler _propertyChanged;
    
        private void OnPropertyChanged(String propertyName)
        {
            if (_propertyChanged != null)
            {
                _propertyChanged(this, new PropertyChangedEventArgs(propertyName));
            }
        }
        
        #endregion
        
        #region Original values
    
        public static void RecordComplexOriginalValues(string parentPropertyName, Jail_GetStatuteForAgency_Result complexObject, ObjectChangeTracker changeTracker)
        {
            if (string.IsNullOrEmpty(parentPropertyName))
                throw new ArgumentException("String parameter cannot be null or empty.", "parentPropertyName");
            if (changeTracker == null) throw new ArgumentNullException("changeTracker");
        
            changeTracker.RecordOriginalValue(string.Format(CultureInfo.InvariantCulture, "{0}.{1}", parentPropertyName, "StatuteID"), (complexObject == null) ? (object)null : complexObject.StatuteID);
            changeTracker.RecordOriginalValue(string.Format(CultureInfo.InvariantCulture, "{0}.{1}", parentPropertyName, "UserDefinedCode"), (complexObject == null) ? (object)null : complexObject.UserDefinedCode);
            changeTracker.RecordOriginalValue(string.Format(CultureInfo.InvariantCulture, "{0}.{1}", parentPropertyName, "StatuteNumber"), (complexObject == null) ? (object)null : complexObject.StatuteNumber);
            changeTracker.RecordOriginalValue(string.Format(CultureInfo.InvariantCulture, "{0}.{1}", parentPropertyName, "StatuteShortDescription"), (complexObject == null) ? (object)null : complexObject.StatuteShortDescription);
            changeTracker.RecordOriginalValue(string.Format(CultureInfo.InvariantCulture, "{0}.{1}", parentPropertyName, "StatuteLongDescription"), (complexObject == null) ? (object)null : complexObject.StatuteLongDescription);
            changeTracker.RecordOriginalValue(string.Format(CultureInfo.InvariantCulture, "{0}.{1}", parentPropertyName, "Active"), (complexObject == null) ? (object)null : complexObject.Active);
            changeTracker.RecordOriginalValue(string.Format(CultureInfo.InvariantCulture, "{0}.{1}", parentPropertyName, "ChargeLevel"), (complexObject == null) ? (object)null : complexObject.ChargeLevel);
            changeTracker.RecordOriginalValue(string.Format(CultureInfo.InvariantCulture, "{0}.{1}", parentPropertyName, "ChargeDegree"), (complexObject == null) ? (object)null : complexObject.ChargeDegree);
            changeTracker.RecordOriginalValue(string.Format(CultureInfo.InvariantCulture, "{0}.{1}", parentPropertyName, "GeneralOffenseCharacter"), (complexObject == null) ? (object)null : complexObject.GeneralOffenseCharacter);
            changeTracker.RecordOriginalValue(string.Format(CultureInfo.InvariantCulture, "{0}.{1}", parentPropertyName, "Chapter"), (complexObject == null) ? (object)null : complexObject.Chapter);
            changeTracker.RecordOriginalValue(string.Format(CultureInfo.InvariantCulture, "{0}.{1}", parentPropertyName, "Section"), (complexObject == null) ? (object)null : complexObject.Section);
            changeTracker.RecordOriginalValue(string.Format(CultureInfo.InvariantCulture, "{0}.{1}", parentPropertyName, "Subsection"), (complexObject == null) ? (object)null : complexObject.Subsection);
            changeTracker.RecordOriginalValue(string.Format(CultureInfo.InvariantCulture, "{0}.{1}", parentPropertyName, "OrdinanceNumber"), (complexObject == null) ? (object)null : complexObject.OrdinanceNumber);
            changeTracker.RecordOriginalValue(string.Format(CultureInfo.InvariantCulture, "{0}.{1}", parentPropertyName, "StateCode"), (complexObject == null) ? (object)null : complexObject.StateCode);
            changeTracker.RecordOriginalValue(string.Format(CultureInfo.InvariantCulture, "{0}.{1}", parentPropertyName, "OffenseActivity"), (complexObject == null) ? (object)null : complexObject.OffenseActivity);
            changeTracker.RecordOriginalValue(string.Format(CultureInfo.InvariantCulture, "{0}.{1}", parentPropertyName, "ChargeCode"), (complexObject == null) ? (object)null : complexObject.ChargeCode);
            changeTracker.RecordOriginalValue(string.Format(CultureInfo.InvariantCulture, "{0}.{1}", parentPropertyName, "ViolationCode"), (complexObject == null) ? (object)null : complexObject.ViolationCode);
            changeTracker.RecordOriginalValue(string.Format(CultureInfo.InvariantCulture, "{0}.{1}", parentPropertyName, "StateStatute"), (complexObject == null) ? (object)null : complexObject.StateStatute);
            changeTracker.RecordOriginalValue(string.Format(CultureInfo.InvariantCulture, "{0}.{1}", parentPropertyName, "CitationRequired"), (complexObject == null) ? (object)null : complexObject.CitationRequired);
            changeTracker.RecordOriginalValue(string.Format(CultureInfo.InvariantCulture, "{0}.{1}", parentPropertyName, "TemplateID"), (complexObject == null) ? (object)null : complexObject.TemplateID);
            changeTracker.RecordOriginalValue(string.Format(CultureInfo.InvariantCulture, "{0}.{1}", parentPropertyName, "DefaultCourtTypeID"), (complexObject == null) ? (object)null : complexObject.DefaultCourtTypeID);
            changeTracker.RecordOriginalValue(string.Format(CultureInfo.InvariantCulture, "{0}.{1}", parentPropertyName, "DefaultCaseTypeID"), (complexObject == null) ? (object)null : complexObject.DefaultCaseTypeID);
            changeTracker.RecordOriginalValue(string.Format(CultureInfo.InvariantCulture, "{0}.{1}", parentPropertyName, "MinFineAmount"), (complexObject == null) ? (object)null : complexObject.MinFineAmount);
            changeTracker.RecordOriginalValue(string.Format(CultureInfo.InvariantCulture, "{0}.{1}", parentPropertyName, "MaxFineAmount"), (complexObject == null) ? (object)null : complexObject.MaxFineAmount);
            changeTracker.RecordOriginalValue(string.Format(CultureInfo.InvariantCulture, "{0}.{1}", parentPropertyName, "DiscretionaryFineAmount"), (complexObject == null) ? (object)null : complexObject.DiscretionaryFineAmount);
            changeTracker.RecordOriginalValue(string.Format(CultureInfo.InvariantCulture, "{0}.{1}", parentPropertyName, "MinCourtCost"), (complexObject == null) ? (object)null : complexObject.MinCourtCost);
            changeTracker.RecordOriginalValue(string.Format(CultureInfo.InvariantCulture, "{0}.{1}", parentPropertyName, "MaxCourtCost"), (complexObject == null) ? (object)null : complexObject.MaxCourtCost);
            changeTracker.RecordOriginalValue(string.Format(CultureInfo.InvariantCulture, "{0}.{1}", parentPropertyName, "ServiceFee"), (complexObject == null) ? (object)null : complexObject.ServiceFee);
            changeTracker.RecordOriginalValue(string.Format(CultureInfo.InvariantCulture, "{0}.{1}", parentPropertyName, "ProratedFineBasedOn"), (complexObject == null) ? (object)null : complexObject.ProratedFineBasedOn);
            changeTracker.RecordOriginalValue(string.Format(CultureInfo.InvariantCulture, "{0}.{1}", parentPropertyName, "ProratedFineString"), (complexObject == null) ? (object)null : complexObject.ProratedFineString);
            changeTracker.RecordOriginalValue(string.Format(CultureInfo.InvariantCulture, "{0}.{1}", parentPropertyName, "FineRequirementType"), (complexObject == null) ? (object)null : complexObject.FineRequirementType);
            changeTracker.RecordOriginalValue(string.Format(CultureInfo.InvariantCulture, "{0}.{1}", parentPropertyName, "AllowSchool"), (complexObject == null) ? (object)null : complexObject.AllowSchool);
            changeTracker.RecordOriginalValue(string.Format(CultureInfo.InvariantCulture, "{0}.{1}", parentPropertyName, "SchoolFineDiscount"), (complexObject == null) ? (object)null : complexObject.SchoolFineDiscount);
            changeTracker.RecordOriginalValue(string.Format(CultureInfo.InvariantCulture, "{0}.{1}", parentPropertyName, "CourtCostFeeID"), (complexObject == null) ? (object)null : complexObject.CourtCostFeeID);
            changeTracker.RecordOriginalValue(string.Format(CultureInfo.InvariantCulture, "{0}.{1}", parentPropertyName, "CaseEventRequired"), (complexObject == null) ? (object)null : complexObject.CaseEventRequired);
            changeTracker.RecordOriginalValue(string.Format(CultureInfo.InvariantCulture, "{0}.{1}", parentPropertyName, "SendToTCATS"), (complexObject == null) ? (object)null : complexObject.SendToTCATS);
            changeTracker.RecordOriginalValue(string.Format(CultureInfo.InvariantCulture, "{0}.{1}", parentPropertyName, "ViolationGroup"), (complexObject == null) ? (object)null : complexObject.ViolationGroup);
            changeTracker.RecordOriginalValue(string.Format(CultureInfo.InvariantCulture, "{0}.{1}", parentPropertyName, "ComplaintVerbiage"), (complexObject == null) ? (object)null : complexObject.ComplaintVerbiage);
            changeTracker.RecordOriginalValue(string.Format(CultureInfo.InvariantCulture, "{0}.{1}", parentPropertyName, "AllowedOffenseActivity"), (complexObject == null) ? (object)null : complexObject.AllowedOffenseActivity);
            changeTracker.RecordOriginalValue(string.Format(CultureInfo.InvariantCulture, "{0}.{1}", parentPropertyName, "AllowedDrugType"), (complexObject == null) ? (object)null : complexObject.AllowedDrugType);
            changeTracker.RecordOriginalValue(string.Format(CultureInfo.InvariantCulture, "{0}.{1}", parentPropertyName, "MinAgeRequired"), (complexObject == null) ? (object)null : complexObject.MinAgeRequired);
            changeTracker.RecordOriginalValue(string.Format(CultureInfo.InvariantCulture, "{0}.{1}", parentPropertyName, "MinBondAmount"), (complexObject == null) ? (object)null : complexObject.MinBondAmount);
            changeTracker.RecordOriginalValue(string.Format(CultureInfo.InvariantCulture, "{0}.{1}", parentPropertyName, "DefaultBondReleaseOptions"), (complexObject == null) ? (object)null : complexObject.DefaultBondReleaseOptions);
            changeTracker.RecordOriginalValue(string.Format(CultureInfo.InvariantCulture, "{0}.{1}", parentPropertyName, "FDLECode"), (complexObject == null) ? (object)null : complexObject.FDLECode);
            changeTracker.RecordOriginalValue(string.Format(CultureInfo.InvariantCulture, "{0}.{1}", parentPropertyName, "MinConfinementLength"), (complexObject == null) ? (object)null : complexObject.MinConfinementLength);
            changeTracker.RecordOriginalValue(string.Format(CultureInfo.InvariantCulture, "{0}.{1}", parentPropertyName, "MaxConfinementLength"), (complexObject == null) ? (object)null : complexObject.MaxConfinementLength);
            changeTracker.RecordOriginalValue(string.Format(CultureInfo.InvariantCulture, "{0}.{1}", parentPropertyName, "CreateByUserID"), (complexObject == null) ? (object)null : complexObject.CreateByUserID);
            changeTracker.RecordOriginalValue(string.Format(CultureInfo.InvariantCulture, "{0}.{1}", parentPropertyName, "CreateDate"), (complexObject == null) ? (object)null : complexObject.CreateDate);
            changeTracker.RecordOriginalValue(string.Format(CultureInfo.InvariantCulture, "{0}.{1}", parentPropertyName, "ModifyByUserID"), (complexObject == null) ? (object)null : complexObject.ModifyByUserID);
            changeTracker.RecordOriginalValue(string.Format(CultureInfo.InvariantCulture, "{0}.{1}", parentPropertyName, "ModifyDate"), (complexObject == null) ? (object)null : complexObject.ModifyDate);
            changeTracker.RecordOriginalValue(string.Format(CultureInfo.InvariantCulture, "{0}.{1}", parentPropertyName, "DrugRelated"), (complexObject == null) ? (object)null : complexObject.DrugRelated);
            changeTracker.RecordOriginalValue(string.Format(CultureInfo.InvariantCulture, "{0}.{1}", parentPropertyName, "WeaponsRelated"), (complexObject == null) ? (object)null : complexObject.WeaponsRelated);
            changeTracker.RecordOriginalValue(string.Format(CultureInfo.InvariantCulture, "{0}.{1}", parentPropertyName, "FTAStatuteID"), (complexObject == null) ? (object)null : complexObject.FTAStatuteID);
            changeTracker.RecordOriginalValue(string.Format(CultureInfo.InvariantCulture, "{0}.{1}", parentPropertyName, "FTABondAmount"), (complexObject == null) ? (object)null : complexObject.FTABondAmount);
            changeTracker.RecordOriginalValue(string.Format(CultureInfo.InvariantCulture, "{0}.{1}", parentPropertyName, "ExcludeFromBCCS"), (complexObject == null) ? (object)null : complexObject.ExcludeFromBCCS);
            changeTracker.RecordOriginalValue(string.Format(CultureInfo.InvariantCulture, "{0}.{1}", parentPropertyName, "TCATSViolationType"), (complexObject == null) ? (object)null : complexObject.TCATSViolationType);
            changeTracker.RecordOriginalValue(string.Format(CultureInfo.InvariantCulture, "{0}.{1}", parentPropertyName, "StartEffectiveDate"), (complexObject == null) ? (object)null : complexObject.StartEffectiveDate);
            changeTracker.RecordOriginalValue(string.Format(CultureInfo.InvariantCulture, "{0}.{1}", parentPropertyName, "EndEffectiveDate"), (complexObject == null) ? (object)null : complexObject.EndEffectiveDate);
            changeTracker.RecordOriginalValue(string.Format(CultureInfo.InvariantCulture, "{0}.{1}", parentPropertyName, "MergeToStatuteID"), (complexObject == null) ? (object)null : complexObject.MergeToStatuteID);
            changeTracker.RecordOriginalValue(string.Format(CultureInfo.InvariantCulture, "{0}.{1}", parentPropertyName, "StatuteCategoryID"), (complexObject == null) ? (object)null : complexObject.StatuteCategoryID);
            changeTracker.RecordOriginalValue(string.Format(CultureInfo.InvariantCulture, "{0}.{1}", parentPropertyName, "SRSCategory"), (complexObject == null) ? (object)null : complexObject.SRSCategory);
            changeTracker.RecordOriginalValue(string.Format(CultureInfo.InvariantCulture, "{0}.{1}", parentPropertyName, "StatuteFineGroupID"), (complexObject == null) ? (object)null : complexObject.StatuteFineGroupID);
            changeTracker.RecordOriginalValue(string.Format(CultureInfo.InvariantCulture, "{0}.{1}", parentPropertyName, "RequireSpeeds"), (complexObject == null) ? (object)null : complexObject.RequireSpeeds);
            changeTracker.RecordOriginalValue(string.Format(CultureInfo.InvariantCulture, "{0}.{1}", parentPropertyName, "AdditionalCourtCost"), (complexObject == null) ? (object)null : complexObject.AdditionalCourtCost);
            changeTracker.RecordOriginalValue(string.Format(CultureInfo.InvariantCulture, "{0}.{1}", parentPropertyName, "JuvenileMinCourtCost"), (complexObject == null) ? (object)null : complexObject.JuvenileMinCourtCost);
            changeTracker.RecordOriginalValue(string.Format(CultureInfo.InvariantCulture, "{0}.{1}", parentPropertyName, "JuvenileAdditionalCourtCost"), (complexObject == null) ? (object)null : complexObject.JuvenileAdditionalCourtCost);
            changeTracker.RecordOriginalValue(string.Format(CultureInfo.InvariantCulture, "{0}.{1}", parentPropertyName, "CivilHearingMinCourtCost"), (complexObject == null) ? (object)null : complexObject.CivilHearingMinCourtCost);
            changeTracker.RecordOriginalValue(string.Format(CultureInfo.InvariantCulture, "{0}.{1}", parentPropertyName, "ChargePoints"), (complexObject == null) ? (object)null : complexObject.ChargePoints);
            changeTracker.RecordOriginalValue(string.Format(CultureInfo.InvariantCulture, "{0}.{1}", parentPropertyName, "DisallowSchoolOverageAmount"), (complexObject == null) ? (object)null : complexObject.DisallowSchoolOverageAmount);
            changeTracker.RecordOriginalValue(string.Format(CultureInfo.InvariantCulture, "{0}.{1}", parentPropertyName, "CCISViolationType"), (complexObject == null) ? (object)null : complexObject.CCISViolationType);
            changeTracker.RecordOriginalValue(string.Format(CultureInfo.InvariantCulture, "{0}.{1}", parentPropertyName, "JuvenileServiceFee"), (complexObject == null) ? (object)null : complexObject.JuvenileServiceFee);
            changeTracker.RecordOriginalValue(string.Format(CultureInfo.InvariantCulture, "{0}.{1}", parentPropertyName, "VORRequired"), (complexObject == null) ? (object)null : complexObject.VORRequired);
            changeTracker.RecordOriginalValue(string.Format(CultureInfo.InvariantCulture, "{0}.{1}", parentPropertyName, "ConstructionZoneModifier"), (complexObject == null) ? (object)null : complexObject.ConstructionZoneModifier);
            changeTracker.RecordOriginalValue(string.Format(CultureInfo.InvariantCulture, "{0}.{1}", parentPropertyName, "SchoolZoneModifier"), (complexObject == null) ? (object)null : complexObject.SchoolZoneModifier);
            changeTracker.RecordOriginalValue(string.Format(CultureInfo.InvariantCulture, "{0}.{1}", parentPropertyName, "AgencyStatuteID"), (complexObject == null) ? (object)null : complexObject.AgencyStatuteID);
            changeTracker.RecordOriginalValue(string.Format(CultureInfo.InvariantCulture, "{0}.{1}", parentPropertyName, "AgencyID"), (complexObject == null) ? (object)null : complexObject.AgencyID);
            changeTracker.RecordOriginalValue(string.Format(CultureInfo.InvariantCulture, "{0}.{1}", parentPropertyName, "AgencyStatuteCode"), (complexObject == null) ? (object)null : complexObject.AgencyStatuteCode);
            changeTracker.RecordOriginalValue(string.Format(CultureInfo.InvariantCulture, "{0}.{1}", parentPropertyName, "AgencyStatuteDescription"), (complexObject == null) ? (object)null : complexObject.AgencyStatuteDescription);
            changeTracker.RecordOriginalValue(string.Format(CultureInfo.InvariantCulture, "{0}.{1}", parentPropertyName, "ViolationCode1"), (complexObject == null) ? (object)null : complexObject.ViolationCode1);
            changeTracker.RecordOriginalValue(string.Format(CultureInfo.InvariantCulture, "{0}.{1}", parentPropertyName, "StatuteID1"), (complexObject == null) ? (object)null : complexObject.StatuteID1);
            changeTracker.RecordOriginalValue(string.Format(CultureInfo.InvariantCulture, "{0}.{1}", parentPropertyName, "CreateByUserID1"), (complexObject == null) ? (object)null : complexObject.CreateByUserID1);
            changeTracker.RecordOriginalValue(string.Format(CultureInfo.InvariantCulture, "{0}.{1}", parentPropertyName, "CreateDate1"), (complexObject == null) ? (object)null : complexObject.CreateDate1);
            changeTracker.RecordOriginalValue(string.Format(CultureInfo.InvariantCulture, "{0}.{1}", parentPropertyName, "ModifyByUserID1"), (complexObject == null) ? (object)null : complexObject.ModifyByUserID1);
            changeTracker.RecordOriginalValue(string.Format(CultureInfo.InvariantCulture, "{0}.{1}", parentPropertyName, "ModifyDate1"), (complexObject == null) ? (object)null : complexObject.ModifyDate1);
        }
        #endregion
        
        #endregion
    }
}
