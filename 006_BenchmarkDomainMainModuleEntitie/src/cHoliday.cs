namespace Benchmark.Domain.MainModule.Entities
{
    using System;
    using System.ComponentModel;
    using System.Runtime.Serialization;
    using System.Diagnostics.CodeAnalysis;
    using FENRIZA.Domain.Core.Entities;

    [DataContract(IsReference=true)]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("STE-EF", ".NET 4.0")]
    [ExcludeFromCodeCoverage()]
    public class cHoliday : Publisher, IObjectWithChangeTracker, INotifyPropertyChanged, IPublisher
    {
        #region Private Fields
        private g _globalClass;
        private int _holidayID;
        private string _holiday;
        private Nullable<DateTime> _holidayDate;
        private Nullable<int> _createByUserID;
        private Nullable<DateTime> _createDate;
        private Nullable<int> _modifyByUserID;
        private Nullable<DateTime> _modifyDate;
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
            get { return "tblHoliday"; }
        }
        public int ID
        {
            get
            {
                int i = 0;
                int.TryParse(this.HolidayID.ToString(), out i);
                return i;
            }
        }

        [DataMember]
        public int HolidayID
        {
            get
            {
                return _holidayID;
            }
            set
            {
                if (_holidayID != value)
                {
                    this.PublishChanged("HolidayID", _holidayID, value);
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        if (ChangeTracker.State != ObjectState.Added)
                        {
                            throw new InvalidOperationException("The property 'HolidayID' is part of the object's key and cannot be changed. Changes to key properties can only be made when the object is not being tracked or is in the Added state.");
                        }
                    }
                    _holidayID = value;
                    OnPropertyChanged("HolidayID");

                }
            }
        }
        [DataMember]
        public string Holiday
        {
            get
            {
                return _holiday;
            }
            set
            {
                if (_holiday != value)
                {
                    PublishChanged("Holiday", _holiday, value);
                    ChangeTracker.RecordOriginalValue("Holiday", _holiday);
                    _holiday = value;
                    OnPropertyChanged("Holiday");
                }
            }
        }
        [DataMember]
        public Nullable<DateTime> HolidayDate
        {
            get
            {
                return _holidayDate;
            }
            set
            {
                if (_holidayDate != value)
                {
                    PublishChanged("HolidayDate", _holidayDate, value);
                    ChangeTracker.RecordOriginalValue("HolidayDate", _holidayDate);
                    _holidayDate = value;
                    OnPropertyChanged("HolidayDate");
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
        }
        #endregion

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

    }
}
