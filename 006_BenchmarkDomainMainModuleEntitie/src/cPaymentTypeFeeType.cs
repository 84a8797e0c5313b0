namespace Benchmark.Domain.MainModule.Entities
{
    using System;
    using System.CodeDom.Compiler;
    using System.Collections.Generic;
    using System.ComponentModel;
    using System.Diagnostics.CodeAnalysis;
    using System.Runtime.Serialization;
    using FENRIZA.Domain.Core.Entities;

	[DataContract(IsReference=true)]
	[KnownType(typeof(cPaymentType))]
	[GeneratedCode("STE-EF", ".NET 4.0")]
	[ExcludeFromCodeCoverage]
	public class cPaymentTypeFeeType : Publisher, IObjectWithChangeTracker, INotifyPropertyChanged, IPublisher
	{
		#region Primitive Properties

        private g _globalClass;
        public g GlobalClass
        {
            get { return _globalClass; }
            set { _globalClass = value; }
        }

        public string TableName { get { return "tblPaymentTypeFeeType"; } }

        public int ID
        {
            get
            {
                int DN_ID = 0;
                int.TryParse((this.PaymentTypeFeeTypeID ).ToString(), out DN_ID);
                return DN_ID;
            }
        }

	    [DataMember]
		public int PaymentTypeFeeTypeID
		{
		    get { return _paymentTypeFeeTypeID; }
		    set 
			{
			    if (_paymentTypeFeeTypeID != value)
			    {
			        this.PublishChanged("PaymentTypeFeeTypeID", _paymentTypeFeeTypeID, value);
			        if (ChangeTracker.ChangeTrackingEnabled && ChangeTracker.State != ObjectState.Added)
			        {
			            throw new InvalidOperationException("The property 'PaymentTypeFeeTypeID' is part of the object's key and cannot be changed. Changes to key properties can only be made when the object is not being tracked or is in the Added state.");
			        }
			
			        _paymentTypeFeeTypeID = value;
			        OnPropertyChanged("PaymentTypeFeeTypeID");
			    }
			}
		}
		private int _paymentTypeFeeTypeID;
	
		[DataMember]
		public Nullable<int> PaymentTypeID
		{
		    get { return _paymentTypeID; }
		    set 
			{
				if(_paymentTypeID != value)
				{
					this.PublishChanged("PaymentTypeID", _paymentTypeID, value);
					ChangeTracker.RecordOriginalValue("PaymentTypeID", _paymentTypeID);
					if (!IsDeserializing && this.tblPaymentType != null && this.tblPaymentType.PaymentTypeID != value)
					{
						this.tblPaymentType = null;
					}
					_paymentTypeID = value;
					OnPropertyChanged("PaymentTypeID");
				}
			}
		}
		private Nullable<int> _paymentTypeID;
	
		[DataMember]
		public Nullable<short> FeeType
		{
		    get { return _feeType; }
		    set 
			{
				if(_feeType != value)
				{
					this.PublishChanged("FeeType", _feeType, value);
					ChangeTracker.RecordOriginalValue("FeeType", _feeType);
					_feeType = value;
					OnPropertyChanged("FeeType");
				}
			}
		}
		private Nullable<short> _feeType;
	
		[DataMember]
		public Nullable<int> PaymentOrder
		{
		    get { return _paymentOrder; }
		    set 
			{
				if(_paymentOrder != value)
				{
					this.PublishChanged("PaymentOrder", _paymentOrder, value);
					ChangeTracker.RecordOriginalValue("PaymentOrder", _paymentOrder);
					_paymentOrder = value;
					OnPropertyChanged("PaymentOrder");
				}
			}
		}
		private Nullable<int> _paymentOrder;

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

		#endregion

		#region Navigation Properties
	
		[DataMember]
		public cPaymentType tblPaymentType
		{
			get { return _tblPaymentType; }
			set
			{
				if (!ReferenceEquals(_tblPaymentType, value))
				{
					var previousValue = _tblPaymentType;
					_tblPaymentType = value;
					FixuptblPaymentType(previousValue);
					OnNavigationPropertyChanged("tblPaymentType");
				}
			}
		}
		private cPaymentType _tblPaymentType;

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
			this.tblPaymentType = null;

		}

		#region Association Fixup
		
		private void FixuptblPaymentType(cPaymentType previousValue, bool skipKeys = false)
		{
			if (IsDeserializing)
			{
				return;
			}
			
			if (previousValue != null && previousValue.tblPaymentTypeFeeTypes.Contains(this))
			{
				previousValue.tblPaymentTypeFeeTypes.Remove(this);
			}
			
			if (tblPaymentType != null)
			{
				if (!tblPaymentType.tblPaymentTypeFeeTypes.Contains(this))
				{
					tblPaymentType.tblPaymentTypeFeeTypes.Add(this);
				}
				
				PaymentTypeID = tblPaymentType.PaymentTypeID;
			}
			else if (!skipKeys)
			{
				PaymentTypeID = null;
			}
			
			if (ChangeTracker.ChangeTrackingEnabled)
			{
				if (ChangeTracker.OriginalValues.ContainsKey("tblPaymentType")
					&& (ChangeTracker.OriginalValues["tblPaymentType"] == tblPaymentType))
				{
					ChangeTracker.OriginalValues.Remove("tblPaymentType");
				}
				else
				{
					ChangeTracker.RecordOriginalValue("tblPaymentType", previousValue);
				}
				if (tblPaymentType != null && !tblPaymentType.ChangeTracker.ChangeTrackingEnabled)
				{
					tblPaymentType.StartTracking();
				}
			}
		}

		#endregion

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
