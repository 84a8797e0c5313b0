namespace Benchmark.Domain.MainModule.Entities
{
    using System;
    using System.Collections.Specialized;
    using System.ComponentModel;
    using System.Runtime.Serialization;
    using System.Diagnostics.CodeAnalysis;
    using FENRIZA.Domain.Core.Entities;

    [DataContract(IsReference=true)]
    [KnownType(typeof(cCourtTypeEventType))]
    [KnownType(typeof(cEvent))]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("STE-EF", ".NET 4.0")]
    [ExcludeFromCodeCoverage()]
    public class cEventType : Publisher, IObjectWithChangeTracker, INotifyPropertyChanged, IPublisher
    {
        #region Private Fields
        private g _globalClass;
        private int _eventTypeID;
        private string _eventTypeCode;
        private string _eventTypeDescription;
        private string _eventTypeKey;
        private Nullable<int> _defaultEventCountMax;
        private Nullable<bool> _active;
        private Nullable<bool> _hideFromWeb;
        private string _courtDocketListKey;
        private string _courtDocketReportKey;
        private string _cCISEventTypeCode;
        private Nullable<int> _eventDateRangeRequirement;
        private Nullable<bool> _scheduleBeforeRequirement;
        private Nullable<int> _createByUserID;
        private Nullable<DateTime> _createDate;
        private Nullable<int> _modifyByUserID;
        private Nullable<DateTime> _modifyDate;
        private Nullable<bool> _defaultDirectBooking;
        private Nullable<bool> _defaultDisallowAttorneySchedule;
        private TrackableCollection<cCourtTypeEventType> _courtTypeEventTypes;
        private TrackableCollection<cEvent> _courtEvents;
        private ObjectChangeTracker _changeTracker;

        #endregion

        #region Primitive Properties

        public g GlobalClass
        {
            get
            {
                return this._globalClass;
            }
            set
            {
                this._globalClass = value;
            }
        }
        public string TableName
        {
            get { return "tblEventType"; }
        }
        public int ID
        {
            get
            {
                int i = 0;
                int.TryParse(this.EventTypeID.ToString(), out i);
                return i;
            }
        }

        [DataMember]
        public int EventTypeID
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
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        if (ChangeTracker.State != ObjectState.Added)
                        {
                            throw new InvalidOperationException("The property 'EventTypeID' is part of the object's key and cannot be changed. Changes to key properties can only be made when the object is not being tracked or is in the Added state.");
                        }
                    }
                    _eventTypeID = value;
                    OnPropertyChanged("EventTypeID");

                }
            }
        }
        [DataMember]
        public string EventTypeCode
        {
            get
            {
                return _eventTypeCode;
            }
            set
            {
                if (_eventTypeCode != value)
                {
                    PublishChanged("EventTypeCode", _eventTypeCode, value);
                    ChangeTracker.RecordOriginalValue("EventTypeCode", _eventTypeCode);
                    _eventTypeCode = value;
                    OnPropertyChanged("EventTypeCode");
                }
            }
        }
        [DataMember]
        public string EventTypeDescription
        {
            get
            {
                return _eventTypeDescription;
            }
            set
            {
                if (_eventTypeDescription != value)
                {
                    PublishChanged("EventTypeDescription", _eventTypeDescription, value);
                    ChangeTracker.RecordOriginalValue("EventTypeDescription", _eventTypeDescription);
                    _eventTypeDescription = value;
                    OnPropertyChanged("EventTypeDescription");
                }
            }
        }
        [DataMember]
        public string EventTypeKey
        {
            get
            {
                return _eventTypeKey;
            }
            set
            {
                if (_eventTypeKey != value)
                {
                    PublishChanged("EventTypeKey", _eventTypeKey, value);
                    ChangeTracker.RecordOriginalValue("EventTypeKey", _eventTypeKey);
                    _eventTypeKey = value;
                    OnPropertyChanged("EventTypeKey");
                }
            }
        }
        [DataMember]
        public Nullable<int> DefaultEventCountMax
        {
            get
            {
                return _defaultEventCountMax;
            }
            set
            {
                if (_defaultEventCountMax != value)
                {
                    PublishChanged("DefaultEventCountMax", _defaultEventCountMax, value);
                    ChangeTracker.RecordOriginalValue("DefaultEventCountMax", _defaultEventCountMax);
                    _defaultEventCountMax = value;
                    OnPropertyChanged("DefaultEventCountMax");
                }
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
                    PublishChanged("Active", _active, value);
                    ChangeTracker.RecordOriginalValue("Active", _active);
                    _active = value;
                    OnPropertyChanged("Active");
                }
            }
        }
        [DataMember]
        public Nullable<bool> HideFromWeb
        {
            get
            {
                return _hideFromWeb;
            }
            set
            {
                if (_hideFromWeb != value)
                {
                    PublishChanged("HideFromWeb", _hideFromWeb, value);
                    ChangeTracker.RecordOriginalValue("HideFromWeb", _hideFromWeb);
                    _hideFromWeb = value;
                    OnPropertyChanged("HideFromWeb");
                }
            }
        }
        [DataMember]
        public string CourtDocketListKey
        {
            get
            {
                return _courtDocketListKey;
            }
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
        [DataMember]
        public string CourtDocketReportKey
        {
            get
            {
                return _courtDocketReportKey;
            }
            set
            {
                if (_courtDocketReportKey != value)
                {
                    PublishChanged("CourtDocketReportKey", _courtDocketReportKey, value);
                    ChangeTracker.RecordOriginalValue("CourtDocketReportKey", _courtDocketReportKey);
                    _courtDocketReportKey = value;
                    OnPropertyChanged("CourtDocketReportKey");
                }
            }
        }
        [DataMember]
        public string CCISEventTypeCode
        {
            get
            {
                return _cCISEventTypeCode;
            }
            set
            {
                if (_cCISEventTypeCode != value)
                {
                    PublishChanged("CCISEventTypeCode", _cCISEventTypeCode, value);
                    ChangeTracker.RecordOriginalValue("CCISEventTypeCode", _cCISEventTypeCode);
                    _cCISEventTypeCode = value;
                    OnPropertyChanged("CCISEventTypeCode");
                }
            }
        }
        [DataMember]
        public Nullable<int> EventDateRangeRequirement
        {
            get
            {
                return _eventDateRangeRequirement;
            }
            set
            {
                if (_eventDateRangeRequirement != value)
                {
                    PublishChanged("EventDateRangeRequirement", _eventDateRangeRequirement, value);
                    ChangeTracker.RecordOriginalValue("EventDateRangeRequirement", _eventDateRangeRequirement);
                    _eventDateRangeRequirement = value;
                    OnPropertyChanged("EventDateRangeRequirement");
                }
            }
        }
        [DataMember]
        public Nullable<bool> ScheduleBeforeRequirement
        {
            get
            {
                return _scheduleBeforeRequirement;
            }
            set
            {
                if (_scheduleBeforeRequirement != value)
                {
                    PublishChanged("ScheduleBeforeRequirement", _scheduleBeforeRequirement, value);
                    ChangeTracker.RecordOriginalValue("ScheduleBeforeRequirement", _scheduleBeforeRequirement);
                    _scheduleBeforeRequirement = value;
                    OnPropertyChanged("ScheduleBeforeRequirement");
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
            get { if (!_createDate.HasValue) { return DateTime.Now; } return _createDate; }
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
            get { if (!_modifyDate.HasValue) { return DateTime.Now; } return _modifyDate; }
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
        public Nullable<bool> DefaultDirectBooking
        {
            get
            {
                return _defaultDirectBooking;
            }
            set
            {
                if (_defaultDirectBooking != value)
                {
                    PublishChanged("DefaultDirectBooking", _defaultDirectBooking, value);
                    ChangeTracker.RecordOriginalValue("DefaultDirectBooking", _defaultDirectBooking);
                    _defaultDirectBooking = value;
                    OnPropertyChanged("DefaultDirectBooking");
                }
            }
        }
        [DataMember]
        public Nullable<bool> DefaultDisallowAttorneySchedule
        {
            get
            {
                return _defaultDisallowAttorneySchedule;
            }
            set
            {
                if (_defaultDisallowAttorneySchedule != value)
                {
                    PublishChanged("DefaultDisallowAttorneySchedule", _defaultDisallowAttorneySchedule, value);
                    ChangeTracker.RecordOriginalValue("DefaultDisallowAttorneySchedule", _defaultDisallowAttorneySchedule);
                    _defaultDisallowAttorneySchedule = value;
                    OnPropertyChanged("DefaultDisallowAttorneySchedule");
                }
            }
        }

        #endregion

        #region Navigation Properties
        [DataMember]
        public TrackableCollection<cCourtTypeEventType> CourtTypeEventTypes
        {
            get
            {
                if (_courtTypeEventTypes == null)
                {
                    _courtTypeEventTypes = new TrackableCollection<cCourtTypeEventType>();
                    _courtTypeEventTypes.CollectionChanged += FixupCourtTypeEventTypes;
                }
                return _courtTypeEventTypes;
            }
            set
            {
                if (!ReferenceEquals(_courtTypeEventTypes, value))
                {
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        throw new InvalidOperationException("Cannot set the FixupChangeTrackingCollection when ChangeTracking is enabled");
                    }
                    if (_courtTypeEventTypes != null)
                    {
                        _courtTypeEventTypes.CollectionChanged -= FixupCourtTypeEventTypes;
                    }
                    _courtTypeEventTypes = value;
                    if (_courtTypeEventTypes != null)
                    {
                        _courtTypeEventTypes.CollectionChanged += FixupCourtTypeEventTypes;
                    }
                    OnNavigationPropertyChanged("CourtTypeEventTypes");
                }
            }
        }
        [DataMember]
        public TrackableCollection<cEvent> CourtEvents
        {
            get
            {
                if (_courtEvents == null)
                {
                    _courtEvents = new TrackableCollection<cEvent>();
                    _courtEvents.CollectionChanged += FixupCourtEvents;
                }
                return _courtEvents;
            }
            set
            {
                if (!ReferenceEquals(_courtEvents, value))
                {
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        throw new InvalidOperationException("Cannot set the FixupChangeTrackingCollection when ChangeTracking is enabled");
                    }
                    if (_courtEvents != null)
                    {
                        _courtEvents.CollectionChanged -= FixupCourtEvents;
                    }
                    _courtEvents = value;
                    if (_courtEvents != null)
                    {
                        _courtEvents.CollectionChanged += FixupCourtEvents;
                    }
                    OnNavigationPropertyChanged("CourtEvents");
                }
            }
        }

        #endregion

        #region ChangeTracking

        #region INotifyPropertyChanged implemntation
    
        protected virtual void OnPropertyChanged(String propertyName)
        {
            if (ChangeTracker.State != ObjectState.Added && ChangeTracker.State != ObjectState.Deleted)
            {
                ChangeTracker.State = ObjectState.Modified;
            }
            if (_propertyChanged != null)
            {
                _propertyChanged.Invoke(this, new PropertyChangedEventArgs(propertyName));
            }
        }

        protected virtual void OnNavigationPropertyChanged(String propertyName)
        {
            if (_propertyChanged != null)
            {
                _propertyChanged.Invoke(this, new PropertyChangedEventArgs(propertyName));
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

        private void HandleObjectStateChanging(object sender, ObjectStateChangingEventArgs e)
        {
            if (e.NewState == ObjectState.Deleted)
            {
                ClearNavigationProperties();
            }
        }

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
            CourtTypeEventTypes.Clear();
            CourtEvents.Clear();
        }
        #endregion

        #region Association Fixup
        private void FixupCourtTypeEventTypes(object sender, NotifyCollectionChangedEventArgs e)
        {
            if (IsDeserializing)
            {
                return;
            }
    
            if (e.NewItems != null)
            {
                foreach (cCourtTypeEventType item in e.NewItems)
                {
                    item.EventType = this;
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        if (!item.ChangeTracker.ChangeTrackingEnabled)
                        {
                            item.StartTracking();
                        }
                        ChangeTracker.RecordAdditionToCollectionProperties("CourtTypeEventTypes", item);
                    }
                }
            }
    
            if (e.OldItems != null)
            {
                foreach (cCourtTypeEventType item in e.OldItems)
                {
                    if (ReferenceEquals(item.EventType, this))
                    {
                        item.EventType = null;
                    }
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        ChangeTracker.RecordRemovalFromCollectionProperties("CourtTypeEventTypes", item);
                    }
                }
            }
        }
        private void FixupCourtEvents(object sender, NotifyCollectionChangedEventArgs e)
        {
            if (IsDeserializing)
            {
                return;
            }
    
            if (e.NewItems != null)
            {
                foreach (cEvent item in e.NewItems)
                {
                    item.EventType = this;
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        if (!item.ChangeTracker.ChangeTrackingEnabled)
                        {
                            item.StartTracking();
                        }
                        ChangeTracker.RecordAdditionToCollectionProperties("CourtEvents", item);
                    }
                }
            }
    
            if (e.OldItems != null)
            {
                foreach (cEvent item in e.OldItems)
                {
                    if (ReferenceEquals(item.EventType, this))
                    {
                        item.EventType = null;
                    }
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        ChangeTracker.RecordRemovalFromCollectionProperties("CourtEvents", item);
                    }
                }
            }
        }

        public string ParentTableName
        {
            get { return null; }
            set
            {
            }
        }

        public Nullable<int> ParentTableID
        {
            get { return 0; }
            set
            {
            }
        }
        #endregion

        #endregion

    }
}
