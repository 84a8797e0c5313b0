/*
 * Defines a transaction entity that carries contact details, refund, receipt, cashier, void, lock
 * and audit values, plus two child collections of payments and case-bond action records. Each data
 * setter publishes the old and new values, records the original value in the change tracker,
 * stores the new value and then raises PropertyChanged, which also marks the object Modified. The
 * child collections are created on first read and watched, so adding or removing an item sets or
 * clears that item's tblTransaction back-reference and, while tracking is on, records the change
 * in this object's tracker. Moving to the Deleted state empties both collections through the same
 * path, and finishing deserialization switches tracking on.
 */
using FENRIZA.Domain.Core.Entities;

namespace Benchmark.Domain.MainModule.Entities
{
  /// <summary>
  /// IsReference=true makes the data-contract serializer keep object identity, so a payment whose
  /// tblTransaction points back to this object can be serialized without looping; the KnownType
  /// entries let the two child types appear in the collections.
  /// </summary>
  [System.Runtime.Serialization.DataContractAttribute(IsReference=true), System.Runtime.Serialization.KnownTypeAttribute(typeof(cTransactionPayment)), System.Runtime.Serialization.KnownTypeAttribute(typeof(cCaseBondActionTakenTransaction)), System.CodeDom.Compiler.GeneratedCodeAttribute("STE-EF", ".NET 4.0"), System.Diagnostics.CodeAnalysis.ExcludeFromCodeCoverageAttribute()]
	public class cTransaction : Publisher, FENRIZA.Domain.Core.Entities.IObjectWithChangeTracker, System.ComponentModel.INotifyPropertyChanged, IPublisher
	{
		/// <summary>
		/// Only GlobalClass reads or writes this field.
		/// </summary>
		private global::Benchmark.Domain.MainModule.Entities.g _globalClass;

		/// <summary>
		/// Backing fields for the data-member properties; each is written only through its setter
		/// so that publishing, original-value recording and state changes happen together.
		/// </summary>
		private int _transactionID;
		private System.Nullable<int> _agentID;
		private System.Nullable<int> _escrowAccountID;
		private string _transactionName;
		private string _address1;
		private string _address2;
		private string _city;
		private string _state;
		private string _zip;
		private string _phone;
		private System.Nullable<int> _oBOCasePartyID;
		private System.Nullable<decimal> _refundAmount;
		private System.Nullable<long> _receiptNumber;
		private string _password;
		private System.Nullable<int> _paymentPlanID;
		private System.Nullable<int> _cashierByUserID;
		private System.Nullable<System.DateTime> _cashierDate;
		private System.Nullable<int> _voidByUserID;
		private System.Nullable<System.DateTime> _voidDate;
		private string _status;
		private string _paymentLocation;
		private string _refundReason;
		private string _comment;
		private System.Nullable<int> _reversedByTransactionID;
		private System.Nullable<int> _reverseOfTransactionID;
		private System.Nullable<System.DateTime> _lockDate;
		private System.Nullable<int> _lockByUserID;
		private System.Nullable<int> _createByUserID;
		private System.Nullable<System.DateTime> _createDate;
		private System.Nullable<int> _modifyByUserID;
		private System.Nullable<System.DateTime> _modifyDate;
		private System.Nullable<int> _splitFromTransactionID;
		
		/// <summary>
		/// Null until the matching property is first read or assigned; the getter creates it and
		/// hooks the fixup handler.
		/// </summary>
		private global::FENRIZA.Domain.Core.Entities.TrackableCollection<global::Benchmark.Domain.MainModule.Entities.cTransactionPayment> _tblTransactionPayments;
		private global::FENRIZA.Domain.Core.Entities.TrackableCollection<global::Benchmark.Domain.MainModule.Entities.cCaseBondActionTakenTransaction> _tblCaseBondActionTakenTransactions;
		
		/// <summary>
		/// Null until ChangeTracker is first read, which creates it and subscribes
		/// HandleObjectStateChanging.
		/// </summary>
		private global::FENRIZA.Domain.Core.Entities.ObjectChangeTracker _changeTracker;
		/// <summary>
		/// A plain get and set: unlike the data properties it publishes nothing, records nothing
		/// and does not change the tracker state.
		/// </summary>
		public global::Benchmark.Domain.MainModule.Entities.g GlobalClass
		{
			get
			{
				return this._globalClass;
			}
			set
			{
				this._globalClass = value;
			}
		}

		/// <summary>
		/// Constant name returned on every call; nothing in this class derives it from the
		/// properties.
		/// </summary>
		public string TableName
		{
			get
			{
				return "tblTransaction";
			}
		}

