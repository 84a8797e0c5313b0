using System;
using System.Collections.Generic;
using System.Collections.Specialized;
using System.ComponentModel;
using System.Linq;
using System.Runtime.Serialization;
using FENRIZA.Domain.Core.Entities;


namespace Benchmark.Domain.MainModule.Entities
{
    [DataContract(IsReference = true)]
    [KnownType(typeof(cCase))]
    [KnownType(typeof(cCourtType))]
    [KnownType(typeof(cCasePartyType))]
    [KnownType(typeof(cCourtTypeDivision))]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("STE-EF", ".NET 4.0")]
    [System.Diagnostics.CodeAnalysis.ExcludeFromCodeCoverage]
    public class cCaseType : Publisher, IObjectWithChangeTracker, INotifyPropertyChanged, IPublisher
    {
        #region Primitive Properties
    
        private g _globalClass;
    
        /// <summary>
        /// GlobalClass
        /// </summary>
        public g GlobalClass
        {
            get { return _globalClass; }
            set
            {
                _globalClass = value;
            }
        }
    
        public string TableName
        {
            get { return "tblCaseType"; }
        }
    
        public int ID
        {
            get { Int32 value = 0; Int32.TryParse(CaseTypeID.ToString(), out value); return value; }
        }
    
        private int _caseTypeID;
    
        /// <summary>
        /// Gets or sets the CaseTypeID
        /// </summary>
        [DataMember]
        public int CaseTypeID
        {
            get { return _caseTypeID; }
            set
            {
                if (_caseTypeID != value)
                {
                    PublishChanged("CaseTypeID", _caseTypeID, value);
                    if (ChangeTracker.ChangeTrackingEnabled && ChangeTracker.State != ObjectState.Added)
                    {
                        throw new InvalidOperationException("The property 'CaseTypeID' is part of the object's key and cannot be changed. Changes to key properties can only be made when the object is not being tracked or is in the Added state.");
                    }
                    _caseTypeID = value;
                    OnPropertyChanged("CaseTypeID");
                }
            }
        }
        private string _caseTypeCode;
    
        /// <summary>
        /// Gets or sets the CaseTypeCode
        /// </summary>
        [DataMember]
        public string CaseTypeCode
        {
            get { return _caseTypeCode; }
            set
            {
                if (_caseTypeCode != value)
                {
                    PublishChanged("CaseTypeCode", _caseTypeCode, value);
                    ChangeTracker.RecordOriginalValue("CaseTypeCode", _caseTypeCode);
                    _caseTypeCode = value;
                    OnPropertyChanged("CaseTypeCode");
                }
            }
        }
        private string _caseTypeDescription;
    
        /// <summary>
        /// Gets or sets the CaseTypeDescription
        /// </summary>
        [DataMember]
        public string CaseTypeDescription
        {
            get { return _caseTypeDescription; }
            set
            {
                if (_caseTypeDescription != value)
                {
                    PublishChanged("CaseTypeDescription", _caseTypeDescription, value);
                    ChangeTracker.RecordOriginalValue("CaseTypeDescription", _caseTypeDescription);
                    _caseTypeDescription = value;
                    OnPropertyChanged("CaseTypeDescription");
                }
            }
        }
        private Nullable<int> _courtTypeID;
    
        /// <summary>
        /// Gets or sets the CourtTypeID
        /// </summary>
        [DataMember]
        public Nullable<int> CourtTypeID
        {
            get { return _courtTypeID; }
            set
            {
                if (_courtTypeID != value)
                {
                    PublishChanged("CourtTypeID", _courtTypeID, value);
                    ChangeTracker.RecordOriginalValue("CourtTypeID", _courtTypeID);
                    if (!IsDeserializing)
                    {
                        if (CourtType != null && CourtType.CourtTypeID != value)
                        {
                            CourtType = null;
                        }
                    }
                    _courtTypeID = value;
                    OnPropertyChanged("CourtTypeID");
                }
            }
        }
        private string _lastLetter;
    
        /// <summary>
        /// Gets or sets the LastLetter
        /// </summary>
        [DataMember]
        public string LastLetter
        {
            get { return _lastLetter; }
            set
            {
                if (_lastLetter != value)
                {
                    PublishChanged("LastLetter", _lastLetter, value);
                    ChangeTracker.RecordOriginalValue("LastLetter", _lastLetter);
                    _lastLetter = value;
                    OnPropertyChanged("LastLetter");
                }
            }
        }
        private Nullable<bool> _hideOnWeb;
    
        /// <summary>
        /// Gets or sets the HideOnWeb
        /// </summary>
        [DataMember]
        public Nullable<bool> HideOnWeb
        {
            get { return _hideOnWeb; }
            set
            {
                if (_hideOnWeb != value)
                {
                    PublishChanged("HideOnWeb", _hideOnWeb, value);
                    ChangeTracker.RecordOriginalValue("HideOnWeb", _hideOnWeb);
                    _hideOnWeb = value;
                    OnPropertyChanged("HideOnWeb");
                }
            }
        }
        private Nullable<bool> _manualAssignCaseNumber;
    
        /// <summary>
        /// Gets or sets the ManualAssignCaseNumber
        /// </summary>
        [DataMember]
        public Nullable<bool> ManualAssignCaseNumber
        {
            get { return _manualAssignCaseNumber; }
            set
            {
                if (_manualAssignCaseNumber != value)
                {
                    PublishChanged("ManualAssignCaseNumber", _manualAssignCaseNumber, value);
                    ChangeTracker.RecordOriginalValue("ManualAssignCaseNumber", _manualAssignCaseNumber);
                    _manualAssignCaseNumber = value;
                    OnPropertyChanged("ManualAssignCaseNumber");
                }
            }
        }
        private Nullable<short> _assignJudgeMethod;
    
        /// <summary>
        /// Gets or sets the AssignJudgeMethod
        /// </summary>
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
        private Nullable<int> _overrideDivisionID;
    
        /// <summary>
        /// Gets or sets the OverrideDivisionID
        /// </summary>
        [DataMember]
        public Nullable<int> OverrideDivisionID
        {
            get { return _overrideDivisionID; }
            set
            {
                if (_overrideDivisionID != value)
                {
                    PublishChanged("OverrideDivisionID", _overrideDivisionID, value);
                    ChangeTracker.RecordOriginalValue("OverrideDivisionID", _overrideDivisionID);
                    _overrideDivisionID = value;
                    OnPropertyChanged("OverrideDivisionID");
                }
            }
        }
        private string _sRSCategory;
    
        /// <summary>
        /// Gets or sets the SRSCategory
        /// </summary>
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
        private string _sRSCategoryReopen;
    
        /// <summary>
        /// Gets or sets the SRSCategoryReopen
        /// </summary>
        [DataMember]
        public string SRSCategoryReopen
        {
            get { return _sRSCategoryReopen; }
            set
            {
                if (_sRSCategoryReopen != value)
                {
                    PublishChanged("SRSCategoryReopen", _sRSCategoryReopen, value);
                    ChangeTracker.RecordOriginalValue("SRSCategoryReopen", _sRSCategoryReopen);
                    _sRSCategoryReopen = value;
                    OnPropertyChanged("SRSCategoryReopen");
                }
            }
        }
        private string _cCOCCategory;
    
        /// <summary>
        /// Gets or sets the CCOCCategory
        /// </summary>
        [DataMember]
        public string CCOCCategory
        {
            get { return _cCOCCategory; }
            set
            {
                if (_cCOCCategory != value)
                {
                    PublishChanged("CCOCCategory", _cCOCCategory, value);
                    ChangeTracker.RecordOriginalValue("CCOCCategory", _cCOCCategory);
                    _cCOCCategory = value;
                    OnPropertyChanged("CCOCCategory");
                }
            }
        }
        private Nullable<bool> _active;
    
        /// <summary>
        /// Gets or sets the Active
        /// </summary>
        [DataMember]
        public Nullable<bool> Active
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
        private Nullable<bool> _allowDisposeCaseBeforeParties;
    
        /// <summary>
        /// Gets or sets the AllowDisposeCaseBeforeParties
        /// </summary>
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
        private Nullable<bool> _allowEFile;
    
        /// <summary>
        /// Gets or sets the AllowEFile
        /// </summary>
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
        private string _caseNumberFormat;
    
        /// <summary>
        /// Gets or sets the CaseNumberFormat
        /// </summary>
        [DataMember]
        public string CaseNumberFormat
        {
            get { return _caseNumberFormat; }
            set
            {
                if (_caseNumberFormat != value)
                {
                    PublishChanged("CaseNumberFormat", _caseNumberFormat, value);
                    ChangeTracker.RecordOriginalValue("CaseNumberFormat", _caseNumberFormat);
                    _caseNumberFormat = value;
                    OnPropertyChanged("CaseNumberFormat");
                }
            }
        }
        private string _uniformCaseNumberFormat;
    
        /// <summary>
        /// Gets or sets the UniformCaseNumberFormat
        /// </summary>
        [DataMember]
        public string UniformCaseNumberFormat
        {
            get { return _uniformCaseNumberFormat; }
            set
            {
                if (_uniformCaseNumberFormat != value)
                {
                    PublishChanged("UniformCaseNumberFormat", _uniformCaseNumberFormat, value);
                    ChangeTracker.RecordOriginalValue("UniformCaseNumberFormat", _uniformCaseNumberFormat);
                    _uniformCaseNumberFormat = value;
                    OnPropertyChanged("UniformCaseNumberFormat");
                }
            }
        }
        private string _autoAssignJudgeGroup;
    
        /// <summary>
        /// Gets or sets the AutoAssignJudgeGroup
        /// </summary>
        [DataMember]
        public string AutoAssignJudgeGroup
        {
            get { return _autoAssignJudgeGroup; }
            set
            {
                if (_autoAssignJudgeGroup != value)
                {
                    PublishChanged("AutoAssignJudgeGroup", _autoAssignJudgeGroup, value);
                    ChangeTracker.RecordOriginalValue("AutoAssignJudgeGroup", _autoAssignJudgeGroup);
                    _autoAssignJudgeGroup = value;
                    OnPropertyChanged("AutoAssignJudgeGroup");
                }
            }
        }
        private string _cCISCode;
    
        /// <summary>
        /// Gets or sets the CCISCode
        /// </summary>
        [DataMember]
        public string CCISCode
        {
            get { return _cCISCode; }
            set
            {
                if (_cCISCode != value)
                {
                    PublishChanged("CCISCode", _cCISCode, value);
                    ChangeTracker.RecordOriginalValue("CCISCode", _cCISCode);
                    _cCISCode = value;
                    OnPropertyChanged("CCISCode");
                }
            }
        }
        private string _cCISSpecialReportCategory;
    
        /// <summary>
        /// Gets or sets the CCISSpecialReportCategory
        /// </summary>
        [DataMember]
        public string CCISSpecialReportCategory
        {
            get { return _cCISSpecialReportCategory; }
            set
            {
                if (_cCISSpecialReportCategory != value)
                {
                    PublishChanged("CCISSpecialReportCategory", _cCISSpecialReportCategory, value);
                    ChangeTracker.RecordOriginalValue("CCISSpecialReportCategory", _cCISSpecialReportCategory);
                    _cCISSpecialReportCategory = value;
                    OnPropertyChanged("CCISSpecialReportCategory");
                }
            }
        }
        private Nullable<int> _createByUserID;
    
        /// <summary>
        /// Gets or sets the CreateByUserID
        /// </summary>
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
        private Nullable<System.DateTime> _createDate;
    
        /// <summary>
        /// Gets or sets the CreateDate
        /// </summary>
        [DataMember]
        public Nullable<System.DateTime> CreateDate
        {
            get
            {
                if (_createDate == null)
                {   //get a new date/time value if none was specified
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
        private Nullable<int> _modifyByUserID;
    
        /// <summary>
        /// Gets or sets the ModifyByUserID
        /// </summary>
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
        private Nullable<System.DateTime> _modifyDate;
    
        /// <summary>
        /// Gets or sets the ModifyDate
        /// </summary>
        [DataMember]
        public Nullable<System.DateTime> ModifyDate
        {
            get
            {
                if (_modifyDate == null)
                { //fill in a value if none was specified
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
        private Nullable<bool> _alwaysShowImages;
    
        /// <summary>
        /// Gets or sets the AlwaysShowImages
        /// </summary>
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
        private Nullable<bool> _autoAssignJudgeOnReopen;
    
        /// <summary>
        /// Gets or sets the AutoAssignJudgeOnReopen
        /// </summary>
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
        private Nullable<int> _countyBranchID;
    
        /// <summary>
        /// Gets or sets the CountyBranchID
        /// </summary>
        [DataMember]
        public Nullable<int> CountyBranchID
        {
            get { return _countyBranchID; }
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
        private Nullable<bool> _vORRequired;
    
        /// <summary>
        /// Gets or sets the VORRequired
        /// </summary>
        [DataMember]
        public Nullable<bool> VORRequired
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
        private Nullable<bool> _dontSendToRedaction;
    
        /// <summary>
        /// Gets or sets the DontSendToRedaction
        /// </summary>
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
        private string _caseStyleFormat;
    
        /// <summary>
        /// Gets or sets the CaseStyleFormat
        /// </summary>
        [DataMember]
        public string CaseStyleFormat
        {
            get { return _caseStyleFormat; }
            set
            {
                if (_caseStyleFormat != value)
                {
                    PublishChanged("CaseStyleFormat", _caseStyleFormat, value);
                    ChangeTracker.RecordOriginalValue("CaseStyleFormat", _caseStyleFormat);
                    _caseStyleFormat = value;
                    OnPropertyChanged("CaseStyleFormat");
                }
            }
        }
        private Nullable<int> _cCISCaseMatrixType;
    
        /// <summary>
        /// Gets or sets the CCISCaseMatrixType
        /// </summary>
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
        private Nullable<bool> _oCROnly;
    
        /// <summary>
        /// Gets or sets the OCROnly
        /// </summary>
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
        private string _fLACCategory;
    
        /// <summary>
        /// Gets or sets the FLACCategory
        /// </summary>
        [DataMember]
        public string FLACCategory
        {
            get { return _fLACCategory; }
            set
            {
                if (_fLACCategory != value)
                {
                    PublishChanged("FLACCategory", _fLACCategory, value);
                    ChangeTracker.RecordOriginalValue("FLACCategory", _fLACCategory);
                    _fLACCategory = value;
                    OnPropertyChanged("FLACCategory");
                }
            }
        }
        private string _cCOCSubType;
    
        /// <summary>
        /// Gets or sets the CCOCSubType
        /// </summary>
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

        #endregion
    
        #region Navigation Properties
    
        private TrackableCollection<cCase> _courtCases;
    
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
        private cCourtType _courtType;
    
        [DataMember]
        public cCourtType CourtType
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
        private TrackableCollection<cCasePartyType> _casePartyTypes;
    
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
        private TrackableCollection<cCourtTypeDivision> _courtTypeDivisions;
    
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

        #endregion
    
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
            add { _propertyChanged += value; }
            remove { _propertyChanged -= value; }
        }
        private event PropertyChangedEventHandler _propertyChanged;
    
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
            CourtCases.Clear();
            CourtType = null;
            CasePartyTypes.Clear();
            CourtTypeDivisions.Clear();
    
        }
    
        #endregion
    
        #region Association Fixup
    
        private void FixupCourtType(cCourtType previousValue, bool skipKeys = false)
        {
            if (IsDeserializing)
            {
                return;
            }
    
            if (previousValue != null && previousValue.CaseTypes.Contains(this))
            {
                previousValue.CaseTypes.Remove(this);
            }
    
            if (CourtType != null)
            {
                if (!CourtType.CaseTypes.Contains(this))
                {
                    CourtType.CaseTypes.Add(this);
                }
                if (CourtTypeID != CourtType.CourtTypeID)
                {
                    CourtTypeID = CourtType.CourtTypeID;
                }
            }
            else if (!skipKeys)
            {
                CourtTypeID = null;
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
                    item.CaseType = this;
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        if (!item.ChangeTracker.ChangeTrackingEnabled)
                        {
                            item.StartTracking();
                        }
    
                        ChangeTracker.RecordAdditionToCollectionProperties("CourtCases", item);
                    }
                }
            }
    
            if (e.OldItems != null)
            {
                foreach (cCase item in e.OldItems)
                {
                    if (ReferenceEquals(item.CaseType, this))
                    {
                        item.CaseType = null;
                    }
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        ChangeTracker.RecordRemovalFromCollectionProperties("CourtCases", item);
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
                    item.CaseType = this;
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        if (!item.ChangeTracker.ChangeTrackingEnabled)
                        {
                            item.StartTracking();
                        }
    
                        ChangeTracker.RecordAdditionToCollectionProperties("CasePartyTypes", item);
                    }
                }
            }
    
            if (e.OldItems != null)
            {
                foreach (cCasePartyType item in e.OldItems)
                {
                    if (ReferenceEquals(item.CaseType, this))
                    {
                        item.CaseType = null;
                    }
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        ChangeTracker.RecordRemovalFromCollectionProperties("CasePartyTypes", item);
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
                    item.CaseType = this;
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        if (!item.ChangeTracker.ChangeTrackingEnabled)
                        {
                            item.StartTracking();
                        }
    
                        ChangeTracker.RecordAdditionToCollectionProperties("CourtTypeDivisions", item);
                    }
                }
            }
    
            if (e.OldItems != null)
            {
                foreach (cCourtTypeDivision item in e.OldItems)
                {
                    if (ReferenceEquals(item.CaseType, this))
                    {
                        item.CaseType = null;
                    }
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        ChangeTracker.RecordRemovalFromCollectionProperties("CourtTypeDivisions", item);
                    }
                }
            }
        }
    
        #endregion
    
    
        #region IWorkflowObject
        public string ParentTableName
        {
            get { return null; }
            set { }
        }
    
        public Nullable<int> ParentTableID
        {
            get { return 0; }
            set { }
        }
        #endregion

    }
}
