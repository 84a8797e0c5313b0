namespace Benchmark.Domain.MainModule.Entities
{
    using System;
    using System.CodeDom.Compiler;
    using System.Collections.Generic;
    using System.ComponentModel;
    using System.Diagnostics.CodeAnalysis;
    using System.Runtime.Serialization;
    using System.Xml.Serialization;
    using FENRIZA.Domain.Core.Entities;
    using FENRIZA.Utilities;
        
    [DataContract(IsReference=true)]
    [KnownType(typeof(cBondType))]
    [GeneratedCode("STE-EF", ".NET 4.0")]
    [ExcludeFromCodeCoverage]
    public class cBondTypeFee: Publisher, IObjectWithChangeTracker, INotifyPropertyChanged
    {
        #region Private Instance Variables

        private g _globalClass;
        private int _bondTypeFeeID;
        private int? _bondTypeID;
        private int? _sourceTableID;
        private string _sourceTableName;
        private short? _recordType;
        private string _conditionalCompare;
        private int? _createByUserID;
        private DateTime? _createDate;
        private int? _modifyByUserID;
        private DateTime? _modifyDate;
        private cBondType _tblBondType;

        #endregion
        #region Public Instance Properties

        public g GlobalClass { 
            get { return _globalClass; } 
            set { _globalClass = value; } 
        }

        public string TableName 
        { 
            get { return "tblBondTypeFee"; } 
        }

        public int ID{
            get 
            {
                int i = 0;
                int.TryParse(BondTypeFeeID.ToString(), out i);
                return i;
            }
        }

        [DataMember]
        public int BondTypeFeeID
        {
            get { return _bondTypeFeeID; }
            set
            {
                if (_bondTypeFeeID != value)
                {                    
			this.PublishChanged("BondTypeFeeID", _bondTypeFeeID, value);
                    if (ChangeTracker.ChangeTrackingEnabled && ChangeTracker.State != ObjectState.Added) 
                        throw new InvalidOperationException("The property 'BondTypeFeeID' is part of the object's key and cannot be changed. Changes to key properties can only be made when the object is not being tracked or is in the Added state.");

                    _bondTypeFeeID = value;
                    OnPropertyChanged("BondTypeFeeID");
                }
            }
        }

        [DataMember]
        public int? BondTypeID
        {
            get { return _bondTypeID; }
            set
            {
                if (_bondTypeID != value)
                {
			this.PublishChanged("BondTypeID", _bondTypeID, value);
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

        [DataMember]
        public int? SourceTableID
        {
            get { return _sourceTableID; }
            set
            {
                if (_sourceTableID != value)
                {
			this.PublishChanged("SourceTableID", _sourceTableID, value);
                    ChangeTracker.RecordOriginalValue("SourceTableID", _sourceTableID);
                    _sourceTableID = value;
                            OnPropertyChanged("SourceTableID");
                }
            }
        }

        [DataMember]
        public string SourceTableName
        {
            get { return _sourceTableName; }
            set
            {
                if (_sourceTableName != value)
                {
			this.PublishChanged("SourceTableName", _sourceTableName, value);
                    ChangeTracker.RecordOriginalValue("SourceTableName", _sourceTableName);
                    _sourceTableName = value;
                            OnPropertyChanged("SourceTableName");
                }
            }
        }

        [DataMember]
        public short? RecordType
        {
            get { return _recordType; }
            set
            {
                if (_recordType != value)
                {
			this.PublishChanged("RecordType", _recordType, value);
                    ChangeTracker.RecordOriginalValue("RecordType", _recordType);
                    _recordType = value;
                            OnPropertyChanged("RecordType");
                }
            }
        }

        [DataMember]
        public string ConditionalCompare
        {
            get { return _conditionalCompare; }
            set
            {
                if (_conditionalCompare != value)
                {
			this.PublishChanged("ConditionalCompare", _conditionalCompare, value);
                    ChangeTracker.RecordOriginalValue("ConditionalCompare", _conditionalCompare);
                    _conditionalCompare = value;
                            OnPropertyChanged("ConditionalCompare");
                }
            }
        }

        [DataMember]
        public int? CreateByUserID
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

        [DataMember]
        public DateTime? CreateDate
        {
            get { return _createDate == null ? DateTime.Now : _createDate; }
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

        [DataMember]
        public int? ModifyByUserID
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

        [DataMember]
        public DateTime? ModifyDate
        {
            get { return _modifyDate == null ? DateTime.Now : _modifyDate; }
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

        #endregion
        #region Property Changed Notification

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

        #endregion
        #region ChangeTracking
        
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

        private ObjectChangeTracker _changeTracker;

        void HandleObjectStateChanging(object sender, ObjectStateChangingEventArgs e)
        {
           if (e.NewState == ObjectState.Deleted)
            {
                ClearNavigationProperties();
            }
        }

        #endregion
        #region Deserialization Methods
        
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

        #endregion
        #region Navigation Property Change Tracking
        
        protected virtual void ClearNavigationProperties()
        {
            tblBondType = null;
        }

        #endregion

        #region Association Fixup
        
        private void FixuptblBondType(cBondType previousValue, bool skipKeys = false)
        {
            if (IsDeserializing)
            {
                return;
            }
            if (previousValue != null && previousValue.tblBondTypeFees.Contains(this))
            {
                previousValue.tblBondTypeFees.Remove(this);
            }
            if (tblBondType != null)
            {
                if (!tblBondType.tblBondTypeFees.Contains(this))
                {
                    tblBondType.tblBondTypeFees.Add(this);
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

        #endregion
        #region Publisher Interfaces
        
        public string ParentTableName { get { return null; } set { } }
        public int? ParentTableID { get { return 0; } set { } }
        public cBondTypeFee() {}

        #endregion

     }
}