		/// <summary>
		/// Round-trips TransactionID through text, so 42 becomes "42" and parses back to 42; if
		/// parsing failed, TryParse would leave _return at 0.
		/// </summary>
		public int ID
		{
			get
			{
				int _return = 0;
				int.TryParse(this.TransactionID.ToString(), out _return);
				return _return;
			}
		}
        /// <summary>
        /// Key property: once tracking is on, it can change only while the object is in the Added
        /// state.
        /// </summary>
        [System.Runtime.Serialization.DataMemberAttribute()]
		public int TransactionID
		{
			get
			{
				return this._transactionID;
			}
			set
			{
				if (this._transactionID != value)
				{
					// PublishChanged runs before the key check, so it is called even for a change
					// that the next lines then reject with an exception.
					this.PublishChanged("TransactionID", this._transactionID, value);
					// With tracking off, or for an Added object, the new key is accepted; any
					// other state with tracking on throws and leaves _transactionID unchanged.
					if ((this.ChangeTracker.ChangeTrackingEnabled && (this.ChangeTracker.State != global::FENRIZA.Domain.Core.Entities.ObjectState.Added)))
					{
						throw new System.InvalidOperationException("The property \'TransactionID\' is part of the object\'s key and cannot be changed." +
								" Changes to key properties can only be made when the object is not being track" +
								"ed or is in the Added state.");
					}
					this._transactionID = value;
					this.OnPropertyChanged("TransactionID");
				}
			}
		}

        /// <summary>
        /// Every data setter from here on follows the same order: compare, publish old and new,
        /// record the original, assign, then OnPropertyChanged.
        /// </summary>
        [System.Runtime.Serialization.DataMemberAttribute()]
		public System.Nullable<int> AgentID
		{
			get
			{
				return this._agentID;
			}
			set
			{
				// Lifted nullable comparison: null against null counts as equal and does nothing,
				// while null against 5 counts as a change.
				if ((this._agentID != value))
				{
					this.PublishChanged("AgentID", this._agentID, value);
					// Recording has to happen before the assignment, because after it the old
					// value is gone; the tracker receives the value as it was before this set.
					this.ChangeTracker.RecordOriginalValue("AgentID", this._agentID);
					this._agentID = value;
					this.OnPropertyChanged("AgentID");
				}
			}
		}

        [System.Runtime.Serialization.DataMemberAttribute()]
		public System.Nullable<int> EscrowAccountID
		{
			get
			{
				return this._escrowAccountID;
			}
			set
			{
				if ((this._escrowAccountID != value))
				{
					this.PublishChanged("EscrowAccountID", this._escrowAccountID, value);
					this.ChangeTracker.RecordOriginalValue("EscrowAccountID", this._escrowAccountID);
					this._escrowAccountID = value;
					this.OnPropertyChanged("EscrowAccountID");
				}
			}
		}

        [System.Runtime.Serialization.DataMemberAttribute()]
		public string TransactionName
		{
			get
			{
				return this._transactionName;
			}
			set
			{
				// String != compares contents, so assigning an equal string held in a different
				// instance raises nothing and records nothing.
				if (this._transactionName != value)
				{
					this.PublishChanged("TransactionName", this._transactionName, value);
					this.ChangeTracker.RecordOriginalValue("TransactionName", this._transactionName);
					this._transactionName = value;
					this.OnPropertyChanged("TransactionName");
				}
			}
		}

        [System.Runtime.Serialization.DataMemberAttribute()]
		public string Address1
		{
			get
			{
				return this._address1;
			}
			set
			{
				if (this._address1 != value)
				{
					this.PublishChanged("Address1", this._address1, value);
					this.ChangeTracker.RecordOriginalValue("Address1", this._address1);
					this._address1 = value;
					this.OnPropertyChanged("Address1");
				}
			}
		}

        [System.Runtime.Serialization.DataMemberAttribute()]
		public string Address2
		{
			get
			{
				return this._address2;
			}
			set
			{
				if (this._address2 != value)
				{
					this.PublishChanged("Address2", this._address2, value);
					this.ChangeTracker.RecordOriginalValue("Address2", this._address2);
					this._address2 = value;
					this.OnPropertyChanged("Address2");
				}
			}
		}

        [System.Runtime.Serialization.DataMemberAttribute()]
		public string City
		{
			get
			{
				return this._city;
			}
			set
			{
				if (this._city != value)
				{
					this.PublishChanged("City", this._city, value);
					this.ChangeTracker.RecordOriginalValue("City", this._city);
					this._city = value;
					this.OnPropertyChanged("City");
				}
			}
		}

