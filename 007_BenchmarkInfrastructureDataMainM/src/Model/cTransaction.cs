/*
 * Maps one row of a transaction table to an Entity Framework entity object, so that an
 * ObjectContext can load it, track changes to it and save it. The entity is keyed by a non-null
 * integer TransactionID. Its other scalar properties are nullable IDs, amounts, dates and strings,
 * and two navigation collections reach related payment rows and case-bond action rows through the
 * relationship manager. Every scalar setter follows the same order: a partial Changing hook, a
 * changing notice to the tracker, a checked write to the backing field, a changed notice, then a
 * partial Changed hook. CreatecTransaction builds an instance with only the key set, so every
 * other scalar property starts as null until it is assigned or loaded.
 */
using System;

namespace Benchmark.Infrastructure.Data.MainModule.Model
{
    #region Entities
    
    /// <summary>
    /// No Metadata Documentation available.
    /// </summary>
    [global::System.Data.Objects.DataClasses.EdmEntityTypeAttribute(NamespaceName="Benchmark.Infrastructure.Data.MainModule.Model", Name="cTransaction")]
    [global::System.Runtime.Serialization.DataContractAttribute(IsReference=true)]
    [global::System.Serializable()]
    public partial class cTransaction : global::System.Data.Objects.DataClasses.EntityObject
    {
        #region Factory Method
    
        /// <summary>
        /// Create a new cTransaction object.
        /// </summary>
        /// <param name="transactionID">Initial value of the TransactionID property.</param>
        public static cTransaction CreatecTransaction(global::System.Int32 transactionID)
        {
            // Uses the implicit parameterless constructor. The new instance is detached, meaning
            // no ObjectContext tracks it until it is added or attached elsewhere, so the change
            // notices raised below go to no tracker yet.
            cTransaction cTransaction = new cTransaction();
            // Assigns through the TransactionID setter rather than the field, so the key hooks and
            // notices run. Because the field starts at 0, a transactionID of 0 equals it and the
            // setter does nothing, which still leaves the key at 0.
            cTransaction.TransactionID = transactionID;
            // Only the key is set. For example, CreatecTransaction(42) returns an object with
            // TransactionID 42, while AgentID, Status, RefundAmount and all of the date properties
            // are still null.
            return cTransaction;
        }

