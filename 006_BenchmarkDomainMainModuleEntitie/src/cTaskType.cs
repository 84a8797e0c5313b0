namespace Benchmark.Domain.MainModule.Entities
{
    using System;
    using System.ComponentModel;
    using System.Runtime.Serialization;
    using FENRIZA.Domain.Core.Entities;

    // Self-tracking entity of tblTaskType, with the columns of the EntityObject copy of the same table
    // in 007 Model/, in the form of the other 006 entities.

    [DataContract(IsReference = true)]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("STE-EF", ".NET 4.0")]
    public class cTaskType : Publisher, IObjectWithChangeTracker, INotifyPropertyChanged, IPublisher
    {
        private g _globalClass;
        private int _taskTypeID;
        private string _taskTypeCode;
        private string _taskTypeDescription;
        private string _baseDate;
        private Nullable<bool> _endOfMonth;
        private Nullable<int> _dueDateModifier_Years;
        private Nullable<int> _dueDateModifier_Months;
        private Nullable<int> _dueDateModifier_Days;
        private Nullable<short> _recurrenceType;
        private Nullable<int> _docketCodeID_Complete;
        private Nullable<int> _docketCodeID_Waived;
        private Nullable<decimal> _costAmount;
        private Nullable<DateTime> _startEffectiveDate;
        private Nullable<DateTime> _endEffectiveDate;
        private Nullable<int> _estimatedDurationTime;
        private Nullable<int> _createByUserID;
        private Nullable<DateTime> _createDate;
        private Nullable<int> _modifyByUserID;
        private Nullable<DateTime> _modifyDate;
        private string _startDate;
        private Nullable<int> _excludeHolidays;
        private Nullable<int> _excludeWeekends;
        private ObjectChangeTracker _changeTracker;

        public g GlobalClass
        {
            get { return _globalClass; }
            set { _globalClass = value; }
        }

        public string TableName
        {
            get { return "tblTaskType"; }
        }

        public int ID
        {
            get
            {
                int id = 0;
                int.TryParse(this.TaskTypeID.ToString(), out id);
                return id;
            }
        }

        [DataMember]
        public int TaskTypeID
        {
            get { return _taskTypeID; }
            set
            {
                if (_taskTypeID != value)
                {
                    PublishChanged("TaskTypeID", _taskTypeID, value);
                    if (ChangeTracker.ChangeTrackingEnabled && ChangeTracker.State != ObjectState.Added)
                    {
                        throw new InvalidOperationException("The property 'TaskTypeID' is part of the object's key and cannot be changed. Changes to key properties can only be made when the object is not being tracked or is in the Added state.");
                    }
                    _taskTypeID = value;
                    OnPropertyChanged("TaskTypeID");
                }
            }
        }

        [DataMember]
        public string TaskTypeCode
        {
            get { return _taskTypeCode; }
            set
            {
                if (_taskTypeCode != value)
                {
                    PublishChanged("TaskTypeCode", _taskTypeCode, value);
                    ChangeTracker.RecordOriginalValue("TaskTypeCode", _taskTypeCode);
                    _taskTypeCode = value;
                    OnPropertyChanged("TaskTypeCode");
                }
            }
        }

        [DataMember]
        public string TaskTypeDescription
        {
            get { return _taskTypeDescription; }
            set
            {
                if (_taskTypeDescription != value)
                {
                    PublishChanged("TaskTypeDescription", _taskTypeDescription, value);
                    ChangeTracker.RecordOriginalValue("TaskTypeDescription", _taskTypeDescription);
                    _taskTypeDescription = value;
                    OnPropertyChanged("TaskTypeDescription");
                }
            }
        }

        [DataMember]
        public string BaseDate
        {
            get { return _baseDate; }
            set
            {
                if (_baseDate != value)
                {
                    PublishChanged("BaseDate", _baseDate, value);
                    ChangeTracker.RecordOriginalValue("BaseDate", _baseDate);
                    _baseDate = value;
                    OnPropertyChanged("BaseDate");
                }
            }
        }

        [DataMember]
        public Nullable<bool> EndOfMonth
        {
            get { return _endOfMonth; }
            set
            {
                if (_endOfMonth != value)
                {
                    PublishChanged("EndOfMonth", _endOfMonth, value);
                    ChangeTracker.RecordOriginalValue("EndOfMonth", _endOfMonth);
                    _endOfMonth = value;
                    OnPropertyChanged("EndOfMonth");
                }
            }
        }

        [DataMember]
        public Nullable<int> DueDateModifier_Years
        {
            get { return _dueDateModifier_Years; }
            set
            {
                if (_dueDateModifier_Years != value)
                {
                    PublishChanged("DueDateModifier_Years", _dueDateModifier_Years, value);
                    ChangeTracker.RecordOriginalValue("DueDateModifier_Years", _dueDateModifier_Years);
                    _dueDateModifier_Years = value;
                    OnPropertyChanged("DueDateModifier_Years");
                }
            }
        }

        [DataMember]
        public Nullable<int> DueDateModifier_Months
        {
            get { return _dueDateModifier_Months; }
            set
            {
                if (_dueDateModifier_Months != value)
                {
                    PublishChanged("DueDateModifier_Months", _dueDateModifier_Months, value);
                    ChangeTracker.RecordOriginalValue("DueDateModifier_Months", _dueDateModifier_Months);
                    _dueDateModifier_Months = value;
                    OnPropertyChanged("DueDateModifier_Months");
                }
            }
        }

        [DataMember]
        public Nullable<int> DueDateModifier_Days
        {
            get { return _dueDateModifier_Days; }
            set
            {
                if (_dueDateModifier_Days != value)
                {
                    PublishChanged("DueDateModifier_Days", _dueDateModifier_Days, value);
                    ChangeTracker.RecordOriginalValue("DueDateModifier_Days", _dueDateModifier_Days);
                    _dueDateModifier_Days = value;
                    OnPropertyChanged("DueDateModifier_Days");
                }
            }
        }

        [DataMember]
        public Nullable<short> RecurrenceType
        {
            get { return _recurrenceType; }
            set
            {
                if (_recurrenceType != value)
                {
                    PublishChanged("RecurrenceType", _recurrenceType, value);
                    ChangeTracker.RecordOriginalValue("RecurrenceType", _recurrenceType);
                    _recurrenceType = value;
                    OnPropertyChanged("RecurrenceType");
                }
            }
        }

        [DataMember]
        public Nullable<int> DocketCodeID_Complete
        {
            get { return _docketCodeID_Complete; }
            set
            {
                if (_docketCodeID_Complete != value)
                {
                    PublishChanged("DocketCodeID_Complete", _docketCodeID_Complete, value);
                    ChangeTracker.RecordOriginalValue("DocketCodeID_Complete", _docketCodeID_Complete);
                    _docketCodeID_Complete = value;
                    OnPropertyChanged("DocketCodeID_Complete");
                }
            }
        }

        [DataMember]
        public Nullable<int> DocketCodeID_Waived
        {
            get { return _docketCodeID_Waived; }
            set
            {
                if (_docketCodeID_Waived != value)
                {
                    PublishChanged("DocketCodeID_Waived", _docketCodeID_Waived, value);
                    ChangeTracker.RecordOriginalValue("DocketCodeID_Waived", _docketCodeID_Waived);
                    _docketCodeID_Waived = value;
                    OnPropertyChanged("DocketCodeID_Waived");
                }
            }
        }

        [DataMember]
        public Nullable<decimal> CostAmount
        {
            get { return _costAmount; }
            set
            {
                if (_costAmount != value)
                {
                    PublishChanged("CostAmount", _costAmount, value);
                    ChangeTracker.RecordOriginalValue("CostAmount", _costAmount);
                    _costAmount = value;
                    OnPropertyChanged("CostAmount");
                }
            }
        }

        [DataMember]
        public Nullable<DateTime> StartEffectiveDate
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

        [DataMember]
        public Nullable<DateTime> EndEffectiveDate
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

        [DataMember]
        public Nullable<int> EstimatedDurationTime
        {
            get { return _estimatedDurationTime; }
            set
            {
                if (_estimatedDurationTime != value)
                {
                    PublishChanged("EstimatedDurationTime", _estimatedDurationTime, value);
                    ChangeTracker.RecordOriginalValue("EstimatedDurationTime", _estimatedDurationTime);
                    _estimatedDurationTime = value;
                    OnPropertyChanged("EstimatedDurationTime");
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
            get { return _createDate; }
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
            get { return _modifyDate; }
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
        public string StartDate
        {
            get { return _startDate; }
            set
            {
                if (_startDate != value)
                {
                    PublishChanged("StartDate", _startDate, value);
                    ChangeTracker.RecordOriginalValue("StartDate", _startDate);
                    _startDate = value;
                    OnPropertyChanged("StartDate");
                }
            }
        }

        [DataMember]
        public Nullable<int> ExcludeHolidays
        {
            get { return _excludeHolidays; }
            set
            {
                if (_excludeHolidays != value)
                {
                    PublishChanged("ExcludeHolidays", _excludeHolidays, value);
                    ChangeTracker.RecordOriginalValue("ExcludeHolidays", _excludeHolidays);
                    _excludeHolidays = value;
                    OnPropertyChanged("ExcludeHolidays");
                }
            }
        }

        [DataMember]
        public Nullable<int> ExcludeWeekends
        {
            get { return _excludeWeekends; }
            set
            {
                if (_excludeWeekends != value)
                {
                    PublishChanged("ExcludeWeekends", _excludeWeekends, value);
                    ChangeTracker.RecordOriginalValue("ExcludeWeekends", _excludeWeekends);
                    _excludeWeekends = value;
                    OnPropertyChanged("ExcludeWeekends");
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

        event PropertyChangedEventHandler INotifyPropertyChanged.PropertyChanged { add { _propertyChanged += value; } remove { _propertyChanged -= value; } }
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
        }

        #endregion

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
    }
}
