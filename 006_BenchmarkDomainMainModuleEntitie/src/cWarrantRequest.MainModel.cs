using System;
using System.CodeDom.Compiler;
using System.Collections.Specialized;
using System.ComponentModel;
using System.Diagnostics.CodeAnalysis;
using System.ServiceModel;
using System.Runtime.Serialization;
using FENRIZA;
using FENRIZA.Domain;
using FENRIZA.Utilities;
using FENRIZA.Domain.Core;
using FENRIZA.Domain.Core.Entities;
namespace Benchmark.Domain.MainModule.Entities { 
    #region cWarrantRequest
    [DataContract(IsReference=true), KnownType(typeof(cWarrantRequestDetail))]
    [GeneratedCode("STE-EF", ".NET 4.0"), ExcludeFromCodeCoverage()]
	public class cWarrantRequest : Publisher, FENRIZA.Domain.Core.Entities.IObjectWithChangeTracker, System.ComponentModel.INotifyPropertyChanged, IPublisher
	{
        #region Private Fields
		private g _globalClass;
		private int _warrantRequestID;
		private string _warrantRequestStatus;
		private Nullable<System.DateTime> _createDate;
		private Nullable<int> _createByUserID;
		private Nullable<System.DateTime> _modifyDate;
		private Nullable<int> _modifyByUserID;
		private string _receivedXML;
		private string _warrantNumber;
		private string _errors;
		private TrackableCollection<cWarrantRequestDetail> _warrantRequestDetails;
		private ObjectChangeTracker _changeTracker;
        
        #endregion

        public g GlobalClass
        {
            get { return _globalClass; }
            set { _globalClass = value; }
        }

        public string TableName
        {
            get
            {
                return "tblWarrantRequest";
            }
        }

	    public Int32 ID
	    { 
		    get
		    {
			    Int32 val = 0;
			    Int32.TryParse(this.WarrantRequestID.ToString(), out val);
			    return val;
		    }
	    }
        #region Primitive Properties
	
		[DataMember()]
		public int WarrantRequestID
		{
			get { return _warrantRequestID; }
			set
			{
				if(_warrantRequestID != value)
				{
					// The value of a property that is part of the object's key has been changed. Apply extra checks if object tracking is enabled.
					PublishChanged("WarrantRequestID", _warrantRequestID, value);
					if(ChangeTracker.ChangeTrackingEnabled && ChangeTracker.State != ObjectState.Added)
					{
							throw new InvalidOperationException("The property \'WarrantRequestID\' is part of the object's key and cannot be changed. Changes to key properties can only be made when the object is not being tracked or is in the Added state.");
					}
					_warrantRequestID = value;
					OnPropertyChanged("WarrantRequestID");
				}
			}
		}

		[DataMember()]
		public string WarrantRequestStatus
		{
			get { return _warrantRequestStatus; }
			set
			{
				if (_warrantRequestStatus != value)
				{
					PublishChanged("WarrantRequestStatus", _warrantRequestStatus, value);
					ChangeTracker.RecordOriginalValue("WarrantRequestStatus", _warrantRequestStatus);
					_warrantRequestStatus = value;
					OnPropertyChanged("WarrantRequestStatus");
				}
			}
		}
    