        #endregion
        #region Primitive Properties
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=true, IsNullable=false)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Int32 TransactionID
        {
            get
            {
                // Returns the backing field directly, with no lookup in the change tracker, so it
                // shows the last assignment even if the entity has not been saved yet.
                return _TransactionID;
            }
            // This is the only setter in the class that compares values before it does anything.
            // Every other property runs its full sequence on each assignment.
            set
            {
                // If the value equals the current key, for example 42 assigned over 42, the hooks
                // and both notices are skipped. A different value, for example 42 changed to 43,
                // runs the full sequence. The Entity Framework does not let the key of an entity
                // it tracks as existing change, so a real key change belongs on detached or newly
                // added instances.
                if (_TransactionID != value)
                {
                    // The hook gets the incoming value while the field still holds the old one. If
                    // no other part of this partial class implements the hook, C# drops the call.
                    OnTransactionIDChanging(value);
                    // This notice has to come before the field is written so the tracker can
                    // capture the original value. If the write happened first, the tracker would
                    // have no old value to keep.
                    ReportPropertyChanging("TransactionID");
                    // For a non-nullable Int32, SetValidValue returns the value unchanged, so the
                    // assignment itself is the only state change.
                    _TransactionID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                    // Raised after the write so the tracker and any PropertyChanged listeners read
                    // the new value. The string must stay identical to the property name, or the
                    // notice names a member that does not exist.
                    ReportPropertyChanged("TransactionID");
                    // Runs last, after both notices, so code in this hook sees a value that is
                    // already stored and reported.
                    OnTransactionIDChanged();
                }
            }
        }
        /// <summary>
        /// The key. It is 0 until it is set through the property, and the setter compares new
        /// values against this field.
        /// </summary>
        private global::System.Int32 _TransactionID;
        /// <summary>
        /// A partial hook with no body here. Another part of this partial class can implement it to
        /// check a new key. An exception thrown from the hook stops the setter before any notice or
        /// write happens.
        /// </summary>
        partial void OnTransactionIDChanging(global::System.Int32 value);
        partial void OnTransactionIDChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Int32> AgentID
        {
            get
            {
                return _AgentID;
            }
            set
            {
                // No equality guard here, unlike the key. Assigning the same value, for example 7
                // over 7 or null over null, still fires both hooks and both notices, so listeners
                // get a change notice even when nothing changed.
                OnAgentIDChanging(value);
                ReportPropertyChanging("AgentID");
                // A Nullable<Int32> passes through SetValidValue unchanged, so null is stored as
                // null. This agrees with IsNullable=true in the property's attribute.
                _AgentID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("AgentID");
                OnAgentIDChanged();
            }
        }
        /// <summary>
        /// Null means no agent ID has been assigned or loaded. That is the field's default.
        /// </summary>
        private Nullable<global::System.Int32> _AgentID;
        /// <summary>
        /// The hook's parameter is nullable, so an implementation must handle null as a possible
        /// incoming value.
        /// </summary>
        partial void OnAgentIDChanging(Nullable<global::System.Int32> value);
        partial void OnAgentIDChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Int32> EscrowAccountID
        {
            get
            {
                return _EscrowAccountID;
            }
            set
            {
                // Same order as the other setters, and only the property name string and the field
                // differ. If this property is renamed, the string passed to both notices must be
                // renamed with it.
                OnEscrowAccountIDChanging(value);
                ReportPropertyChanging("EscrowAccountID");
                _EscrowAccountID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("EscrowAccountID");
                OnEscrowAccountIDChanged();
            }
        }
        /// <summary>
        /// Backing field for EscrowAccountID. It is null until assigned.
        /// </summary>
        private Nullable<global::System.Int32> _EscrowAccountID;
        partial void OnEscrowAccountIDChanging(Nullable<global::System.Int32> value);
        partial void OnEscrowAccountIDChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String TransactionName
        {
            get
            {
                return _TransactionName;
            }
            // Like every string setter here, this one has no equality guard and no trimming or
            // length check before the write.
            set
            {
                OnTransactionNameChanging(value);
                ReportPropertyChanging("TransactionName");
                // The second argument, true, tells SetValidValue that null is allowed, so null is
                // stored as is. With false, assigning null would throw instead, which is how a
                // non-nullable string column is enforced.
                _TransactionName = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("TransactionName");
                OnTransactionNameChanged();
            }
        }
        private global::System.String _TransactionName;
        partial void OnTransactionNameChanging(global::System.String value);
        partial void OnTransactionNameChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String Address1
        {
            get
            {
                return _Address1;
            }
            set
            {
                OnAddress1Changing(value);
                ReportPropertyChanging("Address1");
                // An empty string and null stay distinct. An empty string is stored as empty and
                // null as null, because the nullable check only looks at null.
                _Address1 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("Address1");
                OnAddress1Changed();
            }
        }
        private global::System.String _Address1;
        partial void OnAddress1Changing(global::System.String value);
        partial void OnAddress1Changed();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String Address2
        {
            get
            {
                return _Address2;
            }
            set
            {
                OnAddress2Changing(value);
                ReportPropertyChanging("Address2");
                // Same nullable-string handling as Address1. Setting Address2 does not read or
                // change Address1.
                _Address2 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("Address2");
                OnAddress2Changed();
            }
        }
        private global::System.String _Address2;
        partial void OnAddress2Changing(global::System.String value);
        partial void OnAddress2Changed();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String City
        {
            get
            {
                return _City;
            }
            set
            {
                // The hook receives the raw value before SetValidValue runs. Because the parameter
                // is passed by value, a hook cannot change what is stored; to reject a value, it
                // must throw.
                OnCityChanging(value);
                ReportPropertyChanging("City");
                _City = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("City");
                OnCityChanged();
            }
        }
        private global::System.String _City;
        partial void OnCityChanging(global::System.String value);
        partial void OnCityChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String State
        {
            get
            {
                return _State;
            }
            set
            {
                OnStateChanging(value);
                ReportPropertyChanging("State");
                // Any text is accepted, whatever its length or case, and it is stored exactly as
                // passed.
                _State = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("State");
                OnStateChanged();
            }
        }
        private global::System.String _State;
        partial void OnStateChanging(global::System.String value);
        partial void OnStateChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String Zip
        {
            get
            {
                return _Zip;
            }
            set
            {
                OnZipChanging(value);
                ReportPropertyChanging("Zip");
                // Held as a string, so a value that starts with 0 keeps its leading zero. The
                // setter applies no format check.
                _Zip = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("Zip");
                OnZipChanged();
            }
        }
        private global::System.String _Zip;
        partial void OnZipChanging(global::System.String value);
        partial void OnZipChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String Phone
        {
            get
            {
                return _Phone;
            }
            set
            {
                OnPhoneChanging(value);
                ReportPropertyChanging("Phone");
                // Any text, including null, is accepted. OnPhoneChanging is the only point in this
                // class where a check could run before the write.
                _Phone = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("Phone");
                OnPhoneChanged();
            }
        }
        private global::System.String _Phone;
        partial void OnPhoneChanging(global::System.String value);
        partial void OnPhoneChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Int32> OBOCasePartyID
        {
            get
            {
                return _OBOCasePartyID;
            }
            set
            {
                OnOBOCasePartyIDChanging(value);
                ReportPropertyChanging("OBOCasePartyID");
                // A plain nullable integer with the same sequence as the other ID setters. No
                // related entity is loaded or linked when it changes.
                _OBOCasePartyID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("OBOCasePartyID");
                OnOBOCasePartyIDChanged();
            }
        }
        private Nullable<global::System.Int32> _OBOCasePartyID;
        partial void OnOBOCasePartyIDChanging(Nullable<global::System.Int32> value);
        partial void OnOBOCasePartyIDChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Decimal> RefundAmount
        {
            get
            {
                return _RefundAmount;
            }
            set
            {
                OnRefundAmountChanging(value);
                ReportPropertyChanging("RefundAmount");
                // Decimal keeps exact base-10 amounts, so 10.10 stays 10.10 rather than a binary
                // approximation. No range or scale check runs here, so a negative amount such as
                // -5.00 is accepted as given.
                _RefundAmount = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("RefundAmount");
                OnRefundAmountChanged();
            }
        }
        /// <summary>
        /// Null means no refund amount has been set. This is different from 0, which is a stored
        /// value.
        /// </summary>
        private Nullable<global::System.Decimal> _RefundAmount;
        partial void OnRefundAmountChanging(Nullable<global::System.Decimal> value);
        partial void OnRefundAmountChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Int64> ReceiptNumber
        {
            get
            {
                return _ReceiptNumber;
            }
            set
            {
                OnReceiptNumberChanging(value);
                ReportPropertyChanging("ReceiptNumber");
                // Int64 holds values above Int32.MaxValue (2,147,483,647). For example,
                // 3,000,000,000 fits here but would overflow the Int32 ID properties of this
                // class.
                _ReceiptNumber = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ReceiptNumber");
                OnReceiptNumberChanged();
            }
        }
        private Nullable<global::System.Int64> _ReceiptNumber;
        partial void OnReceiptNumberChanging(Nullable<global::System.Int64> value);
        partial void OnReceiptNumberChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String Password
        {
            get
            {
                return _Password;
            }
            set
            {
                OnPasswordChanging(value);
                ReportPropertyChanging("Password");
                // Handled like every other nullable string. The setter stores the value exactly as
                // assigned and reports the change under the name "Password".
                _Password = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("Password");
                OnPasswordChanged();
            }
        }
        private global::System.String _Password;
        partial void OnPasswordChanging(global::System.String value);
        partial void OnPasswordChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Int32> PaymentPlanID
        {
            get
            {
                return _PaymentPlanID;
            }
            set
            {
                OnPaymentPlanIDChanging(value);
                ReportPropertyChanging("PaymentPlanID");
                // Same nullable integer handling. Assigning null clears the value and still raises
                // both notices.
                _PaymentPlanID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("PaymentPlanID");
                OnPaymentPlanIDChanged();
            }
        }
        private Nullable<global::System.Int32> _PaymentPlanID;
        partial void OnPaymentPlanIDChanging(Nullable<global::System.Int32> value);
        partial void OnPaymentPlanIDChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Int32> CashierByUserID
        {
            get
            {
                return _CashierByUserID;
            }
            set
            {
                OnCashierByUserIDChanging(value);
                ReportPropertyChanging("CashierByUserID");
                // Set independently of CashierDate. Changing one raises notices only for that
                // property.
                _CashierByUserID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CashierByUserID");
                OnCashierByUserIDChanged();
            }
        }
        private Nullable<global::System.Int32> _CashierByUserID;
        partial void OnCashierByUserIDChanging(Nullable<global::System.Int32> value);
        partial void OnCashierByUserIDChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.DateTime> CashierDate
        {
            get
            {
                return _CashierDate;
            }
            set
            {
                OnCashierDateChanging(value);
                ReportPropertyChanging("CashierDate");
                // Stored exactly as assigned, and null means no cashier date. The setter does not
                // stamp the current time, so callers must supply the value.
                _CashierDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CashierDate");
                OnCashierDateChanged();
            }
        }
        private Nullable<global::System.DateTime> _CashierDate;
        partial void OnCashierDateChanging(Nullable<global::System.DateTime> value);
        partial void OnCashierDateChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Int32> VoidByUserID
        {
            get
            {
                return _VoidByUserID;
            }
            set
            {
                OnVoidByUserIDChanging(value);
                ReportPropertyChanging("VoidByUserID");
                // VoidByUserID and VoidDate are separate properties with separate notices. Setting
                // one does not touch the other, so a caller that changes both fires two full
                // sequences.
                _VoidByUserID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("VoidByUserID");
                OnVoidByUserIDChanged();
            }
        }
        private Nullable<global::System.Int32> _VoidByUserID;
        partial void OnVoidByUserIDChanging(Nullable<global::System.Int32> value);
        partial void OnVoidByUserIDChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.DateTime> VoidDate
        {
            get
            {
                return _VoidDate;
            }
            set
            {
                OnVoidDateChanging(value);
                ReportPropertyChanging("VoidDate");
                // A nullable DateTime passed through SetValidValue. No check ties this date to
                // CreateDate or to any other date on the entity.
                _VoidDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("VoidDate");
                OnVoidDateChanged();
            }
        }
        private Nullable<global::System.DateTime> _VoidDate;
        partial void OnVoidDateChanging(Nullable<global::System.DateTime> value);
        partial void OnVoidDateChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String Status
        {
            get
            {
                return _Status;
            }
            set
            {
                OnStatusChanging(value);
                ReportPropertyChanging("Status");
                // Any string is accepted. Nothing in this class limits Status to a fixed set of
                // values, and comparisons against it are up to callers.
                _Status = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("Status");
                OnStatusChanged();
            }
        }
        private global::System.String _Status;
        partial void OnStatusChanging(global::System.String value);
        partial void OnStatusChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String PaymentLocation
        {
            get
            {
                return _PaymentLocation;
            }
            set
            {
                OnPaymentLocationChanging(value);
                ReportPropertyChanging("PaymentLocation");
                // Same nullable-string sequence. The value is stored as passed, with no
                // normalization.
                _PaymentLocation = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("PaymentLocation");
                OnPaymentLocationChanged();
            }
        }
        private global::System.String _PaymentLocation;
        partial void OnPaymentLocationChanging(global::System.String value);
        partial void OnPaymentLocationChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String RefundReason
        {
            get
            {
                return _RefundReason;
            }
            set
            {
                OnRefundReasonChanging(value);
                ReportPropertyChanging("RefundReason");
                // Independent of RefundAmount. Either one can be set while the other stays null.
                _RefundReason = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("RefundReason");
                OnRefundReasonChanged();
            }
        }
        private global::System.String _RefundReason;
        partial void OnRefundReasonChanging(global::System.String value);
        partial void OnRefundReasonChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String Comment
        {
            get
            {
                return _Comment;
            }
            set
            {
                OnCommentChanging(value);
                ReportPropertyChanging("Comment");
                // Free text with the same handling as the other strings. Null and empty stay
                // distinct.
                _Comment = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("Comment");
                OnCommentChanged();
            }
        }
        private global::System.String _Comment;
        partial void OnCommentChanging(global::System.String value);
        partial void OnCommentChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Int32> ReversedByTransactionID
        {
            get
            {
                return _ReversedByTransactionID;
            }
            set
            {
                OnReversedByTransactionIDChanging(value);
                ReportPropertyChanging("ReversedByTransactionID");
                // A plain nullable integer, not a navigation property. Assigning it does not load
                // or link another cTransaction, and nothing here keeps this value consistent with
                // ReverseOfTransactionID on the other row.
                _ReversedByTransactionID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ReversedByTransactionID");
                OnReversedByTransactionIDChanged();
            }
        }
        private Nullable<global::System.Int32> _ReversedByTransactionID;
        partial void OnReversedByTransactionIDChanging(Nullable<global::System.Int32> value);
        partial void OnReversedByTransactionIDChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Int32> ReverseOfTransactionID
        {
            get
            {
                return _ReverseOfTransactionID;
            }
            set
            {
                OnReverseOfTransactionIDChanging(value);
                ReportPropertyChanging("ReverseOfTransactionID");
                // Stores the ID of another transaction as a number only. Setting it to this
                // entity's own TransactionID is not prevented here.
                _ReverseOfTransactionID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ReverseOfTransactionID");
                OnReverseOfTransactionIDChanged();
            }
        }
        private Nullable<global::System.Int32> _ReverseOfTransactionID;
        partial void OnReverseOfTransactionIDChanging(Nullable<global::System.Int32> value);
        partial void OnReverseOfTransactionIDChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.DateTime> LockDate
        {
            get
            {
                return _LockDate;
            }
            set
            {
                OnLockDateChanging(value);
                ReportPropertyChanging("LockDate");
                // Setting LockDate neither reads nor checks LockByUserID. Any rule linking the two
                // has to be enforced by callers or by the partial hooks.
                _LockDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("LockDate");
                OnLockDateChanged();
            }
        }
        private Nullable<global::System.DateTime> _LockDate;
        partial void OnLockDateChanging(Nullable<global::System.DateTime> value);
        partial void OnLockDateChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Int32> LockByUserID
        {
            get
            {
                return _LockByUserID;
            }
            set
            {
                OnLockByUserIDChanging(value);
                ReportPropertyChanging("LockByUserID");
                // Same nullable integer sequence. Null clears the stored user ID.
                _LockByUserID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("LockByUserID");
                OnLockByUserIDChanged();
            }
        }
        private Nullable<global::System.Int32> _LockByUserID;
        partial void OnLockByUserIDChanging(Nullable<global::System.Int32> value);
        partial void OnLockByUserIDChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Int32> CreateByUserID
        {
            get
            {
                return _CreateByUserID;
            }
            set
            {
                OnCreateByUserIDChanging(value);
                ReportPropertyChanging("CreateByUserID");
                // Not filled in automatically. This class sets none of the create or modify
                // properties on its own, so they hold values only when assigned or loaded.
                _CreateByUserID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CreateByUserID");
                OnCreateByUserIDChanged();
            }
        }
        private Nullable<global::System.Int32> _CreateByUserID;
        partial void OnCreateByUserIDChanging(Nullable<global::System.Int32> value);
        partial void OnCreateByUserIDChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.DateTime> CreateDate
        {
            get
            {
                return _CreateDate;
            }
            set
            {
                OnCreateDateChanging(value);
                ReportPropertyChanging("CreateDate");
                // Stored exactly as assigned. The setter does not compare it with ModifyDate or
                // with any other date.
                _CreateDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CreateDate");
                OnCreateDateChanged();
            }
        }
        private Nullable<global::System.DateTime> _CreateDate;
        partial void OnCreateDateChanging(Nullable<global::System.DateTime> value);
        partial void OnCreateDateChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Int32> ModifyByUserID
        {
            get
            {
                return _ModifyByUserID;
            }
            set
            {
                OnModifyByUserIDChanging(value);
                ReportPropertyChanging("ModifyByUserID");
                // Assigned by callers like every other property. A change to another property does
                // not update this one.
                _ModifyByUserID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ModifyByUserID");
                OnModifyByUserIDChanged();
            }
        }
        private Nullable<global::System.Int32> _ModifyByUserID;
        partial void OnModifyByUserIDChanging(Nullable<global::System.Int32> value);
        partial void OnModifyByUserIDChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.DateTime> ModifyDate
        {
            get
            {
                return _ModifyDate;
            }
            set
            {
                OnModifyDateChanging(value);
                ReportPropertyChanging("ModifyDate");
                // Like ModifyByUserID, this value is not refreshed when other properties change,
                // so callers must set it when they want it current.
                _ModifyDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ModifyDate");
                OnModifyDateChanged();
            }
        }
        private Nullable<global::System.DateTime> _ModifyDate;
        partial void OnModifyDateChanging(Nullable<global::System.DateTime> value);
        partial void OnModifyDateChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Int32> SplitFromTransactionID
        {
            get
            {
                return _SplitFromTransactionID;
            }
            set
            {
                OnSplitFromTransactionIDChanging(value);
                ReportPropertyChanging("SplitFromTransactionID");
                // Another nullable ID stored as a number only. No related transaction is loaded or
                // linked through it.
                _SplitFromTransactionID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("SplitFromTransactionID");
                OnSplitFromTransactionIDChanged();
            }
        }
        /// <summary>
        /// Null means the row has no value in this column. That is the default for a new instance.
        /// </summary>
        private Nullable<global::System.Int32> _SplitFromTransactionID;
        partial void OnSplitFromTransactionIDChanging(Nullable<global::System.Int32> value);
        partial void OnSplitFromTransactionIDChanged();

