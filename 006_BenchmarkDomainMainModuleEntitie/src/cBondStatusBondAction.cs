using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Diagnostics.CodeAnalysis;
using System.Runtime.Serialization;
using System.CodeDom.Compiler;
using FENRIZA.Domain.Core.Entities;

namespace Benchmark.Domain.MainModule.Entities
{
    [DataContract(IsReference = true)]
    [KnownType(typeof(cBondTypeBondStatus))]
    [GeneratedCode("STE-EF", ".NET 4.0")]
    [ExcludeFromCodeCoverage]
    public class cBondStatusBondAction : Publisher, FENRIZA.Domain.Core.Entities.IObjectWithChangeTracker, INotifyPropertyChanged, IPublisher
    {
        private g _globalClass;
        public g GlobalClass
        {
            get { return _globalClass; }
            set { _globalClass = value; }
        }
        public string TableName
        {
            get { return "tblBondStatusBondAction"; }
        }

        public int ID
        {

            get
            {
                int rv = 0;
                int.TryParse(this.BondStatusBondActionID.ToString(), out rv);
                return rv;
            }
        }

        
        #region Primitive Properties
    
        [DataMember]
        public int BondStatusBondActionID
        {
            get { return _bondStatusBondActionID; }
            set
            {
                if (_bondStatusBondActionID != value)
                {
                    PublishChanged("BondStatusBondActionID", _bondStatusBondActionID, value);

                    if (ChangeTracker.ChangeTrackingEnabled && ChangeTracker.State != FENRIZA.Domain.Core.Entities.ObjectState.Added)
                    {
                        throw new InvalidOperationException("The property 'BondStatusBondActionID' is part of the object's key and cannot be changed. Changes to key properties can only be made when the object is not being tracked or is in the Added state.");
                    }
                    _bondStatusBondActionID = value;
                    OnPropertyChanged("BondStatusBondActionID");
                }
            }
        }
        private int _bondStatusBondActionID;
    
        [DataMember]
        public Nullable<int> BondTypeBondStatusID
        {
            get { return _bondTypeBondStatusID; }
            set
            {
                if (_bondTypeBondStatusID != value)
                {
                    PublishChanged("BondTypeBondStatusID", _bondTypeBondStatusID, value);
                    ChangeTracker.RecordOriginalValue("BondTypeBondStatusID", _bondTypeBondStatusID);
                    if (!IsDeserializing)
                    {
                        if (BondTypeBondStatus != null && BondTypeBondStatus.BondTypeBondStatusID != value)
                        {
                            BondTypeBondStatus = null;
                        }
                    }
                    _bondTypeBondStatusID = value;
                    OnPropertyChanged("BondTypeBondStatusID");
                }
            }
        }
        private Nullable<int> _bondTypeBondStatusID;
    
        [DataMember]
        public Nullable<int> BondActionID
        {
            get { return _bondActionID; }
            set
            {
                if (_bondActionID != value)
                {
                    PublishChanged("BondActionID", _bondActionID, value);
                    ChangeTracker.RecordOriginalValue("BondActionID", _bondActionID);
                    _bondActionID = value;
                    OnPropertyChanged("BondActionID");
                }
            }
        }
        private Nullable<int> _bondActionID;
    
        [DataMember]
        public Nullable<bool> AllowAction
        {
            get { return _allowAction; }
            set
            {
                if (_allowAction != value)
                {
                    PublishChanged("AllowAction", _allowAction, value);
                    ChangeTracker.RecordOriginalValue("AllowAction", _allowAction);
                    _allowAction = value;
                    OnPropertyChanged("AllowAction");
                }
            }
        }
        private Nullable<bool> _allowAction;
    
        [DataMember]
        public Nullable<int> ResultBondStatusID
        {
            get { return _resultBondStatusID; }
            set
            {
                if (_resultBondStatusID != value)
                {
                    PublishChanged("ResultBondStatusID", _resultBondStatusID, value);
                    ChangeTracker.RecordOriginalValue("ResultBondStatusID", _resultBondStatusID);
                    _resultBondStatusID = value;
                    OnPropertyChanged("ResultBondStatusID");
                }
            }
        }
        private Nullable<int> _resultBondStatusID;
    
