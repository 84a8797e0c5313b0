using System;
using System.Collections.Generic;
using System.Linq;
using System.Runtime.Serialization;
using System.ServiceModel;

using System.CodeDom.Compiler;
using System.ComponentModel;
using System.Diagnostics.CodeAnalysis;
using System.Runtime.Serialization.Formatters;
using System.Security.Cryptography.X509Certificates;
using System.Xml.Serialization;
using System.Xml.Schema;
using FENRIZA.Domain.Core.Entities;
using FENRIZA.Utilities;

namespace Benchmark.Domain.MainModule.Entities
{
    [DataContract(IsReference = true)]
    [KnownType(typeof(cCourtType))]
    [KnownType(typeof(cEventType))]
    [GeneratedCode("STE-EF", ".NET 4.0")]
    [ExcludeFromCodeCoverage]
    public class cCourtTypeEventType : Publisher, IObjectWithChangeTracker, INotifyPropertyChanged, IPublisher
    {
        private g _globalClass;
        public g GlobalClass { get { return _globalClass; } set { _globalClass = value; } }
        public string TableName { get { return "tblCourtTypeEventType"; } }
        public int ID { get { int i = 0; int.TryParse(CourtTypeEventTypeID.ToString(), out i); return i; } }

        #region Primitive Properties
    
    
        [DataMember]
        public int CourtTypeEventTypeID
        {
            get { return _courtTypeEventTypeID; }
            set
            {
                if (_courtTypeEventTypeID != value)
                {
                    PublishChanged("CourtTypeEventTypeID", _courtTypeEventTypeID, value);
                    if (ChangeTracker.ChangeTrackingEnabled && ChangeTracker.State != ObjectState.Added)
                    {
                        throw new InvalidOperationException("The property 'CourtTypeEventTypeID' is part of the object's key and cannot be changed. Changes to key properties can only be made when the object is not being tracked or is in the Added state.");
                    }
                    _courtTypeEventTypeID = value;
                    OnPropertyChanged("CourtTypeEventTypeID");
                }
            }
        }
        private int _courtTypeEventTypeID;
    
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
        private Nullable<int> _courtTypeID;
    
        [DataMember]
        public Nullable<int> EventTypeID
        {
            get { return _eventTypeID; }
            set
            {
                if (_eventTypeID != value)
                {
                    PublishChanged("EventTypeID", _eventTypeID, value);
                    ChangeTracker.RecordOriginalValue("EventTypeID", _eventTypeID);
                    if (!IsDeserializing)
                    {
                        if (EventType != null && EventType.EventTypeID != value)
                        {
                            EventType = null;
                        }
                    }
                    _eventTypeID = value;
                    OnPropertyChanged("EventTypeID");
                }
            }
        }
        private Nullable<int> _eventTypeID;
    
        [DataMember]
        public Nullable<short> AutoSchedule
        {
            get { return _autoSchedule; }
            set
            {
                if (_autoSchedule != value)
                {
                    PublishChanged("AutoSchedule", _autoSchedule, value);
                    ChangeTracker.RecordOriginalValue("AutoSchedule", _autoSchedule);
                    _autoSchedule = value;
                    OnPropertyChanged("AutoSchedule");
                }
            }
        }
        private Nullable<short> _autoSchedule;
    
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
        private Nullable<int> _createByUserID;
    
