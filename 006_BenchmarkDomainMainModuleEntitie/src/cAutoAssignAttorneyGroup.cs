#pragma warning disable 1591
namespace Benchmark.Domain.MainModule.Entities
{
    using System;
    using System.Diagnostics.CodeAnalysis;
    using System.ComponentModel;
    using System.Runtime.Serialization;
    using System.CodeDom.Compiler;
    using FENRIZA.Domain.Core.Entities;
    
    [GeneratedCodeAttribute("STE-EF", ".NET 4.0")]
    [ExcludeFromCodeCoverage]
    [DataContract(IsReference = true)]
    public class cAutoAssignAttorneyGroup: Publisher, IObjectWithChangeTracker, INotifyPropertyChanged, IPublisher
    {

    	#region Primitive Properties
        private g _globalClass;
        public g GlobalClass{
            get{
                return _globalClass;
            }
            set{
                _globalClass = value;
            }
        }

        public	string  TableName{ 
            get{
                return "tblAutoAssignAttorneyGroup";
            } 
        }
        public int ID { 
            get{
                int tempResult=0;
                int.TryParse(this.AutoAssignAttorneyGroupID.ToString(),out tempResult);
                return tempResult;
            } 
        }
        [DataMember]
        public int AutoAssignAttorneyGroupID
        {
            get { return _autoAssignAttorneyGroupID; }
            set
            {
                if (_autoAssignAttorneyGroupID != value)
                {
                    PublishChanged("AutoAssignAttorneyGroupID", _autoAssignAttorneyGroupID, value);
                    if (ChangeTracker.ChangeTrackingEnabled && ChangeTracker.State != ObjectState.Added)
                    {
                        throw new InvalidOperationException("The property 'AutoAssignAttorneyGroupID' is part of the object's key and cannot be changed. Changes to key properties can only be made when the object is not being tracked or is in the Added state.");
                    }
                    _autoAssignAttorneyGroupID = value;
                    OnPropertyChanged("AutoAssignAttorneyGroupID");
                }
            }
        }
        private int _autoAssignAttorneyGroupID;
    
        [DataMember]
        public string AutoAssignGroupCode
        {
            get { return _autoAssignGroupCode; }
            set
            {
                if (_autoAssignGroupCode != value)
                {
                    PublishChanged("AutoAssignGroupCode", _autoAssignGroupCode, value);
                    ChangeTracker.RecordOriginalValue("AutoAssignGroupCode", _autoAssignGroupCode);
                    _autoAssignGroupCode = value;
                    OnPropertyChanged("AutoAssignGroupCode");
                }
            }
        }
        private string _autoAssignGroupCode;
    
        [DataMember]
        public string AutoAssignGroupDescription
        {
            get { return _autoAssignGroupDescription; }
            set
            {
                if (_autoAssignGroupDescription != value)
                {
                    PublishChanged("AutoAssignGroupDescription", _autoAssignGroupDescription, value);
                    ChangeTracker.RecordOriginalValue("AutoAssignGroupDescription", _autoAssignGroupDescription);
                    _autoAssignGroupDescription = value;
                    OnPropertyChanged("AutoAssignGroupDescription");
                }
            }
        }
        private string _autoAssignGroupDescription;
    
        [DataMember]
        public Nullable<int> AttorneyID
        {
            get { return _attorneyID; }
            set
            {
                if (_attorneyID != value)
                {
                    PublishChanged("AttorneyID", _attorneyID, value);
                    ChangeTracker.RecordOriginalValue("AttorneyID", _attorneyID);
                    _attorneyID = value;
                    OnPropertyChanged("AttorneyID");
                }
            }
        }
        private Nullable<int> _attorneyID;
    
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
            get
            {
                if (!_createDate.HasValue)
                { return DateTime.Now; }
                else
                { return _createDate; }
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
            get
            {
                if (!_modifyDate.HasValue)
                { return DateTime.Now; }
                else
                { return _modifyDate; }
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

        #region ChangeTrackerAdditions
        //***** Adding the parameters below after generation will allow auditing and notifications to work with the preexisting code.
        //***** PublishChanged is defined in Publisher class.
        public string ParentTableName
        {
            get { return null; }
            set { }
        }
        public Nullable<int> ParentTableID
        {
            get { return 0; }
            set { }
        }

        #endregion	
		
    
    }
}
#pragma warning restore 1591
