namespace Benchmark.Domain.MainModule.Entities {
    using System;
    using System.Xml.XPath;
    using System.Xml.Serialization;
    using System.Xml.Schema;
    using System.Runtime.Serialization;
    using System.Diagnostics.CodeAnalysis;
    using System.ServiceModel;
    using FENRIZA.Domain.Core.Entities;
    using FENRIZA.Utilities;
    
    
    [System.Runtime.Serialization.DataContractAttribute(IsReference=true)]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("STE-EF", ".NET 4.0")]
    [System.Diagnostics.CodeAnalysis.ExcludeFromCodeCoverage()]
    public class cCourtTypeProcessActionType : Publisher, FENRIZA.Domain.Core.Entities.IObjectWithChangeTracker, System.ComponentModel.INotifyPropertyChanged, IPublisher {
        private g _globalClass = null;
        public g GlobalClass { get { return _globalClass; } set { _globalClass = value; } }
    
        private int _courtTypeProcessActionTypeID;
        private int _courtTypeID;
        private System.Nullable<int> _processActionTypeID;
        private System.Nullable<int> _sequenceNumberID;
        private System.Nullable<bool> _courtTypeDefault;
        private System.Nullable<bool> _requiredSignature;
        private string _initialStatusCode;
        private string _finalizeStatusCode;
        private string _issueToPartyType;
        private string _defaultProcessActionReasonCode;
        private string _method;
        private System.Nullable<int> _executingAgencyPartyID;
        private System.Nullable<int> _executingOfficerPartyID;
        private System.Nullable<decimal> _bondAmount;
        private string _releaseOptions;
        private string _chargeReleaseOptions;
        private string _chargeExtraditionRadius;
        private string _statusCodeTriggeringCourtTypeChange;
        private System.Nullable<int> _changeToCourtTypeID;
        private System.Nullable<int> _createByUserID;
        private System.Nullable<System.DateTime> _createDate;
        private System.Nullable<int> _modifyByUserID;
        private System.Nullable<System.DateTime> _modifyDate;
        private string _reportsToPrint;
        private System.Nullable<int> _currentStatusDocketCodeID;
        private string _scanDocketCodes;
        private string _warrantNumberFormat;

        public string TableName
        {
            get { return "tblCourtTypeProcessActionType"; }
        }
        public int ID
        {
            get
            {
                int ID = 0;
                Int32.TryParse(this.CourtTypeProcessActionTypeID.ToString(), out ID);
                return ID;
            }
        }
    
        [DataMember()]
        public int CourtTypeProcessActionTypeID
        {
            get { return _courtTypeProcessActionTypeID; }
            set
            {
                if (_courtTypeProcessActionTypeID != value)
                {
    				PublishChanged("CourtTypeProcessActionTypeID", _courtTypeProcessActionTypeID, value);
                    if (ChangeTracker.ChangeTrackingEnabled && ChangeTracker.State != ObjectState.Added)
                    {
                        throw new System.InvalidOperationException("The property 'CourtTypeProcessActionTypeID' is part of the object's key and cannot be changed. Changes to key properties can only be made when the object is not being tracked or is in the Added state.");
                    }
                    _courtTypeProcessActionTypeID = value;
                    OnPropertyChanged("CourtTypeProcessActionTypeID");
                }
            }
        }
    
        [DataMember()]
        public int CourtTypeID
        {
            get { return _courtTypeID; }
            set
            {
                if (_courtTypeID != value)
                {
    				PublishChanged("CourtTypeID", _courtTypeID, value);
                    ChangeTracker.RecordOriginalValue("CourtTypeID", _courtTypeID);
                    _courtTypeID = value;
                    OnPropertyChanged("CourtTypeID");
                }
            }
        }
    
        [DataMember()]
        public System.Nullable<int> ProcessActionTypeID
        {
            get { return _processActionTypeID; }
            set
            {
                if (_processActionTypeID != value)
                {
    				PublishChanged("ProcessActionTypeID", _processActionTypeID, value);
                    ChangeTracker.RecordOriginalValue("ProcessActionTypeID", _processActionTypeID);
                    _processActionTypeID = value;
                    OnPropertyChanged("ProcessActionTypeID");
                }
            }
        }
    
        [DataMember()]
        public System.Nullable<int> SequenceNumberID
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
    
        [DataMember()]
        public System.Nullable<bool> CourtTypeDefault
        {
            get { return _courtTypeDefault; }
            set
            {
                if (_courtTypeDefault != value)
                {
    				PublishChanged("CourtTypeDefault", _courtTypeDefault, value);
                    ChangeTracker.RecordOriginalValue("CourtTypeDefault", _courtTypeDefault);
                    _courtTypeDefault = value;
                    OnPropertyChanged("CourtTypeDefault");
                }
            }
        }
    
        [DataMember()]
        public System.Nullable<bool> RequiredSignature
        {
            get { return _requiredSignature; }
            set
            {
                if (_requiredSignature != value)
                {
    				PublishChanged("RequiredSignature", _requiredSignature, value);
                    ChangeTracker.RecordOriginalValue("RequiredSignature", _requiredSignature);
                    _requiredSignature = value;
                    OnPropertyChanged("RequiredSignature");
                }
            }
        }
    
        [DataMember()]
        public string InitialStatusCode
        {
            get { return _initialStatusCode; }
            set
            {
                if (_initialStatusCode != value)
                {
    				PublishChanged("InitialStatusCode", _initialStatusCode, value);
                    ChangeTracker.RecordOriginalValue("InitialStatusCode", _initialStatusCode);
                    _initialStatusCode = value;
                    OnPropertyChanged("InitialStatusCode");
                }
            }
        }
    
        [DataMember()]
        public string FinalizeStatusCode
        {
            get { return _finalizeStatusCode; }
            set
            {
                if (_finalizeStatusCode != value)
                {
    				PublishChanged("FinalizeStatusCode", _finalizeStatusCode, value);
                    ChangeTracker.RecordOriginalValue("FinalizeStatusCode", _finalizeStatusCode);
                    _finalizeStatusCode = value;
                    OnPropertyChanged("FinalizeStatusCode");
                }
            }
        }
    
        [DataMember()]
        public string IssueToPartyType
        {
            get { return _issueToPartyType; }
            set
            {
                if (_issueToPartyType != value)
                {
    				PublishChanged("IssueToPartyType", _issueToPartyType, value);
                    ChangeTracker.RecordOriginalValue("IssueToPartyType", _issueToPartyType);
                    _issueToPartyType = value;
                    OnPropertyChanged("IssueToPartyType");
                }
            }
        }
    
        [DataMember()]
        public string DefaultProcessActionReasonCode
        {
            get { return _defaultProcessActionReasonCode; }
            set
            {
                if (_defaultProcessActionReasonCode != value)
                {
    				PublishChanged("DefaultProcessActionReasonCode", _defaultProcessActionReasonCode, value);
                    ChangeTracker.RecordOriginalValue("DefaultProcessActionReasonCode", _defaultProcessActionReasonCode);
                    _defaultProcessActionReasonCode = value;
                    OnPropertyChanged("DefaultProcessActionReasonCode");
                }
            }
        }
    
        [DataMember()]
        public string Method
        {
            get { return _method; }
            set
            {
                if (_method != value)
                {
    				PublishChanged("Method", _method, value);
                    ChangeTracker.RecordOriginalValue("Method", _method);
                    _method = value;
                    OnPropertyChanged("Method");
                }
            }
        }
    
        [DataMember()]
        public System.Nullable<int> ExecutingAgencyPartyID
        {
            get { return _executingAgencyPartyID; }
            set
            {
                if (_executingAgencyPartyID != value)
                {
    				PublishChanged("ExecutingAgencyPartyID", _executingAgencyPartyID, value);
                    ChangeTracker.RecordOriginalValue("ExecutingAgencyPartyID", _executingAgencyPartyID);
                    _executingAgencyPartyID = value;
                    OnPropertyChanged("ExecutingAgencyPartyID");
                }
            }
        }
    
        [DataMember()]
        public System.Nullable<int> ExecutingOfficerPartyID
        {
            get { return _executingOfficerPartyID; }
            set
            {
                if (_executingOfficerPartyID != value)
                {
    				PublishChanged("ExecutingOfficerPartyID", _executingOfficerPartyID, value);
                    ChangeTracker.RecordOriginalValue("ExecutingOfficerPartyID", _executingOfficerPartyID);
                    _executingOfficerPartyID = value;
                    OnPropertyChanged("ExecutingOfficerPartyID");
                }
            }
        }
    
        [DataMember()]
        public System.Nullable<decimal> BondAmount
        {
            get { return _bondAmount; }
            set
            {
                if (_bondAmount != value)
                {
    				PublishChanged("BondAmount", _bondAmount, value);
                    ChangeTracker.RecordOriginalValue("BondAmount", _bondAmount);
                    _bondAmount = value;
                    OnPropertyChanged("BondAmount");
                }
            }
        }
    
        [DataMember()]
        public string ReleaseOptions
        {
            get { return _releaseOptions; }
            set
            {
                if (_releaseOptions != value)
                {
    				PublishChanged("ReleaseOptions", _releaseOptions, value);
                    ChangeTracker.RecordOriginalValue("ReleaseOptions", _releaseOptions);
                    _releaseOptions = value;
                    OnPropertyChanged("ReleaseOptions");
                }
            }
        }
    
        [DataMember()]
        public string ChargeReleaseOptions
        {
            get { return _chargeReleaseOptions; }
            set
            {
                if (_chargeReleaseOptions != value)
                {
    				PublishChanged("ChargeReleaseOptions", _chargeReleaseOptions, value);
                    ChangeTracker.RecordOriginalValue("ChargeReleaseOptions", _chargeReleaseOptions);
                    _chargeReleaseOptions = value;
                    OnPropertyChanged("ChargeReleaseOptions");
                }
            }
        }
    
        [DataMember()]
        public string ChargeExtraditionRadius
        {
            get { return _chargeExtraditionRadius; }
            set
            {
                if (_chargeExtraditionRadius != value)
                {
    				PublishChanged("ChargeExtraditionRadius", _chargeExtraditionRadius, value);
                    ChangeTracker.RecordOriginalValue("ChargeExtraditionRadius", _chargeExtraditionRadius);
                    _chargeExtraditionRadius = value;
                    OnPropertyChanged("ChargeExtraditionRadius");
                }
            }
        }
    
        [DataMember()]
        public string StatusCodeTriggeringCourtTypeChange
        {
            get { return _statusCodeTriggeringCourtTypeChange; }
            set
            {
                if (_statusCodeTriggeringCourtTypeChange != value)
                {
    				PublishChanged("StatusCodeTriggeringCourtTypeChange", _statusCodeTriggeringCourtTypeChange, value);
                    ChangeTracker.RecordOriginalValue("StatusCodeTriggeringCourtTypeChange", _statusCodeTriggeringCourtTypeChange);
                    _statusCodeTriggeringCourtTypeChange = value;
                    OnPropertyChanged("StatusCodeTriggeringCourtTypeChange");
                }
            }
        }
    
        [DataMember()]
        public System.Nullable<int> ChangeToCourtTypeID
        {
            get { return _changeToCourtTypeID; }
            set
            {
                if (_changeToCourtTypeID != value)
                {
    				PublishChanged("ChangeToCourtTypeID", _changeToCourtTypeID, value);
                    ChangeTracker.RecordOriginalValue("ChangeToCourtTypeID", _changeToCourtTypeID);
                    _changeToCourtTypeID = value;
                    OnPropertyChanged("ChangeToCourtTypeID");
                }
            }
        }
    
        [DataMember()]
        public System.Nullable<int> CreateByUserID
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
    
        [DataMember()]
        public System.Nullable<System.DateTime> CreateDate
        {
            get { if (!_createDate.HasValue) return DateTime.Now; return _createDate; }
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
    
        [DataMember()]
        public System.Nullable<int> ModifyByUserID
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
    
        [DataMember()]
        public System.Nullable<System.DateTime> ModifyDate
        {
            get { if (!_modifyDate.HasValue) return DateTime.Now; return _modifyDate; }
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
    
        [DataMember()]
        public string ReportsToPrint
        {
            get { return _reportsToPrint; }
            set
            {
                if (_reportsToPrint != value)
                {
    				PublishChanged("ReportsToPrint", _reportsToPrint, value);
                    ChangeTracker.RecordOriginalValue("ReportsToPrint", _reportsToPrint);
                    _reportsToPrint = value;
                    OnPropertyChanged("ReportsToPrint");
                }
            }
        }
    
        [DataMember()]
        public System.Nullable<int> CurrentStatusDocketCodeID
        {
            get { return _currentStatusDocketCodeID; }
            set
            {
                if (_currentStatusDocketCodeID != value)
                {
    				PublishChanged("CurrentStatusDocketCodeID", _currentStatusDocketCodeID, value);
                    ChangeTracker.RecordOriginalValue("CurrentStatusDocketCodeID", _currentStatusDocketCodeID);
                    _currentStatusDocketCodeID = value;
                    OnPropertyChanged("CurrentStatusDocketCodeID");
                }
            }
        }
    
        [DataMember()]
        public string ScanDocketCodes
        {
            get { return _scanDocketCodes; }
            set
            {
                if (_scanDocketCodes != value)
                {
    				PublishChanged("ScanDocketCodes", _scanDocketCodes, value);
                    ChangeTracker.RecordOriginalValue("ScanDocketCodes", _scanDocketCodes);
                    _scanDocketCodes = value;
                    OnPropertyChanged("ScanDocketCodes");
                }
            }
        }
    
        [DataMember()]
        public string WarrantNumberFormat
        {
            get { return _warrantNumberFormat; }
            set
            {
                if (_warrantNumberFormat != value)
                {
    				PublishChanged("WarrantNumberFormat", _warrantNumberFormat, value);
                    ChangeTracker.RecordOriginalValue("WarrantNumberFormat", _warrantNumberFormat);
                    _warrantNumberFormat = value;
                    OnPropertyChanged("WarrantNumberFormat");
                }
            }
        }

    
        #region Change Tracking
    
        protected virtual void OnPropertyChanged(string propertyName)
        {
            if (this.ChangeTracker.State != ObjectState.Added && this.ChangeTracker.State != ObjectState.Deleted)
            {
                this.ChangeTracker.State = ObjectState.Modified;
            }
            if (_propertyChanged != null)
            {
                _propertyChanged(this, new System.ComponentModel.PropertyChangedEventArgs(propertyName));
            }
        }
        protected virtual void OnNavigationPropertyChanged(string propertyName)
        {
            if (_propertyChanged != null)
            {
                _propertyChanged(this, new System.ComponentModel.PropertyChangedEventArgs(propertyName));
            }
        }
        event System.ComponentModel.PropertyChangedEventHandler System.ComponentModel.INotifyPropertyChanged.PropertyChanged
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
        private event System.ComponentModel.PropertyChangedEventHandler _propertyChanged;
    
        [DataMember()]
        public FENRIZA.Domain.Core.Entities.ObjectChangeTracker ChangeTracker
        {
            get
            {
                if (_changeTracker == null)
                {
                    _changeTracker = new FENRIZA.Domain.Core.Entities.ObjectChangeTracker();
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
        private FENRIZA.Domain.Core.Entities.ObjectChangeTracker _changeTracker;
    
        private void HandleObjectStateChanging(object sender, FENRIZA.Domain.Core.Entities.ObjectStateChangingEventArgs e)
        {
            if (e.NewState == FENRIZA.Domain.Core.Entities.ObjectState.Deleted)
            {
                ClearNavigationProperties();
            }
        }
        #endregion
    
    
        #region Association Fixup
    
        protected bool IsDeserializing { get; private set; }
    
        [OnDeserializing()]
        public void OnDeserializingMethod(StreamingContext context)
        {
            IsDeserializing = true;
        }
    
        [OnDeserialized()]
        public void OnDeserializedMethod(StreamingContext context)
        {
            IsDeserializing = false;
            ChangeTracker.ChangeTrackingEnabled = true;
        }
    
        protected virtual void ClearNavigationProperties()
        {
        }
        #endregion

    
        #region IPublisher Implementation
    
    	public string ParentTableName
    	{
    		get { return null; }
    		set {}
    	}
    
    	public System.Nullable<int> ParentTableID
    	{
    		get { return 0; }
    		set {}
    	}
        #endregion
    }
}
