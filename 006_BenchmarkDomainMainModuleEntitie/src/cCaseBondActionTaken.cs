using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Runtime.Serialization;
using System.Xml.Serialization;
using FENRIZA.Domain.Core.Entities;
using System.CodeDom.Compiler;
using System.Diagnostics.CodeAnalysis;

namespace Benchmark.Domain.MainModule.Entities
{
    [DataContract(IsReference = true)]
    [KnownType(typeof(cCaseBond))]
    [KnownType(typeof(cCaseBondActionTakenTransaction))]
    [GeneratedCodeAttribute("STE-EF", ".NET 4.0"), ExcludeFromCodeCoverageAttribute()]
    public class cCaseBondActionTaken : Publisher, FENRIZA.Domain.Core.Entities.IObjectWithChangeTracker, INotifyPropertyChanged
    {
        #region Primitive Properties
        private g _globalClass;
        public g GlobalClass { get { return _globalClass; } set { _globalClass = value; } }

        public string TableName { get { return "tblCaseBondActionTaken"; } }

        public int ID
        {
            get
            {
                int i = 0;
                int.TryParse(CaseBondActionTakenID.ToString(), out i);
                return i;
            }
        }
        [DataMember]
        public int CaseBondActionTakenID
        {
            get
            { 
                return _caseBondActionTakenID; 
            }
            set
            {
                if(_caseBondActionTakenID != value)
                {
                    PublishChanged("CaseBondActionTakenID", _caseBondActionTakenID, value);
                    if (ChangeTracker.ChangeTrackingEnabled && ChangeTracker.State != ObjectState.Added)
                    {
                        throw new InvalidOperationException("The property 'CaseBondActionTakenID' is part of the object's key and cannot be changed. Changes to key properties can only be made when the object is not being tracked or is in the Added state.");
                    }
                    _caseBondActionTakenID = value;
                    OnPropertyChanged("CaseBondActionTakenID");
                }
            }
        }
        private int _caseBondActionTakenID;
    
        [DataMember]
        public Nullable<int> CaseBondID
        {
            get 
            { 
                return _caseBondID; 
            }
            set
            {
                if(_caseBondID != value)
                {
                    PublishChanged("CaseBondID", _caseBondID, value);
                    this.ChangeTracker.RecordOriginalValue("CaseBondID", _caseBondID);
                    if (!IsDeserializing)
                    {
                        if (this.CaseBond != null && this.CaseBond.CaseBondID != value)
                        {
                            this.CaseBond = null;
                        }
                    }
                    _caseBondID = value;
                    OnPropertyChanged("CaseBondID");
                }
            }
        }
        private Nullable<int> _caseBondID;
    
        [DataMember]
        public Nullable<int> BondActionID
        {
            get 
            { 
                return _bondActionID; 
            }
            set
            {
                if(_bondActionID != value)
                {
                    PublishChanged("BondActionID", _bondActionID, value);
                    this.ChangeTracker.RecordOriginalValue("BondActionID", _bondActionID);
                    _bondActionID = value;
                    OnPropertyChanged("BondActionID");
                }
            }
        }
        private Nullable<int> _bondActionID;
    
        [DataMember]
        public Nullable<System.DateTime> ActionDate
        {
            get 
            { 
                return _actionDate; 
            }
            set
            {
                if(_actionDate != value)
                {
                    PublishChanged("ActionDate", _actionDate, value);
                    this.ChangeTracker.RecordOriginalValue("ActionDate", _actionDate);
                    _actionDate = value;
                    OnPropertyChanged("ActionDate");
                }
            }
        }
        private Nullable<System.DateTime> _actionDate;
    
        [DataMember]
        public Nullable<System.DateTime> UndoDate
        {
            get 
            { 
                return _undoDate; 
            }
            set
            {
                if(_undoDate != value)
                {
                    PublishChanged("UndoDate", _undoDate, value);
                    this.ChangeTracker.RecordOriginalValue("UndoDate", _undoDate);
                    _undoDate = value;
                    OnPropertyChanged("UndoDate");
                }
            }
        }
        private Nullable<System.DateTime> _undoDate;
    
