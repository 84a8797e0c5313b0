using System;
using System.Collections.Generic;
using FENRIZA.Domain.Core.Entities;
using System.Runtime.Serialization;
using System.ComponentModel;
using System.CodeDom.Compiler;
using System.Diagnostics.CodeAnalysis;

namespace Benchmark.Domain.MainModule.Entities
{
    [DataContract(IsReference=true)]
    [KnownType(typeof(cTransaction))]
    [KnownType(typeof(cPaymentType))]
    [ExcludeFromCodeCoverage]
    [GeneratedCode("STE-EF", ".NET 4.0")]
    public class cTransactionPayment : Publisher, IObjectWithChangeTracker, INotifyPropertyChanged, IPublisher
    {
        #region Primitive Properties
    
        private g _globalClass;
        public g GlobalClass {get { return _globalClass; } set { _globalClass = value; }}
        public string TableName { get { return "tblTransactionPayment"; } }
        public int ID 
        {
            get
            {
                int id = 0;
                int.TryParse(TransactionPaymentID.ToString(), out id);
                return id;
            }
        }
        
        [DataMember]
        public int TransactionPaymentID
        {
            get { return _transactionPaymentID; }
            set
            {
                if (_transactionPaymentID != value)
                {
                    PublishChanged("TransactionPaymentID", _transactionPaymentID, value);
                    if (ChangeTracker.ChangeTrackingEnabled && ChangeTracker.State != ObjectState.Added)
                    {
                        throw new InvalidOperationException("The property 'TransactionPaymentID' is part of the object's key and cannot be changed. Changes to key properties can only be made when the object is not being tracked or is in the Added state.");
                    }
                    _transactionPaymentID = value;
                    OnPropertyChanged("TransactionPaymentID");
                }
            }
        }
        private int _transactionPaymentID;
    
        [DataMember]
        public Nullable<int> TransactionID
        {
            get { return _transactionID; }
            set
            {
                if (_transactionID != value)
                {
                    PublishChanged("TransactionID", _transactionID, value);
                    ChangeTracker.RecordOriginalValue("TransactionID", _transactionID);
                    if (!IsDeserializing)
                    {
                        if (tblTransaction != null && tblTransaction.TransactionID != value)
                        {
                            tblTransaction = null;
                        }
                    }
                    _transactionID = value;
                    OnPropertyChanged("TransactionID");
                }
            }
        }
        private Nullable<int> _transactionID;
    
        [DataMember]
        public Nullable<int> PaymentTypeID
        {
            get { return _paymentTypeID; }
            set
            {
                if (_paymentTypeID != value)
                {
                    PublishChanged("PaymentTypeID", _paymentTypeID, value);
                    ChangeTracker.RecordOriginalValue("PaymentTypeID", _paymentTypeID);
                    if (!IsDeserializing)
                    {
                        if (tblPaymentType != null && tblPaymentType.PaymentTypeID != value)
                        {
                            tblPaymentType = null;
                        }
                    }
                    _paymentTypeID = value;
                    OnPropertyChanged("PaymentTypeID");
                }
            }
        }
        private Nullable<int> _paymentTypeID;
    
        [DataMember]
        public Nullable<decimal> PaymentAmountTendered
        {
            get { return _paymentAmountTendered; }
            set
            {
                if (_paymentAmountTendered != value)
                {
                    PublishChanged("PaymentAmountTendered", _paymentAmountTendered, value);
                    ChangeTracker.RecordOriginalValue("PaymentAmountTendered", _paymentAmountTendered);
                    _paymentAmountTendered = value;
                    OnPropertyChanged("PaymentAmountTendered");
                }
            }
        }
        private Nullable<decimal> _paymentAmountTendered;
    
        [DataMember]
        public Nullable<decimal> PaymentAmount
        {
            get { return _paymentAmount; }
            set
            {
                if (_paymentAmount != value)
                {
                    PublishChanged("PaymentAmount", _paymentAmount, value);
                    ChangeTracker.RecordOriginalValue("PaymentAmount", _paymentAmount);
                    _paymentAmount = value;
                    OnPropertyChanged("PaymentAmount");
                }
            }
        }
        private Nullable<decimal> _paymentAmount;
    
