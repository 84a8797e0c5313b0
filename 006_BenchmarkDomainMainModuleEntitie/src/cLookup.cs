using System;
using System.Runtime.Serialization;
using System.ComponentModel;
using System.CodeDom.Compiler;
using FENRIZA.Domain.Core.Entities;
using System.Diagnostics.CodeAnalysis;
using Benchmark.Domain.MainModule.Entities;

namespace Benchmark.Domain.MainModule.Entities
{
    [DataContract(IsReference = true)]
    [GeneratedCode("STE-EF", ".NET 4.0")]
    [ExcludeFromCodeCoverage]
    public class cLookup : Publisher, IObjectWithChangeTracker, INotifyPropertyChanged, IPublisher
    {
        #region Variables

        private g _globalClass;
        private int _lookupID;
        private string _code;
        private string _description;
        private string _lookupGroup;
        private string _lookupKey;
        private string _useDescription;
        private Nullable<int> _displayOrder;
        private string _oBTSCode;
        private string _tCATSCode;
        private string _sRSCode;
        private Nullable<bool> _active;
        private Nullable<int> _createByUserID;
        private Nullable<System.DateTime> _createDate;
        private Nullable<int> _modifyByUserID;
        private Nullable<System.DateTime> _modifyDate;
        private Nullable<bool> _iCPEnabled;
        private string _cCISCode;
        private string _cCOCSubType;
        #endregion

        public g GlobalClass
        {
            get { return _globalClass; }
            set { _globalClass = value; }
        }

        public String TableName
        {
            get { return "tblLookup"; }
        }

        public Int32 ID
        {
            get
            {
                Int32 tempOut = 0;
                Int32.TryParse(LookupID.ToString(),out tempOut);
                return tempOut;
            }
        }
        #region Primitive Properties
    
        [DataMember]
        public int LookupID
        {
            get { return _lookupID; }
            set
            {
                if (_lookupID != value)
                {
                    PublishChanged("LookupID", _lookupID, value);
                    if (ChangeTracker.ChangeTrackingEnabled && ChangeTracker.State != ObjectState.Added)
                    {
                        throw new InvalidOperationException("The property 'LookupID' is part of the object's key and cannot be changed. Changes to key properties can only be made when the object is not being tracked or is in the Added state.");
                    }
                    _lookupID = value;
                    OnPropertyChanged("LookupID");
                }
            }
        }
    
        [DataMember]
        public string Code
        {
            get { return _code; }
            set
            {
                if (_code != value)
                {
                    PublishChanged("Code", _code, value);
                    ChangeTracker.RecordOriginalValue("Code", _code);
                    _code = value;
                    OnPropertyChanged("Code");
                }
            }
        }
    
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
    
        [DataMember]
        public string LookupGroup
        {
            get { return _lookupGroup; }
            set
            {
                if (_lookupGroup != value)
                {
                    PublishChanged("LookupGroup", _lookupGroup, value);
                    ChangeTracker.RecordOriginalValue("LookupGroup", _lookupGroup);
                    _lookupGroup = value;
                    OnPropertyChanged("LookupGroup");
                }
            }
        }
    
        [DataMember]
        public string LookupKey
        {
            get { return _lookupKey; }
            set
            {
                if (_lookupKey != value)
                {
                    PublishChanged("LookupKey", _lookupKey, value);
                    ChangeTracker.RecordOriginalValue("LookupKey", _lookupKey);
                    _lookupKey = value;
                    OnPropertyChanged("LookupKey");
                }
            }
        }
    
        [DataMember]
        public string UseDescription
        {
            get { return _useDescription; }
            set
            {
                if (_useDescription != value)
                {
                    PublishChanged("UseDescription", _useDescription, value);
                    ChangeTracker.RecordOriginalValue("UseDescription", _useDescription);
                    _useDescription = value;
                    OnPropertyChanged("UseDescription");
                }
            }
        }
    
        [DataMember]
        public Nullable<int> DisplayOrder
        {
            get { return _displayOrder; }
            set
            {
                if (_displayOrder != value)
                {
                    PublishChanged("DisplayOrder", _displayOrder, value);
                    ChangeTracker.RecordOriginalValue("DisplayOrder", _displayOrder);
                    _displayOrder = value;
                    OnPropertyChanged("DisplayOrder");
                }
            }
        }
    