        [DataMember]
        public Nullable<bool> AllowUndoAction
        {
            get { return _allowUndoAction; }
            set
            {
                if (_allowUndoAction != value)
                {
                    PublishChanged("AllowUndoAction", _allowUndoAction, value);
                    ChangeTracker.RecordOriginalValue("AllowUndoAction", _allowUndoAction);
                    _allowUndoAction = value;
                    OnPropertyChanged("AllowUndoAction");
                }
            }
        }
        private Nullable<bool> _allowUndoAction;
    
        [DataMember]
        public Nullable<int> ResultUndoBondStatusID
        {
            get { return _resultUndoBondStatusID; }
            set
            {
                if (_resultUndoBondStatusID != value)
                {
                    PublishChanged("ResultUndoBondStatusID", _resultUndoBondStatusID, value);
                    ChangeTracker.RecordOriginalValue("ResultUndoBondStatusID", _resultUndoBondStatusID);
                    _resultUndoBondStatusID = value;
                    OnPropertyChanged("ResultUndoBondStatusID");
                }
            }
        }
        private Nullable<int> _resultUndoBondStatusID;
    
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
            get { return _createDate ?? DateTime.Now; }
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
            get { return _modifyDate ?? DateTime.Now; }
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
        public cBondTypeBondStatus BondTypeBondStatus
        {
            get { return _bondTypeBondStatus; }
            set
            {
                if (!ReferenceEquals(_bondTypeBondStatus, value))
                {
                    var previousValue = _bondTypeBondStatus;
                    _bondTypeBondStatus = value;
                    FixupBondTypeBondStatus(previousValue);
                    OnNavigationPropertyChanged("BondTypeBondStatus");
                }
            }
        }
        private cBondTypeBondStatus _bondTypeBondStatus;
        #endregion

        #region ChangeTracking
    
        #region INotifyPropertyChanged Members
    
        protected virtual void OnPropertyChanged(String propertyName)
        {
            if (ChangeTracker.State != FENRIZA.Domain.Core.Entities.ObjectState.Added && ChangeTracker.State != FENRIZA.Domain.Core.Entities.ObjectState.Deleted)
            {
                ChangeTracker.State = FENRIZA.Domain.Core.Entities.ObjectState.Modified;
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

        [DataMember]
        public FENRIZA.Domain.Core.Entities.ObjectChangeTracker ChangeTracker
        {
            get
            {
                if (_changeTracker == null)
                {
                    _changeTracker = new FENRIZA.Domain.Core.Entities.ObjectChangeTracker();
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
        private FENRIZA.Domain.Core.Entities.ObjectChangeTracker _changeTracker;
    
        private void HandleObjectStateChanging(object sender, FENRIZA.Domain.Core.Entities.ObjectStateChangingEventArgs e)
        {
            if (e.NewState == FENRIZA.Domain.Core.Entities.ObjectState.Deleted)
            {
                ClearNavigationProperties();
            }
        }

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

        protected bool IsDeserializing { get; private set; }

        protected virtual void ClearNavigationProperties()
        {
            BondTypeBondStatus = null;
        }
    
        private void FixupBondTypeBondStatus(cBondTypeBondStatus previousValue, bool skipKeys = false)
        {
            if (IsDeserializing)
            {
                return;
            }
    
            if (previousValue != null && previousValue.BondStatusBondActions.Contains(this))
            {
                previousValue.BondStatusBondActions.Remove(this);
            }
    
            if (BondTypeBondStatus != null)
            {
                if (!BondTypeBondStatus.BondStatusBondActions.Contains(this))
                {
                    BondTypeBondStatus.BondStatusBondActions.Add(this);
                }
                BondTypeBondStatusID = BondTypeBondStatus.BondTypeBondStatusID;
            }
            else if (!skipKeys)
            {
                BondTypeBondStatusID = null;
            }
    
            if (ChangeTracker.ChangeTrackingEnabled)
            {
                if (ChangeTracker.OriginalValues.ContainsKey("BondTypeBondStatus")
                    && (ChangeTracker.OriginalValues["BondTypeBondStatus"] == BondTypeBondStatus))
                {
                    ChangeTracker.OriginalValues.Remove("BondTypeBondStatus");
                }
                else
                {
                    ChangeTracker.RecordOriginalValue("BondTypeBondStatus", previousValue);
                }
                if (BondTypeBondStatus != null && !BondTypeBondStatus.ChangeTracker.ChangeTrackingEnabled)
                {
                    BondTypeBondStatus.StartTracking();
                }
            }
        }
        #endregion

        public string ParentTableName { get { return null; } set { } }
        public int? ParentTableID { get { return 0; } set { } }
    }
}
