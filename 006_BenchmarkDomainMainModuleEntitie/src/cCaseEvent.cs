namespace Benchmark.Domain.MainModule.Entities
{
    using System;
    using System.CodeDom.Compiler;
    using System.Collections.Generic;
    using System.Diagnostics.CodeAnalysis;
    using System.Linq;
    using System.Runtime.Serialization;
    using System.ComponentModel;
    using System.ServiceModel;
    using FENRIZA.Utilities;
    using FENRIZA.Domain.Core.Entities;
    using System.Security;
    using System.Security.Cryptography;   
    [DataContract(IsReference = true)]
    [KnownType(typeof(cCase))]
    [KnownType(typeof(cEvent))]
    [GeneratedCodeAttribute("STE-EF", ".NET 4.0")]
    [ExcludeFromCodeCoverage]
    public class cCaseEvent : Publisher, IObjectWithChangeTracker, INotifyPropertyChanged, IPublisher
    {
        #region Private Fields
        private g _globalClass;
        private int _caseEventID;
        private Nullable<int> _caseID;
        private Nullable<int> _eventID;
        private Nullable<int> _caseEventTypeID;
        private Nullable<DateTime> _caseStartDateTime;
        private Nullable<DateTime> _actualStartDateTime;
        private Nullable<bool> _present;
        private Nullable<bool> _defAttyPresent;
        private Nullable<bool> _pltfAttyPresent;
        private string _courtResult;
        private Nullable<DateTime> _courtResultDate;
        private string _remark;
        private Nullable<int> _createByUserID;
        private Nullable<System.DateTime> _createDate;
        private Nullable<int> _modifyByUserID;
        private Nullable<System.DateTime> _modifyDate;
        private Nullable<int> _continuedToCaseEventID;
        private string _courtAppearanceLookupCodes;
        private string _courtAppearancePartyIDs;
        private string _jACSMotionDescription;
        private string _cancelReason;
        private Nullable<DateTime> _defendantPresentDate;
        private Nullable<DateTime> _defAttyPresentDate;
        private Nullable<DateTime> _pltfAttyPresentDate;
        private string _routing;
        private string _appearanceReason;
        private string _appearanceDuration;
        private cCase _courtCase;

        private cEvent _courtEvent;
        private ObjectChangeTracker _changeTracker;

        #endregion
        #region Public Properties
        public g GlobalClass { get { return _globalClass; } set { _globalClass = value; } }
        public string TableName { get { return "tblCaseEvent"; } }
        public int ID
        {
            get
            {
                Int32 i = 0;
                Int32.TryParse(CaseEventID.ToString(), out i);

                return i;
            }
        }
        [DataMember]
        public int CaseEventID
        {
            get
            {
                return _caseEventID;
            }
            set
            {
                if (_caseEventID != value)
                {
                    PublishChanged("CaseEventID", _caseEventID, value);
                    if (ChangeTracker.ChangeTrackingEnabled && ChangeTracker.State != ObjectState.Added)
                    {
                        throw new InvalidOperationException("The property '" + "CaseEventID" + "' is part of the object's key and cannot be changed. Changes to key properties can only be made when the object is not being tracked or is in the Added state.");
                    }
                    _caseEventID = value;
                    OnPropertyChanged("CaseEventID");
                }
            }
        }
        [DataMember]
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
                    if (!IsDeserializing)
                    {
                        if (CourtCase != null && CourtCase.CaseID != value)
                        {
                            CourtCase = null;
                        }
                    }
                    _caseID = value;
                    OnPropertyChanged("CaseID");
                }
            }
        }
        [DataMember]
        public Nullable<int> EventID
        {
            get
            {
                return _eventID;
            }
            set
            {
                if (_eventID != value)
                {
                    PublishChanged("EventID", _eventID, value);
                    ChangeTracker.RecordOriginalValue("EventID", _eventID);
                    if (!IsDeserializing)
                    {
                        if (CourtEvent != null && CourtEvent.EventID != value)
                        {
                            CourtEvent = null;
                        }
                    }
                    _eventID = value;
                    OnPropertyChanged("EventID");
                }
            }
        }
        [DataMember]
        public Nullable<int> CaseEventTypeID
        {
            get
            {
                return _caseEventTypeID;
            }
            set
            {
                if (_caseEventTypeID != value)
                {
                    PublishChanged("CaseEventTypeID", _caseEventTypeID, value);
                    ChangeTracker.RecordOriginalValue("CaseEventTypeID", _caseEventTypeID);
                    _caseEventTypeID = value;
                    OnPropertyChanged("CaseEventTypeID");
                }
            }
        }
        [DataMember]
        public Nullable<System.DateTime> CaseStartDateTime
        {
            get
            {
                return _caseStartDateTime;
            }
            set
            {
                if (_caseStartDateTime != value)
                {
                    PublishChanged("CaseStartDateTime", _caseStartDateTime, value);
                    ChangeTracker.RecordOriginalValue("CaseStartDateTime", _caseStartDateTime);
                    _caseStartDateTime = value;
                    OnPropertyChanged("CaseStartDateTime");
                }
            }
        }
        [DataMember]
        public Nullable<System.DateTime> ActualStartDateTime
        {
            get
            {
                return _actualStartDateTime;
            }
            set
            {
                if (_actualStartDateTime != value)
                {
                    PublishChanged("ActualStartDateTime", _actualStartDateTime, value);
                    ChangeTracker.RecordOriginalValue("ActualStartDateTime", _actualStartDateTime);
                    _actualStartDateTime = value;
                    OnPropertyChanged("ActualStartDateTime");
                }
            }
        }
        [DataMember]
        public Nullable<bool> Present
        {
            get
            {
                return _present;
            }
            set
            {
                if (_present != value)
                {
                    PublishChanged("Present", _present, value);
                    ChangeTracker.RecordOriginalValue("Present", _present);
                    _present = value;
                    OnPropertyChanged("Present");
                }
            }
        }
        [DataMember]
        public Nullable<bool> DefAttyPresent
        {
            get
            {
                return _defAttyPresent;
            }
            set
            {
                if (_defAttyPresent != value)
                {
                    PublishChanged("DefAttyPresent", _defAttyPresent, value);
                    ChangeTracker.RecordOriginalValue("DefAttyPresent", _defAttyPresent);
                    _defAttyPresent = value;
                    OnPropertyChanged("DefAttyPresent");
                }
            }
        }
        [DataMember]
        public Nullable<bool> PltfAttyPresent
        {
            get
            {
                return _pltfAttyPresent;
            }
            set
            {
                if (_pltfAttyPresent != value)
                {
                    PublishChanged("PltfAttyPresent", _pltfAttyPresent, value);
                    ChangeTracker.RecordOriginalValue("PltfAttyPresent", _pltfAttyPresent);
                    _pltfAttyPresent = value;
                    OnPropertyChanged("PltfAttyPresent");
                }
            }
        }
        [DataMember]
        public string CourtResult
        {
            get
            {
                return _courtResult;
            }
            set
            {
                if (_courtResult != value)
                {
                    PublishChanged("CourtResult", _courtResult, value);
                    ChangeTracker.RecordOriginalValue("CourtResult", _courtResult);
                    _courtResult = value;
                    OnPropertyChanged("CourtResult");
                }
            }
        }
        [DataMember]
        public Nullable<System.DateTime> CourtResultDate
        {
            get
            {
                return _courtResultDate;
            }
            set
            {
                if (_courtResultDate != value)
                {
                    PublishChanged("CourtResultDate", _courtResultDate, value);
                    ChangeTracker.RecordOriginalValue("CourtResultDate", _courtResultDate);
                    _courtResultDate = value;
                    OnPropertyChanged("CourtResultDate");
                }
            }
        }
        [DataMember]
        public string Remark
        {
            get
            {
                return _remark;
            }
            set
            {
                if (_remark != value)
                {
                    PublishChanged("Remark", _remark, value);
                    ChangeTracker.RecordOriginalValue("Remark", _remark);
                    _remark = value;
                    OnPropertyChanged("Remark");
                }
            }
        }
        [DataMember]
        public Nullable<int> CreateByUserID
        {
            get
            {
                return _createByUserID;
            }
            set
            {
                if(_createByUserID != value)
                {
                    PublishChanged("CreateByUserID", _createByUserID, value);
                    ChangeTracker.RecordOriginalValue("CreateByUserID", _createByUserID);
                    _createByUserID = value;
                    OnPropertyChanged("CreateByUserID");
                }
            }   
        }
        [DataMember]
        public Nullable<System.DateTime> CreateDate
        {
            get
            {
                if (!_createDate.HasValue)
                {
                    return DateTime.Now;
                }
                return _createDate;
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
            get
            {
                return _modifyByUserID;
            }
            set
            {
                if(_modifyByUserID != value)
                {
                    PublishChanged("ModifyByUserID", _modifyByUserID, value);
                    ChangeTracker.RecordOriginalValue("ModifyByUserID", _modifyByUserID);
                    _modifyByUserID = value;
                    OnPropertyChanged("ModifyByUserID");
                }
            }   
        }
        [DataMember]
        public Nullable<System.DateTime> ModifyDate
        {
            get
            {
                if (!_modifyDate.HasValue)
                {
                    return DateTime.Now;
                }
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
        [DataMember]
        public Nullable<int> ContinuedToCaseEventID
        {
            get
            {
                return _continuedToCaseEventID;
            }
            set
            {
                if (_continuedToCaseEventID != value)
                {
                    PublishChanged("ContinuedToCaseEventID", _continuedToCaseEventID, value);
                    ChangeTracker.RecordOriginalValue("ContinuedToCaseEventID", _continuedToCaseEventID);
                    _continuedToCaseEventID = value;
                    OnPropertyChanged("ContinuedToCaseEventID");
                }
            }
        }
        [DataMember]
        public string CourtAppearanceLookupCodes
        {
            get
            {
                return _courtAppearanceLookupCodes;
            }
            set
            {
                if (_courtAppearanceLookupCodes != value)
                {
                    PublishChanged("CourtAppearanceLookupCodes", _courtAppearanceLookupCodes, value);
                    ChangeTracker.RecordOriginalValue("CourtAppearanceLookupCodes", _courtAppearanceLookupCodes);
                    _courtAppearanceLookupCodes = value;
                    OnPropertyChanged("CourtAppearanceLookupCodes");
                }
            }
        }
        [DataMember]
        public string CourtAppearancePartyIDs
        {
            get
            {
                return _courtAppearancePartyIDs;
            }
            set
            {
                if (_courtAppearancePartyIDs != value)
                {
                    PublishChanged("CourtAppearancePartyIDs", _courtAppearancePartyIDs, value);
                    ChangeTracker.RecordOriginalValue("CourtAppearancePartyIDs", _courtAppearancePartyIDs);
                    _courtAppearancePartyIDs = value;
                    OnPropertyChanged("CourtAppearancePartyIDs");
                }
            }
        }
        [DataMember]
        public string JACSMotionDescription
        {
            get
            {
                return _jACSMotionDescription;
            }
            set
            {
                if (_jACSMotionDescription != value)
                {
                    PublishChanged("JACSMotionDescription", _jACSMotionDescription, value);
                    ChangeTracker.RecordOriginalValue("JACSMotionDescription", _jACSMotionDescription);
                    _jACSMotionDescription = value;
                    OnPropertyChanged("JACSMotionDescription");
                }
            }
        }
        [DataMember]
        public string CancelReason
        {
            get
            {
                return _cancelReason;
            }
            set
            {
                if (_cancelReason != value)
                {
                    PublishChanged("CancelReason", _cancelReason, value);
                    ChangeTracker.RecordOriginalValue("CancelReason", _cancelReason);
                    _cancelReason = value;
                    OnPropertyChanged("CancelReason");
                }
            }
        }
        [DataMember]
        public Nullable<System.DateTime> DefendantPresentDate
        {
            get
            {
                return _defendantPresentDate;
            }
            set
            {
                if (_defendantPresentDate != value)
                {
                    PublishChanged("DefendantPresentDate", _defendantPresentDate, value);
                    ChangeTracker.RecordOriginalValue("DefendantPresentDate", _defendantPresentDate);
                    _defendantPresentDate = value;
                    OnPropertyChanged("DefendantPresentDate");
                }
            }
        }
        [DataMember]
        public Nullable<System.DateTime> DefAttyPresentDate
        {
            get
            {
                return _defAttyPresentDate;
            }
            set
            {
                if (_defAttyPresentDate != value)
                {
                    PublishChanged("DefAttyPresentDate", _defAttyPresentDate, value);
                    ChangeTracker.RecordOriginalValue("DefAttyPresentDate", _defAttyPresentDate);
                    _defAttyPresentDate = value;
                    OnPropertyChanged("DefAttyPresentDate");
                }
            }
        }
        [DataMember]
        public Nullable<System.DateTime> PltfAttyPresentDate
        {
            get
            {
                return _pltfAttyPresentDate;
            }
            set
            {
                if (_pltfAttyPresentDate != value)
                {
                    PublishChanged("PltfAttyPresentDate", _pltfAttyPresentDate, value);
                    ChangeTracker.RecordOriginalValue("PltfAttyPresentDate", _pltfAttyPresentDate);
                    _pltfAttyPresentDate = value;
                    OnPropertyChanged("PltfAttyPresentDate");
                }
            }
        }
        [DataMember]
        public string Routing
        {
            get
            {
                return _routing;
            }
            set
            {
                if (_routing != value)
                {
                    PublishChanged("Routing", _routing, value);
                    ChangeTracker.RecordOriginalValue("Routing", _routing);
                    _routing = value;
                    OnPropertyChanged("Routing");
                }
            }
        }
        [DataMember]
        public string AppearanceReason
        {
            get
            {
                return _appearanceReason;
            }
            set
            {
                if (_appearanceReason != value)
                {
                    PublishChanged("AppearanceReason", _appearanceReason, value);
                    ChangeTracker.RecordOriginalValue("AppearanceReason", _appearanceReason);
                    _appearanceReason = value;
                    OnPropertyChanged("AppearanceReason");
                }
            }
        }
        [DataMember]
        public string AppearanceDuration
        {
            get
            {
                return _appearanceDuration;
            }
            set
            {
                if (_appearanceDuration != value)
                {
                    PublishChanged("AppearanceDuration", _appearanceDuration, value);
                    ChangeTracker.RecordOriginalValue("AppearanceDuration", _appearanceDuration);
                    _appearanceDuration = value;
                    OnPropertyChanged("AppearanceDuration");
                }
            }
        }
        [DataMember]
        public cCase CourtCase
        {
            get
            {
                return _courtCase;
            }
            set
            {
                if (!ReferenceEquals(_courtCase, value))
                {
                    var previousValue = _courtCase;
                    _courtCase = value;
                    FixupCourtCase(previousValue);
                    OnNavigationPropertyChanged("CourtCase");
                }
            }
        }
        [DataMember]
        public cEvent CourtEvent
        {
            get
            {
                return _courtEvent;
            }
            set
            {
                if (!ReferenceEquals(_courtEvent, value))
                {
                    var previousValue = _courtEvent;
                    _courtEvent = value;
                    FixupCourtEvent(previousValue);
                    OnNavigationPropertyChanged("CourtEvent");
                }
            }
        }
        #endregion
        #region ChangeTracking
    
        #region INotifyPropertyChanged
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
    
        event PropertyChangedEventHandler INotifyPropertyChanged.PropertyChanged
        {
            add { _propertyChanged += value; }
            remove { _propertyChanged -= value; }
        }
        private event PropertyChangedEventHandler _propertyChanged;
        #endregion
    
        #region IObjectWithChangeTracker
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
        #endregion
    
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
            CourtCase = null;
    		CourtEvent = null;

        }
        #endregion
    
        #region Association Fixup
    
        private void FixupCourtCase(cCase previousValue, bool skipKeys = false)
        {
            if (IsDeserializing)
            {
                return;
            }
    
            if (previousValue != null && previousValue.CaseEvents.Contains(this))
            {
                previousValue.CaseEvents.Remove(this);
            }
    
            if (CourtCase != null)
            {
                if (!CourtCase.CaseEvents.Contains(this))
                {
                    CourtCase.CaseEvents.Add(this);
                }
                CaseID = CourtCase.CaseID;
            }
            else if (!skipKeys)
            {
                CaseID = null;
            }
    
            if (ChangeTracker.ChangeTrackingEnabled)
            {
                if (ChangeTracker.OriginalValues.ContainsKey("CourtCase")
                    && ChangeTracker.OriginalValues["CourtCase"] == CourtCase)
                {
                    ChangeTracker.OriginalValues.Remove("CourtCase");
                }
                else
                {
                    ChangeTracker.RecordOriginalValue("CourtCase", previousValue);
                }
                if (CourtCase != null && !CourtCase.ChangeTracker.ChangeTrackingEnabled)
                {
                    CourtCase.StartTracking();
                }
            }
        }
    
        private void FixupCourtEvent(cEvent previousValue, bool skipKeys = false)
        {
            if (IsDeserializing)
            {
                return;
            }
    
            if (previousValue != null && previousValue.CaseEvents.Contains(this))
            {
                previousValue.CaseEvents.Remove(this);
            }
    
            if (CourtEvent != null)
            {
                if (!CourtEvent.CaseEvents.Contains(this))
                {
                    CourtEvent.CaseEvents.Add(this);
                }
                EventID = CourtEvent.EventID;
            }
            else if (!skipKeys)
            {
                EventID = null;
            }
    
            if (ChangeTracker.ChangeTrackingEnabled)
            {
                if (ChangeTracker.OriginalValues.ContainsKey("CourtEvent")
                    && ChangeTracker.OriginalValues["CourtEvent"] == CourtEvent)
                {
                    ChangeTracker.OriginalValues.Remove("CourtEvent");
                }
                else
                {
                    ChangeTracker.RecordOriginalValue("CourtEvent", previousValue);
                }
                if (CourtEvent != null && !CourtEvent.ChangeTracker.ChangeTrackingEnabled)
                {
                    CourtEvent.StartTracking();
                }
            }
        }
    
        #endregion
       
        /// <summary>
        /// I don't have one in the model, however I want to leave a spot open in my new table 
        /// if I need it later on.
        /// </summary>
        public string ParentTableName
        {
            get { return null; }
            set
            {
            }
        }//public string ParentTableName.

        /// <summary>
        /// I don't have one in the model, however I want to leave a spot open in my new table 
        /// if I need it later on.
        /// </summary>
        public int? ParentTableID
        {
            get { return 0; }
            set
            {
            }
        }//public int? ParentTableID.
    }
}//Benchmark.Domain.MainModule.Entities.