        #endregion

        #region Navigation Properties

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Xml.Serialization.XmlIgnoreAttribute()]
        [global::System.Xml.Serialization.SoapIgnoreAttribute()]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblTransactionPayment_tblTransaction", "tblTransactionPayment")]
        public global::System.Data.Objects.DataClasses.EntityCollection<cTransactionPayment> tblTransactionPayments
        {
            get
            {
                // Asks the relationship manager for the collection on the named association and
                // target role. Both strings must match the model's association and end names.
                // Adding a cTransactionPayment to the returned collection links it to this
                // transaction through that association.
                return ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedCollection<cTransactionPayment>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblTransactionPayment_tblTransaction", "tblTransactionPayment");
            }
            set
            {
                // A null assignment is ignored rather than clearing the collection. A non-null
                // collection is passed to InitializeRelatedCollection, which lets a serializer
                // that honours DataMember, while XmlSerializer and SOAP skip this property, supply
                // the collection for this entity.
                if ((value != null))
                {
                    ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.InitializeRelatedCollection<cTransactionPayment>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblTransactionPayment_tblTransaction", "tblTransactionPayment", value);
                }
            }
        }
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Xml.Serialization.XmlIgnoreAttribute()]
        [global::System.Xml.Serialization.SoapIgnoreAttribute()]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblCaseBondActionTakenTransaction_tblTransaction", "cCaseBondActionTakenTransaction")]
        public global::System.Data.Objects.DataClasses.EntityCollection<cCaseBondActionTakenTransaction> tblCaseBondActionTakenTransactions
        {
            get
            {
                // Same lookup as tblTransactionPayments, but on the case-bond action association
                // and its role name. Both strings must stay in step with the model.
                return ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedCollection<cCaseBondActionTakenTransaction>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseBondActionTakenTransaction_tblTransaction", "cCaseBondActionTakenTransaction");
            }
            set
            {
                // As with the payment collection, null is ignored and a non-null collection goes
                // to InitializeRelatedCollection. Because the class has IsReference=true, a
                // related entity that points back at this transaction is written as a reference
                // during serialization rather than repeated without end.
                if ((value != null))
                {
                    ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.InitializeRelatedCollection<cCaseBondActionTakenTransaction>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseBondActionTakenTransaction_tblTransaction", "cCaseBondActionTakenTransaction", value);
                }
            }
        }

        #endregion
    }

    #endregion
}