		[DataMember()]
		public Nullable<System.DateTime> CreateDate
		{
			get {  if(!_createDate.HasValue) return DateTime.Now; return _createDate; }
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

		[DataMember()]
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
    
		[DataMember()]
		public Nullable<System.DateTime> ModifyDate
		{
			get {  if(!_modifyDate.HasValue) return DateTime.Now; return _modifyDate; }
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

		[DataMember()]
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

		[DataMember()]
		public string ReceivedXML
		{
			get { return _receivedXML; }
			set
			{
				if (_receivedXML != value)
				{
					PublishChanged("ReceivedXML", _receivedXML, value);
					ChangeTracker.RecordOriginalValue("ReceivedXML", _receivedXML);
					_receivedXML = value;
					OnPropertyChanged("ReceivedXML");
				}
			}
		}

		[DataMember()]
		public string WarrantNumber
		{
			get { return _warrantNumber; }
			set
			{
				if (_warrantNumber != value)
				{
					PublishChanged("WarrantNumber", _warrantNumber, value);
					ChangeTracker.RecordOriginalValue("WarrantNumber", _warrantNumber);
					_warrantNumber = value;
					OnPropertyChanged("WarrantNumber");
				}
			}
		}

		[DataMember()]
		public string Errors
		{
			get { return _errors; }
			set
			{
				if (_errors != value)
				{
					PublishChanged("Errors", _errors, value);
					ChangeTracker.RecordOriginalValue("Errors", _errors);
					_errors = value;
					OnPropertyChanged("Errors");
				}
			}
		}

        #endregion        

        #region Navigation Properties
		
		[DataMember()]
		public TrackableCollection<cWarrantRequestDetail> WarrantRequestDetails
		{
			get
			{
				if(_warrantRequestDetails == null)
				{
					_warrantRequestDetails = new TrackableCollection<cWarrantRequestDetail>();
					_warrantRequestDetails.CollectionChanged += FixupWarrantRequestDetails;
				}
				return _warrantRequestDetails;
			}
			set
			{
				if(!ReferenceEquals(_warrantRequestDetails, value))
				{
					if(ChangeTracker.ChangeTrackingEnabled)
					{
						throw new InvalidOperationException("Cannot set the FixupChangeTrackingCollection when ChangeTracking is enabled");
					}
	
					if (_warrantRequestDetails != null)
					{
						_warrantRequestDetails.CollectionChanged -= FixupWarrantRequestDetails;
					}
					_warrantRequestDetails = value;
					if (_warrantRequestDetails != null)
					{
						_warrantRequestDetails.CollectionChanged += FixupWarrantRequestDetails;
					}
					OnNavigationPropertyChanged("WarrantRequestDetails");
				}
			}
		}
        #endregion

        protected virtual void OnPropertyChanged(String propertyName)
        {
            if (ChangeTracker.State != ObjectState.Added && ChangeTracker.State != ObjectState.Deleted)
            {
                ChangeTracker.State = ObjectState.Modified;
            }
            if (_propertyChanged != null)
            {
                this._propertyChanged(this, new PropertyChangedEventArgs(propertyName));
            }
        }

        protected virtual void OnNavigationPropertyChanged(String propertyName)
        {
            if (_propertyChanged != null)
            {
                this._propertyChanged(this, new PropertyChangedEventArgs(propertyName));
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
        
		[DataMember()]
		public ObjectChangeTracker ChangeTracker
		{
			get
			{
				if(_changeTracker == null)
				{
					_changeTracker = new  ObjectChangeTracker();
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
			if(e.NewState == ObjectState.Deleted)
			{
				ClearNavigationProperties();
			}
		}
		
        protected bool IsDeserializing { get; private set; }

        [OnDeserializing()]
        public void OnDeserializingMethod(StreamingContext context)
        {
            IsDeserializing = true;
        }

        [OnDeserialized()]
        public void OnDeserializedMethod(StreamingContext context)
        {
            this.IsDeserializing = false;
            ChangeTracker.ChangeTrackingEnabled = true;
        }
    
	    protected virtual void ClearNavigationProperties()
	    {
			WarrantRequestDetails.Clear();
	    }


        #region Association Fixup
        
        private void FixupWarrantRequestDetails(object sender, NotifyCollectionChangedEventArgs e)
        {
            if (IsDeserializing)
            {
                return;
            }

            if (e.NewItems != null)
            {
                foreach (cWarrantRequestDetail item in e.NewItems)
                {
                    item.WarrantRequest = this;
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        if (!item.ChangeTracker.ChangeTrackingEnabled)
                        {
                            item.StartTracking();
                        }
                        ChangeTracker.RecordAdditionToCollectionProperties("WarrantRequestDetails", item);
                    }
                }
            }

            if (e.OldItems != null)
            {
                foreach (cWarrantRequestDetail item in e.OldItems)
                {
                    if (ReferenceEquals(item.WarrantRequest, this))
                    {
                        item.WarrantRequest = null;
                    }
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        ChangeTracker.RecordRemovalFromCollectionProperties("WarrantRequestDetails", item);
                    }
                }
            }
        }

        #endregion

		public string ParentTableName { get { return null;} set { }}
		public Nullable<int> ParentTableID { get { return 0;} set { }}
    }
    #endregion



}
