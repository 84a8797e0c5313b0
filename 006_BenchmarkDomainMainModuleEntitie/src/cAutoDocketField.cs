#pragma warning disable 1591
namespace Benchmark.Domain.MainModule.Entities
{
    using System;
    using System.Diagnostics.CodeAnalysis;
    using System.Collections.Generic;
    using System.ComponentModel;
    using System.Runtime.Serialization;
    using System.CodeDom.Compiler;
    using FENRIZA.Domain.Core.Entities;
    
    [GeneratedCodeAttribute("STE-EF", ".NET 4.0")]
    [ExcludeFromCodeCoverage]
    [DataContract(IsReference = true)]
    [KnownType(typeof(cDocketCode))]
    public class cAutoDocketField: cAutoField, IObjectWithChangeTracker, INotifyPropertyChanged, IPublisher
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
                return "tblAutoDocketField";
            } 
        }
        public int ID { 
            get{
                int tempResult=0;
                int.TryParse(this.AutoDocketFieldID.ToString(),out tempResult);
                return tempResult;
            } 
        }
        [DataMember]
        public int AutoDocketFieldID
        {
            get { return _autoDocketFieldID; }
            set
            {
                if (_autoDocketFieldID != value)
                {
                    PublishChanged("AutoDocketFieldID", _autoDocketFieldID, value);
                    if (ChangeTracker.ChangeTrackingEnabled && ChangeTracker.State != ObjectState.Added)
                    {
                        throw new InvalidOperationException("The property 'AutoDocketFieldID' is part of the object's key and cannot be changed. Changes to key properties can only be made when the object is not being tracked or is in the Added state.");
                    }
                    _autoDocketFieldID = value;
                    OnPropertyChanged("AutoDocketFieldID");
                }
            }
        }
        private int _autoDocketFieldID;
    
        [DataMember]
        public override string FieldTableName
        {
            get { return _fieldTableName; }
            set
            {
                if (_fieldTableName != value)
                {
                    PublishChanged("FieldTableName", _fieldTableName, value);
                    ChangeTracker.RecordOriginalValue("FieldTableName", _fieldTableName);
                    _fieldTableName = value;
                    OnPropertyChanged("FieldTableName");
                }
            }
        }
        private string _fieldTableName;
    
        [DataMember]
        public override string FieldName
        {
            get { return _fieldName; }
            set
            {
                if (_fieldName != value)
                {
                    PublishChanged("FieldName", _fieldName, value);
                    ChangeTracker.RecordOriginalValue("FieldName", _fieldName);
                    _fieldName = value;
                    OnPropertyChanged("FieldName");
                }
            }
        }
        private string _fieldName;
    
        [DataMember]
        public Nullable<int> DocketCodeID
        {
            get { return _docketCodeID; }
            set
            {
                if (_docketCodeID != value)
                {
                    PublishChanged("DocketCodeID", _docketCodeID, value);
                    ChangeTracker.RecordOriginalValue("DocketCodeID", _docketCodeID);
                    if (!IsDeserializing && DocketCode != null && DocketCode.DocketCodeID != value)
                    {
                        DocketCode = null;
                    }
                    _docketCodeID = value;
                    OnPropertyChanged("DocketCodeID");
                }
            }
        }
        private Nullable<int> _docketCodeID;
    
        [DataMember]
        public override string ConditionalCompares
        {
            get { return _conditionalCompares; }
            set
            {
                if (_conditionalCompares != value)
                {
                    PublishChanged("ConditionalCompares", _conditionalCompares, value);
                    ChangeTracker.RecordOriginalValue("ConditionalCompares", _conditionalCompares);
                    _conditionalCompares = value;
                    OnPropertyChanged("ConditionalCompares");
                }
            }
        }
        private string _conditionalCompares;
    
        [DataMember]
        public string ProgramKey
        {
            get { return _programKey; }
            set
            {
                if (_programKey != value)
                {
                    PublishChanged("ProgramKey", _programKey, value);
                    ChangeTracker.RecordOriginalValue("ProgramKey", _programKey);
                    _programKey = value;
                    OnPropertyChanged("ProgramKey");
                }
            }
        }
        private string _programKey;
    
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

        #region Navigation Properties
        
        [DataMember]
        public cDocketCode DocketCode
        {
            get { return _docketCode; }
            set
            {
                if (!ReferenceEquals(_docketCode, value))
                {
                    var previousValue = _docketCode;
                    _docketCode = value;
                    FixupDocketCode(previousValue);
                    OnNavigationPropertyChanged("DocketCode");
                }
            }
        }
        private cDocketCode _docketCode;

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
            DocketCode = null;
        }

    	#endregion
    
        #region Association Fixup
        
        private void FixupDocketCode(cDocketCode previousValue, bool skipKeys = false)
        {
            if (IsDeserializing)
            {
                return;
            }
    
            if (previousValue != null && previousValue.AutoDocketFields.Contains(this))
            {
                previousValue.AutoDocketFields.Remove(this);
            }
    
            if (DocketCode != null)
            {
                if (!DocketCode.AutoDocketFields.Contains(this))
                {
                    DocketCode.AutoDocketFields.Add(this);
                }
                DocketCodeID = DocketCode.DocketCodeID;
            }
            else if (!skipKeys)
            {
                DocketCodeID = null;
            }
    
            if (ChangeTracker.ChangeTrackingEnabled)
            {
                if (ChangeTracker.OriginalValues.ContainsKey("DocketCode")
                    && (ChangeTracker.OriginalValues["DocketCode"] as cDocketCode) == DocketCode)
                {
                    ChangeTracker.OriginalValues.Remove("DocketCode");
                }
                else
                {
                    ChangeTracker.RecordOriginalValue("DocketCode", previousValue);
                }
                if (DocketCode != null && !DocketCode.ChangeTracker.ChangeTrackingEnabled)
                {
                    DocketCode.StartTracking();
                }
            }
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