        [System.Runtime.Serialization.DataMemberAttribute()]
		public string State
		{
			get
			{
				return this._state;
			}
			set
			{
				if (this._state != value)
				{
					this.PublishChanged("State", this._state, value);
					this.ChangeTracker.RecordOriginalValue("State", this._state);
					this._state = value;
					this.OnPropertyChanged("State");
				}
			}
		}

        [System.Runtime.Serialization.DataMemberAttribute()]
		public string Zip
		{
			get
			{
				return this._zip;
			}
			set
			{
				if (this._zip != value)
				{
					this.PublishChanged("Zip", this._zip, value);
					this.ChangeTracker.RecordOriginalValue("Zip", this._zip);
					this._zip = value;
					this.OnPropertyChanged("Zip");
				}
			}
		}

        [System.Runtime.Serialization.DataMemberAttribute()]
		public string Phone
		{
			get
			{
				return this._phone;
			}
			set
			{
				if (this._phone != value)
				{
					this.PublishChanged("Phone", this._phone, value);
					this.ChangeTracker.RecordOriginalValue("Phone", this._phone);
					this._phone = value;
					this.OnPropertyChanged("Phone");
				}
			}
		}

        [System.Runtime.Serialization.DataMemberAttribute()]
		public System.Nullable<int> OBOCasePartyID
		{
			get
			{
				return this._oBOCasePartyID;
			}
			set
			{
				if ((this._oBOCasePartyID != value))
				{
					this.PublishChanged("OBOCasePartyID", this._oBOCasePartyID, value);
					this.ChangeTracker.RecordOriginalValue("OBOCasePartyID", this._oBOCasePartyID);
					this._oBOCasePartyID = value;
					this.OnPropertyChanged("OBOCasePartyID");
				}
			}
		}

        [System.Runtime.Serialization.DataMemberAttribute()]
		public System.Nullable<decimal> RefundAmount
		{
			get
			{
				return this._refundAmount;
			}
			set
			{
				// Decimal equality ignores trailing zeros, so changing 1.0m to 1.00m is not
				// treated as a change and the stored scale stays 1.0m.
				if ((this._refundAmount != value))
				{
					this.PublishChanged("RefundAmount", this._refundAmount, value);
					this.ChangeTracker.RecordOriginalValue("RefundAmount", this._refundAmount);
					this._refundAmount = value;
					this.OnPropertyChanged("RefundAmount");
				}
			}
		}

        [System.Runtime.Serialization.DataMemberAttribute()]
		public System.Nullable<long> ReceiptNumber
		{
			get
			{
				return this._receiptNumber;
			}
			set
			{
				if ((this._receiptNumber != value))
				{
					this.PublishChanged("ReceiptNumber", this._receiptNumber, value);
					this.ChangeTracker.RecordOriginalValue("ReceiptNumber", this._receiptNumber);
					this._receiptNumber = value;
					this.OnPropertyChanged("ReceiptNumber");
				}
			}
		}

        [System.Runtime.Serialization.DataMemberAttribute()]
		public string Password
		{
			get
			{
				return this._password;
			}
			set
			{
				if (this._password != value)
				{
					this.PublishChanged("Password", this._password, value);
					this.ChangeTracker.RecordOriginalValue("Password", this._password);
					this._password = value;
					this.OnPropertyChanged("Password");
				}
			}
		}

        [System.Runtime.Serialization.DataMemberAttribute()]
		public System.Nullable<int> PaymentPlanID
		{
			get
			{
				return this._paymentPlanID;
			}
			set
			{
				if ((this._paymentPlanID != value))
				{
					this.PublishChanged("PaymentPlanID", this._paymentPlanID, value);
					this.ChangeTracker.RecordOriginalValue("PaymentPlanID", this._paymentPlanID);
					this._paymentPlanID = value;
					this.OnPropertyChanged("PaymentPlanID");
				}
			}
		}

        [System.Runtime.Serialization.DataMemberAttribute()]
		public System.Nullable<int> CashierByUserID
		{
			get
			{
				return this._cashierByUserID;
			}
			set
			{
				if ((this._cashierByUserID != value))
				{
					this.PublishChanged("CashierByUserID", this._cashierByUserID, value);
					this.ChangeTracker.RecordOriginalValue("CashierByUserID", this._cashierByUserID);
					this._cashierByUserID = value;
					this.OnPropertyChanged("CashierByUserID");
				}
			}
		}