        [DataMember]
        public Nullable<int> UndoByUserID
        {
            get 
            { 
                return _undoByUserID; 
            }
            set
            {
                if(_undoByUserID != value)
                {
                    PublishChanged("UndoByUserID", _undoByUserID, value);
                    this.ChangeTracker.RecordOriginalValue("UndoByUserID", _undoByUserID);
                    _undoByUserID = value;
                    OnPropertyChanged("UndoByUserID");
                }
            }
        }
        private Nullable<int> _undoByUserID;
    
        [DataMember]
        public Nullable<int> CaseDocketID
        {
            get 
            { 
                return _caseDocketID; 
            }
            set
            {
                if(_caseDocketID != value)
                {
                    PublishChanged("CaseDocketID", _caseDocketID, value);
                    this.ChangeTracker.RecordOriginalValue("CaseDocketID", _caseDocketID);
                    _caseDocketID = value;
                    OnPropertyChanged("CaseDocketID");
                }
            }
        }
        private Nullable<int> _caseDocketID;
    
        [DataMember]
        public Nullable<int> UndoCaseDocketID
        {
            get 
            { 
                return _undoCaseDocketID; 
            }
            set
            {
                if(_undoCaseDocketID != value)
                {
                    PublishChanged("UndoCaseDocketID", _undoCaseDocketID, value);
                    this.ChangeTracker.RecordOriginalValue("UndoCaseDocketID", _undoCaseDocketID);
                    _undoCaseDocketID = value;
                    OnPropertyChanged("UndoCaseDocketID");
                }
            }
        }
        private Nullable<int> _undoCaseDocketID;
    
