namespace Benchmark.Domain.MainModule.Entities
{
    using System;
    using System.Collections.Generic;
    using System.Collections.Specialized;
    using System.ComponentModel;
    using System.Linq;
    using System.Runtime.Serialization;
    using System.Runtime.CompilerServices;
    using Benchmark.Domain;
    using FENRIZA.Domain.Core.Entities;

    #region Entity Cached References

        [KnownType(typeof(cCaseEvent))]
        [KnownType(typeof(cEventType))]

    #endregion
    [DataContract(IsReference = true)]
    [System.CodeDom.Compiler.GeneratedCode("STE-EF", ".NET 4.0")]
    [System.Diagnostics.CodeAnalysis.ExcludeFromCodeCoverage]
    public class cEvent : Publisher, IObjectWithChangeTracker, INotifyPropertyChanged, IPublisher
    {
        private g _globalClass = null;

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

        /// <summary>
        /// The database table name.
        /// </summary>
        public string TableName
        {
            get
            {
                
                return "tblEvent";                              
            }
        }

        public Int32 ID
        {
            get
            {
                Int32 result = 0;

                Int32.TryParse(this.EventID.ToString(), out result);

                return result;
            }
        }

        #region Primitive Properties
    
        [DataMember]
        public int EventID
        {
            get
            {
                return _eventID;
            }
            set
            {
                if (_eventID != value)
                {
                    this.PublishChanged("EventID", _eventID, value);
                
                    if (!ChangeTracker.ChangeTrackingEnabled || ChangeTracker.State == ObjectState.Added)
                    {
                        _eventID = value;
                    }
                    else
                    {
                        throw new InvalidOperationException("The property 'EventID' is part of the object's key and cannot be changed. Changes to key properties can only be made when the object is not being tracked or is in the Added state.");
                    }
                    OnPropertyChanged("EventID");
                }
            }
        }
        private int _eventID;
    
        [DataMember]
        public Nullable<System.DateTime> StartDateTime
        {
            get
            {
                return _startDateTime;
            }
            set
            {
                if (_startDateTime != value)
                {
                    this.PublishChanged("StartDateTime", _startDateTime, value);
                
                    ChangeTracker.RecordOriginalValue("StartDateTime", _startDateTime);
                    _startDateTime = value;
                    OnPropertyChanged("StartDateTime");
                }
            }
        }
        private Nullable<System.DateTime> _startDateTime;
    
        [DataMember]
        public Nullable<System.DateTime> EndDateTime
        {
            get
            {
                return _endDateTime;
            }
            set
            {
                if (_endDateTime != value)
                {
                    this.PublishChanged("EndDateTime", _endDateTime, value);
                
                    ChangeTracker.RecordOriginalValue("EndDateTime", _endDateTime);
                    _endDateTime = value;
                    OnPropertyChanged("EndDateTime");
                }
            }
        }
        private Nullable<System.DateTime> _endDateTime;
    