        [System.Runtime.Serialization.DataMemberAttribute()]
		public System.Nullable<System.DateTime> CashierDate
		{
			get
			{
				return this._cashierDate;
			}
			set
			{
				if ((this._cashierDate != value))
				{
					this.PublishChanged("CashierDate", this._cashierDate, value);
					this.ChangeTracker.RecordOriginalValue("CashierDate", this._cashierDate);
					this._cashierDate = value;
					this.OnPropertyChanged("CashierDate");
				}
			}
		}

        [System.Runtime.Serialization.DataMemberAttribute()]
		public System.Nullable<int> VoidByUserID
		{
			get
			{
				return this._voidByUserID;
			}
			set
			{
				if ((this._voidByUserID != value))
				{
					this.PublishChanged("VoidByUserID", this._voidByUserID, value);
					this.ChangeTracker.RecordOriginalValue("VoidByUserID", this._voidByUserID);
					this._voidByUserID = value;
					this.OnPropertyChanged("VoidByUserID");
				}
			}
		}

        [System.Runtime.Serialization.DataMemberAttribute()]
		public System.Nullable<System.DateTime> VoidDate
		{
			get
			{
				return this._voidDate;
			}
			set
			{
				if ((this._voidDate != value))
				{
					this.PublishChanged("VoidDate", this._voidDate, value);
					this.ChangeTracker.RecordOriginalValue("VoidDate", this._voidDate);
					this._voidDate = value;
					this.OnPropertyChanged("VoidDate");
				}
			}
		}

        [System.Runtime.Serialization.DataMemberAttribute()]
		public string Status
		{
			get
			{
				return this._status;
			}
			set
			{
				if (this._status != value)
				{
					this.PublishChanged("Status", this._status, value);
					this.ChangeTracker.RecordOriginalValue("Status", this._status);
					this._status = value;
					this.OnPropertyChanged("Status");
				}
			}
		}

        [System.Runtime.Serialization.DataMemberAttribute()]
		public string PaymentLocation
		{
			get
			{
				return this._paymentLocation;
			}
			set
			{
				if (this._paymentLocation != value)
				{
					this.PublishChanged("PaymentLocation", this._paymentLocation, value);
					this.ChangeTracker.RecordOriginalValue("PaymentLocation", this._paymentLocation);
					this._paymentLocation = value;
					this.OnPropertyChanged("PaymentLocation");
				}
			}
		}

        [System.Runtime.Serialization.DataMemberAttribute()]
		public string RefundReason
		{
			get
			{
				return this._refundReason;
			}
			set
			{
				if (this._refundReason != value)
				{
					this.PublishChanged("RefundReason", this._refundReason, value);
					this.ChangeTracker.RecordOriginalValue("RefundReason", this._refundReason);
					this._refundReason = value;
					this.OnPropertyChanged("RefundReason");
				}
			}
		}

        [System.Runtime.Serialization.DataMemberAttribute()]
		public string Comment
		{
			get
			{
				return this._comment;
			}
			set
			{
				if (this._comment != value)
				{
					this.PublishChanged("Comment", this._comment, value);
					this.ChangeTracker.RecordOriginalValue("Comment", this._comment);
					this._comment = value;
					this.OnPropertyChanged("Comment");
				}
			}
		}

        [System.Runtime.Serialization.DataMemberAttribute()]
		public System.Nullable<int> ReversedByTransactionID
		{
			get
			{
				return this._reversedByTransactionID;
			}
			set
			{
				if ((this._reversedByTransactionID != value))
				{
					this.PublishChanged("ReversedByTransactionID", this._reversedByTransactionID, value);
					this.ChangeTracker.RecordOriginalValue("ReversedByTransactionID", this._reversedByTransactionID);
					this._reversedByTransactionID = value;
					this.OnPropertyChanged("ReversedByTransactionID");
				}
			}
		}

        [System.Runtime.Serialization.DataMemberAttribute()]
		public System.Nullable<int> ReverseOfTransactionID
		{
			get
			{
				return this._reverseOfTransactionID;
			}
			set
			{
				if ((this._reverseOfTransactionID != value))
				{
					this.PublishChanged("ReverseOfTransactionID", this._reverseOfTransactionID, value);
					this.ChangeTracker.RecordOriginalValue("ReverseOfTransactionID", this._reverseOfTransactionID);
					this._reverseOfTransactionID = value;
					this.OnPropertyChanged("ReverseOfTransactionID");
				}
			}
		}

