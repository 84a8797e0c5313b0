namespace Benchmark.Domain.MainModule.Entities
{
    #region Namespaces.

    using System;
    using System.CodeDom.Compiler;
    using System.Collections.Generic;
    using System.ComponentModel;
    using System.Diagnostics.CodeAnalysis;
    using System.Runtime.Serialization;
    using FENRIZA.Domain.Core.Entities;

    #endregion

    [DataContract(IsReference = true)]
    [KnownType(typeof(cBondType))]
    [GeneratedCode("STE-EF", ".NET 4.0")]
    [ExcludeFromCodeCoverage]
    public class cBondTypeForfeitureRealizationSchedule : Publisher, IObjectWithChangeTracker, INotifyPropertyChanged, IPublisher {

    	#region Variables

       private g _globalClass;

       public g GlobalClass
       {
           get { return _globalClass; }
           set { _globalClass = value; }
       }

       public string TableName
       {
           get
           {
               return "tblBondTypeForfeitureRealizationSchedule";
           }
       }

        #endregion

    	#region ID

        public int ID
        {
            get
            {
                int value = 0;
                Int32.TryParse(BondTypeForfeitureRealizationScheduleID.ToString(), out value);
                return value;
            }
        }

        #endregion

        #region Primitive Properties
    
        [DataMember]
        public int BondTypeForfeitureRealizationScheduleID
        {
            get { return _bondTypeForfeitureRealizationScheduleID; }
            set
            {
                if (_bondTypeForfeitureRealizationScheduleID != value)
                {
                    PublishChanged("BondTypeForfeitureRealizationScheduleID", _bondTypeForfeitureRealizationScheduleID, value);

                    if (ChangeTracker.ChangeTrackingEnabled && ChangeTracker.State != ObjectState.Added)
                    {
                        throw new InvalidOperationException("The property 'BondTypeForfeitureRealizationScheduleID' is part of the object's key and cannot be changed. Changes to key properties can only be made when the object is not being tracked or is in the Added state.");
                    }
                    _bondTypeForfeitureRealizationScheduleID = value;
                    OnPropertyChanged("BondTypeForfeitureRealizationScheduleID");
                }
            }
        }
        private int _bondTypeForfeitureRealizationScheduleID;
    
        [DataMember]
        public Nullable<int> BondTypeID
        {
            get { return _bondTypeID; }
            set
            {
                if (_bondTypeID != value)
                {
                    PublishChanged("BondTypeID", _bondTypeID, value);

                    ChangeTracker.RecordOriginalValue("BondTypeID", _bondTypeID);
                    if (!IsDeserializing)
                    {
                        if (tblBondType != null && tblBondType.BondTypeID != value)
                        {
                            tblBondType = null;
                        }
                    }
                    _bondTypeID = value;
                    OnPropertyChanged("BondTypeID");
                }
            }
        }
        private Nullable<int> _bondTypeID;
    
        [DataMember]
        public string Description
        {
            get { return _description; }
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
    
        [DataMember]
        public Nullable<int> Sequence
        {
            get { return _sequence; }
            set
            {
                if (_sequence != value)
                {
                    PublishChanged("Sequence", _sequence, value);

                    ChangeTracker.RecordOriginalValue("Sequence", _sequence);
                    _sequence = value;
                    OnPropertyChanged("Sequence");
                }
            }
        }
        private Nullable<int> _sequence;
    
        [DataMember]
        public Nullable<int> PeriodDays
        {
            get { return _periodDays; }
            set
            {
                if (_periodDays != value)
                {
                    PublishChanged("PeriodDays", _periodDays, value);

                    ChangeTracker.RecordOriginalValue("PeriodDays", _periodDays);
                    _periodDays = value;
                    OnPropertyChanged("PeriodDays");
                }
            }
        }
        private Nullable<int> _periodDays;
    
        [DataMember]
        public Nullable<int> PeriodMonths
        {
            get { return _periodMonths; }
            set
            {
                if (_periodMonths != value)
                {
                    PublishChanged("PeriodMonths", _periodMonths, value);

                    ChangeTracker.RecordOriginalValue("PeriodMonths", _periodMonths);
                    _periodMonths = value;
                    OnPropertyChanged("PeriodMonths");
                }
            }
        }
        private Nullable<int> _periodMonths;
    
        [DataMember]
        public Nullable<int> PeriodYears
        {
            get { return _periodYears; }
            set
            {
                if (_periodYears != value)
                {
                    PublishChanged("PeriodYears", _periodYears, value);

                    ChangeTracker.RecordOriginalValue("PeriodYears", _periodYears);
                    _periodYears = value;
                    OnPropertyChanged("PeriodYears");
                }
            }
        }
        private Nullable<int> _periodYears;
    
        [DataMember]
        public Nullable<decimal> Percentage
        {
            get { return _percentage; }
            set
            {
                if (_percentage != value)
                {
                    PublishChanged("Percentage", _percentage, value);

                    ChangeTracker.RecordOriginalValue("Percentage", _percentage);
                    _percentage = value;
                    OnPropertyChanged("Percentage");
                }
            }
        }
        private Nullable<decimal> _percentage;
    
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
            get
            {
                if (!this._createDate.HasValue)
                {
                    return new DateTime?(DateTime.Now);
                }
                return this._createDate;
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
            get
            {
                if (!this._modifyDate.HasValue)
                {
                    return new DateTime?(DateTime.Now);
                }
                return this._modifyDate;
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

        #endregion

        #region Navigation Properties
    
        [DataMember]
        public cBondType tblBondType
        {
            get { return _tblBondType; }
            set
            {
                if (!ReferenceEquals(_tblBondType, value))
                {
                    var previousValue = _tblBondType;
                    _tblBondType = value;
                    FixuptblBondType(previousValue);
                    OnNavigationPropertyChanged("tblBondType");
                }
            }
        }
        private cBondType _tblBondType;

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
                if (_changeTracker  == null)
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
            tblBondType = null;
        }
    
        private void FixuptblBondType(cBondType previousValue, bool skipKeys = false)
        {
            if (IsDeserializing)
            {
                return;
            }
    
            if (previousValue != null && previousValue.tblBondTypeForfeitureRealizationSchedules.Contains(this))
            {
                previousValue.tblBondTypeForfeitureRealizationSchedules.Remove(this);
            }
    
            if (tblBondType != null)
            {
                if (!tblBondType.tblBondTypeForfeitureRealizationSchedules.Contains(this))
                {
                    tblBondType.tblBondTypeForfeitureRealizationSchedules.Add(this);
                }
                BondTypeID = tblBondType.BondTypeID;
            }
            else if (!skipKeys)
            {
                BondTypeID = null;
            }
    
            if (ChangeTracker.ChangeTrackingEnabled)
            {
                if (ChangeTracker.OriginalValues.ContainsKey("tblBondType")
                    && ChangeTracker.OriginalValues["tblBondType"] == tblBondType)
                {
                    ChangeTracker.OriginalValues.Remove("tblBondType");
                }
                else
                {
                    ChangeTracker.RecordOriginalValue("tblBondType", previousValue);
                }
                if (tblBondType != null && !tblBondType.ChangeTracker.ChangeTrackingEnabled)
                {
                    tblBondType.StartTracking();
                }
            }
        }

        public string ParentTableName
        {
            get
            {
                return null;
            }
            set { }
        }

        public int? ParentTableID
        {
            get
            {
                return 0;
            }
            set { }
        }

        #endregion
    }
}
