namespace Benchmark.Domain.MainModule.Entities
{
    #region Namespaces

    using System;
    using System.ComponentModel;
    using System.Runtime.Serialization;
    using FENRIZA.Domain.Core.Entities;
    using FENRIZA.Utilities;
    using FENRIZA.Domain.Core;

    #endregion
    [DataContract(IsReference = true)]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("STE-EF", ".NET 4.0")]
    [System.Diagnostics.CodeAnalysis.ExcludeFromCodeCoverage()]
    public class cLoginHistory: Publisher, IObjectWithChangeTracker, INotifyPropertyChanged, IPublisher
    {

        private g _globalClass;
        public g GlobalClass
        {
            get { return _globalClass; }
            set { _globalClass = value; }
        }
    
        public string TableName
        {
    		get { return "tblLoginHistory"; }
        }

        public int ID
        {
            get
            {
                int id = 0;
                int.TryParse(this.LoginHistoryID.ToString(), out id);
                return id;
            }
        }

        #region Primitive Properties
    
        [DataMember]
        public int LoginHistoryID
        {
            get { return _loginHistoryID; }
            set
            {
                if (_loginHistoryID != value)
                {
                    PublishChanged("LoginHistoryID", _loginHistoryID, value);
					if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        if (ChangeTracker.State != ObjectState.Added)
            			{
                            throw new InvalidOperationException("The property 'LoginHistoryID' is part of the object's key and cannot be changed. Changes to key properties can only be made when the object is not being tracked or is in the Added state.");
                        }
                    }
                    
                    _loginHistoryID = value;
                    OnPropertyChanged("LoginHistoryID");
                }
            }
        }
        private int _loginHistoryID;
    
        [DataMember]
        public int UserId
        {
            get { return _userId; }
            set
            {
                if (_userId != value)
                {
                    PublishChanged("UserId", _userId, value);
                    ChangeTracker.RecordOriginalValue("UserId", _userId);
                    
                    _userId = value;
                    OnPropertyChanged("UserId");
                }
            }
        }
        private int _userId;
    
        [DataMember]
        public string HostAddress
        {
            get { return _hostAddress; }
            set
            {
                if (_hostAddress != value)
                {
                    PublishChanged("HostAddress", _hostAddress, value);
                    ChangeTracker.RecordOriginalValue("HostAddress", _hostAddress);
                    
                    _hostAddress = value;
                    OnPropertyChanged("HostAddress");
                }
            }
        }
        private string _hostAddress;
    
        [DataMember]
        public Nullable<bool> LoginFailed
        {
            get { return _loginFailed; }
            set
            {
                if (_loginFailed != value)
                {
                    PublishChanged("LoginFailed", _loginFailed, value);
                    ChangeTracker.RecordOriginalValue("LoginFailed", _loginFailed);
                    
                    _loginFailed = value;
                    OnPropertyChanged("LoginFailed");
                }
            }
        }
        private Nullable<bool> _loginFailed;
    
        [DataMember]
        public string LoginSource
        {
            get { return _loginSource; }
            set
            {
                if (_loginSource != value)
                {
                    PublishChanged("LoginSource", _loginSource, value);
                    ChangeTracker.RecordOriginalValue("LoginSource", _loginSource);
                    
                    _loginSource = value;
                    OnPropertyChanged("LoginSource");
                }
            }
        }
        private string _loginSource;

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
            get { if (_createDate == null) { return DateTime.Now; } else { return _createDate; } }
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
    
        #endregion
        #region ChangeTracking
    
        #region INotifyPropertyChanged
        protected virtual void OnPropertyChanged(string propertyName)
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

        protected virtual void OnNavigationPropertyChanged(string propertyName)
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
        private ObjectChangeTracker _changeTracker;
        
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

        #region IPublisher

        public Nullable<int> ModifyByUserID
        {
            get
            {
                return 0;
            }
            set
            {

            }
        }

        public Nullable<DateTime> ModifyDate
        {
            get
            {
                return null;
            }
            set
            {

            }
        }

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

        #endregion IPublisher

    }

}