        [System.Runtime.Serialization.DataMemberAttribute()]
		public System.Nullable<System.DateTime> LockDate
		{
			get
			{
				return this._lockDate;
			}
			set
			{
				if ((this._lockDate != value))
				{
					this.PublishChanged("LockDate", this._lockDate, value);
					this.ChangeTracker.RecordOriginalValue("LockDate", this._lockDate);
					this._lockDate = value;
					this.OnPropertyChanged("LockDate");
				}
			}
		}

        [System.Runtime.Serialization.DataMemberAttribute()]
		public System.Nullable<int> LockByUserID
		{
			get
			{
				return this._lockByUserID;
			}
			set
			{
				if ((this._lockByUserID != value))
				{
					this.PublishChanged("LockByUserID", this._lockByUserID, value);
					this.ChangeTracker.RecordOriginalValue("LockByUserID", this._lockByUserID);
					this._lockByUserID = value;
					this.OnPropertyChanged("LockByUserID");
				}
			}
		}

        [System.Runtime.Serialization.DataMemberAttribute()]
		public System.Nullable<int> CreateByUserID
		{
			get
			{
				return this._createByUserID;
			}
			set
			{
				if ((this._createByUserID != value))
				{
					this.PublishChanged("CreateByUserID", this._createByUserID, value);
					this.ChangeTracker.RecordOriginalValue("CreateByUserID", this._createByUserID);
					this._createByUserID = value;
					this.OnPropertyChanged("CreateByUserID");
				}
			}
		}

        [System.Runtime.Serialization.DataMemberAttribute()]
		public System.Nullable<System.DateTime> CreateDate
		{
			get
			{
				// Reads never yield null: while the field is unset the getter returns the current
				// local time, which differs on every read, and the field itself stays null.
				if ((this._createDate == null))
				{
					return System.DateTime.Now;
				}
				else
				{
					return this._createDate;
				}
			}
			set
			{
				// The check uses the stored field, not the getter, so while the field is null any
				// assigned value counts as a change, even one equal to what the getter just
				// returned.
				if ((this._createDate != value))
				{
					this.PublishChanged("CreateDate", this._createDate, value);
					this.ChangeTracker.RecordOriginalValue("CreateDate", this._createDate);
					this._createDate = value;
					this.OnPropertyChanged("CreateDate");
				}
			}
		}

        [System.Runtime.Serialization.DataMemberAttribute()]
		public System.Nullable<int> ModifyByUserID
		{
			get
			{
				return this._modifyByUserID;
			}
			set
			{
				if ((this._modifyByUserID != value))
				{
					this.PublishChanged("ModifyByUserID", this._modifyByUserID, value);
					this.ChangeTracker.RecordOriginalValue("ModifyByUserID", this._modifyByUserID);
					this._modifyByUserID = value;
					this.OnPropertyChanged("ModifyByUserID");
				}
			}
		}

        [System.Runtime.Serialization.DataMemberAttribute()]
		public System.Nullable<System.DateTime> ModifyDate
		{
			get
			{
				// Same fallback as CreateDate: an unset field reads as the current local time and
				// is not stored.
				if ((this._modifyDate == null))
				{
					return System.DateTime.Now;
				}
				else
				{
					return this._modifyDate;
				}
			}
			set
			{
				if ((this._modifyDate != value))
				{
					this.PublishChanged("ModifyDate", this._modifyDate, value);
					this.ChangeTracker.RecordOriginalValue("ModifyDate", this._modifyDate);
					this._modifyDate = value;
					this.OnPropertyChanged("ModifyDate");
				}
			}
		}

        [System.Runtime.Serialization.DataMemberAttribute()]
		public System.Nullable<int> SplitFromTransactionID
		{
			get
			{
				return this._splitFromTransactionID;
			}
			set
			{
				if ((this._splitFromTransactionID != value))
				{
					this.PublishChanged("SplitFromTransactionID", this._splitFromTransactionID, value);
					this.ChangeTracker.RecordOriginalValue("SplitFromTransactionID", this._splitFromTransactionID);
					this._splitFromTransactionID = value;
					this.OnPropertyChanged("SplitFromTransactionID");
				}
			}
		}

