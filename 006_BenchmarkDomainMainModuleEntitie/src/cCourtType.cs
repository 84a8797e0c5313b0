using System;
using System.Collections.Specialized;
using System.ComponentModel;
using System.Runtime.Serialization;
using FENRIZA.Domain.Core.Entities;
using Benchmark.Domain.MainModule.Entities;
using FENRIZA.Utilities;

namespace Benchmark.Domain.MainModule.Entities
{
    /// <summary>
    /// No Metadata Documentation available.
    /// </summary>
	[DataContract(IsReference = true)]
    [KnownType(typeof(cCase))]
    [KnownType(typeof(cCaseType))]
    [KnownType(typeof(cCasePartyType))]
    [KnownType(typeof(cCourtTypeEventType))]
    [KnownType(typeof(cCourtTypeDivision))]
    [KnownType(typeof(cBondTypeBondStatus))]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("STE-EF", ".NET 4.0")]
    [System.Diagnostics.CodeAnalysis.ExcludeFromCodeCoverage]
    public class cCourtType : Publisher, IObjectWithChangeTracker, INotifyPropertyChanged, IPublisher
    {
        #region Publisher Properties

        g _globalClass;

        public g GlobalClass
        {
            get { return _globalClass; }
            set
            {
                _globalClass = value;
            }
        }

        public String TableName
        {
            get
            {
                return "tblCourtType";
            }
        }

        public int ID
        {
            get
            {
                int id = 0;
                int.TryParse(CourtTypeID.ToString(), out id);
                return id;
            }
        }
        #endregion
    	#region Primitive Properties
	
		[DataMember]
    	public int CourtTypeID
    	{
    	    get { return _courtTypeID; }
    	    set
    	    {
    	        if (_courtTypeID != value)
    	        {
                    PublishChanged("CourtTypeID", _courtTypeID, value);
    	            if (ChangeTracker.ChangeTrackingEnabled && ChangeTracker.State != ObjectState.Added)
    	            {
    	                throw new InvalidOperationException("The property 'CourtTypeID' is part of the object's key and cannot be changed. Changes to key properties can only be made when the object is not being tracked or is in the Added state.");
    	            }
    	            _courtTypeID = value;
    	            OnPropertyChanged("CourtTypeID");
    	        }
    	    }
    	}
    	
		[DataMember]
    	public string CourtTypeCode
    	{
    	    get { return _courtTypeCode; }
    	    set 
    	    { 
    	        if(_courtTypeCode != value)
    	        {
                    PublishChanged("CourtTypeCode", _courtTypeCode, value);
					ChangeTracker.RecordOriginalValue("CourtTypeCode", _courtTypeCode);
    	            _courtTypeCode = value;
    	            OnPropertyChanged("CourtTypeCode");
    	        }
    	    }
    	}
    	
		[DataMember]
    	public string CourtTypeDescription
    	{
    	    get { return _courtTypeDescription; }
    	    set 
    	    { 
    	        if(_courtTypeDescription != value)
    	        {
                    PublishChanged("CourtTypeDescription", _courtTypeDescription, value);
					ChangeTracker.RecordOriginalValue("CourtTypeDescription", _courtTypeDescription);
    	            _courtTypeDescription = value;
    	            OnPropertyChanged("CourtTypeDescription");
    	        }
    	    }
    	}
    	
		[DataMember]
    	public string UCNCourtType
    	{
    	    get { return _uCNCourtType; }
    	    set 
    	    { 
    	        if(_uCNCourtType != value)
    	        {
                    PublishChanged("UCNCourtType", _uCNCourtType, value);
					ChangeTracker.RecordOriginalValue("UCNCourtType", _uCNCourtType);
    	            _uCNCourtType = value;
    	            OnPropertyChanged("UCNCourtType");
    	        }
    	    }
    	}
    	
		[DataMember]
    	public Nullable<int> SequenceNumberID
    	{
    	    get { return _sequenceNumberID; }
    	    set
    	    {
    	        if (_sequenceNumberID != value)
    	        {
                    PublishChanged("SequenceNumberID", _sequenceNumberID, value);
					ChangeTracker.RecordOriginalValue("SequenceNumberID", _sequenceNumberID);
    	            _sequenceNumberID = value;
    	            OnPropertyChanged("SequenceNumberID");
    	        }
    	    }
    	}
    	
		[DataMember]
    	public string CaseNumberFormat
    	{
    	    get { return _caseNumberFormat; }
    	    set 
    	    { 
    	        if(_caseNumberFormat != value)
    	        {
                    PublishChanged("CaseNumberFormat", _caseNumberFormat, value);
					ChangeTracker.RecordOriginalValue("CaseNumberFormat", _caseNumberFormat);
    	            _caseNumberFormat = value;
    	            OnPropertyChanged("CaseNumberFormat");
    	        }
    	    }
    	}
    	
		[DataMember]
    	public string UniformCaseNumberFormat
    	{
    	    get { return _uniformCaseNumberFormat; }
    	    set 
    	    { 
    	        if(_uniformCaseNumberFormat != value)
    	        {
                    PublishChanged("UniformCaseNumberFormat", _uniformCaseNumberFormat, value);
					ChangeTracker.RecordOriginalValue("UniformCaseNumberFormat", _uniformCaseNumberFormat);
    	            _uniformCaseNumberFormat = value;
    	            OnPropertyChanged("UniformCaseNumberFormat");
    	        }
    	    }
    	}
    	
		[DataMember]
    	public Nullable<bool> AutoAssignCaseNumber
    	{
    	    get { return _autoAssignCaseNumber; }
    	    set
    	    {
    	        if (_autoAssignCaseNumber != value)
    	        {
                    PublishChanged("AutoAssignCaseNumber", _autoAssignCaseNumber, value);
					ChangeTracker.RecordOriginalValue("AutoAssignCaseNumber", _autoAssignCaseNumber);
    	            _autoAssignCaseNumber = value;
    	            OnPropertyChanged("AutoAssignCaseNumber");
    	        }
    	    }
    	}
    	
		[DataMember]
    	public Nullable<bool> AutoAssignUniformCaseNumber
    	{
    	    get { return _autoAssignUniformCaseNumber; }
    	    set
    	    {
    	        if (_autoAssignUniformCaseNumber != value)
    	        {
                    PublishChanged("AutoAssignUniformCaseNumber", _autoAssignUniformCaseNumber, value);
					ChangeTracker.RecordOriginalValue("AutoAssignUniformCaseNumber", _autoAssignUniformCaseNumber);
    	            _autoAssignUniformCaseNumber = value;
    	            OnPropertyChanged("AutoAssignUniformCaseNumber");
    	        }
    	    }
    	}
    	
		[DataMember]
    	public Nullable<bool> UseDefendantExtension
    	{
    	    get { return _useDefendantExtension; }
    	    set
    	    {
    	        if (_useDefendantExtension != value)
    	        {
                    PublishChanged("UseDefendantExtension", _useDefendantExtension, value);
					ChangeTracker.RecordOriginalValue("UseDefendantExtension", _useDefendantExtension);
    	            _useDefendantExtension = value;
    	            OnPropertyChanged("UseDefendantExtension");
    	        }
    	    }
    	}
    	
		[DataMember]
    	public Nullable<bool> UseBranch
    	{
    	    get { return _useBranch; }
    	    set
    	    {
    	        if (_useBranch != value)
    	        {
                    PublishChanged("UseBranch", _useBranch, value);
					ChangeTracker.RecordOriginalValue("UseBranch", _useBranch);
    	            _useBranch = value;
    	            OnPropertyChanged("UseBranch");
    	        }
    	    }
    	}
    	
		[DataMember]
    	public string CourtDesignator
    	{
    	    get { return _courtDesignator; }
    	    set 
    	    { 
    	        if(_courtDesignator != value)
    	        {
                    PublishChanged("CourtDesignator", _courtDesignator, value);
					ChangeTracker.RecordOriginalValue("CourtDesignator", _courtDesignator);
    	            _courtDesignator = value;
    	            OnPropertyChanged("CourtDesignator");
    	        }
    	    }
    	}
    	
		[DataMember]
    	public string CaseStyleFormat
    	{
    	    get { return _caseStyleFormat; }
    	    set 
    	    { 
    	        if(_caseStyleFormat != value)
    	        {
                    PublishChanged("CaseStyleFormat", _caseStyleFormat, value);
					ChangeTracker.RecordOriginalValue("CaseStyleFormat", _caseStyleFormat);
    	            _caseStyleFormat = value;
    	            OnPropertyChanged("CaseStyleFormat");
    	        }
    	    }
    	}
    	
		[DataMember]
    	public Nullable<int> DefaultPlaintiffCount
    	{
    	    get { return _defaultPlaintiffCount; }
    	    set
    	    {
    	        if (_defaultPlaintiffCount != value)
    	        {
                    PublishChanged("DefaultPlaintiffCount", _defaultPlaintiffCount, value);
					ChangeTracker.RecordOriginalValue("DefaultPlaintiffCount", _defaultPlaintiffCount);
    	            _defaultPlaintiffCount = value;
    	            OnPropertyChanged("DefaultPlaintiffCount");
    	        }
    	    }
    	}
    	
		[DataMember]
    	public Nullable<int> DefaultDefendantCount
    	{
    	    get { return _defaultDefendantCount; }
    	    set
    	    {
    	        if (_defaultDefendantCount != value)
    	        {
                    PublishChanged("DefaultDefendantCount", _defaultDefendantCount, value);
					ChangeTracker.RecordOriginalValue("DefaultDefendantCount", _defaultDefendantCount);
    	            _defaultDefendantCount = value;
    	            OnPropertyChanged("DefaultDefendantCount");
    	        }
    	    }
    	}
    	
		[DataMember]
    	public Nullable<int> MaxPlaintiffCount
    	{
    	    get { return _maxPlaintiffCount; }
    	    set
    	    {
    	        if (_maxPlaintiffCount != value)
    	        {
                    PublishChanged("MaxPlaintiffCount", _maxPlaintiffCount, value);
					ChangeTracker.RecordOriginalValue("MaxPlaintiffCount", _maxPlaintiffCount);
    	            _maxPlaintiffCount = value;
    	            OnPropertyChanged("MaxPlaintiffCount");
    	        }
    	    }
    	}
    	
		[DataMember]
    	public Nullable<int> MaxDefendantCount
    	{
    	    get { return _maxDefendantCount; }
    	    set
    	    {
    	        if (_maxDefendantCount != value)
    	        {
                    PublishChanged("MaxDefendantCount", _maxDefendantCount, value);
					ChangeTracker.RecordOriginalValue("MaxDefendantCount", _maxDefendantCount);
    	            _maxDefendantCount = value;
    	            OnPropertyChanged("MaxDefendantCount");
    	        }
    	    }
    	}
    	
		[DataMember]
    	public Nullable<int> DefaultPlaintiffPartyID
    	{
    	    get { return _defaultPlaintiffPartyID; }
    	    set
    	    {
    	        if (_defaultPlaintiffPartyID != value)
    	        {
                    PublishChanged("DefaultPlaintiffPartyID", _defaultPlaintiffPartyID, value);
					ChangeTracker.RecordOriginalValue("DefaultPlaintiffPartyID", _defaultPlaintiffPartyID);
    	            _defaultPlaintiffPartyID = value;
    	            OnPropertyChanged("DefaultPlaintiffPartyID");
    	        }
    	    }
    	}
    	
		[DataMember]
    	public Nullable<int> DefaultJurisdictionID
    	{
    	    get { return _defaultJurisdictionID; }
    	    set
    	    {
    	        if (_defaultJurisdictionID != value)
    	        {
                    PublishChanged("DefaultJurisdictionID", _defaultJurisdictionID, value);
					ChangeTracker.RecordOriginalValue("DefaultJurisdictionID", _defaultJurisdictionID);
    	            _defaultJurisdictionID = value;
    	            OnPropertyChanged("DefaultJurisdictionID");
    	        }
    	    }
    	}
    	
		[DataMember]
    	public Nullable<int> DefaultAgencyID
    	{
    	    get { return _defaultAgencyID; }
    	    set
    	    {
    	        if (_defaultAgencyID != value)
    	        {
                    PublishChanged("DefaultAgencyID", _defaultAgencyID, value);
					ChangeTracker.RecordOriginalValue("DefaultAgencyID", _defaultAgencyID);
    	            _defaultAgencyID = value;
    	            OnPropertyChanged("DefaultAgencyID");
    	        }
    	    }
    	}
    	
		[DataMember]
    	public Nullable<bool> UseAgencyAsPlaintiff
    	{
    	    get { return _useAgencyAsPlaintiff; }
    	    set
    	    {
    	        if (_useAgencyAsPlaintiff != value)
    	        {
                    PublishChanged("UseAgencyAsPlaintiff", _useAgencyAsPlaintiff, value);
					ChangeTracker.RecordOriginalValue("UseAgencyAsPlaintiff", _useAgencyAsPlaintiff);
    	            _useAgencyAsPlaintiff = value;
    	            OnPropertyChanged("UseAgencyAsPlaintiff");
    	        }
    	    }
    	}
    	
		[DataMember]
    	public Nullable<short> AssignJudgeMethod
    	{
    	    get { return _assignJudgeMethod; }
    	    set
    	    {
    	        if (_assignJudgeMethod != value)
    	        {
                    PublishChanged("AssignJudgeMethod", _assignJudgeMethod, value);
					ChangeTracker.RecordOriginalValue("AssignJudgeMethod", _assignJudgeMethod);
    	            _assignJudgeMethod = value;
    	            OnPropertyChanged("AssignJudgeMethod");
    	        }
    	    }
    	}
    	
		[DataMember]
    	public Nullable<bool> UseOpenCaseJudge
    	{
    	    get { return _useOpenCaseJudge; }
    	    set
    	    {
    	        if (_useOpenCaseJudge != value)
    	        {
                    PublishChanged("UseOpenCaseJudge", _useOpenCaseJudge, value);
					ChangeTracker.RecordOriginalValue("UseOpenCaseJudge", _useOpenCaseJudge);
    	            _useOpenCaseJudge = value;
    	            OnPropertyChanged("UseOpenCaseJudge");
    	        }
    	    }
    	}
    	
		[DataMember]
    	public string AutoAssignPlaintiffAttorneyGroup
    	{
    	    get { return _autoAssignPlaintiffAttorneyGroup; }
    	    set 
    	    { 
    	        if(_autoAssignPlaintiffAttorneyGroup != value)
    	        {
                    PublishChanged("AutoAssignPlaintiffAttorneyGroup", _autoAssignPlaintiffAttorneyGroup, value);
					ChangeTracker.RecordOriginalValue("AutoAssignPlaintiffAttorneyGroup", _autoAssignPlaintiffAttorneyGroup);
    	            _autoAssignPlaintiffAttorneyGroup = value;
    	            OnPropertyChanged("AutoAssignPlaintiffAttorneyGroup");
    	        }
    	    }
    	}
    	
		[DataMember]
    	public string AutoAssignDefendantAttorneyGroup
    	{
    	    get { return _autoAssignDefendantAttorneyGroup; }
    	    set 
    	    { 
    	        if(_autoAssignDefendantAttorneyGroup != value)
    	        {
                    PublishChanged("AutoAssignDefendantAttorneyGroup", _autoAssignDefendantAttorneyGroup, value);
					ChangeTracker.RecordOriginalValue("AutoAssignDefendantAttorneyGroup", _autoAssignDefendantAttorneyGroup);
    	            _autoAssignDefendantAttorneyGroup = value;
    	            OnPropertyChanged("AutoAssignDefendantAttorneyGroup");
    	        }
    	    }
    	}
    	
		[DataMember]
    	public Nullable<int> TabColorArgb
    	{
    	    get { return _tabColorArgb; }
    	    set
    	    {
    	        if (_tabColorArgb != value)
    	        {
                    PublishChanged("TabColorArgb", _tabColorArgb, value);
					ChangeTracker.RecordOriginalValue("TabColorArgb", _tabColorArgb);
    	            _tabColorArgb = value;
    	            OnPropertyChanged("TabColorArgb");
    	        }
    	    }
    	}
    	
		[DataMember]
    	public Nullable<int> RestitutionCheckAccountID
    	{
    	    get { return _restitutionCheckAccountID; }
    	    set
    	    {
    	        if (_restitutionCheckAccountID != value)
    	        {
                    PublishChanged("RestitutionCheckAccountID", _restitutionCheckAccountID, value);
					ChangeTracker.RecordOriginalValue("RestitutionCheckAccountID", _restitutionCheckAccountID);
    	            _restitutionCheckAccountID = value;
    	            OnPropertyChanged("RestitutionCheckAccountID");
    	        }
    	    }
    	}
    	
		[DataMember]
    	public Nullable<int> RegistryCheckAccountID
    	{
    	    get { return _registryCheckAccountID; }
    	    set
    	    {
    	        if (_registryCheckAccountID != value)
    	        {
                    PublishChanged("RegistryCheckAccountID", _registryCheckAccountID, value);
					ChangeTracker.RecordOriginalValue("RegistryCheckAccountID", _registryCheckAccountID);
    	            _registryCheckAccountID = value;
    	            OnPropertyChanged("RegistryCheckAccountID");
    	        }
    	    }
    	}
    	
		[DataMember]
    	public string eRecordUsername
    	{
    	    get { return _eRecordUsername; }
    	    set 
    	    { 
    	        if(_eRecordUsername != value)
    	        {
                    PublishChanged("eRecordUsername", _eRecordUsername, value);
					ChangeTracker.RecordOriginalValue("eRecordUsername", _eRecordUsername);
    	            _eRecordUsername = value;
    	            OnPropertyChanged("eRecordUsername");
    	        }
    	    }
    	}
    	
		[DataMember]
    	public string eRecordPassword
    	{
    	    get { return _eRecordPassword; }
    	    set 
    	    { 
    	        if(_eRecordPassword != value)
    	        {
                    PublishChanged("eRecordPassword", _eRecordPassword, value);
					ChangeTracker.RecordOriginalValue("eRecordPassword", _eRecordPassword);
    	            _eRecordPassword = value;
    	            OnPropertyChanged("eRecordPassword");
    	        }
    	    }
    	}
    	
		[DataMember]
    	public Nullable<bool> eRecordAllowSingleParty
    	{
    	    get { return _eRecordAllowSingleParty; }
    	    set
    	    {
    	        if (_eRecordAllowSingleParty != value)
    	        {
                    PublishChanged("eRecordAllowSingleParty", _eRecordAllowSingleParty, value);
					ChangeTracker.RecordOriginalValue("eRecordAllowSingleParty", _eRecordAllowSingleParty);
    	            _eRecordAllowSingleParty = value;
    	            OnPropertyChanged("eRecordAllowSingleParty");
    	        }
    	    }
    	}
    	
		[DataMember]
    	public Nullable<bool> AllowCodefendants
    	{
    	    get { return _allowCodefendants; }
    	    set
    	    {
    	        if (_allowCodefendants != value)
    	        {
                    PublishChanged("AllowCodefendants", _allowCodefendants, value);
					ChangeTracker.RecordOriginalValue("AllowCodefendants", _allowCodefendants);
    	            _allowCodefendants = value;
    	            OnPropertyChanged("AllowCodefendants");
    	        }
    	    }
    	}
    	
		[DataMember]
    	public Nullable<bool> ConsiderJuvenile
    	{
    	    get { return _considerJuvenile; }
    	    set
    	    {
    	        if (_considerJuvenile != value)
    	        {
                    PublishChanged("ConsiderJuvenile", _considerJuvenile, value);
					ChangeTracker.RecordOriginalValue("ConsiderJuvenile", _considerJuvenile);
    	            _considerJuvenile = value;
    	            OnPropertyChanged("ConsiderJuvenile");
    	        }
    	    }
    	}
    	
		[DataMember]
    	public Nullable<bool> ConsiderJuvenileWindows
    	{
    	    get { return _considerJuvenileWindows; }
    	    set
    	    {
    	        if (_considerJuvenileWindows != value)
    	        {
                    PublishChanged("ConsiderJuvenileWindows", _considerJuvenileWindows, value);
					ChangeTracker.RecordOriginalValue("ConsiderJuvenileWindows", _considerJuvenileWindows);
    	            _considerJuvenileWindows = value;
    	            OnPropertyChanged("ConsiderJuvenileWindows");
    	        }
    	    }
    	}
    	
		[DataMember]
    	public Nullable<bool> FilterStatutes
    	{
    	    get { return _filterStatutes; }
    	    set
    	    {
    	        if (_filterStatutes != value)
    	        {
                    PublishChanged("FilterStatutes", _filterStatutes, value);
					ChangeTracker.RecordOriginalValue("FilterStatutes", _filterStatutes);
    	            _filterStatutes = value;
    	            OnPropertyChanged("FilterStatutes");
    	        }
    	    }
    	}
    	
		[DataMember]
    	public Nullable<bool> WarningCourtTypeStatute
    	{
    	    get { return _warningCourtTypeStatute; }
    	    set
    	    {
    	        if (_warningCourtTypeStatute != value)
    	        {
                    PublishChanged("WarningCourtTypeStatute", _warningCourtTypeStatute, value);
					ChangeTracker.RecordOriginalValue("WarningCourtTypeStatute", _warningCourtTypeStatute);
    	            _warningCourtTypeStatute = value;
    	            OnPropertyChanged("WarningCourtTypeStatute");
    	        }
    	    }
    	}
    	
		[DataMember]
    	public Nullable<bool> AllowPaymentsPriorToDisposition
    	{
    	    get { return _allowPaymentsPriorToDisposition; }
    	    set
    	    {
    	        if (_allowPaymentsPriorToDisposition != value)
    	        {
                    PublishChanged("AllowPaymentsPriorToDisposition", _allowPaymentsPriorToDisposition, value);
					ChangeTracker.RecordOriginalValue("AllowPaymentsPriorToDisposition", _allowPaymentsPriorToDisposition);
    	            _allowPaymentsPriorToDisposition = value;
    	            OnPropertyChanged("AllowPaymentsPriorToDisposition");
    	        }
    	    }
    	}
    	
		[DataMember]
    	public Nullable<bool> AllowEditForConsolidatedCase
    	{
    	    get { return _allowEditForConsolidatedCase; }
    	    set
    	    {
    	        if (_allowEditForConsolidatedCase != value)
    	        {
                    PublishChanged("AllowEditForConsolidatedCase", _allowEditForConsolidatedCase, value);
					ChangeTracker.RecordOriginalValue("AllowEditForConsolidatedCase", _allowEditForConsolidatedCase);
    	            _allowEditForConsolidatedCase = value;
    	            OnPropertyChanged("AllowEditForConsolidatedCase");
    	        }
    	    }
    	}
    	
		[DataMember]
    	public string DocketCodeGroup
    	{
    	    get { return _docketCodeGroup; }
    	    set 
    	    { 
    	        if(_docketCodeGroup != value)
    	        {
                    PublishChanged("DocketCodeGroup", _docketCodeGroup, value);
					ChangeTracker.RecordOriginalValue("DocketCodeGroup", _docketCodeGroup);
    	            _docketCodeGroup = value;
    	            OnPropertyChanged("DocketCodeGroup");
    	        }
    	    }
    	}
    	
		[DataMember]
    	public Nullable<bool> AutoCashierCase
    	{
    	    get { return _autoCashierCase; }
    	    set
    	    {
    	        if (_autoCashierCase != value)
    	        {
                    PublishChanged("AutoCashierCase", _autoCashierCase, value);
					ChangeTracker.RecordOriginalValue("AutoCashierCase", _autoCashierCase);
    	            _autoCashierCase = value;
    	            OnPropertyChanged("AutoCashierCase");
    	        }
    	    }
    	}
    	
		[DataMember]
    	public Nullable<bool> AllowSchoolElection
    	{
    	    get { return _allowSchoolElection; }
    	    set
    	    {
    	        if (_allowSchoolElection != value)
    	        {
                    PublishChanged("AllowSchoolElection", _allowSchoolElection, value);
					ChangeTracker.RecordOriginalValue("AllowSchoolElection", _allowSchoolElection);
    	            _allowSchoolElection = value;
    	            OnPropertyChanged("AllowSchoolElection");
    	        }
    	    }
    	}
    	
		[DataMember]
    	public string Category
    	{
    	    get { return _category; }
    	    set 
    	    { 
    	        if(_category != value)
    	        {
                    PublishChanged("Category", _category, value);
					ChangeTracker.RecordOriginalValue("Category", _category);
    	            _category = value;
    	            OnPropertyChanged("Category");
    	        }
    	    }
    	}
    	
		[DataMember]
    	public string CCISExportType
    	{
    	    get { return _cCISExportType; }
    	    set 
    	    { 
    	        if(_cCISExportType != value)
    	        {
                    PublishChanged("CCISExportType", _cCISExportType, value);
					ChangeTracker.RecordOriginalValue("CCISExportType", _cCISExportType);
    	            _cCISExportType = value;
    	            OnPropertyChanged("CCISExportType");
    	        }
    	    }
    	}
    	
		[DataMember]
    	public string CCISApplicationType
    	{
    	    get { return _cCISApplicationType; }
    	    set 
    	    { 
    	        if(_cCISApplicationType != value)
    	        {
                    PublishChanged("CCISApplicationType", _cCISApplicationType, value);
					ChangeTracker.RecordOriginalValue("CCISApplicationType", _cCISApplicationType);
    	            _cCISApplicationType = value;
    	            OnPropertyChanged("CCISApplicationType");
    	        }
    	    }
    	}
    	
		[DataMember]
    	public Nullable<bool> AllowDisposeCaseBeforeParties
    	{
    	    get { return _allowDisposeCaseBeforeParties; }
    	    set
    	    {
    	        if (_allowDisposeCaseBeforeParties != value)
    	        {
                    PublishChanged("AllowDisposeCaseBeforeParties", _allowDisposeCaseBeforeParties, value);
					ChangeTracker.RecordOriginalValue("AllowDisposeCaseBeforeParties", _allowDisposeCaseBeforeParties);
    	            _allowDisposeCaseBeforeParties = value;
    	            OnPropertyChanged("AllowDisposeCaseBeforeParties");
    	        }
    	    }
    	}
    	
		[DataMember]
    	public Nullable<bool> AllowEFile
    	{
    	    get { return _allowEFile; }
    	    set
    	    {
    	        if (_allowEFile != value)
    	        {
                    PublishChanged("AllowEFile", _allowEFile, value);
					ChangeTracker.RecordOriginalValue("AllowEFile", _allowEFile);
    	            _allowEFile = value;
    	            OnPropertyChanged("AllowEFile");
    	        }
    	    }
    	}
    	
		[DataMember]
    	public Nullable<bool> ShowReferenceNumberOnDockets
    	{
    	    get { return _showReferenceNumberOnDockets; }
    	    set
    	    {
    	        if (_showReferenceNumberOnDockets != value)
    	        {
                    PublishChanged("ShowReferenceNumberOnDockets", _showReferenceNumberOnDockets, value);
					ChangeTracker.RecordOriginalValue("ShowReferenceNumberOnDockets", _showReferenceNumberOnDockets);
    	            _showReferenceNumberOnDockets = value;
    	            OnPropertyChanged("ShowReferenceNumberOnDockets");
    	        }
    	    }
    	}
    	
		[DataMember]
    	public Nullable<bool> AssignReferenceNumbers
    	{
    	    get { return _assignReferenceNumbers; }
    	    set
    	    {
    	        if (_assignReferenceNumbers != value)
    	        {
                    PublishChanged("AssignReferenceNumbers", _assignReferenceNumbers, value);
					ChangeTracker.RecordOriginalValue("AssignReferenceNumbers", _assignReferenceNumbers);
    	            _assignReferenceNumbers = value;
    	            OnPropertyChanged("AssignReferenceNumbers");
    	        }
    	    }
    	}
    	
		[DataMember]
    	public Nullable<bool> AutoPrintDocketLabel
    	{
    	    get { return _autoPrintDocketLabel; }
    	    set
    	    {
    	        if (_autoPrintDocketLabel != value)
    	        {
                    PublishChanged("AutoPrintDocketLabel", _autoPrintDocketLabel, value);
					ChangeTracker.RecordOriginalValue("AutoPrintDocketLabel", _autoPrintDocketLabel);
    	            _autoPrintDocketLabel = value;
    	            OnPropertyChanged("AutoPrintDocketLabel");
    	        }
    	    }
    	}
    	
		[DataMember]
    	public Nullable<bool> PromptForExpectedPageCount
    	{
    	    get { return _promptForExpectedPageCount; }
    	    set
    	    {
    	        if (_promptForExpectedPageCount != value)
    	        {
                    PublishChanged("PromptForExpectedPageCount", _promptForExpectedPageCount, value);
					ChangeTracker.RecordOriginalValue("PromptForExpectedPageCount", _promptForExpectedPageCount);
    	            _promptForExpectedPageCount = value;
    	            OnPropertyChanged("PromptForExpectedPageCount");
    	        }
    	    }
    	}
    	
		[DataMember]
    	public Nullable<int> DefaultStorageContainerID
    	{
    	    get { return _defaultStorageContainerID; }
    	    set
    	    {
    	        if (_defaultStorageContainerID != value)
    	        {
                    PublishChanged("DefaultStorageContainerID", _defaultStorageContainerID, value);
					ChangeTracker.RecordOriginalValue("DefaultStorageContainerID", _defaultStorageContainerID);
    	            _defaultStorageContainerID = value;
    	            OnPropertyChanged("DefaultStorageContainerID");
    	        }
    	    }
    	}
    	
		[DataMember]
    	public string AutoAssignJudgeGroup
    	{
    	    get { return _autoAssignJudgeGroup; }
    	    set 
    	    { 
    	        if(_autoAssignJudgeGroup != value)
    	        {
                    PublishChanged("AutoAssignJudgeGroup", _autoAssignJudgeGroup, value);
					ChangeTracker.RecordOriginalValue("AutoAssignJudgeGroup", _autoAssignJudgeGroup);
    	            _autoAssignJudgeGroup = value;
    	            OnPropertyChanged("AutoAssignJudgeGroup");
    	        }
    	    }
    	}
    	
		[DataMember]
    	public Nullable<bool> CreateStorageItem
    	{
    	    get { return _createStorageItem; }
    	    set
    	    {
    	        if (_createStorageItem != value)
    	        {
                    PublishChanged("CreateStorageItem", _createStorageItem, value);
					ChangeTracker.RecordOriginalValue("CreateStorageItem", _createStorageItem);
    	            _createStorageItem = value;
    	            OnPropertyChanged("CreateStorageItem");
    	        }
    	    }
    	}
    	
		[DataMember]
    	public Nullable<bool> NewMenuItem
    	{
    	    get { return _newMenuItem; }
    	    set
    	    {
    	        if (_newMenuItem != value)
    	        {
                    PublishChanged("NewMenuItem", _newMenuItem, value);
					ChangeTracker.RecordOriginalValue("NewMenuItem", _newMenuItem);
    	            _newMenuItem = value;
    	            OnPropertyChanged("NewMenuItem");
    	        }
    	    }
    	}
    	
		[DataMember]
    	public Nullable<bool> CashierWarningFutureEvent
    	{
    	    get { return _cashierWarningFutureEvent; }
    	    set
    	    {
    	        if (_cashierWarningFutureEvent != value)
    	        {
                    PublishChanged("CashierWarningFutureEvent", _cashierWarningFutureEvent, value);
					ChangeTracker.RecordOriginalValue("CashierWarningFutureEvent", _cashierWarningFutureEvent);
    	            _cashierWarningFutureEvent = value;
    	            OnPropertyChanged("CashierWarningFutureEvent");
    	        }
    	    }
    	}
    	
		[DataMember]
    	public Nullable<int> CreateByUserID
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
    	public Nullable<DateTime> CreateDate
    	{
    	    get {
                if (!_createDate.HasValue) { return DateTime.Now; }
                else { return _createDate; }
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
    	public Nullable<int> ModifyByUserID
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
    	public Nullable<DateTime> ModifyDate
    	{
    	    get {
                if (!_modifyDate.HasValue) { return DateTime.Now; }
                else { return _modifyDate; }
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
    	
		[DataMember]
    	public Nullable<bool> AlwaysShowImages
    	{
    	    get { return _alwaysShowImages; }
    	    set
    	    {
    	        if (_alwaysShowImages != value)
    	        {
                    PublishChanged("AlwaysShowImages", _alwaysShowImages, value);
					ChangeTracker.RecordOriginalValue("AlwaysShowImages", _alwaysShowImages);
    	            _alwaysShowImages = value;
    	            OnPropertyChanged("AlwaysShowImages");
    	        }
    	    }
    	}
    	
		[DataMember]
    	public Nullable<int> PurgeSequenceID
    	{
    	    get { return _purgeSequenceID; }
    	    set
    	    {
    	        if (_purgeSequenceID != value)
    	        {
                    PublishChanged("PurgeSequenceID", _purgeSequenceID, value);
					ChangeTracker.RecordOriginalValue("PurgeSequenceID", _purgeSequenceID);
    	            _purgeSequenceID = value;
    	            OnPropertyChanged("PurgeSequenceID");
    	        }
    	    }
    	}
    	
		[DataMember]
    	public string PurgeDispositionFormat
    	{
    	    get { return _purgeDispositionFormat; }
    	    set 
    	    { 
    	        if(_purgeDispositionFormat != value)
    	        {
                    PublishChanged("PurgeDispositionFormat", _purgeDispositionFormat, value);
					ChangeTracker.RecordOriginalValue("PurgeDispositionFormat", _purgeDispositionFormat);
    	            _purgeDispositionFormat = value;
    	            OnPropertyChanged("PurgeDispositionFormat");
    	        }
    	    }
    	}
    	
		[DataMember]
    	public Nullable<int> PurgeStorageContainerID
    	{
    	    get { return _purgeStorageContainerID; }
    	    set
    	    {
    	        if (_purgeStorageContainerID != value)
    	        {
                    PublishChanged("PurgeStorageContainerID", _purgeStorageContainerID, value);
					ChangeTracker.RecordOriginalValue("PurgeStorageContainerID", _purgeStorageContainerID);
    	            _purgeStorageContainerID = value;
    	            OnPropertyChanged("PurgeStorageContainerID");
    	        }
    	    }
    	}
    	
		[DataMember]
    	public Nullable<bool> ValidateOBTS
    	{
    	    get { return _validateOBTS; }
    	    set
    	    {
    	        if (_validateOBTS != value)
    	        {
                    PublishChanged("ValidateOBTS", _validateOBTS, value);
					ChangeTracker.RecordOriginalValue("ValidateOBTS", _validateOBTS);
    	            _validateOBTS = value;
    	            OnPropertyChanged("ValidateOBTS");
    	        }
    	    }
    	}
    	
		[DataMember]
    	public Nullable<bool> AutoAssignJudgeOnReopen
    	{
    	    get { return _autoAssignJudgeOnReopen; }
    	    set
    	    {
    	        if (_autoAssignJudgeOnReopen != value)
    	        {
                    PublishChanged("AutoAssignJudgeOnReopen", _autoAssignJudgeOnReopen, value);
					ChangeTracker.RecordOriginalValue("AutoAssignJudgeOnReopen", _autoAssignJudgeOnReopen);
    	            _autoAssignJudgeOnReopen = value;
    	            OnPropertyChanged("AutoAssignJudgeOnReopen");
    	        }
    	    }
    	}
    	
		[DataMember]
    	public string DefaultInitialChargeStatus
    	{
    	    get { return _defaultInitialChargeStatus; }
    	    set 
    	    { 
    	        if(_defaultInitialChargeStatus != value)
    	        {
                    PublishChanged("DefaultInitialChargeStatus", _defaultInitialChargeStatus, value);
					ChangeTracker.RecordOriginalValue("DefaultInitialChargeStatus", _defaultInitialChargeStatus);
    	            _defaultInitialChargeStatus = value;
    	            OnPropertyChanged("DefaultInitialChargeStatus");
    	        }
    	    }
    	}
    	
		[DataMember]
    	public Nullable<bool> AddSchoolEvent
    	{
    	    get { return _addSchoolEvent; }
    	    set
    	    {
    	        if (_addSchoolEvent != value)
    	        {
                    PublishChanged("AddSchoolEvent", _addSchoolEvent, value);
					ChangeTracker.RecordOriginalValue("AddSchoolEvent", _addSchoolEvent);
    	            _addSchoolEvent = value;
    	            OnPropertyChanged("AddSchoolEvent");
    	        }
    	    }
    	}
    	
		[DataMember]
    	public Nullable<bool> ShowMugShotOnWeb
    	{
    	    get { return _showMugShotOnWeb; }
    	    set
    	    {
    	        if (_showMugShotOnWeb != value)
    	        {
                    PublishChanged("ShowMugShotOnWeb", _showMugShotOnWeb, value);
					ChangeTracker.RecordOriginalValue("ShowMugShotOnWeb", _showMugShotOnWeb);
    	            _showMugShotOnWeb = value;
    	            OnPropertyChanged("ShowMugShotOnWeb");
    	        }
    	    }
    	}
    	
		[DataMember]
    	public string AllowDispsOnNullPros
    	{
    	    get { return _allowDispsOnNullPros; }
    	    set 
    	    { 
    	        if(_allowDispsOnNullPros != value)
    	        {
                    PublishChanged("AllowDispsOnNullPros", _allowDispsOnNullPros, value);
					ChangeTracker.RecordOriginalValue("AllowDispsOnNullPros", _allowDispsOnNullPros);
    	            _allowDispsOnNullPros = value;
    	            OnPropertyChanged("AllowDispsOnNullPros");
    	        }
    	    }
    	}
    	
		[DataMember]
    	public Nullable<bool> CloseCaseIfChargesDisposed
    	{
    	    get { return _closeCaseIfChargesDisposed; }
    	    set
    	    {
    	        if (_closeCaseIfChargesDisposed != value)
    	        {
                    PublishChanged("CloseCaseIfChargesDisposed", _closeCaseIfChargesDisposed, value);
					ChangeTracker.RecordOriginalValue("CloseCaseIfChargesDisposed", _closeCaseIfChargesDisposed);
    	            _closeCaseIfChargesDisposed = value;
    	            OnPropertyChanged("CloseCaseIfChargesDisposed");
    	        }
    	    }
    	}
    	
		[DataMember]
    	public Nullable<bool> AllowDispsOnCaseReOpenClose
    	{
    	    get { return _allowDispsOnCaseReOpenClose; }
    	    set
    	    {
    	        if (_allowDispsOnCaseReOpenClose != value)
    	        {
                    PublishChanged("AllowDispsOnCaseReOpenClose", _allowDispsOnCaseReOpenClose, value);
					ChangeTracker.RecordOriginalValue("AllowDispsOnCaseReOpenClose", _allowDispsOnCaseReOpenClose);
    	            _allowDispsOnCaseReOpenClose = value;
    	            OnPropertyChanged("AllowDispsOnCaseReOpenClose");
    	        }
    	    }
    	}
    	
		[DataMember]
    	public Nullable<bool> AutoAssignCollectionAgency
    	{
    	    get { return _autoAssignCollectionAgency; }
    	    set
    	    {
    	        if (_autoAssignCollectionAgency != value)
    	        {
                    PublishChanged("AutoAssignCollectionAgency", _autoAssignCollectionAgency, value);
					ChangeTracker.RecordOriginalValue("AutoAssignCollectionAgency", _autoAssignCollectionAgency);
    	            _autoAssignCollectionAgency = value;
    	            OnPropertyChanged("AutoAssignCollectionAgency");
    	        }
    	    }
    	}
    	
		[DataMember]
    	public Nullable<bool> RecalculateFeeDueDate
    	{
    	    get { return _recalculateFeeDueDate; }
    	    set
    	    {
    	        if (_recalculateFeeDueDate != value)
    	        {
                    PublishChanged("RecalculateFeeDueDate", _recalculateFeeDueDate, value);
					ChangeTracker.RecordOriginalValue("RecalculateFeeDueDate", _recalculateFeeDueDate);
    	            _recalculateFeeDueDate = value;
    	            OnPropertyChanged("RecalculateFeeDueDate");
    	        }
    	    }
    	}
    	
		[DataMember]
    	public Nullable<bool> UpdateOnArrestDateCaseOpenDate
    	{
    	    get { return _updateOnArrestDateCaseOpenDate; }
    	    set
    	    {
    	        if (_updateOnArrestDateCaseOpenDate != value)
    	        {
                    PublishChanged("UpdateOnArrestDateCaseOpenDate", _updateOnArrestDateCaseOpenDate, value);
					ChangeTracker.RecordOriginalValue("UpdateOnArrestDateCaseOpenDate", _updateOnArrestDateCaseOpenDate);
    	            _updateOnArrestDateCaseOpenDate = value;
    	            OnPropertyChanged("UpdateOnArrestDateCaseOpenDate");
    	        }
    	    }
    	}
    	
		[DataMember]
    	public Nullable<bool> ExcludeFromBCCS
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
    	
		[DataMember]
    	public Nullable<bool> AutomaticallyAddAffadavitFeeWhenSchoolElected
    	{
    	    get { return _automaticallyAddAffadavitFeeWhenSchoolElected; }
    	    set
    	    {
    	        if (_automaticallyAddAffadavitFeeWhenSchoolElected != value)
    	        {
                    PublishChanged("AutomaticallyAddAffadavitFeeWhenSchoolElected", _automaticallyAddAffadavitFeeWhenSchoolElected, value);
					ChangeTracker.RecordOriginalValue("AutomaticallyAddAffadavitFeeWhenSchoolElected", _automaticallyAddAffadavitFeeWhenSchoolElected);
    	            _automaticallyAddAffadavitFeeWhenSchoolElected = value;
    	            OnPropertyChanged("AutomaticallyAddAffadavitFeeWhenSchoolElected");
    	        }
    	    }
    	}
    	
		[DataMember]
    	public Nullable<bool> AllowCancelNewCase
    	{
    	    get { return _allowCancelNewCase; }
    	    set
    	    {
    	        if (_allowCancelNewCase != value)
    	        {
                    PublishChanged("AllowCancelNewCase", _allowCancelNewCase, value);
					ChangeTracker.RecordOriginalValue("AllowCancelNewCase", _allowCancelNewCase);
    	            _allowCancelNewCase = value;
    	            OnPropertyChanged("AllowCancelNewCase");
    	        }
    	    }
    	}
    	
		[DataMember]
    	public Nullable<int> GarnishmentCheckAccountID
    	{
    	    get { return _garnishmentCheckAccountID; }
    	    set
    	    {
    	        if (_garnishmentCheckAccountID != value)
    	        {
                    PublishChanged("GarnishmentCheckAccountID", _garnishmentCheckAccountID, value);
					ChangeTracker.RecordOriginalValue("GarnishmentCheckAccountID", _garnishmentCheckAccountID);
    	            _garnishmentCheckAccountID = value;
    	            OnPropertyChanged("GarnishmentCheckAccountID");
    	        }
    	    }
    	}
    	
		[DataMember]
    	public Nullable<bool> AllowSRSCategoryOnCaseReopen
    	{
    	    get { return _allowSRSCategoryOnCaseReopen; }
    	    set
    	    {
    	        if (_allowSRSCategoryOnCaseReopen != value)
    	        {
                    PublishChanged("AllowSRSCategoryOnCaseReopen", _allowSRSCategoryOnCaseReopen, value);
					ChangeTracker.RecordOriginalValue("AllowSRSCategoryOnCaseReopen", _allowSRSCategoryOnCaseReopen);
    	            _allowSRSCategoryOnCaseReopen = value;
    	            OnPropertyChanged("AllowSRSCategoryOnCaseReopen");
    	        }
    	    }
    	}
    	
		[DataMember]
    	public Nullable<bool> AllowEditForTransferredCase
    	{
    	    get { return _allowEditForTransferredCase; }
    	    set
    	    {
    	        if (_allowEditForTransferredCase != value)
    	        {
                    PublishChanged("AllowEditForTransferredCase", _allowEditForTransferredCase, value);
					ChangeTracker.RecordOriginalValue("AllowEditForTransferredCase", _allowEditForTransferredCase);
    	            _allowEditForTransferredCase = value;
    	            OnPropertyChanged("AllowEditForTransferredCase");
    	        }
    	    }
    	}
    	
		[DataMember]
    	public Nullable<bool> UseArrestNameAsDisplayName
    	{
    	    get { return _useArrestNameAsDisplayName; }
    	    set
    	    {
    	        if (_useArrestNameAsDisplayName != value)
    	        {
                    PublishChanged("UseArrestNameAsDisplayName", _useArrestNameAsDisplayName, value);
					ChangeTracker.RecordOriginalValue("UseArrestNameAsDisplayName", _useArrestNameAsDisplayName);
    	            _useArrestNameAsDisplayName = value;
    	            OnPropertyChanged("UseArrestNameAsDisplayName");
    	        }
    	    }
    	}
    	
		[DataMember]
    	public Nullable<bool> AddFeesAtDisposition
    	{
    	    get { return _addFeesAtDisposition; }
    	    set
    	    {
    	        if (_addFeesAtDisposition != value)
    	        {
                    PublishChanged("AddFeesAtDisposition", _addFeesAtDisposition, value);
					ChangeTracker.RecordOriginalValue("AddFeesAtDisposition", _addFeesAtDisposition);
    	            _addFeesAtDisposition = value;
    	            OnPropertyChanged("AddFeesAtDisposition");
    	        }
    	    }
    	}
    	
		[DataMember]
    	public string DefaultPaymentLocation
    	{
    	    get { return _defaultPaymentLocation; }
    	    set 
    	    { 
    	        if(_defaultPaymentLocation != value)
    	        {
                    PublishChanged("DefaultPaymentLocation", _defaultPaymentLocation, value);
					ChangeTracker.RecordOriginalValue("DefaultPaymentLocation", _defaultPaymentLocation);
    	            _defaultPaymentLocation = value;
    	            OnPropertyChanged("DefaultPaymentLocation");
    	        }
    	    }
    	}
    	
		[DataMember]
    	public string FirstDefendantIdentifier
    	{
    	    get { return _firstDefendantIdentifier; }
    	    set 
    	    { 
    	        if(_firstDefendantIdentifier != value)
    	        {
                    PublishChanged("FirstDefendantIdentifier", _firstDefendantIdentifier, value);
					ChangeTracker.RecordOriginalValue("FirstDefendantIdentifier", _firstDefendantIdentifier);
    	            _firstDefendantIdentifier = value;
    	            OnPropertyChanged("FirstDefendantIdentifier");
    	        }
    	    }
    	}
    	
		[DataMember]
    	public Nullable<bool> PurgeDeleteImages
    	{
    	    get { return _purgeDeleteImages; }
    	    set
    	    {
    	        if (_purgeDeleteImages != value)
    	        {
                    PublishChanged("PurgeDeleteImages", _purgeDeleteImages, value);
					ChangeTracker.RecordOriginalValue("PurgeDeleteImages", _purgeDeleteImages);
    	            _purgeDeleteImages = value;
    	            OnPropertyChanged("PurgeDeleteImages");
    	        }
    	    }
    	}
    	
		[DataMember]
    	public Nullable<bool> BCCSAllowPartialPayment
    	{
    	    get { return _bCCSAllowPartialPayment; }
    	    set
    	    {
    	        if (_bCCSAllowPartialPayment != value)
    	        {
                    PublishChanged("BCCSAllowPartialPayment", _bCCSAllowPartialPayment, value);
					ChangeTracker.RecordOriginalValue("BCCSAllowPartialPayment", _bCCSAllowPartialPayment);
    	            _bCCSAllowPartialPayment = value;
    	            OnPropertyChanged("BCCSAllowPartialPayment");
    	        }
    	    }
    	}
    	
		[DataMember]
    	public Nullable<bool> DontSendToRedaction
    	{
    	    get { return _dontSendToRedaction; }
    	    set
    	    {
    	        if (_dontSendToRedaction != value)
    	        {
                    PublishChanged("DontSendToRedaction", _dontSendToRedaction, value);
					ChangeTracker.RecordOriginalValue("DontSendToRedaction", _dontSendToRedaction);
    	            _dontSendToRedaction = value;
    	            OnPropertyChanged("DontSendToRedaction");
    	        }
    	    }
    	}
    	
		[DataMember]
    	public Nullable<int> CCISCaseMatrixType
    	{
    	    get { return _cCISCaseMatrixType; }
    	    set
    	    {
    	        if (_cCISCaseMatrixType != value)
    	        {
                    PublishChanged("CCISCaseMatrixType", _cCISCaseMatrixType, value);
					ChangeTracker.RecordOriginalValue("CCISCaseMatrixType", _cCISCaseMatrixType);
    	            _cCISCaseMatrixType = value;
    	            OnPropertyChanged("CCISCaseMatrixType");
    	        }
    	    }
    	}
    	
		[DataMember]
    	public Nullable<bool> OCROnly
    	{
    	    get { return _oCROnly; }
    	    set
    	    {
    	        if (_oCROnly != value)
    	        {
                    PublishChanged("OCROnly", _oCROnly, value);
					ChangeTracker.RecordOriginalValue("OCROnly", _oCROnly);
    	            _oCROnly = value;
    	            OnPropertyChanged("OCROnly");
    	        }
    	    }
    	}
    	
		[DataMember]
    	public Nullable<bool> AllowCloseCaseWithUndisposedCharges
    	{
    	    get { return _allowCloseCaseWithUndisposedCharges; }
    	    set
    	    {
    	        if (_allowCloseCaseWithUndisposedCharges != value)
    	        {
                    PublishChanged("AllowCloseCaseWithUndisposedCharges", _allowCloseCaseWithUndisposedCharges, value);
					ChangeTracker.RecordOriginalValue("AllowCloseCaseWithUndisposedCharges", _allowCloseCaseWithUndisposedCharges);
    	            _allowCloseCaseWithUndisposedCharges = value;
    	            OnPropertyChanged("AllowCloseCaseWithUndisposedCharges");
    	        }
    	    }
    	}
    	
		[DataMember]
    	public string CCOCSubType
    	{
    	    get { return _cCOCSubType; }
    	    set 
    	    { 
    	        if(_cCOCSubType != value)
    	        {
                    PublishChanged("CCOCSubType", _cCOCSubType, value);
					ChangeTracker.RecordOriginalValue("CCOCSubType", _cCOCSubType);
    	            _cCOCSubType = value;
    	            OnPropertyChanged("CCOCSubType");
    	        }
    	    }
    	}
    
		private int _courtTypeID;
		private string _courtTypeCode;
		private string _courtTypeDescription;
		private string _uCNCourtType;
		private int? _sequenceNumberID;
		private string _caseNumberFormat;
		private string _uniformCaseNumberFormat;
		private bool? _autoAssignCaseNumber;
		private bool? _autoAssignUniformCaseNumber;
		private bool? _useDefendantExtension;
		private bool? _useBranch;
		private string _courtDesignator;
		private string _caseStyleFormat;
		private int? _defaultPlaintiffCount;
		private int? _defaultDefendantCount;
		private int? _maxPlaintiffCount;
		private int? _maxDefendantCount;
		private int? _defaultPlaintiffPartyID;
		private int? _defaultJurisdictionID;
		private int? _defaultAgencyID;
		private bool? _useAgencyAsPlaintiff;
		private short? _assignJudgeMethod;
		private bool? _useOpenCaseJudge;
		private string _autoAssignPlaintiffAttorneyGroup;
		private string _autoAssignDefendantAttorneyGroup;
		private int? _tabColorArgb;
		private int? _restitutionCheckAccountID;
		private int? _registryCheckAccountID;
		private string _eRecordUsername;
		private string _eRecordPassword;
		private bool? _eRecordAllowSingleParty;
		private bool? _allowCodefendants;
		private bool? _considerJuvenile;
		private bool? _considerJuvenileWindows;
		private bool? _filterStatutes;
		private bool? _warningCourtTypeStatute;
		private bool? _allowPaymentsPriorToDisposition;
		private bool? _allowEditForConsolidatedCase;
		private string _docketCodeGroup;
		private bool? _autoCashierCase;
		private bool? _allowSchoolElection;
		private string _category;
		private string _cCISExportType;
		private string _cCISApplicationType;
		private bool? _allowDisposeCaseBeforeParties;
		private bool? _allowEFile;
		private bool? _showReferenceNumberOnDockets;
		private bool? _assignReferenceNumbers;
		private bool? _autoPrintDocketLabel;
		private bool? _promptForExpectedPageCount;
		private int? _defaultStorageContainerID;
		private string _autoAssignJudgeGroup;
		private bool? _createStorageItem;
		private bool? _newMenuItem;
		private bool? _cashierWarningFutureEvent;
		private int? _createByUserID;
		private DateTime? _createDate;
		private int? _modifyByUserID;
		private DateTime? _modifyDate;
		private bool? _alwaysShowImages;
		private int? _purgeSequenceID;
		private string _purgeDispositionFormat;
		private int? _purgeStorageContainerID;
		private bool? _validateOBTS;
		private bool? _autoAssignJudgeOnReopen;
		private string _defaultInitialChargeStatus;
		private bool? _addSchoolEvent;
		private bool? _showMugShotOnWeb;
		private string _allowDispsOnNullPros;
		private bool? _closeCaseIfChargesDisposed;
		private bool? _allowDispsOnCaseReOpenClose;
		private bool? _autoAssignCollectionAgency;
		private bool? _recalculateFeeDueDate;
		private bool? _updateOnArrestDateCaseOpenDate;
		private bool? _excludeFromBCCS;
		private bool? _automaticallyAddAffadavitFeeWhenSchoolElected;
		private bool? _allowCancelNewCase;
		private int? _garnishmentCheckAccountID;
		private bool? _allowSRSCategoryOnCaseReopen;
		private bool? _allowEditForTransferredCase;
		private bool? _useArrestNameAsDisplayName;
		private bool? _addFeesAtDisposition;
		private string _defaultPaymentLocation;
		private string _firstDefendantIdentifier;
		private bool? _purgeDeleteImages;
		private bool? _bCCSAllowPartialPayment;
		private bool? _dontSendToRedaction;
		private int? _cCISCaseMatrixType;
		private bool? _oCROnly;
		private bool? _allowCloseCaseWithUndisposedCharges;
		private string _cCOCSubType;
    	#endregion
    	#region Navigation Properties
    
		private TrackableCollection<cCase> _courtCases;
		private TrackableCollection<cCaseType> _caseTypes;
		private TrackableCollection<cCasePartyType> _casePartyTypes;
		private TrackableCollection<cCourtTypeEventType> _eventTypes;
		private TrackableCollection<cCourtTypeDivision> _courtTypeDivisions;
		private TrackableCollection<cBondTypeBondStatus> _tblBondTypeBondStatus;
    	[DataMember]
    	public TrackableCollection<cCase> CourtCases
    	{
    	    get
    	    {
                if (_courtCases == null)
                {
                    _courtCases = new TrackableCollection<cCase>();
                    _courtCases.CollectionChanged += FixupCourtCases;
                }
                return _courtCases;
    	    }
    	    set
    	    {
    	        if (!ReferenceEquals(_courtCases, value))
    	        {
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        throw new InvalidOperationException("Cannot set the FixupChangeTrackingCollection when ChangeTracking is enabled");
                    }
                    if (_courtCases != null)
                    {
                        _courtCases.CollectionChanged -= FixupCourtCases;
                    }
                    _courtCases = value;
                    if (_courtCases != null)
                    {
                        _courtCases.CollectionChanged += FixupCourtCases;
                    }
                    OnNavigationPropertyChanged("CourtCases");
    	        }
    	    }
    	}
    	[DataMember]
    	public TrackableCollection<cCaseType> CaseTypes
    	{
    	    get
    	    {
                if (_caseTypes == null)
                {
                    _caseTypes = new TrackableCollection<cCaseType>();
                    _caseTypes.CollectionChanged += FixupCaseTypes;
                }
                return _caseTypes;
    	    }
    	    set
    	    {
    	        if (!ReferenceEquals(_caseTypes, value))
    	        {
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        throw new InvalidOperationException("Cannot set the FixupChangeTrackingCollection when ChangeTracking is enabled");
                    }
                    if (_caseTypes != null)
                    {
                        _caseTypes.CollectionChanged -= FixupCaseTypes;
                    }
                    _caseTypes = value;
                    if (_caseTypes != null)
                    {
                        _caseTypes.CollectionChanged += FixupCaseTypes;
                    }
                    OnNavigationPropertyChanged("CaseTypes");
    	        }
    	    }
    	}
    	[DataMember]
    	public TrackableCollection<cCasePartyType> CasePartyTypes
    	{
    	    get
    	    {
                if (_casePartyTypes == null)
                {
                    _casePartyTypes = new TrackableCollection<cCasePartyType>();
                    _casePartyTypes.CollectionChanged += FixupCasePartyTypes;
                }
                return _casePartyTypes;
    	    }
    	    set
    	    {
    	        if (!ReferenceEquals(_casePartyTypes, value))
    	        {
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        throw new InvalidOperationException("Cannot set the FixupChangeTrackingCollection when ChangeTracking is enabled");
                    }
                    if (_casePartyTypes != null)
                    {
                        _casePartyTypes.CollectionChanged -= FixupCasePartyTypes;
                    }
                    _casePartyTypes = value;
                    if (_casePartyTypes != null)
                    {
                        _casePartyTypes.CollectionChanged += FixupCasePartyTypes;
                    }
                    OnNavigationPropertyChanged("CasePartyTypes");
    	        }
    	    }
    	}
    	[DataMember]
    	public TrackableCollection<cCourtTypeEventType> EventTypes
    	{
    	    get
    	    {
                if (_eventTypes == null)
                {
                    _eventTypes = new TrackableCollection<cCourtTypeEventType>();
                    _eventTypes.CollectionChanged += FixupEventTypes;
                }
                return _eventTypes;
    	    }
    	    set
    	    {
    	        if (!ReferenceEquals(_eventTypes, value))
    	        {
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        throw new InvalidOperationException("Cannot set the FixupChangeTrackingCollection when ChangeTracking is enabled");
                    }
                    if (_eventTypes != null)
                    {
                        _eventTypes.CollectionChanged -= FixupEventTypes;
                    }
                    _eventTypes = value;
                    if (_eventTypes != null)
                    {
                        _eventTypes.CollectionChanged += FixupEventTypes;
                    }
                    OnNavigationPropertyChanged("EventTypes");
    	        }
    	    }
    	}
    	[DataMember]
    	public TrackableCollection<cCourtTypeDivision> CourtTypeDivisions
    	{
    	    get
    	    {
                if (_courtTypeDivisions == null)
                {
                    _courtTypeDivisions = new TrackableCollection<cCourtTypeDivision>();
                    _courtTypeDivisions.CollectionChanged += FixupCourtTypeDivisions;
                }
                return _courtTypeDivisions;
    	    }
    	    set
    	    {
    	        if (!ReferenceEquals(_courtTypeDivisions, value))
    	        {
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        throw new InvalidOperationException("Cannot set the FixupChangeTrackingCollection when ChangeTracking is enabled");
                    }
                    if (_courtTypeDivisions != null)
                    {
                        _courtTypeDivisions.CollectionChanged -= FixupCourtTypeDivisions;
                    }
                    _courtTypeDivisions = value;
                    if (_courtTypeDivisions != null)
                    {
                        _courtTypeDivisions.CollectionChanged += FixupCourtTypeDivisions;
                    }
                    OnNavigationPropertyChanged("CourtTypeDivisions");
    	        }
    	    }
    	}
    	[DataMember]
    	public TrackableCollection<cBondTypeBondStatus> tblBondTypeBondStatus
    	{
    	    get
    	    {
                if (_tblBondTypeBondStatus == null)
                {
                    _tblBondTypeBondStatus = new TrackableCollection<cBondTypeBondStatus>();
                    _tblBondTypeBondStatus.CollectionChanged += FixuptblBondTypeBondStatus;
                }
                return _tblBondTypeBondStatus;
    	    }
    	    set
    	    {
    	        if (!ReferenceEquals(_tblBondTypeBondStatus, value))
    	        {
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        throw new InvalidOperationException("Cannot set the FixupChangeTrackingCollection when ChangeTracking is enabled");
                    }
                    if (_tblBondTypeBondStatus != null)
                    {
                        _tblBondTypeBondStatus.CollectionChanged -= FixuptblBondTypeBondStatus;
                    }
                    _tblBondTypeBondStatus = value;
                    if (_tblBondTypeBondStatus != null)
                    {
                        _tblBondTypeBondStatus.CollectionChanged += FixuptblBondTypeBondStatus;
                    }
                    OnNavigationPropertyChanged("tblBondTypeBondStatus");
    	        }
    	    }
    	}

        #region ChangeTracking
    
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
            CourtCases.Clear();
            CaseTypes.Clear();
            CasePartyTypes.Clear();
            EventTypes.Clear();
            CourtTypeDivisions.Clear();
            tblBondTypeBondStatus.Clear();
        }
    
        private void FixupCourtCases(object sender, NotifyCollectionChangedEventArgs e)
        {
            if (IsDeserializing)
            {
                return;
            }
            if (e.NewItems != null)
            {
                foreach (cCase item in e.NewItems)
                {
                    item.CourtType = this;
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        if (!item.ChangeTracker.ChangeTrackingEnabled)
                        {
                            ((IObjectWithChangeTracker)item).StartTracking();
                        }
                        ChangeTracker.RecordAdditionToCollectionProperties("CourtCases", item);
                    }
                }
            }
            if (e.OldItems != null)
            {
                foreach (cCase item in e.OldItems)
                {
                    if (ReferenceEquals(item.CourtType, this))
                    {
                        item.CourtType = null;
                    }
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        ChangeTracker.RecordRemovalFromCollectionProperties("CourtCases", item);
                    }
                }
            }
        }
    
        private void FixupCaseTypes(object sender, NotifyCollectionChangedEventArgs e)
        {
            if (IsDeserializing)
            {
                return;
            }
            if (e.NewItems != null)
            {
                foreach (cCaseType item in e.NewItems)
                {
                    item.CourtType = this;
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        if (!item.ChangeTracker.ChangeTrackingEnabled)
                        {
                            ((IObjectWithChangeTracker)item).StartTracking();
                        }
                        ChangeTracker.RecordAdditionToCollectionProperties("CaseTypes", item);
                    }
                }
            }
            if (e.OldItems != null)
            {
                foreach (cCaseType item in e.OldItems)
                {
                    if (ReferenceEquals(item.CourtType, this))
                    {
                        item.CourtType = null;
                    }
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        ChangeTracker.RecordRemovalFromCollectionProperties("CaseTypes", item);
                    }
                }
            }
        }
    
        private void FixupCasePartyTypes(object sender, NotifyCollectionChangedEventArgs e)
        {
            if (IsDeserializing)
            {
                return;
            }
            if (e.NewItems != null)
            {
                foreach (cCasePartyType item in e.NewItems)
                {
                    item.CourtType = this;
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        if (!item.ChangeTracker.ChangeTrackingEnabled)
                        {
                            ((IObjectWithChangeTracker)item).StartTracking();
                        }
                        ChangeTracker.RecordAdditionToCollectionProperties("CasePartyTypes", item);
                    }
                }
            }
            if (e.OldItems != null)
            {
                foreach (cCasePartyType item in e.OldItems)
                {
                    if (ReferenceEquals(item.CourtType, this))
                    {
                        item.CourtType = null;
                    }
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        ChangeTracker.RecordRemovalFromCollectionProperties("CasePartyTypes", item);
                    }
                }
            }
        }
    
        private void FixupEventTypes(object sender, NotifyCollectionChangedEventArgs e)
        {
            if (IsDeserializing)
            {
                return;
            }
            if (e.NewItems != null)
            {
                foreach (cCourtTypeEventType item in e.NewItems)
                {
                    item.CourtType = this;
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        if (!item.ChangeTracker.ChangeTrackingEnabled)
                        {
                            ((IObjectWithChangeTracker)item).StartTracking();
                        }
                        ChangeTracker.RecordAdditionToCollectionProperties("EventTypes", item);
                    }
                }
            }
            if (e.OldItems != null)
            {
                foreach (cCourtTypeEventType item in e.OldItems)
                {
                    if (ReferenceEquals(item.CourtType, this))
                    {
                        item.CourtType = null;
                    }
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        ChangeTracker.RecordRemovalFromCollectionProperties("EventTypes", item);
                    }
                }
            }
        }
    
        private void FixupCourtTypeDivisions(object sender, NotifyCollectionChangedEventArgs e)
        {
            if (IsDeserializing)
            {
                return;
            }
            if (e.NewItems != null)
            {
                foreach (cCourtTypeDivision item in e.NewItems)
                {
                    item.CourtType = this;
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        if (!item.ChangeTracker.ChangeTrackingEnabled)
                        {
                            ((IObjectWithChangeTracker)item).StartTracking();
                        }
                        ChangeTracker.RecordAdditionToCollectionProperties("CourtTypeDivisions", item);
                    }
                }
            }
            if (e.OldItems != null)
            {
                foreach (cCourtTypeDivision item in e.OldItems)
                {
                    if (ReferenceEquals(item.CourtType, this))
                    {
                        item.CourtType = null;
                    }
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        ChangeTracker.RecordRemovalFromCollectionProperties("CourtTypeDivisions", item);
                    }
                }
            }
        }
    
        private void FixuptblBondTypeBondStatus(object sender, NotifyCollectionChangedEventArgs e)
        {
            if (IsDeserializing)
            {
                return;
            }
            if (e.NewItems != null)
            {
                foreach (cBondTypeBondStatus item in e.NewItems)
                {
                    item.CourtType = this;
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        if (!item.ChangeTracker.ChangeTrackingEnabled)
                        {
                            ((IObjectWithChangeTracker)item).StartTracking();
                        }
                        ChangeTracker.RecordAdditionToCollectionProperties("tblBondTypeBondStatus", item);
                    }
                }
            }
            if (e.OldItems != null)
            {
                foreach (cBondTypeBondStatus item in e.OldItems)
                {
                    if (ReferenceEquals(item.CourtType, this))
                    {
                        item.CourtType = null;
                    }
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        ChangeTracker.RecordRemovalFromCollectionProperties("tblBondTypeBondStatus", item);
                    }
                }
            }
        }
    
        #endregion

        #endregion
	    #region IPublisher Properties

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

        #endregion
	}
}
