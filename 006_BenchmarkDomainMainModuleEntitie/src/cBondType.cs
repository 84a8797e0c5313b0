namespace Benchmark.Domain.MainModule.Entities
{
    using System;
    using System.Collections.Specialized;
    using System.ComponentModel;
    using System.CodeDom.Compiler;
    using System.Diagnostics.CodeAnalysis;
    using System.Runtime.Serialization;
    using FENRIZA.Utilities;
    using FENRIZA.Domain.Core.Entities;
    
    [GeneratedCodeAttribute("STE-EF", ".NET 4.0")]
    [ExcludeFromCodeCoverageAttribute()]
    [DataContractAttribute(IsReference=true)]
    [KnownType(typeof(cBondTypeBondStatus))]
    [KnownType(typeof(cBondTypeFee))]
    [KnownType(typeof(cBondTypeForfeitureRealizationSchedule))]
    [KnownType(typeof(cCaseBond))]
    public class cBondType: Publisher, IObjectWithChangeTracker, INotifyPropertyChanged, IPublisher
    {
        private g _globalClass;
        public g GlobalClass
        {
            get
            {
                return _globalClass;
            }
            set
            {
                _globalClass = value;
            }
        }
        
        public string TableName
        {
            get
            {
                return "tblBondType";
            }
        }
        
        public int ID
        {
            get
            {
                int result = 0;
                int.TryParse(_bondTypeID.ToString(), out result);
                return result;
            }
        }
        #region Primitive Properties
    
        [DataMemberAttribute()]
        public int BondTypeID
        {
            get
            {
                return _bondTypeID;
            }
            set
            {
                if (_bondTypeID != value)
                {
                    PublishChanged("BondTypeID", _bondTypeID, value);
                    if (ChangeTracker.ChangeTrackingEnabled && ChangeTracker.State != ObjectState.Added)
                    {
                        throw new InvalidOperationException("The property 'BondTypeID' is part of the object's key and cannot be changed. Changes to key properties can only be made when the object is not being tracked or is in the Added state.");
                    }
                    _bondTypeID = value;
                    OnPropertyChanged("BondTypeID");
                }
            }
        }
        private int _bondTypeID;
    
        [DataMemberAttribute()]
        public string BondTypeCode
        {
            get
            {
                return _bondTypeCode;
            }
            set
            {
                if (_bondTypeCode != value)
                {
                    PublishChanged("BondTypeCode", _bondTypeCode, value);
                    ChangeTracker.RecordOriginalValue("BondTypeCode", _bondTypeCode);
                    _bondTypeCode = value;
                    OnPropertyChanged("BondTypeCode");
                }
            }
        }
        private string _bondTypeCode;
    
        [DataMemberAttribute()]
        public string Description
        {
            get
            {
                return _description;
            }
            set
            {
                if (_description != value)
                {
                    PublishChanged("Description", _description, value);
                    ChangeTracker.RecordOriginalValue("Description", _description);
                    _description = value;
                    OnPropertyChanged("Description");
                }
            }
        }
        private string _description;
    
        [DataMemberAttribute()]
        public Nullable<int> PostDocketCodeID
        {
            get
            {
                return _postDocketCodeID;
            }
            set
            {
                if (_postDocketCodeID != value)
                {
                    PublishChanged("PostDocketCodeID", _postDocketCodeID, value);
                    ChangeTracker.RecordOriginalValue("PostDocketCodeID", _postDocketCodeID);
                    _postDocketCodeID = value;
                    OnPropertyChanged("PostDocketCodeID");
                }
            }
        }
        private Nullable<int> _postDocketCodeID;
    
        [DataMemberAttribute()]
        public Nullable<int> SequenceNumberID
        {
            get
            {
                return _sequenceNumberID;
            }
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
        private Nullable<int> _sequenceNumberID;
    
        [DataMemberAttribute()]
        public Nullable<bool> IncludeBondTypeInBondNumber
        {
            get
            {
                return _includeBondTypeInBondNumber;
            }
            set
            {
                if (_includeBondTypeInBondNumber != value)
                {
                    PublishChanged("IncludeBondTypeInBondNumber", _includeBondTypeInBondNumber, value);
                    ChangeTracker.RecordOriginalValue("IncludeBondTypeInBondNumber", _includeBondTypeInBondNumber);
                    _includeBondTypeInBondNumber = value;
                    OnPropertyChanged("IncludeBondTypeInBondNumber");
                }
            }
        }
        private Nullable<bool> _includeBondTypeInBondNumber;
    
        [DataMemberAttribute()]
        public Nullable<int> MasterGLID
        {
            get
            {
                return _masterGLID;
            }
            set
            {
                if (_masterGLID != value)
                {
                    PublishChanged("MasterGLID", _masterGLID, value);
                    ChangeTracker.RecordOriginalValue("MasterGLID", _masterGLID);
                    _masterGLID = value;
                    OnPropertyChanged("MasterGLID");
                }
            }
        }
        private Nullable<int> _masterGLID;
    
        [DataMemberAttribute()]
        public Nullable<bool> UseForFeesFines
        {
            get
            {
                return _useForFeesFines;
            }
            set
            {
                if (_useForFeesFines != value)
                {
                    PublishChanged("UseForFeesFines", _useForFeesFines, value);
                    ChangeTracker.RecordOriginalValue("UseForFeesFines", _useForFeesFines);
                    _useForFeesFines = value;
                    OnPropertyChanged("UseForFeesFines");
                }
            }
        }
        private Nullable<bool> _useForFeesFines;
    
        [DataMemberAttribute()]
        public Nullable<bool> IncludeInCloseout
        {
            get
            {
                return _includeInCloseout;
            }
            set
            {
                if (_includeInCloseout != value)
                {
                    PublishChanged("IncludeInCloseout", _includeInCloseout, value);
                    ChangeTracker.RecordOriginalValue("IncludeInCloseout", _includeInCloseout);
                    _includeInCloseout = value;
                    OnPropertyChanged("IncludeInCloseout");
                }
            }
        }
        private Nullable<bool> _includeInCloseout;
    
        [DataMemberAttribute()]
        public Nullable<bool> RequireChargeLink
        {
            get
            {
                return _requireChargeLink;
            }
            set
            {
                if (_requireChargeLink != value)
                {
                    PublishChanged("RequireChargeLink", _requireChargeLink, value);
                    ChangeTracker.RecordOriginalValue("RequireChargeLink", _requireChargeLink);
                    _requireChargeLink = value;
                    OnPropertyChanged("RequireChargeLink");
                }
            }
        }
        private Nullable<bool> _requireChargeLink;
    
        [DataMemberAttribute()]
        public Nullable<bool> RequireDefendantInfoToPost
        {
            get
            {
                return _requireDefendantInfoToPost;
            }
            set
            {
                if (_requireDefendantInfoToPost != value)
                {
                    PublishChanged("RequireDefendantInfoToPost", _requireDefendantInfoToPost, value);
                    ChangeTracker.RecordOriginalValue("RequireDefendantInfoToPost", _requireDefendantInfoToPost);
                    _requireDefendantInfoToPost = value;
                    OnPropertyChanged("RequireDefendantInfoToPost");
                }
            }
        }
        private Nullable<bool> _requireDefendantInfoToPost;
    
        [DataMemberAttribute()]
        public Nullable<bool> RequireDepositorInfoToPost
        {
            get
            {
                return _requireDepositorInfoToPost;
            }
            set
            {
                if (_requireDepositorInfoToPost != value)
                {
                    PublishChanged("RequireDepositorInfoToPost", _requireDepositorInfoToPost, value);
                    ChangeTracker.RecordOriginalValue("RequireDepositorInfoToPost", _requireDepositorInfoToPost);
                    _requireDepositorInfoToPost = value;
                    OnPropertyChanged("RequireDepositorInfoToPost");
                }
            }
        }
        private Nullable<bool> _requireDepositorInfoToPost;
    
        [DataMemberAttribute()]
        public Nullable<bool> RequireDefendantInfoToRelease
        {
            get
            {
                return _requireDefendantInfoToRelease;
            }
            set
            {
                if (_requireDefendantInfoToRelease != value)
                {
                    PublishChanged("RequireDefendantInfoToRelease", _requireDefendantInfoToRelease, value);
                    ChangeTracker.RecordOriginalValue("RequireDefendantInfoToRelease", _requireDefendantInfoToRelease);
                    _requireDefendantInfoToRelease = value;
                    OnPropertyChanged("RequireDefendantInfoToRelease");
                }
            }
        }
        private Nullable<bool> _requireDefendantInfoToRelease;
    
        [DataMemberAttribute()]
        public Nullable<bool> RequireDepositorInfoToRelease
        {
            get
            {
                return _requireDepositorInfoToRelease;
            }
            set
            {
                if (_requireDepositorInfoToRelease != value)
                {
                    PublishChanged("RequireDepositorInfoToRelease", _requireDepositorInfoToRelease, value);
                    ChangeTracker.RecordOriginalValue("RequireDepositorInfoToRelease", _requireDepositorInfoToRelease);
                    _requireDepositorInfoToRelease = value;
                    OnPropertyChanged("RequireDepositorInfoToRelease");
                }
            }
        }
        private Nullable<bool> _requireDepositorInfoToRelease;
    
        [DataMemberAttribute()]
        public Nullable<bool> RequireChargesDisposedToRelease
        {
            get
            {
                return _requireChargesDisposedToRelease;
            }
            set
            {
                if (_requireChargesDisposedToRelease != value)
                {
                    PublishChanged("RequireChargesDisposedToRelease", _requireChargesDisposedToRelease, value);
                    ChangeTracker.RecordOriginalValue("RequireChargesDisposedToRelease", _requireChargesDisposedToRelease);
                    _requireChargesDisposedToRelease = value;
                    OnPropertyChanged("RequireChargesDisposedToRelease");
                }
            }
        }
        private Nullable<bool> _requireChargesDisposedToRelease;
    
        [DataMemberAttribute()]
        public Nullable<bool> RequireIssuedDate
        {
            get
            {
                return _requireIssuedDate;
            }
            set
            {
                if (_requireIssuedDate != value)
                {
                    PublishChanged("RequireIssuedDate", _requireIssuedDate, value);
                    ChangeTracker.RecordOriginalValue("RequireIssuedDate", _requireIssuedDate);
                    _requireIssuedDate = value;
                    OnPropertyChanged("RequireIssuedDate");
                }
            }
        }
        private Nullable<bool> _requireIssuedDate;
    
        [DataMemberAttribute()]
        public Nullable<bool> ShowInsuranceInfo
        {
            get
            {
                return _showInsuranceInfo;
            }
            set
            {
                if (_showInsuranceInfo != value)
                {
                    PublishChanged("ShowInsuranceInfo", _showInsuranceInfo, value);
                    ChangeTracker.RecordOriginalValue("ShowInsuranceInfo", _showInsuranceInfo);
                    _showInsuranceInfo = value;
                    OnPropertyChanged("ShowInsuranceInfo");
                }
            }
        }
        private Nullable<bool> _showInsuranceInfo;
    
        [DataMemberAttribute()]
        public Nullable<bool> SavePayEstreatureTransaction
        {
            get
            {
                return _savePayEstreatureTransaction;
            }
            set
            {
                if (_savePayEstreatureTransaction != value)
                {
                    PublishChanged("SavePayEstreatureTransaction", _savePayEstreatureTransaction, value);
                    ChangeTracker.RecordOriginalValue("SavePayEstreatureTransaction", _savePayEstreatureTransaction);
                    _savePayEstreatureTransaction = value;
                    OnPropertyChanged("SavePayEstreatureTransaction");
                }
            }
        }
        private Nullable<bool> _savePayEstreatureTransaction;
    
        [DataMemberAttribute()]
        public Nullable<bool> RequirePayFeesOnRelease
        {
            get
            {
                return _requirePayFeesOnRelease;
            }
            set
            {
                if (_requirePayFeesOnRelease != value)
                {
                    PublishChanged("RequirePayFeesOnRelease", _requirePayFeesOnRelease, value);
                    ChangeTracker.RecordOriginalValue("RequirePayFeesOnRelease", _requirePayFeesOnRelease);
                    _requirePayFeesOnRelease = value;
                    OnPropertyChanged("RequirePayFeesOnRelease");
                }
            }
        }
        private Nullable<bool> _requirePayFeesOnRelease;
    
        [DataMemberAttribute()]
        public Nullable<bool> PropmptForReceiptOnRelease
        {
            get
            {
                return _propmptForReceiptOnRelease;
            }
            set
            {
                if (_propmptForReceiptOnRelease != value)
                {
                    PublishChanged("PropmptForReceiptOnRelease", _propmptForReceiptOnRelease, value);
                    ChangeTracker.RecordOriginalValue("PropmptForReceiptOnRelease", _propmptForReceiptOnRelease);
                    _propmptForReceiptOnRelease = value;
                    OnPropertyChanged("PropmptForReceiptOnRelease");
                }
            }
        }
        private Nullable<bool> _propmptForReceiptOnRelease;
    
        [DataMemberAttribute()]
        public string RealizationStartDateFieldName
        {
            get
            {
                return _realizationStartDateFieldName;
            }
            set
            {
                if (_realizationStartDateFieldName != value)
                {
                    PublishChanged("RealizationStartDateFieldName", _realizationStartDateFieldName, value);
                    ChangeTracker.RecordOriginalValue("RealizationStartDateFieldName", _realizationStartDateFieldName);
                    _realizationStartDateFieldName = value;
                    OnPropertyChanged("RealizationStartDateFieldName");
                }
            }
        }
        private string _realizationStartDateFieldName;
    
        [DataMemberAttribute()]
        public Nullable<bool> ShowOriginalCase
        {
            get
            {
                return _showOriginalCase;
            }
            set
            {
                if (_showOriginalCase != value)
                {
                    PublishChanged("ShowOriginalCase", _showOriginalCase, value);
                    ChangeTracker.RecordOriginalValue("ShowOriginalCase", _showOriginalCase);
                    _showOriginalCase = value;
                    OnPropertyChanged("ShowOriginalCase");
                }
            }
        }
        private Nullable<bool> _showOriginalCase;
    
        [DataMemberAttribute()]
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
    
        [DataMemberAttribute()]
        public Nullable<System.DateTime> CreateDate
        {
            get
            {
                return _createDate.HasValue ? _createDate : DateTime.Now;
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
        private Nullable<System.DateTime> _createDate;
    
        [DataMemberAttribute()]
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
    
        [DataMemberAttribute()]
        public Nullable<System.DateTime> ModifyDate
        {
            get
            {
                return _modifyDate.HasValue ? _modifyDate : DateTime.Now;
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
        private Nullable<System.DateTime> _modifyDate;
    
        [DataMemberAttribute()]
        public Nullable<bool> RequireCourtEvent
        {
            get
            {
                return _requireCourtEvent;
            }
            set
            {
                if (_requireCourtEvent != value)
                {
                    PublishChanged("RequireCourtEvent", _requireCourtEvent, value);
                    ChangeTracker.RecordOriginalValue("RequireCourtEvent", _requireCourtEvent);
                    _requireCourtEvent = value;
                    OnPropertyChanged("RequireCourtEvent");
                }
            }
        }
        private Nullable<bool> _requireCourtEvent;
    
        [DataMemberAttribute()]
        public Nullable<bool> DefaultPostDateToIssueDate
        {
            get
            {
                return _defaultPostDateToIssueDate;
            }
            set
            {
                if (_defaultPostDateToIssueDate != value)
                {
                    PublishChanged("DefaultPostDateToIssueDate", _defaultPostDateToIssueDate, value);
                    ChangeTracker.RecordOriginalValue("DefaultPostDateToIssueDate", _defaultPostDateToIssueDate);
                    _defaultPostDateToIssueDate = value;
                    OnPropertyChanged("DefaultPostDateToIssueDate");
                }
            }
        }
        private Nullable<bool> _defaultPostDateToIssueDate;
    
        [DataMemberAttribute()]
        public Nullable<bool> DefaultIssueDate
        {
            get
            {
                return _defaultIssueDate;
            }
            set
            {
                if (_defaultIssueDate != value)
                {
                    PublishChanged("DefaultIssueDate", _defaultIssueDate, value);
                    ChangeTracker.RecordOriginalValue("DefaultIssueDate", _defaultIssueDate);
                    _defaultIssueDate = value;
                    OnPropertyChanged("DefaultIssueDate");
                }
            }
        }
        private Nullable<bool> _defaultIssueDate;
    
        [DataMemberAttribute()]
        public Nullable<bool> RequireDepositorParty
        {
            get
            {
                return _requireDepositorParty;
            }
            set
            {
                if (_requireDepositorParty != value)
                {
                    PublishChanged("RequireDepositorParty", _requireDepositorParty, value);
                    ChangeTracker.RecordOriginalValue("RequireDepositorParty", _requireDepositorParty);
                    _requireDepositorParty = value;
                    OnPropertyChanged("RequireDepositorParty");
                }
            }
        }
        private Nullable<bool> _requireDepositorParty;
    
        [DataMemberAttribute()]
        public Nullable<bool> RequireDefendantParty
        {
            get
            {
                return _requireDefendantParty;
            }
            set
            {
                if (_requireDefendantParty != value)
                {
                    PublishChanged("RequireDefendantParty", _requireDefendantParty, value);
                    ChangeTracker.RecordOriginalValue("RequireDefendantParty", _requireDefendantParty);
                    _requireDefendantParty = value;
                    OnPropertyChanged("RequireDefendantParty");
                }
            }
        }
        private Nullable<bool> _requireDefendantParty;
    
        [DataMemberAttribute()]
        public Nullable<bool> WarnIfBookingNumberNotFound
        {
            get
            {
                return _warnIfBookingNumberNotFound;
            }
            set
            {
                if (_warnIfBookingNumberNotFound != value)
                {
                    PublishChanged("WarnIfBookingNumberNotFound", _warnIfBookingNumberNotFound, value);
                    ChangeTracker.RecordOriginalValue("WarnIfBookingNumberNotFound", _warnIfBookingNumberNotFound);
                    _warnIfBookingNumberNotFound = value;
                    OnPropertyChanged("WarnIfBookingNumberNotFound");
                }
            }
        }
        private Nullable<bool> _warnIfBookingNumberNotFound;
    
        [DataMemberAttribute()]
        public Nullable<bool> RequireInsuranceInfoToPost
        {
            get
            {
                return _requireInsuranceInfoToPost;
            }
            set
            {
                if (_requireInsuranceInfoToPost != value)
                {
                    PublishChanged("RequireInsuranceInfoToPost", _requireInsuranceInfoToPost, value);
                    ChangeTracker.RecordOriginalValue("RequireInsuranceInfoToPost", _requireInsuranceInfoToPost);
                    _requireInsuranceInfoToPost = value;
                    OnPropertyChanged("RequireInsuranceInfoToPost");
                }
            }
        }
        private Nullable<bool> _requireInsuranceInfoToPost;

        #endregion

        #region Navigation Properties
    
        [DataMemberAttribute()]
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
        private TrackableCollection<cBondTypeBondStatus> _tblBondTypeBondStatus;
    
        [DataMemberAttribute()]
        public TrackableCollection<cBondTypeFee> tblBondTypeFees
        {
            get
            {
                if (_tblBondTypeFees == null)
                {
                    _tblBondTypeFees = new TrackableCollection<cBondTypeFee>();
                    _tblBondTypeFees.CollectionChanged += FixuptblBondTypeFees;
                }
                return _tblBondTypeFees;
            }
            set
            {
                if (!ReferenceEquals(_tblBondTypeFees, value))
                {
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        throw new InvalidOperationException("Cannot set the FixupChangeTrackingCollection when ChangeTracking is enabled");
                    }
                    if (_tblBondTypeFees != null)
                    {
                        _tblBondTypeFees.CollectionChanged -= FixuptblBondTypeFees;
                    }
                    _tblBondTypeFees = value;
                    if (_tblBondTypeFees != null)
                    {
                        _tblBondTypeFees.CollectionChanged += FixuptblBondTypeFees;
                    }
                    OnNavigationPropertyChanged("tblBondTypeFees");
                }
            }
        }
        private TrackableCollection<cBondTypeFee> _tblBondTypeFees;
    
        [DataMemberAttribute()]
        public TrackableCollection<cBondTypeForfeitureRealizationSchedule> tblBondTypeForfeitureRealizationSchedules
        {
            get
            {
                if (_tblBondTypeForfeitureRealizationSchedules == null)
                {
                    _tblBondTypeForfeitureRealizationSchedules = new TrackableCollection<cBondTypeForfeitureRealizationSchedule>();
                    _tblBondTypeForfeitureRealizationSchedules.CollectionChanged += FixuptblBondTypeForfeitureRealizationSchedules;
                }
                return _tblBondTypeForfeitureRealizationSchedules;
            }
            set
            {
                if (!ReferenceEquals(_tblBondTypeForfeitureRealizationSchedules, value))
                {
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        throw new InvalidOperationException("Cannot set the FixupChangeTrackingCollection when ChangeTracking is enabled");
                    }
                    if (_tblBondTypeForfeitureRealizationSchedules != null)
                    {
                        _tblBondTypeForfeitureRealizationSchedules.CollectionChanged -= FixuptblBondTypeForfeitureRealizationSchedules;
                    }
                    _tblBondTypeForfeitureRealizationSchedules = value;
                    if (_tblBondTypeForfeitureRealizationSchedules != null)
                    {
                        _tblBondTypeForfeitureRealizationSchedules.CollectionChanged += FixuptblBondTypeForfeitureRealizationSchedules;
                    }
                    OnNavigationPropertyChanged("tblBondTypeForfeitureRealizationSchedules");
                }
            }
        }
        private TrackableCollection<cBondTypeForfeitureRealizationSchedule> _tblBondTypeForfeitureRealizationSchedules;
    
        [DataMemberAttribute()]
        public TrackableCollection<cCaseBond> tblCaseBonds
        {
            get
            {
                if (_tblCaseBonds == null)
                {
                    _tblCaseBonds = new TrackableCollection<cCaseBond>();
                    _tblCaseBonds.CollectionChanged += FixuptblCaseBonds;
                }
                return _tblCaseBonds;
            }
            set
            {
                if (!ReferenceEquals(_tblCaseBonds, value))
                {
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        throw new InvalidOperationException("Cannot set the FixupChangeTrackingCollection when ChangeTracking is enabled");
                    }
                    if (_tblCaseBonds != null)
                    {
                        _tblCaseBonds.CollectionChanged -= FixuptblCaseBonds;
                    }
                    _tblCaseBonds = value;
                    if (_tblCaseBonds != null)
                    {
                        _tblCaseBonds.CollectionChanged += FixuptblCaseBonds;
                    }
                    OnNavigationPropertyChanged("tblCaseBonds");
                }
            }
        }
        private TrackableCollection<cCaseBond> _tblCaseBonds;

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
        [DataMemberAttribute()]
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
            tblBondTypeBondStatus.Clear();
            tblBondTypeFees.Clear();
            tblBondTypeForfeitureRealizationSchedules.Clear();
            tblCaseBonds.Clear();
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
                    item.BondType = this;
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        if (!item.ChangeTracker.ChangeTrackingEnabled)
                        {
                            item.StartTracking();
                        }
                        ChangeTracker.RecordAdditionToCollectionProperties("tblBondTypeBondStatus", item);
                    }
                }
            }
            if (e.OldItems != null)
            {
                foreach (cBondTypeBondStatus item in e.OldItems)
                {
                    if (ReferenceEquals(item.BondType, this))
                    {
                        item.BondType = null;
                    }
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        ChangeTracker.RecordRemovalFromCollectionProperties("tblBondTypeBondStatus", item);
                    }
                }
            }
        }
        
        private void FixuptblBondTypeFees(object sender, NotifyCollectionChangedEventArgs e)
        {
            if (IsDeserializing)
            {
                return;
            }
            if (e.NewItems != null)
            {
                foreach (cBondTypeFee item in e.NewItems)
                {
                    item.tblBondType = this;
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        if (!item.ChangeTracker.ChangeTrackingEnabled)
                        {
                            item.StartTracking();
                        }
                        ChangeTracker.RecordAdditionToCollectionProperties("tblBondTypeFees", item);
                    }
                }
            }
            if (e.OldItems != null)
            {
                foreach (cBondTypeFee item in e.OldItems)
                {
                    if (ReferenceEquals(item.tblBondType, this))
                    {
                        item.tblBondType = null;
                    }
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        ChangeTracker.RecordRemovalFromCollectionProperties("tblBondTypeFees", item);
                    }
                }
            }
        }
        
        private void FixuptblBondTypeForfeitureRealizationSchedules(object sender, NotifyCollectionChangedEventArgs e)
        {
            if (IsDeserializing)
            {
                return;
            }
            if (e.NewItems != null)
            {
                foreach (cBondTypeForfeitureRealizationSchedule item in e.NewItems)
                {
                    item.tblBondType = this;
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        if (!item.ChangeTracker.ChangeTrackingEnabled)
                        {
                            item.StartTracking();
                        }
                        ChangeTracker.RecordAdditionToCollectionProperties("tblBondTypeForfeitureRealizationSchedules", item);
                    }
                }
            }
            if (e.OldItems != null)
            {
                foreach (cBondTypeForfeitureRealizationSchedule item in e.OldItems)
                {
                    if (ReferenceEquals(item.tblBondType, this))
                    {
                        item.tblBondType = null;
                    }
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        ChangeTracker.RecordRemovalFromCollectionProperties("tblBondTypeForfeitureRealizationSchedules", item);
                    }
                }
            }
        }
        
        private void FixuptblCaseBonds(object sender, NotifyCollectionChangedEventArgs e)
        {
            if (IsDeserializing)
            {
                return;
            }
            if (e.NewItems != null)
            {
                foreach (cCaseBond item in e.NewItems)
                {
                    item.tblBondType = this;
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        if (!item.ChangeTracker.ChangeTrackingEnabled)
                        {
                            item.StartTracking();
                        }
                        ChangeTracker.RecordAdditionToCollectionProperties("tblCaseBonds", item);
                    }
                }
            }
            if (e.OldItems != null)
            {
                foreach (cCaseBond item in e.OldItems)
                {
                    if (ReferenceEquals(item.tblBondType, this))
                    {
                        item.tblBondType = null;
                    }
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        ChangeTracker.RecordRemovalFromCollectionProperties("tblCaseBonds", item);
                    }
                }
            }
        }

        #endregion
        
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
    }
}