        /// <summary>
        /// Child payments; each item's tblTransaction is kept pointing back at this object by
        /// FixuptblTransactionPayments.
        /// </summary>
        [System.Runtime.Serialization.DataMemberAttribute()]
		public global::FENRIZA.Domain.Core.Entities.TrackableCollection<global::Benchmark.Domain.MainModule.Entities.cTransactionPayment> tblTransactionPayments
		{
			get
			{
				// Lazy creation means reading this property never returns null, and a freshly made
				// collection is hooked before any item can be added.
				if ((this._tblTransactionPayments == null))
				{
					this._tblTransactionPayments = new global::FENRIZA.Domain.Core.Entities.TrackableCollection<global::Benchmark.Domain.MainModule.Entities.cTransactionPayment>();
					this._tblTransactionPayments.CollectionChanged += new System.Collections.Specialized.NotifyCollectionChangedEventHandler(this.FixuptblTransactionPayments);
				}
				return this._tblTransactionPayments;
			}
			set
			{
				// Assigning the same instance is a no-op, so it neither throws nor re-hooks the
				// handler.
				if ((this._tblTransactionPayments != value))
				{
					// Replacing the whole collection is allowed only with tracking off, since a
					// swap raises no add or remove events for the tracker to record.
					if (this.ChangeTracker.ChangeTrackingEnabled)
					{
						throw new System.InvalidOperationException("Cannot set the FixupChangeTrackingCollection when ChangeTracking is enabled");
					}
					// Unhooking the old collection stops later edits to it from changing
					// back-references or tracker entries on this object.
					if ((this._tblTransactionPayments != null))
					{
						this._tblTransactionPayments.CollectionChanged -= new System.Collections.Specialized.NotifyCollectionChangedEventHandler(this.FixuptblTransactionPayments);
					}
					this._tblTransactionPayments = value;
					// Only the current collection drives fixup; items already inside an assigned
					// collection get no back-reference from this setter, because no
					// CollectionChanged event is raised for them.
					if ((this._tblTransactionPayments != null))
					{
						this._tblTransactionPayments.CollectionChanged += new System.Collections.Specialized.NotifyCollectionChangedEventHandler(this.FixuptblTransactionPayments);
					}
					// Navigation changes raise PropertyChanged without moving the object to
					// Modified.
					this.OnNavigationPropertyChanged("tblTransactionPayments");
				}
			}
		}

        /// <summary>
        /// Child case-bond action records, kept in step by FixuptblCaseBondActionTakenTransactions
        /// in the same way as tblTransactionPayments.
        /// </summary>
        [System.Runtime.Serialization.DataMemberAttribute()]
		public global::FENRIZA.Domain.Core.Entities.TrackableCollection<global::Benchmark.Domain.MainModule.Entities.cCaseBondActionTakenTransaction> tblCaseBondActionTakenTransactions
		{
			get
			{
				if ((this._tblCaseBondActionTakenTransactions == null))
				{
					this._tblCaseBondActionTakenTransactions = new global::FENRIZA.Domain.Core.Entities.TrackableCollection<global::Benchmark.Domain.MainModule.Entities.cCaseBondActionTakenTransaction>();
					this._tblCaseBondActionTakenTransactions.CollectionChanged += new System.Collections.Specialized.NotifyCollectionChangedEventHandler(this.FixuptblCaseBondActionTakenTransactions);
				}
				return this._tblCaseBondActionTakenTransactions;
			}
			set
			{
				// Same rules as the payments setter: no-op for the same instance, throws with
				// tracking on, and moves the fixup handler to the new collection.
				if ((this._tblCaseBondActionTakenTransactions != value))
				{
					if (this.ChangeTracker.ChangeTrackingEnabled)
					{
						throw new System.InvalidOperationException("Cannot set the FixupChangeTrackingCollection when ChangeTracking is enabled");
					}
					if ((this._tblCaseBondActionTakenTransactions != null))
					{
						this._tblCaseBondActionTakenTransactions.CollectionChanged -= new System.Collections.Specialized.NotifyCollectionChangedEventHandler(this.FixuptblCaseBondActionTakenTransactions);
					}
					this._tblCaseBondActionTakenTransactions = value;
					if ((this._tblCaseBondActionTakenTransactions != null))
					{
						this._tblCaseBondActionTakenTransactions.CollectionChanged += new System.Collections.Specialized.NotifyCollectionChangedEventHandler(this.FixuptblCaseBondActionTakenTransactions);
					}
					this.OnNavigationPropertyChanged("tblCaseBondActionTakenTransactions");
				}
			}
		}

