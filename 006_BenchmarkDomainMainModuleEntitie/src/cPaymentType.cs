#pragma warning disable 1591

namespace Benchmark.Domain.MainModule.Entities
{
    using System;
    using System.Runtime.Serialization;
    using System.CodeDom.Compiler;
    using System.ComponentModel;
    using System.Diagnostics.CodeAnalysis;
    using System.Collections.Specialized;
    using FENRIZA.Domain.Core.Entities;

    // PaymentType
    [DataContract(IsReference=true)]
    [KnownType(typeof(cPaymentTypeFeeType))]
    [KnownType(typeof(cTransactionPayment))]
    [GeneratedCode("STE-EF", ".NET 4.0")]
    [ExcludeFromCodeCoverage]
    public class cPaymentType : Publisher, IObjectWithChangeTracker, INotifyPropertyChanged, IPublisher
    {
        private g _globalClass;
        private int _paymentTypeID;
        private string _paymentType;
        private string _paymentTypeDescription;
        private string _paymentCategory;
        private Nullable<int> _refundFeeID;
        private Nullable<int> _refundCheckAccountID;
        private Nullable<int> _overageFeeID;
        private Nullable<bool> _includeInCloseout;
        private Nullable<bool> _forApplicationUseOnly;
        private Nullable<bool> _enableNSF;
        private Nullable<bool> _applyNSFChargeToCase;
        private Nullable<int> _createByUserID;
        private Nullable<System.DateTime> _createDate;
        private Nullable<int> _modifyByUserID;
        private Nullable<System.DateTime> _modifyDate;
        private string _closeoutPaymentCategory;
        private Nullable<bool> _cashierAlone;
        private Nullable<int> _paymentProviderID;
        private string _eFilePaymentType;
        private Nullable<bool> _useCashDrawer;
        private TrackableCollection<cPaymentTypeFeeType> _tblPaymentTypeFeeTypes;
        private TrackableCollection<cTransactionPayment> _tblTransactionPayments;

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
                return "tblPaymentType";
            }
        }

        public int ID
        {
            get
            {
                int output;
                int.TryParse(this.PaymentTypeID.ToString(), out output);
                return output;
            }
        }


        [DataMember]
        public int PaymentTypeID
        {
            get
            {
                return _paymentTypeID;
            }
            set
            {
                if (_paymentTypeID != value)
                {
                    PublishChanged("PaymentTypeID", _paymentTypeID, value);
                    if (ChangeTracker.ChangeTrackingEnabled && ChangeTracker.State != ObjectState.Added)
                    {
                        throw new InvalidOperationException("The property 'PaymentTypeID' is part of the object's key and cannot be changed. Changes to key properties can only be made when the object is not being tracked or is in the Added state.");
                    }
                    _paymentTypeID = value;
                    OnPropertyChanged("PaymentTypeID");
                }
            }
        }

        [DataMember]
        public string PaymentType
        {
            get
            {
                return _paymentType;
            }
            set
            {
                if (_paymentType != value)
                {
                    PublishChanged("PaymentType", _paymentType, value);
                    ChangeTracker.RecordOriginalValue("PaymentType", _paymentType);
                    _paymentType = value;
                    OnPropertyChanged("PaymentType");
                }
            }
        }

        [DataMember]
        public string PaymentTypeDescription
        {
            get
            {
                return _paymentTypeDescription;
            }
            set
            {
                if (_paymentTypeDescription != value)
                {
                    PublishChanged("PaymentTypeDescription", _paymentTypeDescription, value);
                    ChangeTracker.RecordOriginalValue("PaymentTypeDescription", _paymentTypeDescription);
                    _paymentTypeDescription = value;
                    OnPropertyChanged("PaymentTypeDescription");
                }
            }
        }

        [DataMember]
        public string PaymentCategory
        {
            get
            {
                return _paymentCategory;
            }
            set
            {
                if (_paymentCategory != value)
                {
                    PublishChanged("PaymentCategory", _paymentCategory, value);
                    ChangeTracker.RecordOriginalValue("PaymentCategory", _paymentCategory);
                    _paymentCategory = value;
                    OnPropertyChanged("PaymentCategory");
                }
            }
        }

        [DataMember]
        public Nullable<int> RefundFeeID
        {
            get
            {
                return _refundFeeID;
            }
            set
            {
                if (_refundFeeID != value)
                {
                    PublishChanged("RefundFeeID", _refundFeeID, value);
                    ChangeTracker.RecordOriginalValue("RefundFeeID", _refundFeeID);
                    _refundFeeID = value;
                    OnPropertyChanged("RefundFeeID");
                }
            }
        }

        [DataMember]
        public Nullable<int> RefundCheckAccountID
        {
            get
            {
                return _refundCheckAccountID;
            }
            set
            {
                if (_refundCheckAccountID != value)
                {
                    PublishChanged("RefundCheckAccountID", _refundCheckAccountID, value);
                    ChangeTracker.RecordOriginalValue("RefundCheckAccountID", _refundCheckAccountID);
                    _refundCheckAccountID = value;
                    OnPropertyChanged("RefundCheckAccountID");
                }
            }
        }

        [DataMember]
        public Nullable<int> OverageFeeID
        {
            get
            {
                return _overageFeeID;
            }
            set
            {
                if (_overageFeeID != value)
                {
                    PublishChanged("OverageFeeID", _overageFeeID, value);
                    ChangeTracker.RecordOriginalValue("OverageFeeID", _overageFeeID);
                    _overageFeeID = value;
                    OnPropertyChanged("OverageFeeID");
                }
            }
        }

        [DataMember]
        public Nullable<bool> IncludeInCloseout
        {
            get
            {
                return _includeInCloseout;
            }
            set
            {
                if (_includeInCloseout != value)
                {
                    PublishChanged("IncludeInCloseout", _includeInCloseout, value);
                    ChangeTracker.RecordOriginalValue("IncludeInCloseout", _includeInCloseout);
                    _includeInCloseout = value;
                    OnPropertyChanged("IncludeInCloseout");
                }
            }
        }
 
        [DataMember]
        public Nullable<bool> ForApplicationUseOnly
        {
            get
            {
                return _forApplicationUseOnly;
            }
            set
            {
                if (_forApplicationUseOnly != value)
                {
                    PublishChanged("ForApplicationUseOnly", _forApplicationUseOnly, value);
                    ChangeTracker.RecordOriginalValue("ForApplicationUseOnly", _forApplicationUseOnly);
                    _forApplicationUseOnly = value;
                    OnPropertyChanged("ForApplicationUseOnly");
                }
            }
        }

        [DataMember]
        public Nullable<bool> EnableNSF
        {
            get
            {
                return _enableNSF;
            }
            set
            {
                if (_enableNSF != value)
                {
                    PublishChanged("EnableNSF", _enableNSF, value);
                    ChangeTracker.RecordOriginalValue("EnableNSF", _enableNSF);
                    _enableNSF = value;
                    OnPropertyChanged("EnableNSF");
                }
            }
        }

        [DataMember]
        public Nullable<bool> ApplyNSFChargeToCase
        {
            get
            {
                return _applyNSFChargeToCase;
            }
            set
            {
                if (_applyNSFChargeToCase != value)
                {
                    PublishChanged("ApplyNSFChargeToCase", _applyNSFChargeToCase, value);
                    ChangeTracker.RecordOriginalValue("ApplyNSFChargeToCase", _applyNSFChargeToCase);
                    _applyNSFChargeToCase = value;
                    OnPropertyChanged("ApplyNSFChargeToCase");
                }
            }
        }

        [DataMember]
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

        [DataMember]
        public Nullable<System.DateTime> CreateDate
        {
            get
            {
                // if the value stored here is null, then assume the value should be datetime.now.
                return !_createDate.HasValue ? DateTime.Now : _createDate;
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

        [DataMember]
        public Nullable<System.DateTime> ModifyDate
        {
            get
            {
                // if the value stored here is null, then assume the value should be datetime.now.
                return !_modifyDate.HasValue ? DateTime.Now : _modifyDate;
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
        public string CloseoutPaymentCategory
        {
            get
            {
                return _closeoutPaymentCategory;
            }
            set
            {
                if (_closeoutPaymentCategory != value)
                {
                    PublishChanged("CloseoutPaymentCategory", _closeoutPaymentCategory, value);
                    ChangeTracker.RecordOriginalValue("CloseoutPaymentCategory", _closeoutPaymentCategory);
                    _closeoutPaymentCategory = value;
                    OnPropertyChanged("CloseoutPaymentCategory");
                }
            }
        }

        [DataMember]
        public Nullable<bool> CashierAlone
        {
            get
            {
                return _cashierAlone;
            }
            set
            {
                if (_cashierAlone != value)
                {
                    PublishChanged("CashierAlone", _cashierAlone, value);
                    ChangeTracker.RecordOriginalValue("CashierAlone", _cashierAlone);
                    _cashierAlone = value;
                    OnPropertyChanged("CashierAlone");
                }
            }
        }

        [DataMember]
        public Nullable<int> PaymentProviderID
        {
            get
            {
                return _paymentProviderID;
            }
            set
            {
                if (_paymentProviderID != value)
                {
                    PublishChanged("PaymentProviderID", _paymentProviderID, value);
                    ChangeTracker.RecordOriginalValue("PaymentProviderID", _paymentProviderID);
                    _paymentProviderID = value;
                    OnPropertyChanged("PaymentProviderID");
                }
            }
        }

        [DataMember]
        public string EFilePaymentType
        {
            get
            {
                return _eFilePaymentType;
            }
            set
            {
                if (_eFilePaymentType != value)
                {
                    PublishChanged("EFilePaymentType", _eFilePaymentType, value);
                    ChangeTracker.RecordOriginalValue("EFilePaymentType", _eFilePaymentType);
                    _eFilePaymentType = value;
                    OnPropertyChanged("EFilePaymentType");
                }
            }
        }

        [DataMember]
        public Nullable<bool> UseCashDrawer
        {
            get
            {
                return _useCashDrawer;
            }
            set
            {
                if (_useCashDrawer != value)
                {
                    PublishChanged("UseCashDrawer", _useCashDrawer, value);
                    ChangeTracker.RecordOriginalValue("UseCashDrawer", _useCashDrawer);
                    _useCashDrawer = value;
                    OnPropertyChanged("UseCashDrawer");
                }
            }
        }

        [DataMember]
        public TrackableCollection<cPaymentTypeFeeType> tblPaymentTypeFeeTypes
        {
            get
            {
                if (_tblPaymentTypeFeeTypes == null)
                {
                    _tblPaymentTypeFeeTypes = new TrackableCollection<cPaymentTypeFeeType>();
                    _tblPaymentTypeFeeTypes.CollectionChanged += FixuptblPaymentTypeFeeTypes;
                }
                return _tblPaymentTypeFeeTypes;
            }
            set
            {
                if (!ReferenceEquals(_tblPaymentTypeFeeTypes, value))
                {
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        throw new InvalidOperationException("Cannot set the FixupChangeTrackingCollection when ChangeTracking is enabled");
                    }
            
                    if (_tblPaymentTypeFeeTypes != null)
                    {
                        _tblPaymentTypeFeeTypes.CollectionChanged -= FixuptblPaymentTypeFeeTypes;
                    }
                    _tblPaymentTypeFeeTypes = value;
                    if (_tblPaymentTypeFeeTypes != null)
                    {
                        _tblPaymentTypeFeeTypes.CollectionChanged += FixuptblPaymentTypeFeeTypes;
                    }
                    OnNavigationPropertyChanged("tblPaymentTypeFeeTypes");
                }
            }
        }

        [DataMember]
        public TrackableCollection<cTransactionPayment> tblTransactionPayments
        {
            get
            {
                if (_tblTransactionPayments == null)
                {
                    _tblTransactionPayments = new TrackableCollection<cTransactionPayment>();
                    _tblTransactionPayments.CollectionChanged += FixuptblTransactionPayments;
                }
                return _tblTransactionPayments;
            }
            set
            {
                if (!ReferenceEquals(_tblTransactionPayments, value))
                {
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        throw new InvalidOperationException("Cannot set the FixupChangeTrackingCollection when ChangeTracking is enabled");
                    }
            
                    if (_tblTransactionPayments != null)
                    {
                        _tblTransactionPayments.CollectionChanged -= FixuptblTransactionPayments;
                    }
                    _tblTransactionPayments = value;
                    if (_tblTransactionPayments != null)
                    {
                        _tblTransactionPayments.CollectionChanged += FixuptblTransactionPayments;
                    }
                    OnNavigationPropertyChanged("tblTransactionPayments");
                }
            }
        }

    #region NotifyPropertyChanged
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
            this.tblPaymentTypeFeeTypes.Clear();
            this.tblTransactionPayments.Clear();
        }

        private void FixuptblPaymentTypeFeeTypes(object sender, NotifyCollectionChangedEventArgs e)
        {
            if (IsDeserializing)
            {
                return;
            }
    
            if (e.NewItems != null)
            {
                foreach (cPaymentTypeFeeType item in e.NewItems)
                {
                    item.tblPaymentType = this;
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        if (!item.ChangeTracker.ChangeTrackingEnabled)
                        {
                            item.StartTracking();
                        }
                        ChangeTracker.RecordAdditionToCollectionProperties("tblPaymentTypeFeeTypes", item);
                    }
                }
            }
            
            if (e.OldItems != null)
            {
                foreach (cPaymentTypeFeeType item in e.OldItems)
                {
                    if (ReferenceEquals(item.tblPaymentType, this))
                    {
                        item.tblPaymentType = null;
                    }
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        ChangeTracker.RecordRemovalFromCollectionProperties("tblPaymentTypeFeeTypes", item);
                    }
                }
            }
        }

        private void FixuptblTransactionPayments(object sender, NotifyCollectionChangedEventArgs e)
        {
            if (IsDeserializing)
            {
                return;
            }
    
            if (e.NewItems != null)
            {
                foreach (cTransactionPayment item in e.NewItems)
                {
                    item.tblPaymentType = this;
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        if (!item.ChangeTracker.ChangeTrackingEnabled)
                        {
                            item.StartTracking();
                        }
                        ChangeTracker.RecordAdditionToCollectionProperties("tblTransactionPayments", item);
                    }
                }
            }
            
            if (e.OldItems != null)
            {
                foreach (cTransactionPayment item in e.OldItems)
                {
                    if (ReferenceEquals(item.tblPaymentType, this))
                    {
                        item.tblPaymentType = null;
                    }
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        ChangeTracker.RecordRemovalFromCollectionProperties("tblTransactionPayments", item);
                    }
                }
            }            
        }

    #region Publisher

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

        public Nullable<int> ParentTableID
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

#pragma warning restore 1591