        [DataMember]
        public Nullable<decimal> Refund
        {
            get { return _refund; }
            set
            {
                if (_refund != value)
                {
                    PublishChanged("Refund", _refund, value);
                    ChangeTracker.RecordOriginalValue("Refund", _refund);
                    _refund = value;
                    OnPropertyChanged("Refund");
                }
            }
        }
        private Nullable<decimal> _refund;
    
        [DataMember]
        public Nullable<decimal> Change
        {
            get { return _change; }
            set
            {
                if (_change != value)
                {
                    PublishChanged("Change", _change, value);
                    ChangeTracker.RecordOriginalValue("Change", _change);
                    _change = value;
                    OnPropertyChanged("Change");
                }
            }
        }
        private Nullable<decimal> _change;
    
        [DataMember]
        public Nullable<decimal> Overage
        {
            get { return _overage; }
            set
            {
                if (_overage != value)
                {
                    PublishChanged("Overage", _overage, value);
                    ChangeTracker.RecordOriginalValue("Overage", _overage);
                    _overage = value;
                    OnPropertyChanged("Overage");
                }
            }
        }
        private Nullable<decimal> _overage;
    
        [DataMember]
        public string ReferenceNumber
        {
            get { return _referenceNumber; }
            set
            {
                if (_referenceNumber != value)
                {
                    PublishChanged("ReferenceNumber", _referenceNumber, value);
                    ChangeTracker.RecordOriginalValue("ReferenceNumber", _referenceNumber);
                    _referenceNumber = value;
                    OnPropertyChanged("ReferenceNumber");
                }
            }
        }
        private string _referenceNumber;
    
        [DataMember]
        public Nullable<int> FromBankID
        {
            get { return _fromBankID; }
            set
            {
                if (_fromBankID != value)
                {
                    PublishChanged("FromBankID", _fromBankID, value);
                    ChangeTracker.RecordOriginalValue("FromBankID", _fromBankID);
                    _fromBankID = value;
                    OnPropertyChanged("FromBankID");
                }
            }
        }
        private Nullable<int> _fromBankID;
    
        [DataMember]
        public Nullable<int> CaseBondID
        {
            get { return _caseBondID; }
            set
            {
                if (_caseBondID != value)
                {
                    PublishChanged("CaseBondID", _caseBondID, value);
                    ChangeTracker.RecordOriginalValue("CaseBondID", _caseBondID);
                    _caseBondID = value;
                    OnPropertyChanged("CaseBondID");
                }
            }
        }
        private Nullable<int> _caseBondID;
    
        [DataMember]
        public Nullable<int> RestitutionID
        {
            get { return _restitutionID; }
            set
            {
                if (_restitutionID != value)
                {
                    PublishChanged("RestitutionID", _restitutionID, value);
                    ChangeTracker.RecordOriginalValue("RestitutionID", _restitutionID);
                    _restitutionID = value;
                    OnPropertyChanged("RestitutionID");
                }
            }
        }
        private Nullable<int> _restitutionID;
    
        [DataMember]
        public Nullable<int> MasterGLID
        {
            get { return _masterGLID; }
            set
            {
                if (_masterGLID != value)
                {
                    PublishChanged("MasterGLID", _masterGLID, value);
                    ChangeTracker.RecordOriginalValue("MasterGLID", _masterGLID);
                    _masterGLID = value;
                    OnPropertyChanged("MasterGLID");
                }
            }
        }
        private Nullable<int> _masterGLID;
    
        [DataMember]
        public Nullable<int> CashierByUserID
        {
            get { return _cashierByUserID; }
            set
            {
                if (_cashierByUserID != value)
                {
                    PublishChanged("CashierByUserID", _cashierByUserID, value);
                    ChangeTracker.RecordOriginalValue("CashierByUserID", _cashierByUserID);
                    _cashierByUserID = value;
                    OnPropertyChanged("CashierByUserID");
                }
            }
        }
        private Nullable<int> _cashierByUserID;
    
        [DataMember]
        public Nullable<System.DateTime> CashierDate
        {
            get { return _cashierDate; }
            set
            {
                if (_cashierDate != value)
                {
                    PublishChanged("CashierDate", _cashierDate, value);
                    ChangeTracker.RecordOriginalValue("CashierDate", _cashierDate);
                    _cashierDate = value;
                    OnPropertyChanged("CashierDate");
                }
            }
        }
        private Nullable<System.DateTime> _cashierDate;
    