		/// <summary>
		/// Called only by data setters after the field is assigned.
		/// </summary>
		protected virtual void OnPropertyChanged(string propertyName)
		{
			// An Unchanged object becomes Modified; Added and Deleted stay as they are, so a new
			// object is still inserted as a whole and a deleted one is not revived.
			if (((this.ChangeTracker.State != global::FENRIZA.Domain.Core.Entities.ObjectState.Added) 
						&& (this.ChangeTracker.State != global::FENRIZA.Domain.Core.Entities.ObjectState.Deleted)))
			{
				this.ChangeTracker.State = global::FENRIZA.Domain.Core.Entities.ObjectState.Modified;
			}
			// The handler is null when nobody has subscribed.
			if ((this._propertyChanged != null))
			{
				this._propertyChanged(this, new System.ComponentModel.PropertyChangedEventArgs(propertyName));
			}
		}

		/// <summary>
		/// Raises the event but leaves the tracker state alone; used by the collection setters.
		/// </summary>
		protected virtual void OnNavigationPropertyChanged(string propertyName)
		{
			if ((this._propertyChanged != null))
			{
				this._propertyChanged(this, new System.ComponentModel.PropertyChangedEventArgs(propertyName));
			}
		}
		/// <summary>
		/// Explicit implementation: subscribers must go through INotifyPropertyChanged, and both
		/// accessors forward to the private _propertyChanged event.
		/// </summary>
		event System.ComponentModel.PropertyChangedEventHandler System.ComponentModel.INotifyPropertyChanged.PropertyChanged
		{
			add
			{
				this._propertyChanged += value;
			}
			remove
			{
				this._propertyChanged -= value;
			}
		}
		/// <summary>
		/// Backing event for both OnPropertyChanged and OnNavigationPropertyChanged.
		/// </summary>
		private event System.ComponentModel.PropertyChangedEventHandler _propertyChanged;
		
		/// <summary>
		/// Serialized with the entity, so its state and recorded values travel with the data.
		/// </summary>
		[System.Runtime.Serialization.DataMemberAttribute()]
		public global::FENRIZA.Domain.Core.Entities.ObjectChangeTracker ChangeTracker
		{
			get
			{
				// Creating the tracker here and subscribing at once means the Deleted-state
				// cleanup is in place from the first access.
				if ((this._changeTracker == null))
				{
					this._changeTracker = new global::FENRIZA.Domain.Core.Entities.ObjectChangeTracker();
					this._changeTracker.ObjectStateChanging += new System.EventHandler<global::FENRIZA.Domain.Core.Entities.ObjectStateChangingEventArgs>(this.HandleObjectStateChanging);
				}
				return this._changeTracker;
			}
			set
			{
				// Moving the subscription from the old tracker to the new one keeps state changes
				// on a replaced tracker from clearing this object's collections; assigning null
				// leaves no tracker until the next read creates one.
				if ((this._changeTracker != null))
				{
					this._changeTracker.ObjectStateChanging -= new System.EventHandler<global::FENRIZA.Domain.Core.Entities.ObjectStateChangingEventArgs>(this.HandleObjectStateChanging);
				}
				this._changeTracker = value;
				if ((this._changeTracker != null))
				{
					this._changeTracker.ObjectStateChanging += new System.EventHandler<global::FENRIZA.Domain.Core.Entities.ObjectStateChangingEventArgs>(this.HandleObjectStateChanging);
				}
			}
		}

		/// <summary>
		/// Called by the tracker before its state changes.
		/// </summary>
		private void HandleObjectStateChanging(object sender, global::FENRIZA.Domain.Core.Entities.ObjectStateChangingEventArgs e)
		{
			// Only the move to Deleted reacts: both collections are emptied, and their fixup
			// handlers clear each item's back-reference and, with tracking on, record the
			// removals.
			if ((e.NewState == global::FENRIZA.Domain.Core.Entities.ObjectState.Deleted))
			{
				this.ClearNavigationProperties();
			}
		}
		
		/// <summary>
		/// True only between OnDeserializingMethod and OnDeserializedMethod; the fixup handlers
		/// skip all work while it is set.
		/// </summary>
		protected bool IsDeserializing
		{
			get;
			private set;
		}

        /// <summary>
        /// Runs before the serializer fills in members, so collection events raised while the
        /// children are read in do not rewrite back-references or record additions.
        /// </summary>
        [System.Runtime.Serialization.OnDeserializingAttribute()]
		public void OnDeserializingMethod(System.Runtime.Serialization.StreamingContext context)
		{
			this.IsDeserializing = true;
		}

        /// <summary>
        /// Runs after all members are filled in.
        /// </summary>
        [System.Runtime.Serialization.OnDeserializedAttribute()]
		public void OnDeserializedMethod(System.Runtime.Serialization.StreamingContext context)
		{
			this.IsDeserializing = false;
			// A deserialized object starts with tracking on, so its key becomes fixed and later
			// edits are recorded.
			this.ChangeTracker.ChangeTrackingEnabled = true;
		}

