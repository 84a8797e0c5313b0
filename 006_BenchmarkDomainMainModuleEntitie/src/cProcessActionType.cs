namespace Benchmark.Domain.MainModule.Entities
{
    using System;
    using System.CodeDom.Compiler;
    using System.ComponentModel;
    using System.Diagnostics.CodeAnalysis;
    using System.Runtime.Serialization;
    using FENRIZA.Domain.Core.Entities;

	[DataContract(IsReference=true)]
	[GeneratedCode("STE-EF", ".NET 4.0")]
	[ExcludeFromCodeCoverage]
	public class cProcessActionType : Publisher, IObjectWithChangeTracker, INotifyPropertyChanged, IPublisher
	{
		#region Primitive Properties

        private g _globalClass;
        public g GlobalClass
        {
            get { return _globalClass; }
            set { _globalClass = value; }
        }

        public string TableName { get { return "tblProcessActionType"; } }

        public int ID
        {
            get
            {
                int DN_ID = 0;
                int.TryParse((this.ProcessActionTypeID ).ToString(), out DN_ID);
                return DN_ID;
            }
        }

	    [DataMember]
		public int ProcessActionTypeID
		{
		    get { return _processActionTypeID; }
		    set 
			{
			    if (_processActionTypeID != value)
			    {
			        this.PublishChanged("ProcessActionTypeID", _processActionTypeID, value);
			        if (ChangeTracker.ChangeTrackingEnabled && ChangeTracker.State != ObjectState.Added)
			        {
			            throw new InvalidOperationException("The property 'ProcessActionTypeID' is part of the object's key and cannot be changed. Changes to key properties can only be made when the object is not being tracked or is in the Added state.");
			        }
			
			        _processActionTypeID = value;
			        OnPropertyChanged("ProcessActionTypeID");
			    }
			}
		}
		private int _processActionTypeID;
	
		[DataMember]
		public string ProcessActionTypeKey
		{
		    get { return _processActionTypeKey; }
		    set 
			{
				if(_processActionTypeKey != value)
				{
					this.PublishChanged("ProcessActionTypeKey", _processActionTypeKey, value);
					ChangeTracker.RecordOriginalValue("ProcessActionTypeKey", _processActionTypeKey);
					_processActionTypeKey = value;
					OnPropertyChanged("ProcessActionTypeKey");
				}
			}
		}
		private string _processActionTypeKey;
	
		[DataMember]
		public string ProcessActionTypeCode
		{
		    get { return _processActionTypeCode; }
		    set 
			{
				if(_processActionTypeCode != value)
				{
					this.PublishChanged("ProcessActionTypeCode", _processActionTypeCode, value);
					ChangeTracker.RecordOriginalValue("ProcessActionTypeCode", _processActionTypeCode);
					_processActionTypeCode = value;
					OnPropertyChanged("ProcessActionTypeCode");
				}
			}
		}
		private string _processActionTypeCode;
	
		[DataMember]
		public string ProcessActionTypeDescription
		{
		    get { return _processActionTypeDescription; }
		    set 
			{
				if(_processActionTypeDescription != value)
				{
					this.PublishChanged("ProcessActionTypeDescription", _processActionTypeDescription, value);
					ChangeTracker.RecordOriginalValue("ProcessActionTypeDescription", _processActionTypeDescription);
					_processActionTypeDescription = value;
					OnPropertyChanged("ProcessActionTypeDescription");
				}
			}
		}
		private string _processActionTypeDescription;
	
		[DataMember]
		public Nullable<int> NextProcessActionTypeID
		{
		    get { return _nextProcessActionTypeID; }
		    set 
			{
				if(_nextProcessActionTypeID != value)
				{
					this.PublishChanged("NextProcessActionTypeID", _nextProcessActionTypeID, value);
					ChangeTracker.RecordOriginalValue("NextProcessActionTypeID", _nextProcessActionTypeID);
					_nextProcessActionTypeID = value;
					OnPropertyChanged("NextProcessActionTypeID");
				}
			}
		}
		private Nullable<int> _nextProcessActionTypeID;
	
		[DataMember]
		public Nullable<bool> ActiveProcess
		{
		    get { return _activeProcess; }
		    set 
			{
				if(_activeProcess != value)
				{
					this.PublishChanged("ActiveProcess", _activeProcess, value);
					ChangeTracker.RecordOriginalValue("ActiveProcess", _activeProcess);
					_activeProcess = value;
					OnPropertyChanged("ActiveProcess");
				}
			}
		}
		private Nullable<bool> _activeProcess;
	
		[DataMember]
		public string FinalizeStatus
		{
		    get { return _finalizeStatus; }
		    set 
			{
				if(_finalizeStatus != value)
				{
					this.PublishChanged("FinalizeStatus", _finalizeStatus, value);
					ChangeTracker.RecordOriginalValue("FinalizeStatus", _finalizeStatus);
					_finalizeStatus = value;
					OnPropertyChanged("FinalizeStatus");
				}
			}
		}
		private string _finalizeStatus;
	
		[DataMember]
		public Nullable<bool> PrintOnFinalize
		{
		    get { return _printOnFinalize; }
		    set 
			{
				if(_printOnFinalize != value)
				{
					this.PublishChanged("PrintOnFinalize", _printOnFinalize, value);
					ChangeTracker.RecordOriginalValue("PrintOnFinalize", _printOnFinalize);
					_printOnFinalize = value;
					OnPropertyChanged("PrintOnFinalize");
				}
			}
		}
		private Nullable<bool> _printOnFinalize;
	
		[DataMember]
		public Nullable<bool> RequireCaseEvent
		{
		    get { return _requireCaseEvent; }
		    set 
			{
				if(_requireCaseEvent != value)
				{
					this.PublishChanged("RequireCaseEvent", _requireCaseEvent, value);
					ChangeTracker.RecordOriginalValue("RequireCaseEvent", _requireCaseEvent);
					_requireCaseEvent = value;
					OnPropertyChanged("RequireCaseEvent");
				}
			}
		}
		private Nullable<bool> _requireCaseEvent;
	
		[DataMember]
		public Nullable<bool> RequireCaseCharge
		{
		    get { return _requireCaseCharge; }
		    set 
			{
				if(_requireCaseCharge != value)
				{
					this.PublishChanged("RequireCaseCharge", _requireCaseCharge, value);
					ChangeTracker.RecordOriginalValue("RequireCaseCharge", _requireCaseCharge);
					_requireCaseCharge = value;
					OnPropertyChanged("RequireCaseCharge");
				}
			}
		}
		private Nullable<bool> _requireCaseCharge;

        [DataMember]
        public Nullable<int> CreateByUserID
        {
            get { return _createByUserID; }
            set
            {
                if (_createByUserID != value)
                {
                    this.PublishChanged("CreateByUserID", _createByUserID, value);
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
            get { return _createDate.HasValue ? _createDate : DateTime.Now; }
            set
            {
                if (_createDate != value)
                {
                    this.PublishChanged("CreateDate", _createDate, value);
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
                    this.PublishChanged("ModifyByUserID", _modifyByUserID, value);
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
            get { return _modifyDate.HasValue ? _modifyDate : DateTime.Now; }
            set
            {
                if (_modifyDate != value)
                {
                    this.PublishChanged("ModifyDate", _modifyDate, value);
                    ChangeTracker.RecordOriginalValue("ModifyDate", _modifyDate);
                    _modifyDate = value;
                    OnPropertyChanged("ModifyDate");
                }
            }
        }
        private Nullable<System.DateTime> _modifyDate;
	
		[DataMember]
		public Nullable<bool> EnableMultiCase
		{
		    get { return _enableMultiCase; }
		    set 
			{
				if(_enableMultiCase != value)
				{
					this.PublishChanged("EnableMultiCase", _enableMultiCase, value);
					ChangeTracker.RecordOriginalValue("EnableMultiCase", _enableMultiCase);
					_enableMultiCase = value;
					OnPropertyChanged("EnableMultiCase");
				}
			}
		}
		private Nullable<bool> _enableMultiCase;
	
		[DataMember]
		public Nullable<bool> ExcludeFromBCCS
		{
		    get { return _excludeFromBCCS; }
		    set 
			{
				if(_excludeFromBCCS != value)
				{
					this.PublishChanged("ExcludeFromBCCS", _excludeFromBCCS, value);
					ChangeTracker.RecordOriginalValue("ExcludeFromBCCS", _excludeFromBCCS);
					_excludeFromBCCS = value;
					OnPropertyChanged("ExcludeFromBCCS");
				}
			}
		}
		private Nullable<bool> _excludeFromBCCS;

		#endregion

        #region ChangeTracking methods
		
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

        void HandleObjectStateChanging(object sender, ObjectStateChangingEventArgs e)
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

        public String ParentTableName
        {
            get { return null; }
            set{}
        }

        public Nullable<int> ParentTableID
        {
            get { return new Nullable<int>(0); }
            set {}
        }
	}
}
