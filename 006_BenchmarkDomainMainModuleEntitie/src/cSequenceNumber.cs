namespace Benchmark.Domain.MainModule.Entities
{
    using System;
    using System.ComponentModel;
    using System.Diagnostics.CodeAnalysis;
    using System.Runtime.Serialization;
    using System.CodeDom.Compiler;
    using FENRIZA.Domain.Core.Entities;
    [DataContract(IsReference = true)]
    [GeneratedCode("STE-EF", ".NET 4.0"), ExcludeFromCodeCoverage]
    public class cSequenceNumber : Publisher, IObjectWithChangeTracker, INotifyPropertyChanged, IPublisher
    {
        private g _globalClass;
        public g GlobalClass
        {
            get { return _globalClass; }
            set { _globalClass = value; }
        }

        public string TableName
        {
            get { return "tblSequenceNumber"; }
        }

        public int ID
        {
            get
            {
                Int32 iNum;
                Int32.TryParse(this.SequenceNumberID.ToString(), out iNum);
                return iNum;
            }
        }

        #region Primitive Properties
    
        [DataMember]
        public int SequenceNumberID
        {
            get { return _sequenceNumberID; }
            set
            {
                if (_sequenceNumberID != value)
                {
                    this.PublishChanged("SequenceNumberID", _sequenceNumberID, value);
                    if (ChangeTracker.ChangeTrackingEnabled && ChangeTracker.State != ObjectState.Added)
                    {
                        throw new InvalidOperationException("The property 'SequenceNumberID' is part of the object's key and cannot be changed. Changes to key properties can only be made when the object is not being tracked or is in the Added state.");
                    }
                    _sequenceNumberID = value;
                    OnPropertyChanged("SequenceNumberID");
                }
            }
        }
        private int _sequenceNumberID;
    
        [DataMember]
        public string SequenceType
        {
            get { return _sequenceType; }
            set
            {
                if (_sequenceType != value)
                {
                    this.PublishChanged("SequenceType", _sequenceType, value);
                    ChangeTracker.RecordOriginalValue("SequenceType", _sequenceType);
                    _sequenceType = value;
                    OnPropertyChanged("SequenceType");
                }
            }
        }
        private string _sequenceType;
    
        [DataMember]
        public Nullable<int> SequenceNum
        {
            get { return _sequenceNum; }
            set
            {
                if (_sequenceNum != value)
                {
                    this.PublishChanged("SequenceNum", _sequenceNum, value);
                    ChangeTracker.RecordOriginalValue("SequenceNum", _sequenceNum);
                    _sequenceNum = value;
                    OnPropertyChanged("SequenceNum");
                }
            }
        }
        private Nullable<int> _sequenceNum;
    
        [DataMember]
        public Nullable<long> BigSequenceNum
        {
            get { return _bigSequenceNum; }
            set
            {
                if (_bigSequenceNum != value)
                {
                    this.PublishChanged("BigSequenceNum", _bigSequenceNum, value);
                    ChangeTracker.RecordOriginalValue("BigSequenceNum", _bigSequenceNum);
                    _bigSequenceNum = value;
                    OnPropertyChanged("BigSequenceNum");
                }
            }
        }
        private Nullable<long> _bigSequenceNum;
    
        [DataMember]
        public Nullable<bool> RequireFirstSequence
        {
            get { return _requireFirstSequence; }
            set
            {
                if (_requireFirstSequence != value)
                {
                    this.PublishChanged("RequireFirstSequence", _requireFirstSequence, value);
                    ChangeTracker.RecordOriginalValue("RequireFirstSequence", _requireFirstSequence);
                    _requireFirstSequence = value;
                    OnPropertyChanged("RequireFirstSequence");
                }
            }
        }
        private Nullable<bool> _requireFirstSequence;
    
        [DataMember]
        public Nullable<bool> AssignBigSequenceNumber
        {
            get { return _assignBigSequenceNumber; }
            set
            {
                if (_assignBigSequenceNumber != value)
                {
                    this.PublishChanged("AssignBigSequenceNumber", _assignBigSequenceNumber, value);
                    ChangeTracker.RecordOriginalValue("AssignBigSequenceNumber", _assignBigSequenceNumber);
                    _assignBigSequenceNumber = value;
                    OnPropertyChanged("AssignBigSequenceNumber");
                }
            }
        }
        private Nullable<bool> _assignBigSequenceNumber;
    
        [DataMember]
        public Nullable<int> CreateByUserID
        {
            get { return _createByUserID; }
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
            get { return (_createDate == null ? DateTime.Now : _createDate); }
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
            get { return _modifyByUserID; }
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
            get { return (_modifyDate == null ? DateTime.Now : _modifyDate); }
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

        #region IPublisher Members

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

        #endregion
    }
}