		/// <summary>
		/// Goes through the getters, so an absent collection is first created empty; Clear then
		/// raises the events that drive the fixup handlers.
		/// </summary>
		protected virtual void ClearNavigationProperties()
		{
			this.tblTransactionPayments.Clear();
			this.tblCaseBondActionTakenTransactions.Clear();
		}

		/// <summary>
		/// Keeps each payment's tblTransaction in step with membership in tblTransactionPayments
		/// and, while tracking is on, records each addition and removal.
		/// </summary>
		private void FixuptblTransactionPayments(object sender, System.Collections.Specialized.NotifyCollectionChangedEventArgs e)
		{
			// While deserializing, membership changes are neither mirrored to items nor recorded.
			if (this.IsDeserializing)
			{
				return;
			}
			// NewItems is null for events that add nothing, such as a plain removal.
			if ((e.NewItems != null))
			{
				foreach (global::Benchmark.Domain.MainModule.Entities.cTransactionPayment item in e.NewItems)
				{
					// Setting the back-reference on every added item means adding to the
					// collection is enough to link both sides.
					item.tblTransaction = this;
					// With tracking off, items are linked but neither started nor recorded.
					if (this.ChangeTracker.ChangeTrackingEnabled)
					{
						if ((item.ChangeTracker.ChangeTrackingEnabled == false))
						{
							// An added item starts tracking too, so its own edits are recorded
							// from here on.
							item.StartTracking();
						}
						// The tracker keeps the item under the property name so the addition can
						// be applied later.
						this.ChangeTracker.RecordAdditionToCollectionProperties("tblTransactionPayments", item);
					}
				}
			}
			// For a Clear, whether OldItems holds the removed items depends on the collection
			// type; when it is null, nothing here runs.
			if ((e.OldItems != null))
			{
				foreach (global::Benchmark.Domain.MainModule.Entities.cTransactionPayment item in e.OldItems)
				{
					// The reference is cleared only if it still points here, so an item already
					// moved to another transaction keeps its new parent.
					if (object.ReferenceEquals(item.tblTransaction, this))
					{
						item.tblTransaction = null;
					}
					// Removals are recorded only while tracking is on, mirroring the additions
					// above.
					if (this.ChangeTracker.ChangeTrackingEnabled)
					{
						this.ChangeTracker.RecordRemovalFromCollectionProperties("tblTransactionPayments", item);
					}
				}
			}
		}

		/// <summary>
		/// Same steps as FixuptblTransactionPayments, for case-bond action records under their own
		/// property name.
		/// </summary>
		private void FixuptblCaseBondActionTakenTransactions(object sender, System.Collections.Specialized.NotifyCollectionChangedEventArgs e)
		{
			if (this.IsDeserializing)
			{
				return;
			}
			if ((e.NewItems != null))
			{
				foreach (global::Benchmark.Domain.MainModule.Entities.cCaseBondActionTakenTransaction item in e.NewItems)
				{
					item.tblTransaction = this;
					if (this.ChangeTracker.ChangeTrackingEnabled)
					{
						if ((item.ChangeTracker.ChangeTrackingEnabled == false))
						{
							item.StartTracking();
						}
						// The property name given here must match the collection name so the
						// tracker files the item under the right collection.
						this.ChangeTracker.RecordAdditionToCollectionProperties("tblCaseBondActionTakenTransactions", item);
					}
				}
			}
			if ((e.OldItems != null))
			{
				foreach (global::Benchmark.Domain.MainModule.Entities.cCaseBondActionTakenTransaction item in e.OldItems)
				{
					if (object.ReferenceEquals(item.tblTransaction, this))
					{
						// An item that now belongs to a different transaction is left linked to
						// it.
						item.tblTransaction = null;
					}
					if (this.ChangeTracker.ChangeTrackingEnabled)
					{
						this.ChangeTracker.RecordRemovalFromCollectionProperties("tblCaseBondActionTakenTransactions", item);
					}
				}
			}
        }

        /// <summary>
        /// Always returns null and discards any assigned value, so this object reports no parent
        /// table.
        /// </summary>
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

        /// <summary>
        /// Always returns 0 rather than null and discards any assigned value.
        /// </summary>
        public System.Nullable<int> ParentTableID
        {
            get
            {
                return 0;
            }
            set
            {
            }
        }
    }
}
