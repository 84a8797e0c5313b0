namespace Benchmark.Domain.MainModule.Entities 
{
    using System;
    using System.ComponentModel;
    using System.Runtime.Serialization;

    [DataContract(IsReference = true)]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("STE-EF", ".NET 4.0")]
    [System.Diagnostics.CodeAnalysis.ExcludeFromCodeCoverageAttribute()]
    public class cRight: Publisher, FENRIZA.Domain.Core.Entities.IObjectWithChangeTracker, System.ComponentModel.INotifyPropertyChanged, IPublisher
    {
        #region Primitive Properties
        
        private g _globalClass;    
        public g GlobalClass
        {
            get { return _globalClass; }
            set { _globalClass = value; }
        }
        
        public string TableName { 
            get { return "tblRight"; }
        }

        public int ID { 
            get { 
                int id = 0;
                Int32.TryParse(RightID.ToString() , out id);
                return id;
            }
        }

        [DataMember]
        public int RightID
        {
            get {
                return _rightID;
            }
            set {
                if(_rightID != value)
                {
                    PublishChanged("RightID", _rightID, value);
                    if (ChangeTracker.ChangeTrackingEnabled && ChangeTracker.State != FENRIZA.Domain.Core.Entities.ObjectState.Added)
                    {
                        throw new System.InvalidOperationException("The property 'RightID' is part of the object's key and cannot be changed. Changes to key properties can only be made when the object is not being tracked or is in the Added state.");
                    }
                    _rightID = value;
                    OnPropertyChanged("RightID");
                }
            }
        }
        private int _rightID;
    
        [DataMember]
        public string RightDescription
        {
            get {
                return _rightDescription;
            }
            set {
                if(_rightDescription != value)
                {
                    PublishChanged("RightDescription", _rightDescription, value);
                    ChangeTracker.RecordOriginalValue("RightDescription", _rightDescription);
                    _rightDescription = value;
                    OnPropertyChanged("RightDescription");
                }
            }
        }
        private string _rightDescription;
    
        [DataMember]
        public string RightType
        {
            get {
                return _rightType;
            }
            set {
                if(_rightType != value)
                {
                    PublishChanged("RightType", _rightType, value);
                    ChangeTracker.RecordOriginalValue("RightType", _rightType);
                    _rightType = value;
                    OnPropertyChanged("RightType");
                }
            }
        }
        private string _rightType;
    
        [DataMember]
        public string RightName
        {
            get {
                return _rightName;
            }
            set {
                if(_rightName != value)
                {
                    PublishChanged("RightName", _rightName, value);
                    ChangeTracker.RecordOriginalValue("RightName", _rightName);
                    _rightName = value;
                    OnPropertyChanged("RightName");
                }
            }
        }
        private string _rightName;
    
        [DataMember]
        public string RightCategory
        {
            get {
                return _rightCategory;
            }
            set {
                if(_rightCategory != value)
                {
                    PublishChanged("RightCategory", _rightCategory, value);
                    ChangeTracker.RecordOriginalValue("RightCategory", _rightCategory);
                    _rightCategory = value;
                    OnPropertyChanged("RightCategory");
                }
            }
        }
        private string _rightCategory;
    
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