        [DataMember]
        public Nullable<int> CloseoutID
        {
            get { return _closeoutID; }
            set
            {
                if (_closeoutID != value)
                {
                    PublishChanged("CloseoutID", _closeoutID, value);
                    ChangeTracker.RecordOriginalValue("CloseoutID", _closeoutID);
                    _closeoutID = value;
                    OnPropertyChanged("CloseoutID");
                }
            }
        }
        private Nullable<int> _closeoutID;
    
        [DataMember]
        public string Info
        {
            get { return _info; }
            set
            {
                if (_info != value)
                {
                    PublishChanged("Info", _info, value);
                    ChangeTracker.RecordOriginalValue("Info", _info);
                    _info = value;
                    OnPropertyChanged("Info");
                }
            }
        }
        private string _info;
    
        [DataMember]
        public byte[] CreditCardSignature
        {
            get { return _creditCardSignature; }
            set
            {
                if (_creditCardSignature != value)
                {
                    PublishChanged("CreditCardSignature", _creditCardSignature, value);
                    ChangeTracker.RecordOriginalValue("CreditCardSignature", _creditCardSignature);
                    _creditCardSignature = value;
                    OnPropertyChanged("CreditCardSignature");
                }
            }
        }
        private byte[] _creditCardSignature;
    
        [DataMember]
        public string Status
        {
            get { return _status; }
            set
            {
                if (_status != value)
                {
                    PublishChanged("Status", _status, value);
                    ChangeTracker.RecordOriginalValue("Status", _status);
                    _status = value;
                    OnPropertyChanged("Status");
                }
            }
        }
        private string _status;
    
        [DataMember]
        public Nullable<System.DateTime> VoidDate
        {
            get { return _voidDate; }
            set
            {
                if (_voidDate != value)
                {
                    PublishChanged("VoidDate", _voidDate, value);
                    ChangeTracker.RecordOriginalValue("VoidDate", _voidDate);
                    _voidDate = value;
                    OnPropertyChanged("VoidDate");
                }
            }
        }
        private Nullable<System.DateTime> _voidDate;
    
        [DataMember]
        public Nullable<int> VoidByUserID
        {
            get { return _voidByUserID; }
            set
            {
                if (_voidByUserID != value)
                {
                    PublishChanged("VoidByUserID", _voidByUserID, value);
                    ChangeTracker.RecordOriginalValue("VoidByUserID", _voidByUserID);
                    _voidByUserID = value;
                    OnPropertyChanged("VoidByUserID");
                }
            }
        }
        private Nullable<int> _voidByUserID;
    
        [DataMember]
        public Nullable<int> EscrowAccountID
        {
            get { return _escrowAccountID; }
            set
            {
                if (_escrowAccountID != value)
                {
                    PublishChanged("EscrowAccountID", _escrowAccountID, value);
                    ChangeTracker.RecordOriginalValue("EscrowAccountID", _escrowAccountID);
                    _escrowAccountID = value;
                    OnPropertyChanged("EscrowAccountID");
                }
            }
        }
        private Nullable<int> _escrowAccountID;
    
        [DataMember]
        public string CheckName
        {
            get { return _checkName; }
            set
            {
                if (_checkName != value)
                {
                    PublishChanged("CheckName", _checkName, value);
                    ChangeTracker.RecordOriginalValue("CheckName", _checkName);
                    _checkName = value;
                    OnPropertyChanged("CheckName");
                }
            }
        }
        private string _checkName;
    
        [DataMember]
        public Nullable<int> CheckPartyID
        {
            get { return _checkPartyID; }
            set
            {
                if (_checkPartyID != value)
                {
                    PublishChanged("CheckPartyID", _checkPartyID, value);
                    ChangeTracker.RecordOriginalValue("CheckPartyID", _checkPartyID);
                    _checkPartyID = value;
                    OnPropertyChanged("CheckPartyID");
                }
            }
        }
        private Nullable<int> _checkPartyID;
    
