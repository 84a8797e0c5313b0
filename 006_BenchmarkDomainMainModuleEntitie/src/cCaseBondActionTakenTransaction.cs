namespace Benchmark.Domain.MainModule.Entities
{
    using System;
    using System.CodeDom.Compiler;
    using System.Runtime.Serialization;
    using FENRIZA.Domain.Core.Entities;
    using System.Diagnostics.CodeAnalysis;
    using System.Collections.Generic;
    
    
    /// <summary>
    /// No Metadata Documentation available.
    /// </summary>
    [GeneratedCode("STE-EF", ".NET 4.0")]
    [KnownType(typeof(cCaseBondActionTaken))]
    [KnownType(typeof(cTransaction))]
    [DataContract(IsReference=true)]
    [ExcludeFromCodeCoverage()]
    public class cCaseBondActionTakenTransaction : Publisher, FENRIZA.Domain.Core.Entities.IObjectWithChangeTracker, System.ComponentModel.INotifyPropertyChanged, IPublisher
    {
        private g _globalClass;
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
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        public string TableName
        {
            get { return "tblCaseBondActionTakenTransaction"; }
        }
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        public int ID
        {
            get
            {
                int i=0;
                Int32.TryParse(CaseBondActionTakenTransactionID.ToString(), out i);
                
                return i;
            }
        }
        
        // Primitive Properties
    	private int _caseBondActionTakenTransactionID;
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [DataMember]
        public int CaseBondActionTakenTransactionID
        {
            get
            {
                return _caseBondActionTakenTransactionID;
            }
            set
            {
                if (_caseBondActionTakenTransactionID != value)
                {
					PublishChanged("CaseBondActionTakenTransactionID", _caseBondActionTakenTransactionID, value);

                    if (ChangeTracker.ChangeTrackingEnabled && ChangeTracker.State != ObjectState.Added)
                    {
                        throw new InvalidOperationException("The property 'CaseBondActionTakenTransactionID' is part of the object's key and cannot be changed. Changes to key properties can only be made when the object is not being tracked or is in the Added state.");
                    }
                    
                    _caseBondActionTakenTransactionID = value;
                    OnPropertyChanged("CaseBondActionTakenTransactionID");
                }
            }
        }
        private Nullable<int> _caseBondActionTakenID;
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [DataMember]
        public Nullable<int> CaseBondActionTakenID
        {
            get
            {
                return _caseBondActionTakenID;
            }
            set
            {
                if(_caseBondActionTakenID != value)
                {
					PublishChanged("CaseBondActionTakenID", _caseBondActionTakenID, value);

                    ChangeTracker.RecordOriginalValue("CaseBondActionTakenID", _caseBondActionTakenID);
                    if(!IsDeserializing)
                    {
                        if(CaseBondActionTaken != null && CaseBondActionTaken.CaseBondActionTakenID != value)
                        {
                            CaseBondActionTaken = null;
                        }
                    }
                    _caseBondActionTakenID = value;
                    OnPropertyChanged("CaseBondActionTakenID");
                }
            }
        }
        private Nullable<int> _transactionID;
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [DataMember]
        public Nullable<int> TransactionID
        {
            get
            {
                return _transactionID;
            }
            set
            {
                if(_transactionID != value)
                {
					PublishChanged("TransactionID", _transactionID, value);

                    ChangeTracker.RecordOriginalValue("TransactionID", _transactionID);
                    if(!IsDeserializing)
                    {
                        if(tblTransaction != null && tblTransaction.TransactionID != value)
                        {
                            tblTransaction = null;
                        }
                    }
                    _transactionID = value;
                    OnPropertyChanged("TransactionID");
                }
            }
        }
        private string _description;
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [DataMember]
        public string Description
        {
            get
            {
                return _description;
            }
            set
            {
                if (_description != value)
                {
					PublishChanged("Description", _description, value);

                    ChangeTracker.RecordOriginalValue("Description", _description);
                    _description = value;
                    OnPropertyChanged("Description");
                }
            }
        }
        private Nullable<int> _checkID;
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [DataMember]
        public Nullable<int> CheckID
        {
            get
            {
                return _checkID;
            }
            set
            {
                if(_checkID != value)
                {
					PublishChanged("CheckID", _checkID, value);

                    ChangeTracker.RecordOriginalValue("CheckID", _checkID);
                    _checkID = value;
                    OnPropertyChanged("CheckID");
                }
            }
        }
        private Nullable<int> _checkDetailID;
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [DataMember]
        public Nullable<int> CheckDetailID
        {
            get
            {
                return _checkDetailID;
            }
            set
            {
                if(_checkDetailID != value)
                {
					PublishChanged("CheckDetailID", _checkDetailID, value);

                    ChangeTracker.RecordOriginalValue("CheckDetailID", _checkDetailID);
                    _checkDetailID = value;
                    OnPropertyChanged("CheckDetailID");
                }
            }
        }
        private Nullable<bool> _reversed;
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [DataMember]
        public Nullable<bool> Reversed
        {
            get
            {
                return _reversed;
            }
            set
            {
                if(_reversed != value)
                {
					PublishChanged("Reversed", _reversed, value);

                    ChangeTracker.RecordOriginalValue("Reversed", _reversed);
                    _reversed = value;
                    OnPropertyChanged("Reversed");
                }
            }
        }
        private Nullable<int> _createByUserID;
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [DataMember]
        public Nullable<int> CreateByUserID
        {
            get
            {
                return _createByUserID;
            }
            set
            {
                if(_createByUserID != value)
                {
					PublishChanged("CreateByUserID", _createByUserID, value);

                    ChangeTracker.RecordOriginalValue("CreateByUserID", _createByUserID);
                    _createByUserID = value;
                    OnPropertyChanged("CreateByUserID");
                }
            }
        }
        private Nullable<System.DateTime> _createDate;
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [DataMember]
        public Nullable<System.DateTime> CreateDate
        {
            get
            {
                if (!_createDate.HasValue)
                {
                    return DateTime.Now;
                }
                else
                {
                    return _createDate;
                }
            }
            set
            {
                if(_createDate != value)
                {
					PublishChanged("CreateDate", _createDate, value);

                    ChangeTracker.RecordOriginalValue("CreateDate", _createDate);
                    _createDate = value;
                    OnPropertyChanged("CreateDate");
                }
            }
        }
        private Nullable<int> _modifyByUserID;
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [DataMember]
        public Nullable<int> ModifyByUserID
        {
            get
            {
                return _modifyByUserID;
            }
            set
            {
                if(_modifyByUserID != value)
                {
					PublishChanged("ModifyByUserID", _modifyByUserID, value);

                    ChangeTracker.RecordOriginalValue("ModifyByUserID", _modifyByUserID);
                    _modifyByUserID = value;
                    OnPropertyChanged("ModifyByUserID");
                }
            }
        }
        private Nullable<System.DateTime> _modifyDate;
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [DataMember]
        public Nullable<System.DateTime> ModifyDate
        {
            get
            {
                if (!_modifyDate.HasValue)
                {
                    return DateTime.Now;
                }
                else
                {
                    return _modifyDate;
                }
            }
            set
            {
                if(_modifyDate != value)
                {
					PublishChanged("ModifyDate", _modifyDate, value);

                    ChangeTracker.RecordOriginalValue("ModifyDate", _modifyDate);
                    _modifyDate = value;
                    OnPropertyChanged("ModifyDate");
                }
            }
        }
    	
        // Navigation Properties
        private cCaseBondActionTaken _caseBondActionTaken;
		/// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [DataMember]
        public cCaseBondActionTaken CaseBondActionTaken
        {
            get
            {
                return _caseBondActionTaken;
            }
            set
            {
                if (!ReferenceEquals(_caseBondActionTaken, value))
                {
                    var previousValue = _caseBondActionTaken;
                    _caseBondActionTaken = value;
                    FixupCaseBondActionTaken(previousValue);
                    OnNavigationPropertyChanged("CaseBondActionTaken");
                }
            }
        }
        private cTransaction _tblTransaction;
		/// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [DataMember]
        public cTransaction tblTransaction
        {
            get
            {
                return _tblTransaction;
            }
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

    	/// <summary>
        /// Method called when a property changes this object
        /// </summary>
		/// <param name="propertyName">Name of the property being changed</param>
        protected virtual void OnPropertyChanged(string propertyName)
        {
            // It is okay to set state to modified if the state is unchanged; that just means
            // that we detected a change after loading because we weren't tracking changes at the 
            // time the property change happened.
            // It is also okay to set state to modified if the state is deleted if we are deserializing
            // the object graph.
            if (ChangeTracker.State != ObjectState.Added
                && ChangeTracker.State != ObjectState.Deleted)
            {
                ChangeTracker.State = ObjectState.Modified;
            }

            var handler = _propertyChanged;
            if (handler != null)
            {
                handler(this, new System.ComponentModel.PropertyChangedEventArgs(propertyName));
            }
        }

        /// <summary>
        /// Method called when a navigation property changes this object. Navigation properties
        /// are references to other objects (e.g. Address.StateProvince) as opposed to
        /// context properties that represent the columns in the database (e.g Address.City).
        /// </summary>
		/// <param name="propertyName">Name of the property being changed</param>
        protected virtual void OnNavigationPropertyChanged(string propertyName)
        {
            var handler = _propertyChanged;
            if (handler != null)
            {
                handler(this, new System.ComponentModel.PropertyChangedEventArgs(propertyName));
            }
        }

        #region INotifyPropertyChanged Members

        event System.ComponentModel.PropertyChangedEventHandler System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        {
            add			{ _propertyChanged += value;}
    		remove		{ _propertyChanged -= value;}
        }
        private event System.ComponentModel.PropertyChangedEventHandler _propertyChanged;

        #endregion

	    #region ChangeTracking

        /// <summary>
        /// A reference to an <see cref="ObjectChangeTracker" /> object that is used to track changes to this object when the property
        /// <see cref="ObjectWithChangeTrackerExtensions.StartTracking" /> is called on this object.
        /// </summary>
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
				if (_changeTracker != null)
				{
					_changeTracker.ObjectStateChanging -= HandleObjectStateChanging;
				}
				_changeTracker = value;
				if (_changeTracker != null)
				{
					_changeTracker.ObjectStateChanging += HandleObjectStateChanging;
				}
			}
		}
        private ObjectChangeTracker _changeTracker;

		/// <summary>
		/// Handles the event when the state of the change tracker is changing.
		/// </summary>
		/// <param name="sender">The object invoking the event.</param>
		/// <param name="e">Arguments of the event.</param>
        void HandleObjectStateChanging(object sender, ObjectStateChangingEventArgs e)
        {
            if (e.NewState == ObjectState.Deleted)
            {
                ClearNavigationProperties();
            }
        }
        #endregion

        #region Serialization
        /// <summary>
		/// Indicates if this object is currently being deserialized
		/// </summary>
        protected bool IsDeserializing { get; private set; }

        /// <summary>
        /// This method is called before the object is deserialized
        /// </summary>
        /// <param name="context">Streaming context that can be used to customize the deserialization</param>
        [OnDeserializing]
        public void OnDeserializingMethod(StreamingContext context)
        {
            IsDeserializing = true;
        }

        /// <summary>
        /// This method is called after the object has been deserialized
        /// </summary>
        /// <param name="context">Streaming context that can be used to customize the deserialization</param>
        [OnDeserialized]
        public void OnDeserializedMethod(StreamingContext context)
        {
            IsDeserializing = false;
            ChangeTracker.ChangeTrackingEnabled = true;
        }
        #endregion
        #region Association Fixup
		
        /// <summary>
        /// Clear all of the navigation properties
        /// </summary>
        protected virtual void ClearNavigationProperties()
        {
            CaseBondActionTaken = null;
            tblTransaction = null;
        }

        /// <summary>
        /// This method is called when the related object is changed.
        /// </summary>
        /// <param name="previousValue">The original related value.</param>
        private void FixupCaseBondActionTaken(cCaseBondActionTaken previousValue, bool skipKeys = false)
        {
            if (IsDeserializing)
            {
                return;
            }
            
            if (previousValue != null && previousValue.CaseBondActionTakenTransactions.Contains(this))
            {
                previousValue.CaseBondActionTakenTransactions.Remove(this);
            }

            if (CaseBondActionTaken != null)
            {
                if (!CaseBondActionTaken.CaseBondActionTakenTransactions.Contains(this))
                {
                    CaseBondActionTaken.CaseBondActionTakenTransactions.Add(this);
                }
                CaseBondActionTakenID = CaseBondActionTaken.CaseBondActionTakenID;
            }
            else if (!skipKeys)
            {
                CaseBondActionTakenID = null;
            }

            if (ChangeTracker.ChangeTrackingEnabled)
            {
                if (ChangeTracker.OriginalValues.ContainsKey("CaseBondActionTaken")
                    && (ChangeTracker.OriginalValues["CaseBondActionTaken"] == CaseBondActionTaken))
                {
                    ChangeTracker.OriginalValues.Remove("CaseBondActionTaken");
                }
                else
                {
                    ChangeTracker.RecordOriginalValue("CaseBondActionTaken", previousValue);
                }
                if (CaseBondActionTaken != null && !CaseBondActionTaken.ChangeTracker.ChangeTrackingEnabled)
                {
                    CaseBondActionTaken.StartTracking();
                }
            }
        }

        /// <summary>
        /// This method is called when the related object is changed.
        /// </summary>
        /// <param name="previousValue">The original related value.</param>
        private void FixuptblTransaction(cTransaction previousValue, bool skipKeys = false)
        {
            if (IsDeserializing)
            {
                return;
            }
            
            if (previousValue != null && previousValue.tblCaseBondActionTakenTransactions.Contains(this))
            {
                previousValue.tblCaseBondActionTakenTransactions.Remove(this);
            }

            if (tblTransaction != null)
            {
                if (!tblTransaction.tblCaseBondActionTakenTransactions.Contains(this))
                {
                    tblTransaction.tblCaseBondActionTakenTransactions.Add(this);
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
        #endregion

        #region IPublisher Implementation
        public string ParentTableName
        {
          get { return null; }
          set {}
        }
        public int? ParentTableID
        {
          get { return 0; }
          set {}
        }
        #endregion
    }
}