        [DataMember]
        public Nullable<System.DateTime> CreateDate
        {
            get { if (!_createDate.HasValue) {return DateTime.Now;} else {return _createDate;} }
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
        private Nullable<int> _modifyByUserID;
    
        [DataMember]
        public Nullable<System.DateTime> ModifyDate
        {
            get { if (!_modifyDate.HasValue) {return DateTime.Now;} else {return _modifyDate;} }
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
    
        [DataMember]
        public string CaseClosedCourtResult
        {
            get { return _caseClosedCourtResult; }
            set
            {
                if (_caseClosedCourtResult != value)
                {
                    PublishChanged("CaseClosedCourtResult", _caseClosedCourtResult, value);
                    ChangeTracker.RecordOriginalValue("CaseClosedCourtResult", _caseClosedCourtResult);
                    _caseClosedCourtResult = value;
                    OnPropertyChanged("CaseClosedCourtResult");
                }
            }
        }
        private string _caseClosedCourtResult;
    
        [DataMember]
        public Nullable<int> DaysOffset
        {
            get { return _daysOffset; }
            set
            {
                if (_daysOffset != value)
                {
                    PublishChanged("DaysOffset", _daysOffset, value);
                    ChangeTracker.RecordOriginalValue("DaysOffset", _daysOffset);
                    _daysOffset = value;
                    OnPropertyChanged("DaysOffset");
                }
            }
        }
        private Nullable<int> _daysOffset;
    
        [DataMember]
        public Nullable<short> CaseEventRequired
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
        private Nullable<short> _caseEventRequired;
    
        [DataMember]
        public string CourtDocketListKey
        {
            get { return _courtDocketListKey; }
            set
            {
                if (_courtDocketListKey != value)
                {
                    PublishChanged("CourtDocketListKey", _courtDocketListKey, value);
                    ChangeTracker.RecordOriginalValue("CourtDocketListKey", _courtDocketListKey);
                    _courtDocketListKey = value;
                    OnPropertyChanged("CourtDocketListKey");
                }
            }
        }
        private string _courtDocketListKey;
    
        #endregion

        #region Navigation Properties
    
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
        private cCourtType _courtType;
    
        [DataMember]
        public cEventType EventType
        {
            get { return _eventType; }
            set
            {
                if (!ReferenceEquals(_eventType, value))
                {
                    var previousValue = _eventType;
                    _eventType = value;
                    FixupEventType(previousValue);
                    OnNavigationPropertyChanged("EventType");
                }
            }
        }
        private cEventType _eventType;

        #endregion

        #region ChangeTracking
    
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
    
        [System.Runtime.Serialization.OnDeserializing]
        public void OnDeserializingMethod(StreamingContext context)
        {
            IsDeserializing = true;
        }
    
        [System.Runtime.Serialization.OnDeserialized]
        public void OnDeserializedMethod(StreamingContext context)
        {
            IsDeserializing = false;
            ChangeTracker.ChangeTrackingEnabled = true;
        }
    
        protected virtual void ClearNavigationProperties()
        {
            CourtType = null;
            EventType = null;
        }

        #endregion
        #region Association Fixup
    
        private void FixupCourtType(cCourtType previousValue, bool skipKeys = false)
        {
            if (IsDeserializing)
            {
                return;
            }
    
            if (previousValue != null && previousValue.EventTypes.Contains(this))
            {
                previousValue.EventTypes.Remove(this);
            }
    
            if (CourtType != null)
            {
                if (!CourtType.EventTypes.Contains(this))
                {
                    CourtType.EventTypes.Add(this);
                }
                CourtTypeID = CourtType.CourtTypeID;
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
    
        private void FixupEventType(cEventType previousValue, bool skipKeys = false)
        {
            if (IsDeserializing)
            {
                return;
            }
    
            if (previousValue != null && previousValue.CourtTypeEventTypes.Contains(this))
            {
                previousValue.CourtTypeEventTypes.Remove(this);
            }
    
            if (EventType != null)
            {
                if (!EventType.CourtTypeEventTypes.Contains(this))
                {
                    EventType.CourtTypeEventTypes.Add(this);
                }
                EventTypeID = EventType.EventTypeID;
            }
            else if (!skipKeys)
            {
                EventTypeID = null;
            }
    
            if (ChangeTracker.ChangeTrackingEnabled)
            {
                if (ChangeTracker.OriginalValues.ContainsKey("EventType")
                    && ChangeTracker.OriginalValues["EventType"] == EventType)
                {
                    ChangeTracker.OriginalValues.Remove("EventType");
                }
                else
                {
                    ChangeTracker.RecordOriginalValue("EventType", previousValue);
                }
                if (EventType != null && !EventType.ChangeTracker.ChangeTrackingEnabled)
                {
                    EventType.StartTracking();
                }
            }
        }

        #endregion

        #region Parented Properties

        public string ParentTableName { get { return null; } set { } }
        public Nullable<Int32> ParentTableID { get { return 0; } set { } }

        #endregion
    }
}