        [DataMember]
        public Nullable<bool> DoNotApply
        {
            get { return _doNotApply; }
            set
            {
                if (_doNotApply != value)
                {
                    PublishChanged("DoNotApply", _doNotApply, value);
                    ChangeTracker.RecordOriginalValue("DoNotApply", _doNotApply);
                    _doNotApply = value;
                    OnPropertyChanged("DoNotApply");
                }
            }
        }
        private Nullable<bool> _doNotApply;
    
        [DataMember]
        public Nullable<decimal> CreditCardFee
        {
            get { return _creditCardFee; }
            set
            {
                if (_creditCardFee != value)
                {
                    PublishChanged("CreditCardFee", _creditCardFee, value);
                    ChangeTracker.RecordOriginalValue("CreditCardFee", _creditCardFee);
                    _creditCardFee = value;
                    OnPropertyChanged("CreditCardFee");
                }
            }
        }
        private Nullable<decimal> _creditCardFee;
    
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
                if (_createDate == null)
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
                if (_modifyDate == null)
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
    
        [DataMember]
        public Nullable<int> SplitFromTransactionPaymentID
        {
            get { return _splitFromTransactionPaymentID; }
            set
            {
                if (_splitFromTransactionPaymentID != value)
                {
                    PublishChanged("SplitFromTransactionPaymentID", _splitFromTransactionPaymentID, value);
                    ChangeTracker.RecordOriginalValue("SplitFromTransactionPaymentID", _splitFromTransactionPaymentID);
                    _splitFromTransactionPaymentID = value;
                    OnPropertyChanged("SplitFromTransactionPaymentID");
                }
            }
        }
        private Nullable<int> _splitFromTransactionPaymentID;

        public string ParentTableName
        {
            get
            {
                return null;
            }
            set { }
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
    
    	#region Navigation Properties
        [DataMember]
        public cTransaction tblTransaction
        {
            get { return _tblTransaction; }
            set
            {
                if (!ReferenceEquals(_tblTransaction, value))
                {
                    var previousValue = _tblTransaction;
                    _tblTransaction = value;
                    FixuptblTransaction(previousValue);
                    OnNavigationPropertyChanged("tblTransaction");
                }
            }
        }
        private cTransaction _tblTransaction;
    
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
    
        #region ChangeTracking
    
        #region Property Change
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
    
        #region Change Tracking
    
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

        #endregion
    
        #region Association Fixup
    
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
            tblTransaction = null;
            tblPaymentType = null;
        }
        
        private void FixuptblTransaction(cTransaction previousValue, bool skipKeys = false)
        {
            if (IsDeserializing)
            {
                return;
            }
    
            if (previousValue != null && previousValue.tblTransactionPayments.Contains(this))
            {
                previousValue.tblTransactionPayments.Remove(this);
            }
    
            if (tblTransaction != null)
            {
                if (!tblTransaction.tblTransactionPayments.Contains(this))
                {
                    tblTransaction.tblTransactionPayments.Add(this);
                }
                TransactionID = tblTransaction.TransactionID;
            }
            else if (!skipKeys)
            {
                TransactionID = null;
            }
    
            if (ChangeTracker.ChangeTrackingEnabled)
            {
                if (ChangeTracker.OriginalValues.ContainsKey("tblTransaction")
                    && (ChangeTracker.OriginalValues["tblTransaction"] == tblTransaction))
                {
                    ChangeTracker.OriginalValues.Remove("tblTransaction");
                }
                else
                {
                    ChangeTracker.RecordOriginalValue("tblTransaction", previousValue);
                }
                if (tblTransaction != null && !tblTransaction.ChangeTracker.ChangeTrackingEnabled)
                {
                    tblTransaction.StartTracking();
                }
            }
        }
        private void FixuptblPaymentType(cPaymentType previousValue, bool skipKeys = false)
        {
            if (IsDeserializing)
            {
                return;
            }
    
            if (previousValue != null && previousValue.tblTransactionPayments.Contains(this))
            {
                previousValue.tblTransactionPayments.Remove(this);
            }
    
            if (tblPaymentType != null)
            {
                if (!tblPaymentType.tblTransactionPayments.Contains(this))
                {
                    tblPaymentType.tblTransactionPayments.Add(this);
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
    }
}
