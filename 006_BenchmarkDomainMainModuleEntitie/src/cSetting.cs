namespace Benchmark.Domain.MainModule.Entities
{
    using System;
    using System.CodeDom.Compiler;
    using System.ComponentModel;
    using System.Diagnostics.CodeAnalysis;
    using System.Runtime.Serialization;
    using FENRIZA.Domain.Core.Entities;

    [DataContractAttribute(IsReference=true)]
    [GeneratedCode("STE-EF", ".NET 4.0")]
    [ExcludeFromCodeCoverage]
    public class cSetting : Publisher, IObjectWithChangeTracker, INotifyPropertyChanged, IPublisher
    {
        private g _globalClass;

        public g GlobalClass
        {
            get
            {
                return _globalClass;
            }
            set
            {
                _globalClass = value;
            }
        }

        public string TableName
        {
            get
            {
                return "tblSetting";
            }
        }

        public int ID
        {
            get
            {
                int retvalue = 0;
                Int32.TryParse(this.SettingID.ToString(), out retvalue);
                return retvalue;
            }
        }

        #region Primitive Properties

        [DataMemberAttribute()]
        public int SettingID
        {
            get
            {
                return _settingID;
            }
            set
            {
                if (_settingID != value)
                {
                    PublishChanged("SettingID", _settingID, value);
                    if (ChangeTracker.ChangeTrackingEnabled && ChangeTracker.State != FENRIZA.Domain.Core.Entities.ObjectState.Added)
                    {
                        throw new InvalidOperationException("The property 'SettingID' is part of the object's key and cannot be changed. Changes to key properties can only be made when the object is not being tracked or is in the Added state.");
                    }
                    _settingID = value;
                    OnPropertyChanged("SettingID");
                }
            }
        }
        private int _settingID;
    
        [DataMemberAttribute()]
        public string SettingGroup
        {
            get
            {
                return _settingGroup;
            }
            set
            {
                if (_settingGroup != value)
                {
                    PublishChanged("SettingGroup", _settingGroup, value);
                    ChangeTracker.RecordOriginalValue("SettingGroup", _settingGroup);
                    _settingGroup = value;
                    OnPropertyChanged("SettingGroup");
                }
            }
        }
        private string _settingGroup;
    
        [DataMemberAttribute()]
        public string SettingKey
        {
            get
            {
                return _settingKey;
            }
            set
            {
                if (_settingKey != value)
                {
                    PublishChanged("SettingKey", _settingKey, value);
                    ChangeTracker.RecordOriginalValue("SettingKey", _settingKey);
                    _settingKey = value;
                    OnPropertyChanged("SettingKey");
                }
            }
        }
        private string _settingKey;
    
        [DataMemberAttribute()]
        public string SettingValue
        {
            get
            {
                return _settingValue;
            }
            set
            {
                if (_settingValue != value)
                {
                    PublishChanged("SettingValue", _settingValue, value);
                    ChangeTracker.RecordOriginalValue("SettingValue", _settingValue);
                    _settingValue = value;
                    OnPropertyChanged("SettingValue");
                }
            }
        }
        private string _settingValue;
    
        [DataMemberAttribute()]
        public string SettingDescription
        {
            get
            {
                return _settingDescription;
            }
            set
            {
                if (_settingDescription != value)
                {
                    PublishChanged("SettingDescription", _settingDescription, value);
                    ChangeTracker.RecordOriginalValue("SettingDescription", _settingDescription);
                    _settingDescription = value;
                    OnPropertyChanged("SettingDescription");
                }
            }
        }
        private string _settingDescription;
    
        [DataMemberAttribute()]
        public string SettingCategory
        {
            get
            {
                return _settingCategory;
            }
            set
            {
                if (_settingCategory != value)
                {
                    PublishChanged("SettingCategory", _settingCategory, value);
                    ChangeTracker.RecordOriginalValue("SettingCategory", _settingCategory);
                    _settingCategory = value;
                    OnPropertyChanged("SettingCategory");
                }
            }
        }
        private string _settingCategory;
    
        [DataMemberAttribute()]
        public string DefaultValue
        {
            get
            {
                return _defaultValue;
            }
            set
            {
                if (_defaultValue != value)
                {
                    PublishChanged("DefaultValue", _defaultValue, value);
                    ChangeTracker.RecordOriginalValue("DefaultValue", _defaultValue);
                    _defaultValue = value;
                    OnPropertyChanged("DefaultValue");
                }
            }
        }
        private string _defaultValue;
    
        [DataMemberAttribute()]
        public string SettingDataType
        {
            get
            {
                return _settingDataType;
            }
            set
            {
                if (_settingDataType != value)
                {
                    PublishChanged("SettingDataType", _settingDataType, value);
                    ChangeTracker.RecordOriginalValue("SettingDataType", _settingDataType);
                    _settingDataType = value;
                    OnPropertyChanged("SettingDataType");
                }
            }
        }
        private string _settingDataType;
    
        [DataMemberAttribute()]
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
        private Nullable<int> _createByUserID;
    
        [DataMemberAttribute()]
        public Nullable<System.DateTime> CreateDate
        {
            get
            {
                if (!_createDate.HasValue)
                {
                    return DateTime.Now;
                }
                return _createDate;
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
    
        [DataMemberAttribute()]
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
        private Nullable<int> _modifyByUserID;
    
        [DataMemberAttribute()]
        public Nullable<System.DateTime> ModifyDate
        {
            get
            {
                if (!_modifyDate.HasValue)
                {
                    return DateTime.Now;
                }
                return _modifyDate;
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

        #region Changed
    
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

        #endregion

        #region ChangeTracking

        
        [DataMemberAttribute()]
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
        #region IPublisher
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

        public int? ParentTableID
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
