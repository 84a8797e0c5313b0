namespace Benchmark.Domain.MainModule.Entities
{
    using System;
    using System.CodeDom.Compiler;
    using System.ComponentModel;
    using System.Diagnostics.CodeAnalysis;
    using System.Runtime.Serialization;
    using FENRIZA.Domain.Core.Entities;

    [DataContractAttribute(IsReference=true)]
    [KnownType(typeof(cService))]
    [GeneratedCode("STE-EF", ".NET 4.0")]
    [ExcludeFromCodeCoverage]
    public class cServiceSetting : Publisher, IObjectWithChangeTracker, INotifyPropertyChanged, IPublisher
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
                return "tblServiceSetting";
            }
        }

        public int ID
        {
            get
            {
                int retvalue = 0;
                Int32.TryParse(this.ServiceSettingID.ToString(), out retvalue);
                return retvalue;
            }
        }

        #region Primitive Properties
    
        [DataMemberAttribute()]
        public int ServiceSettingID
        {
            get
            {
                return _serviceSettingID;
            }
            set
            {
                if (_serviceSettingID != value)
                {
                    PublishChanged("ServiceSettingID", _serviceSettingID, value);
                    if (ChangeTracker.ChangeTrackingEnabled && ChangeTracker.State != FENRIZA.Domain.Core.Entities.ObjectState.Added)
                    {
                        throw new InvalidOperationException("The property 'ServiceSettingID' is part of the object's key and cannot be changed. Changes to key properties can only be made when the object is not being tracked or is in the Added state.");
                    }
                    _serviceSettingID = value;
                    OnPropertyChanged("ServiceSettingID");
                }
            }
        }
        private int _serviceSettingID;
    
        [DataMemberAttribute()]
        public Nullable<int> ServiceID
        {
            get
            {
                return _serviceID;
            }
            set
            {
                if (_serviceID != value)
                {
                    PublishChanged("ServiceID", _serviceID, value);
                    ChangeTracker.RecordOriginalValue("ServiceID", _serviceID);
                    if (!IsDeserializing)
                    {
                        if (this.Service != null && this.Service.ServiceID != value)
                        {
                            this.Service = null;
                        }
                    }
                    _serviceID = value;
                    OnPropertyChanged("ServiceID");
                }
            }
        }
        private Nullable<int> _serviceID;
    
        [DataMemberAttribute()]
        public string SettingName
        {
            get
            {
                return _settingName;
            }
            set
            {
                if (_settingName != value)
                {
                    PublishChanged("SettingName", _settingName, value);
                    ChangeTracker.RecordOriginalValue("SettingName", _settingName);
                    _settingName = value;
                    OnPropertyChanged("SettingName");
                }
            }
        }
        private string _settingName;
    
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

        #region Navigation Properties
    
        [DataMemberAttribute()]
        public cService Service
        {
            get
            {
                return _service;
            }
            set
            {
                if (!ReferenceEquals(_service, value))
                {
                    var previousValue = _service;
                    _service = value;
                    FixupService(previousValue);
                    OnNavigationPropertyChanged("Service");
                }
            }
        }
        private cService _service;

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
            Service = null;
        }

		#endregion

		#region Association Fixup

        private void FixupService(cService previousValue, bool skipKeys = false)
        {
            if (IsDeserializing)
            {
                return;
            }
    
            if (previousValue != null && previousValue.ServiceSettings.Contains(this))
            {
                previousValue.ServiceSettings.Remove(this);
            }
    
            if (Service != null)
            {
                if (!Service.ServiceSettings.Contains(this))
                {
                    Service.ServiceSettings.Add(this);
                }
                ServiceID = Service.ServiceID;
            }
            else if (!skipKeys)
            {
                ServiceID = null;
            }

            if (ChangeTracker.ChangeTrackingEnabled)
            {
                if (ChangeTracker.OriginalValues.ContainsKey("Service")
                    && (ChangeTracker.OriginalValues["Service"] == Service))
                {
                    ChangeTracker.OriginalValues.Remove("Service");
                }
                else
                {
                    ChangeTracker.RecordOriginalValue("Service", previousValue);
                }
                if (Service != null && !Service.ChangeTracker.ChangeTrackingEnabled)
                {
                    Service.StartTracking();
                }
            }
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