        [DataMember]
        public Nullable<int> EventTypeID
        {
            get
            {
                return _eventTypeID;
            }
            set
            {
                if (_eventTypeID != value)
                {
                    this.PublishChanged("EventTypeID", _eventTypeID, value);
                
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
        public Nullable<int> EventCountMax
        {
            get
            {
                return _eventCountMax;
            }
            set
            {
                if (_eventCountMax != value)
                {
                    this.PublishChanged("EventCountMax", _eventCountMax, value);
                
                    ChangeTracker.RecordOriginalValue("EventCountMax", _eventCountMax);
                    _eventCountMax = value;
                    OnPropertyChanged("EventCountMax");
                }
            }
        }
        private Nullable<int> _eventCountMax;
    
        [DataMember]
        public Nullable<int> EventCountScheduled
        {
            get
            {
                return _eventCountScheduled;
            }
            set
            {
                if (_eventCountScheduled != value)
                {
                    this.PublishChanged("EventCountScheduled", _eventCountScheduled, value);
                
                    ChangeTracker.RecordOriginalValue("EventCountScheduled", _eventCountScheduled);
                    _eventCountScheduled = value;
                    OnPropertyChanged("EventCountScheduled");
                }
            }
        }
        private Nullable<int> _eventCountScheduled;
    
        [DataMember]
        public Nullable<int> DefendantCountScheduled
        {
            get
            {
                return _defendantCountScheduled;
            }
            set
            {
                if (_defendantCountScheduled != value)
                {
                    this.PublishChanged("DefendantCountScheduled", _defendantCountScheduled, value);
                
                    ChangeTracker.RecordOriginalValue("DefendantCountScheduled", _defendantCountScheduled);
                    _defendantCountScheduled = value;
                    OnPropertyChanged("DefendantCountScheduled");
                }
            }
        }
        private Nullable<int> _defendantCountScheduled;
    
        [DataMember]
        public Nullable<int> JudgeID
        {
            get
            {
                return _judgeID;
            }
            set
            {
                if (_judgeID != value)
                {
                    this.PublishChanged("JudgeID", _judgeID, value);
                
                    ChangeTracker.RecordOriginalValue("JudgeID", _judgeID);
                    _judgeID = value;
                    OnPropertyChanged("JudgeID");
                }
            }
        }
        private Nullable<int> _judgeID;
    
        [DataMember]
        public string CourtRoomCode
        {
            get
            {
                return _courtRoomCode;
            }
            set
            {
                if (_courtRoomCode != value)
                {
                    this.PublishChanged("CourtRoomCode", _courtRoomCode, value);
                
                    ChangeTracker.RecordOriginalValue("CourtRoomCode", _courtRoomCode);
                    _courtRoomCode = value;
                    OnPropertyChanged("CourtRoomCode");
                }
            }
        }
        private string _courtRoomCode;
    
        [DataMember]
        public Nullable<int> PrimaryClerkID
        {
            get
            {
                return _primaryClerkID;
            }
            set
            {
                if (_primaryClerkID != value)
                {
                    this.PublishChanged("PrimaryClerkID", _primaryClerkID, value);
                
                    ChangeTracker.RecordOriginalValue("PrimaryClerkID", _primaryClerkID);
                    _primaryClerkID = value;
                    OnPropertyChanged("PrimaryClerkID");
                }
            }
        }
        private Nullable<int> _primaryClerkID;
    
        [DataMember]
        public Nullable<int> SecondaryClerkID
        {
            get
            {
                return _secondaryClerkID;
            }
            set
            {
                if (_secondaryClerkID != value)
                {
                    this.PublishChanged("SecondaryClerkID", _secondaryClerkID, value);
                
                    ChangeTracker.RecordOriginalValue("SecondaryClerkID", _secondaryClerkID);
                    _secondaryClerkID = value;
                    OnPropertyChanged("SecondaryClerkID");
                }
            }
        }
        private Nullable<int> _secondaryClerkID;
    
        [DataMember]
        public Nullable<int> SAOAttorneyPartyID
        {
            get
            {
                return _sAOAttorneyPartyID;
            }
            set
            {
                if (_sAOAttorneyPartyID != value)
                {
                    this.PublishChanged("SAOAttorneyPartyID", _sAOAttorneyPartyID, value);
                
                    ChangeTracker.RecordOriginalValue("SAOAttorneyPartyID", _sAOAttorneyPartyID);
                    _sAOAttorneyPartyID = value;
                    OnPropertyChanged("SAOAttorneyPartyID");
                }
            }
        }
        private Nullable<int> _sAOAttorneyPartyID;
    
        [DataMember]
        public Nullable<int> PublicDefenderPartyID
        {
            get
            {
                return _publicDefenderPartyID;
            }
            set
            {
                if (_publicDefenderPartyID != value)
                {
                    this.PublishChanged("PublicDefenderPartyID", _publicDefenderPartyID, value);
                
                    ChangeTracker.RecordOriginalValue("PublicDefenderPartyID", _publicDefenderPartyID);
                    _publicDefenderPartyID = value;
                    OnPropertyChanged("PublicDefenderPartyID");
                }
            }
        }
        private Nullable<int> _publicDefenderPartyID;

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

        public Nullable<int> ParentTableID
        {
            get
            {
                return 0;
            }
            set
            {

            }
        }

        [DataMember]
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
                    this.PublishChanged("Active", _active, value);
                
                    ChangeTracker.RecordOriginalValue("Active", _active);
                    _active = value;
                    OnPropertyChanged("Active");
                }
            }
        }
        private Nullable<bool> _active;
    