        [DataMember]
        public Nullable<int> CreateByUserID
        {
            get 
            { 
                return _createByUserID; 
            }
            set
            {
                if(_createByUserID != value)
                {
                    PublishChanged("CreateByUserID", _createByUserID, value);
                    this.ChangeTracker.RecordOriginalValue("CreateByUserID", _createByUserID);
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
                if (!_createDate.HasValue) return DateTime.Now;
                else
                return _createDate; 
            }
            set
            {
                if(_createDate != value)
                {
                    PublishChanged("CreateDate", _createDate, value);
                    this.ChangeTracker.RecordOriginalValue("CreateDate", _createDate);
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
                if(_modifyByUserID != value)
                {
                    PublishChanged("ModifyByUserID", _modifyByUserID, value);
                    this.ChangeTracker.RecordOriginalValue("ModifyByUserID", _modifyByUserID);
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
                if (!_modifyDate.HasValue) return DateTime.Now;
                else 
                return _modifyDate; 
            }
            set
            {
                if(_modifyDate != value)
                {
                    PublishChanged("ModifyDate", _modifyDate, value);
                    this.ChangeTracker.RecordOriginalValue("ModifyDate", _modifyDate);
                    _modifyDate = value;
                    OnPropertyChanged("ModifyDate");
                }
            }
        }
        private Nullable<System.DateTime> _modifyDate;
    
        #endregion

        #region Navigation Properties
    
        [DataMember]
        public cCaseBond CaseBond
        {
            get
            {
                return _caseBond;
            }
            set
            {
                if (!ReferenceEquals(_caseBond, value))
                {
                    var previousValue = _caseBond;
                    _caseBond = value;
                    FixupCaseBond(previousValue);
                    OnNavigationPropertyChanged("CaseBond");
                }
            }
        }
        private cCaseBond _caseBond;
    
        [DataMember]
        public TrackableCollection<cCaseBondActionTakenTransaction> CaseBondActionTakenTransactions
        {
            get
            {
                if (_caseBondActionTakenTransactions == null)
                {
                    _caseBondActionTakenTransactions = new TrackableCollection<cCaseBondActionTakenTransaction>();
                    _caseBondActionTakenTransactions.CollectionChanged += FixupCaseBondActionTakenTransactions;
                }
                return _caseBondActionTakenTransactions;
            }
            set
            {
                if (!ReferenceEquals(_caseBondActionTakenTransactions, value))
                {
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        throw new InvalidOperationException("Cannot set the FixupChangeTrackingCollection when ChangeTracking is enabled");
                    }

                    if (_caseBondActionTakenTransactions != null)
                    {
                        _caseBondActionTakenTransactions.CollectionChanged -= FixupCaseBondActionTakenTransactions;
                    }
                    _caseBondActionTakenTransactions = value;
                    if (_caseBondActionTakenTransactions != null)
                    {
                        _caseBondActionTakenTransactions.CollectionChanged += FixupCaseBondActionTakenTransactions;
                    }
                    OnNavigationPropertyChanged("CaseBondActionTakenTransactions");
                }
            }
        }
        private TrackableCollection<cCaseBondActionTakenTransaction> _caseBondActionTakenTransactions;
    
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
        #endregion

        #region Association Fixup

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
            this.ChangeTracker.ChangeTrackingEnabled = true;
        }
    
        protected virtual void ClearNavigationProperties()
        {
            this.CaseBond = null;
            this.CaseBondActionTakenTransactions.Clear();
        }
    
        private void FixupCaseBond(cCaseBond previousValue, bool skipKeys = false)
        {
            if (IsDeserializing)
            {
                return;
            }
    
            if (previousValue != null && previousValue.CaseBondActionTakens.Contains(this))
            {
                previousValue.CaseBondActionTakens.Remove(this);
            }
    
            if (CaseBond != null)
            {
                if (!CaseBond.CaseBondActionTakens.Contains(this))
                {
                    CaseBond.CaseBondActionTakens.Add(this);
                }

                this.CaseBondID = CaseBond.CaseBondID;
            }
            else if (!skipKeys)
            {
                this.CaseBondID = null;
            }
    
            if (ChangeTracker.ChangeTrackingEnabled)
            {
                if (ChangeTracker.OriginalValues.ContainsKey("CaseBond") 
                    && (ChangeTracker.OriginalValues["CaseBond"] == CaseBond))
                {
                    ChangeTracker.OriginalValues.Remove("CaseBond");
                }
                else
                {
                    ChangeTracker.RecordOriginalValue("CaseBond", previousValue);
                }
                if (CaseBond != null && !CaseBond.ChangeTracker.ChangeTrackingEnabled)
                {
                    CaseBond.StartTracking();
                }
            }
        }
    
        private void FixupCaseBondActionTakenTransactions(object sender, System.Collections.Specialized.NotifyCollectionChangedEventArgs e)
        {
            if (IsDeserializing)
            {
                return;
            }
    
            if (e.NewItems != null)
            {
                foreach (cCaseBondActionTakenTransaction item in e.NewItems)
                {
                    item.CaseBondActionTaken = this;
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        if (!item.ChangeTracker.ChangeTrackingEnabled)
                        {
                            item.StartTracking();
                        }
                        ChangeTracker.RecordAdditionToCollectionProperties("CaseBondActionTakenTransactions", item);
                    }
                }
            }
    
            if (e.OldItems != null)
            {
                foreach (cCaseBondActionTakenTransaction item in e.OldItems)
                {
                    if (ReferenceEquals(item.CaseBondActionTaken, this))
                    {
                        item.CaseBondActionTaken = null;
                    }
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        ChangeTracker.RecordRemovalFromCollectionProperties("CaseBondActionTakenTransactions", item);
                    }
                }
            }
        }
        #endregion


        public string ParentTableName { get { return null; } set { } }
        public int? ParentTableID { get { return 0; } set { } }

        public cCaseBondActionTaken()
        {

        }
    }
}
