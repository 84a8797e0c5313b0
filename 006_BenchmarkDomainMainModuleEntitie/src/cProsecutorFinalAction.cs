#pragma warning disable 1591

namespace Benchmark.Domain.MainModule.Entities
{
    using System;
    using System.ComponentModel;
    using System.Runtime.Serialization;

    [DataContract(IsReference = true)]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("STE-EF", ".NET 4.0")]
    [System.Diagnostics.CodeAnalysis.ExcludeFromCodeCoverageAttribute()]
    public class cProsecutorFinalAction: Publisher, FENRIZA.Domain.Core.Entities.IObjectWithChangeTracker, System.ComponentModel.INotifyPropertyChanged, IPublisher
    {
        #region Primitive Properties
        
        private g _globalClass;    
        public g GlobalClass
        {
            get { return _globalClass; }
            set { _globalClass = value; }
        }
        
        public string TableName { 
            get { return "tblProsecutorFinalAction"; }
        }

        public int ID { 
            get { 
                int id = 0;
                Int32.TryParse(ProsecutorFinalActionID.ToString() , out id);
                return id;
            }
        }

        [DataMember]
        public int ProsecutorFinalActionID
        {
            get {
                return _prosecutorFinalActionID;
            }
            set {
                if(_prosecutorFinalActionID != value)
                {
                    PublishChanged("ProsecutorFinalActionID", _prosecutorFinalActionID, value);
                    if (ChangeTracker.ChangeTrackingEnabled && ChangeTracker.State != FENRIZA.Domain.Core.Entities.ObjectState.Added)
                    {
                        throw new System.InvalidOperationException("The property 'ProsecutorFinalActionID' is part of the object's key and cannot be changed. Changes to key properties can only be made when the object is not being tracked or is in the Added state.");
                    }
                    _prosecutorFinalActionID = value;
                    OnPropertyChanged("ProsecutorFinalActionID");
                }
            }
        }
        private int _prosecutorFinalActionID;
    
        [DataMember]
        public string ProsecutorCode
        {
            get {
                return _prosecutorCode;
            }
            set {
                if(_prosecutorCode != value)
                {
                    PublishChanged("ProsecutorCode", _prosecutorCode, value);
                    ChangeTracker.RecordOriginalValue("ProsecutorCode", _prosecutorCode);
                    _prosecutorCode = value;
                    OnPropertyChanged("ProsecutorCode");
                }
            }
        }
        private string _prosecutorCode;
    
        [DataMember]
        public string Description
        {
            get {
                return _description;
            }
            set {
                if(_description != value)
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
        public Nullable<bool> DisposeCharge
        {
            get {
                return _disposeCharge;
            }
            set {
                if(_disposeCharge != value)
                {
                    PublishChanged("DisposeCharge", _disposeCharge, value);
                    ChangeTracker.RecordOriginalValue("DisposeCharge", _disposeCharge);
                    _disposeCharge = value;
                    OnPropertyChanged("DisposeCharge");
                }
            }
        }
        private Nullable<bool> _disposeCharge;
    
        [DataMember]
        public Nullable<bool> AllowCourtPhase
        {
            get {
                return _allowCourtPhase;
            }
            set {
                if(_allowCourtPhase != value)
                {
                    PublishChanged("AllowCourtPhase", _allowCourtPhase, value);
                    ChangeTracker.RecordOriginalValue("AllowCourtPhase", _allowCourtPhase);
                    _allowCourtPhase = value;
                    OnPropertyChanged("AllowCourtPhase");
                }
            }
        }
        private Nullable<bool> _allowCourtPhase;
    
        [DataMember]
        public Nullable<bool> Active
        {
            get {
                return _active;
            }
            set {
                if(_active != value)
                {
                    PublishChanged("Active", _active, value);
                    ChangeTracker.RecordOriginalValue("Active", _active);
                    _active = value;
                    OnPropertyChanged("Active");
                }
            }
        }
        private Nullable<bool> _active;
    
        [DataMember]
        public string OBTSCode
        {
            get {
                return _oBTSCode;
            }
            set {
                if(_oBTSCode != value)
                {
                    PublishChanged("OBTSCode", _oBTSCode, value);
                    ChangeTracker.RecordOriginalValue("OBTSCode", _oBTSCode);
                    _oBTSCode = value;
                    OnPropertyChanged("OBTSCode");
                }
            }
        }
        private string _oBTSCode;
    
        [DataMember]
        public string TCATSCode
        {
            get {
                return _tCATSCode;
            }
            set {
                if(_tCATSCode != value)
                {
                    PublishChanged("TCATSCode", _tCATSCode, value);
                    ChangeTracker.RecordOriginalValue("TCATSCode", _tCATSCode);
                    _tCATSCode = value;
                    OnPropertyChanged("TCATSCode");
                }
            }
        }
        private string _tCATSCode;
    
        [DataMember]
        public Nullable<int> CreateByUserID
        {
            get {
                return _createByUserID;
            }
            set {
                if(_createByUserID != value)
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
            get {
                 if (!_createDate.HasValue)
                     return DateTime.Now;
                 return _createDate;
            }
            set {
                if(_createDate != value)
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
            get {
                return _modifyByUserID;
            }
            set {
                if(_modifyByUserID != value)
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
            get {
                 if (!_modifyDate.HasValue)
                     return DateTime.Now;
                 return _modifyDate;
            }
            set {
                if(_modifyDate != value)
                {
                    PublishChanged("ModifyDate", _modifyDate, value);
                    ChangeTracker.RecordOriginalValue("ModifyDate", _modifyDate);
                    _modifyDate = value;
                    OnPropertyChanged("ModifyDate");
                }
            }
        }
        private Nullable<System.DateTime> _modifyDate;

        [DataMember]
        public Nullable<bool> DefaultProsecutorCode
        {
            get { return _defaultProsecutorCode; }
            set
            {
                if (_defaultProsecutorCode != value)
                {
                    PublishChanged("DefaultProsecutorCode", _defaultProsecutorCode, value);
                    ChangeTracker.RecordOriginalValue("DefaultProsecutorCode", _defaultProsecutorCode);
                    _defaultProsecutorCode = value;
                    OnPropertyChanged("DefaultProsecutorCode");
                }
            }
        }
        private Nullable<bool> _defaultProsecutorCode;

        #endregion

        #region ChangeTracking
    
        protected virtual void OnPropertyChanged(String propertyName)
        {
            if(ChangeTracker.State != FENRIZA.Domain.Core.Entities.ObjectState.Added && ChangeTracker.State != FENRIZA.Domain.Core.Entities.ObjectState.Deleted)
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
             add
             {
                 _propertyChanged += value;
             }
             remove
             {
                 _propertyChanged -= value;
             }
        }
    
        event PropertyChangedEventHandler _propertyChanged;
        
        private FENRIZA.Domain.Core.Entities.ObjectChangeTracker _changeTracker;
        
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
    
        private void HandleObjectStateChanging(object sender, FENRIZA.Domain.Core.Entities.ObjectStateChangingEventArgs e)
        {
            if (e.NewState == FENRIZA.Domain.Core.Entities.ObjectState.Deleted)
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

        public String ParentTableName { get { return null; } set { } }

        public Nullable<int> ParentTableID { get { return 0; } set { } }

        #endregion

    }

}
#pragma warning restore 1591