        [DataMember]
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
                    this.PublishChanged("CreateByUserID", _createByUserID, value);
                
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
            get
            {
                if (_createDate == null)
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
                    this.PublishChanged("CreateDate", _createDate, value);
                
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
            get
            {
                return _modifyByUserID;
            }
            set
            {
                if (_modifyByUserID != value)
                {
                    this.PublishChanged("ModifyByUserID", _modifyByUserID, value);
                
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
            get
            {
                if (_modifyDate == null)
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
                    this.PublishChanged("ModifyDate", _modifyDate, value);
                
                    ChangeTracker.RecordOriginalValue("ModifyDate", _modifyDate);
                    _modifyDate = value;
                    OnPropertyChanged("ModifyDate");
                }
            }
        }
        private Nullable<System.DateTime> _modifyDate;
    
        [DataMember]
        public Nullable<bool> Arraignment
        {
            get
            {
                return _arraignment;
            }
            set
            {
                if (_arraignment != value)
                {
                    this.PublishChanged("Arraignment", _arraignment, value);
                
                    ChangeTracker.RecordOriginalValue("Arraignment", _arraignment);
                    _arraignment = value;
                    OnPropertyChanged("Arraignment");
                }
            }
        }
        private Nullable<bool> _arraignment;
    
        [DataMember]
        public Nullable<bool> Closed
        {
            get
            {
                return _closed;
            }
            set
            {
                if (_closed != value)
                {
                    this.PublishChanged("Closed", _closed, value);
                
                    ChangeTracker.RecordOriginalValue("Closed", _closed);
                    _closed = value;
                    OnPropertyChanged("Closed");
                }
            }
        }
        private Nullable<bool> _closed;
    
        [DataMember]
        public Nullable<bool> DirectBooking
        {
            get
            {
                return _directBooking;
            }
            set
            {
                if (_directBooking != value)
                {
                    this.PublishChanged("DirectBooking", _directBooking, value);
                
                    ChangeTracker.RecordOriginalValue("DirectBooking", _directBooking);
                    _directBooking = value;
                    OnPropertyChanged("DirectBooking");
                }
            }
        }
        private Nullable<bool> _directBooking;
    
        [DataMember]
        public Nullable<bool> TimedBlock
        {
            get
            {
                return _timedBlock;
            }
            set
            {
                if (_timedBlock != value)
                {
                    this.PublishChanged("TimedBlock", _timedBlock, value);
                
                    ChangeTracker.RecordOriginalValue("TimedBlock", _timedBlock);
                    _timedBlock = value;
                    OnPropertyChanged("TimedBlock");
                }
            }
        }
        private Nullable<bool> _timedBlock;
    
        [DataMember]
        public Nullable<bool> DisallowAttorneySchedule
        {
            get
            {
                return _disallowAttorneySchedule;
            }
            set
            {
                if (_disallowAttorneySchedule != value)
                {
                    this.PublishChanged("DisallowAttorneySchedule", _disallowAttorneySchedule, value);
                
                    ChangeTracker.RecordOriginalValue("DisallowAttorneySchedule", _disallowAttorneySchedule);
                    _disallowAttorneySchedule = value;
                    OnPropertyChanged("DisallowAttorneySchedule");
                }
            }
        }
        private Nullable<bool> _disallowAttorneySchedule;

        #endregion

        #region Navigation Properties
    
        [DataMember]
        public TrackableCollection<cCaseEvent> CaseEvents
        {
            get
            {
                if (_caseEvents == null)
                {
                    _caseEvents = new TrackableCollection<cCaseEvent>();
                    _caseEvents.CollectionChanged += FixupCaseEvents;
                }
                return _caseEvents;
            }
            set
            {
                if (!ReferenceEquals(_caseEvents, value))
                {
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        throw new InvalidOperationException("Cannot set the FixupChangeTrackingCollection when ChangeTracking is enabled");
                    }
    
                    if (_caseEvents != null)
                    {
                        _caseEvents.CollectionChanged -= FixupCaseEvents;
                    }
                    _caseEvents = value;
                    if (_caseEvents != null)
                    {
                        _caseEvents.CollectionChanged += FixupCaseEvents;
                    }
                    OnNavigationPropertyChanged("CaseEvents");
                }
            }
        }
        private TrackableCollection<cCaseEvent> _caseEvents;
    
        [DataMember]
        public cEventType EventType
        {
            get
            {
                return _eventType;
            }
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

        [global::System.Runtime.Serialization.OnDeserializing]
        public void OnDeserializingMethod(StreamingContext context)
        {
            IsDeserializing = true;
        }
    
        [global::System.Runtime.Serialization.OnDeserialized]
        public void OnDeserializedMethod(StreamingContext context)
        {
            IsDeserializing = false;
            ChangeTracker.ChangeTrackingEnabled = true;
        }
            
        protected virtual void ClearNavigationProperties()
        {
            CaseEvents.Clear();
            EventType = null;
        }

        private void FixupEventType(cEventType previousValue, bool skipKeys = false)
        {
            if (IsDeserializing)
            {
                return;
            }
    
            if (previousValue != null && previousValue.CourtEvents.Contains(this))
            {
                previousValue.CourtEvents.Remove(this);
            }
    
            if (EventType != null)
            {
                if (!EventType.CourtEvents.Contains(this))
                {
                    EventType.CourtEvents.Add(this);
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
                    && (ChangeTracker.OriginalValues["EventType"] == EventType))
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
    
        private void FixupCaseEvents(object sender, NotifyCollectionChangedEventArgs e)
        {
            if (IsDeserializing)
            {
                return;
            }
    
            if (e.NewItems != null)
            {
                foreach (cCaseEvent item in e.NewItems)
                {
                    item.CourtEvent = this;
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        if (!item.ChangeTracker.ChangeTrackingEnabled)
                        {
                            item.StartTracking();
                        }
                        ChangeTracker.RecordAdditionToCollectionProperties("CaseEvents", item);
                    }
                }
            }
    
            if (e.OldItems != null)
            {
                foreach (cCaseEvent item in e.OldItems)
                {
                    if (ReferenceEquals(item.CourtEvent, this))
                    {
                        item.CourtEvent = null;
                    }
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        ChangeTracker.RecordRemovalFromCollectionProperties("CaseEvents", item);
                    }
                }
            }
        }

        #endregion
    }
}