        [DataMember]
        public string OBTSCode
        {
            get { return _oBTSCode; }
            set
            {
                if (_oBTSCode != value)
                {
                    PublishChanged("OBTSCode", _oBTSCode, value);
                    ChangeTracker.RecordOriginalValue("OBTSCode", _oBTSCode);
                    _oBTSCode = value;
                    OnPropertyChanged("OBTSCode");
                }
            }
        }
    
        [DataMember]
        public string TCATSCode
        {
            get { return _tCATSCode; }
            set
            {
                if (_tCATSCode != value)
                {
                    PublishChanged("TCATSCode", _tCATSCode, value);
                    ChangeTracker.RecordOriginalValue("TCATSCode", _tCATSCode);
                    _tCATSCode = value;
                    OnPropertyChanged("TCATSCode");
                }
            }
        }
    
        [DataMember]
        public string SRSCode
        {
            get { return _sRSCode; }
            set
            {
                if (_sRSCode != value)
                {
                    PublishChanged("SRSCode", _sRSCode, value);
                    ChangeTracker.RecordOriginalValue("SRSCode", _sRSCode);
                    _sRSCode = value;
                    OnPropertyChanged("SRSCode");
                }
            }
        }
    
        [DataMember]
        public Nullable<bool> Active
        {
            get { return _active; }
            set
            {
                if (_active != value)
                {
                    PublishChanged("Active", _active, value);
                    ChangeTracker.RecordOriginalValue("Active", _active);
                    _active = value;
                    OnPropertyChanged("Active");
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
        public Nullable<System.DateTime> CreateDate
        {
            get 
            {
                return _createDate ?? DateTime.Now;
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
        public Nullable<System.DateTime> ModifyDate
        {
            get
            {
                return _modifyDate ?? DateTime.Now;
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
    
        [DataMember]
        public Nullable<bool> ICPEnabled
        {
            get { return _iCPEnabled; }
            set
            {
                if (_iCPEnabled != value)
                {
                    PublishChanged("ICPEnabled", _iCPEnabled, value);
                    ChangeTracker.RecordOriginalValue("ICPEnabled", _iCPEnabled);
                    _iCPEnabled = value;
                    OnPropertyChanged("ICPEnabled");
                }
            }
        }
    
        [DataMember]
        public string CCISCode
        {
            get { return _cCISCode; }
            set
            {
                if (_cCISCode != value)
                {
                    PublishChanged("CCISCode", _cCISCode, value);
                    ChangeTracker.RecordOriginalValue("CCISCode", _cCISCode);
                    _cCISCode = value;
                    OnPropertyChanged("CCISCode");
                }
            }
        }
    
        [DataMember]
        public string CCOCSubType
        {
            get { return _cCOCSubType; }
            set
            {
                if (_cCOCSubType != value)
                {
                    PublishChanged("CCOCSubType", _cCOCSubType, value);
                    ChangeTracker.RecordOriginalValue("CCOCSubType", _cCOCSubType);
                    _cCOCSubType = value;
                    OnPropertyChanged("CCOCSubType");
                }
            }
        }
        #endregion

    #region ChangeTracking
    
        #region INotifyPropertyChanged Members
    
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
    
        #region IObjectWithChangeTracker Members
    
        /// <summary>
        /// Keeps track of object state and collects original values.
        /// </summary>
        [DataMember]
        public ObjectChangeTracker ChangeTracker
        {
            get
            {
                if (_changeTracker == null)
                {
                    // Lazy initialize the change-tracker when asked for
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

        private void HandleObjectStateChanging(object sender, ObjectStateChangingEventArgs e)
        {
            if (e.NewState == ObjectState.Deleted)
            {
                ClearNavigationProperties();
            }
        }
    
        #endregion
    
        #region Serialization
    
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
    
        protected bool IsDeserializing { get; private set; }
        #endregion

        protected virtual void ClearNavigationProperties()
        {
        }
    #endregion

    public String ParentTableName
    {
        get
        {
            return null;
        }
        set
        {
        }
    }
    public Int32? ParentTableID
    {
        get
        {
            return 0;
        }
        set
        {
        }
    }

        
    }
    
}
