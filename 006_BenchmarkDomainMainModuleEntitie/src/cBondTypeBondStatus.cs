namespace Benchmark.Domain.MainModule.Entities
{
    using System;
    using System.CodeDom.Compiler;
    using System.Collections.Generic;
    using System.Collections.Specialized;
    using System.ComponentModel;
    using System.Diagnostics.CodeAnalysis;
    using System.Runtime.Serialization;
    using System.Xml.Serialization;
    using FENRIZA.Domain.Core.Entities;
    using FENRIZA.Utilities;
        
    [DataContract(IsReference=true)]
    [KnownType(typeof(cBondStatusBondAction))]
    [KnownType(typeof(cBondType))]
    [KnownType(typeof(cCourtType))]
    [GeneratedCode("STE-EF", ".NET 4.0")]
    [ExcludeFromCodeCoverage]
    public class cBondTypeBondStatus: Publisher, IObjectWithChangeTracker, INotifyPropertyChanged
    {
        #region Private Instance Variables

        private g _globalClass;
        private int _bondTypeBondStatusID;
        private int? _bondTypeID;
        private int? _courtTypeID;
        private int? _bondStatusID;
        private int? _createByUserID;
        private DateTime? _createDate;
        private int? _modifyByUserID;
        private DateTime? _modifyDate;
        private TrackableCollection<cBondStatusBondAction> _bondStatusBondActions;
        private cBondType _bondType;
        private cCourtType _courtType;

        #endregion
        #region Public Instance Properties

        public g GlobalClass { 
            get { return _globalClass; } 
            set { _globalClass = value; } 
        }

        public string TableName 
        { 
            get { return "tblBondTypeBondStatus"; } 
        }

        public int ID{
            get 
            {
                int i = 0;
                int.TryParse(BondTypeBondStatusID.ToString(), out i);
                return i;
            }
        }

        [DataMember]
        public int BondTypeBondStatusID
        {
            get { return _bondTypeBondStatusID; }
            set
            {
                if (_bondTypeBondStatusID != value)
                {                    
			this.PublishChanged("BondTypeBondStatusID", _bondTypeBondStatusID, value);
                    if (ChangeTracker.ChangeTrackingEnabled && ChangeTracker.State != ObjectState.Added) 
                        throw new InvalidOperationException("The property 'BondTypeBondStatusID' is part of the object's key and cannot be changed. Changes to key properties can only be made when the object is not being tracked or is in the Added state.");

                    _bondTypeBondStatusID = value;
                    OnPropertyChanged("BondTypeBondStatusID");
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
                        if (BondType != null && BondType.BondTypeID != value)
                        {
                            BondType = null;
                        }
                    }
                    _bondTypeID = value;
                            OnPropertyChanged("BondTypeID");
                }
            }
        }

        [DataMember]
        public int? CourtTypeID
        {
            get { return _courtTypeID; }
            set
            {
                if (_courtTypeID != value)
                {
			this.PublishChanged("CourtTypeID", _courtTypeID, value);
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

        [DataMember]
        public int? BondStatusID
        {
            get { return _bondStatusID; }
            set
            {
                if (_bondStatusID != value)
                {
			this.PublishChanged("BondStatusID", _bondStatusID, value);
                    ChangeTracker.RecordOriginalValue("BondStatusID", _bondStatusID);
                    _bondStatusID = value;
                            OnPropertyChanged("BondStatusID");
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
        public TrackableCollection<cBondStatusBondAction> BondStatusBondActions
        {
            get
            {
                if (_bondStatusBondActions == null)
                {
                    _bondStatusBondActions = new TrackableCollection<cBondStatusBondAction>();
                    _bondStatusBondActions.CollectionChanged += FixupBondStatusBondActions;
                }
                return _bondStatusBondActions;
            }
            set
            {
                if (!ReferenceEquals(_bondStatusBondActions, value))
                {
                    if (ChangeTracker.ChangeTrackingEnabled)
                        throw new InvalidOperationException("Cannot set the FixupChangeTrackingCollection when ChangeTracking is enabled");

                    if (_bondStatusBondActions != null)
                    {
                        _bondStatusBondActions.CollectionChanged -= FixupBondStatusBondActions;
                    }
                    _bondStatusBondActions = value;
                    if (_bondStatusBondActions != null)
                    {
                        _bondStatusBondActions.CollectionChanged += FixupBondStatusBondActions;
                    }
                    OnNavigationPropertyChanged("BondStatusBondActions");
                }
            }
        }

        [DataMember]
        public cBondType BondType
        {
            get { return _bondType; }
            set
            {
                if (!ReferenceEquals(_bondType, value))
                {
                    var previousValue = _bondType;
                    _bondType = value;
                    FixupBondType(previousValue);
                    OnNavigationPropertyChanged("BondType");
                }
            }
        }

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
            BondStatusBondActions.Clear();
            BondType = null;
            CourtType = null;
        }

        #endregion

        #region Association Fixup
        
        private void FixupBondType(cBondType previousValue, bool skipKeys = false)
        {
            if (IsDeserializing)
            {
                return;
            }
            if (previousValue != null && previousValue.tblBondTypeBondStatus.Contains(this))
            {
                previousValue.tblBondTypeBondStatus.Remove(this);
            }
            if (BondType != null)
            {
                if (!BondType.tblBondTypeBondStatus.Contains(this))
                {
                    BondType.tblBondTypeBondStatus.Add(this);
                }

                BondTypeID = BondType.BondTypeID;
            }
            else if (!skipKeys)
            {
                BondTypeID = null;
            }

            if (ChangeTracker.ChangeTrackingEnabled)
            {
                if (ChangeTracker.OriginalValues.ContainsKey("BondType")
                    && ChangeTracker.OriginalValues["BondType"] == BondType)
                {
                    ChangeTracker.OriginalValues.Remove("BondType");
                }
                else
                {
                    ChangeTracker.RecordOriginalValue("BondType", previousValue);
                }
                if (BondType != null && !BondType.ChangeTracker.ChangeTrackingEnabled)
                {
                    BondType.StartTracking();
                }
            }
        }

        private void FixupCourtType(cCourtType previousValue, bool skipKeys = false)
        {
            if (IsDeserializing)
            {
                return;
            }
            if (previousValue != null && previousValue.tblBondTypeBondStatus.Contains(this))
            {
                previousValue.tblBondTypeBondStatus.Remove(this);
            }
            if (CourtType != null)
            {
                if (!CourtType.tblBondTypeBondStatus.Contains(this))
                {
                    CourtType.tblBondTypeBondStatus.Add(this);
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

        private void FixupBondStatusBondActions(object sender, NotifyCollectionChangedEventArgs e)
        {
            if (IsDeserializing)
            {
                return;
            }

            if (e.NewItems != null)
            {
                foreach (cBondStatusBondAction item in e.NewItems)
                {
                    item.BondTypeBondStatus = this;
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        if (!item.ChangeTracker.ChangeTrackingEnabled)
                        {
                            item.StartTracking();
                        }
                        ChangeTracker.RecordAdditionToCollectionProperties("BondStatusBondActions", item);
                    }
                }
            }

            if (e.OldItems != null)
            {
                foreach (cBondStatusBondAction item in e.OldItems)
                {
                    if (ReferenceEquals(item.BondTypeBondStatus, this))
                    {
                        item.BondTypeBondStatus = null;
                    }
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        ChangeTracker.RecordRemovalFromCollectionProperties("BondStatusBondActions", item);
                    }
                }
            }
        }

        #endregion
        #region Publisher Interfaces
        
        public string ParentTableName { get { return null; } set { } }
        public int? ParentTableID { get { return 0; } set { } }
        public cBondTypeBondStatus() {}

        #endregion

     }
}
