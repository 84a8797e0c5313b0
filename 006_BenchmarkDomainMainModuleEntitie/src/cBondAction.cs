/*
 * Represents one row of the table named by TableName as a serializable, change-tracked entity
 * built on Publisher. A setter first compares with the stored value and stops if equal; otherwise
 * it calls PublishChanged with old and new value, hands the tracker the original value (or, for
 * the key, checks whether a change is allowed), stores the new value and calls OnPropertyChanged.
 * That last call marks the tracker Modified unless the object is Added or Deleted and raises
 * PropertyChanged. The tracker is built lazily and its state event rewired when swapped, and
 * deserialization ends by turning tracking on.
 */
namespace Benchmark.Domain.MainModule.Entities
{
    #region

    using System;
    using System.CodeDom.Compiler;
    using System.ComponentModel;
    using System.Diagnostics.CodeAnalysis;
    using System.Runtime.Serialization;
    using FENRIZA.Domain.Core.Entities;
    using FENRIZA.Utilities;

    #endregion

    ///<summary>
    ///
    ///
    ///            Represents a cBondAction object.
    ///
    ///
    ///            File is generated from a T4 template. Do not make direct changes to this file
    ///			       as your changes WILL be overwritten and lost upon model regeneration.
    ///
    ///            Generated on: 4/15/2015 10:44:31 AM.
    ///        
    ///</summary>
    [ExcludeFromCodeCoverage, GeneratedCode("STE-EF", ".NET 4.0"), DataContract(IsReference = true)]
    public class cBondAction : Publisher, IObjectWithChangeTracker, INotifyPropertyChanged, IPublisher
    {
        #region Constructor
        /// <summary>
        /// No setup runs; fields stay at their defaults and the tracker appears on first read of
        /// ChangeTracker.
        /// </summary>
        public cBondAction()
        {
        }

        #endregion

        #region Private fields

        /// <summary>
        /// Stored as given, outside the publish and tracking flow, and not marked DataMember, so
        /// serialization leaves it out.
        /// </summary>
        private g _globalClass;

        /// <summary>
        /// Key backing field; its setter throws instead of recording an original value.
        /// </summary>
        private int _bondActionID;
        private string _bondAction;
        private string _bondActionDescription;
        private string _undoBondAction;
        private string _undoBondActionDescription;
        private bool? _promptForActionDate;
        private string _dateFieldToUpdate;
        private int? _actionID;
        private int? _createByUserID;
        private DateTime? _createDate;
        private int? _modifyByUserID;
        private DateTime? _modifyDate;
        #endregion


        public g GlobalClass
        {
            get { return _globalClass; }
            set { _globalClass = value; }
        }
        /// <summary>
        /// Constant table name, not tied to any field.
        /// </summary>
        public string TableName { get { return "tblBondAction"; } }
        public int ID
        {
            get
            {
                int id = 0;
                // Round-trips the int key through its text form, e.g. 305 gives "305" and parses
                // back to 305, so ID equals BondActionID.
                int.TryParse(BondActionID.ToString(), out id);
                return id;
            }
        }
        #region Primitive Properties

        [DataMember]
        public int BondActionID
        {
            get { return _bondActionID; }
            set
            {
                if (_bondActionID != value)
                {
                    // Publishing happens before the key check, so a rejected change is still
                    // announced to listeners before the exception.
                    PublishChanged("BondActionID", _bondActionID, value);
                    // With tracking on, only an Added object may change its key; for Unchanged,
                    // Modified or Deleted the set throws and the field is untouched.
                    if (ChangeTracker.ChangeTrackingEnabled && ChangeTracker.State != ObjectState.Added)
                    {
                        throw new InvalidOperationException("The property 'BondActionID' is part of the object's key and cannot be changed. Changes to key properties can only be made when the object is not being tracked or is in the Added state.");
                    }
                    _bondActionID = value;
                    OnPropertyChanged("BondActionID");
                }
            }
        }
        [DataMember]
        public string BondAction
        {
            get { return _bondAction; }
            set
            {
                // String != compares content, so assigning an equal string publishes nothing and
                // leaves the state as it is.
                if (_bondAction != value)
                {
                    PublishChanged("BondAction", _bondAction, value);
                    // Called before the field is overwritten so the tracker receives the value as
                    // it was.
                    ChangeTracker.RecordOriginalValue("BondAction", _bondAction);
                    _bondAction = value;
                    OnPropertyChanged("BondAction");
                }
            }
        }
        [DataMember]
        public string BondActionDescription
        {
            get { return _bondActionDescription; }
            set
            {
                if (_bondActionDescription != value)
                {
                    PublishChanged("BondActionDescription", _bondActionDescription, value);
                    ChangeTracker.RecordOriginalValue("BondActionDescription", _bondActionDescription);
                    _bondActionDescription = value;
                    OnPropertyChanged("BondActionDescription");
                }
            }
        }
        [DataMember]
        public string UndoBondAction
        {
            get { return _undoBondAction; }
            set
            {
                if (_undoBondAction != value)
                {
                    PublishChanged("UndoBondAction", _undoBondAction, value);
                    ChangeTracker.RecordOriginalValue("UndoBondAction", _undoBondAction);
                    _undoBondAction = value;
                    OnPropertyChanged("UndoBondAction");
                }
            }
        }
        [DataMember]
        public string UndoBondActionDescription
        {
            get { return _undoBondActionDescription; }
            set
            {
                if (_undoBondActionDescription != value)
                {
                    PublishChanged("UndoBondActionDescription", _undoBondActionDescription, value);
                    ChangeTracker.RecordOriginalValue("UndoBondActionDescription", _undoBondActionDescription);
                    _undoBondActionDescription = value;
                    OnPropertyChanged("UndoBondActionDescription");
                }
            }
        }
        [DataMember]
        public bool? PromptForActionDate
        {
            get { return _promptForActionDate; }
            set
            {
                // Lifted != on bool? counts null and false as different, so switching between them
                // publishes and marks the object Modified.
                if (_promptForActionDate != value)
                {
                    PublishChanged("PromptForActionDate", _promptForActionDate, value);
                    ChangeTracker.RecordOriginalValue("PromptForActionDate", _promptForActionDate);
                    _promptForActionDate = value;
                    OnPropertyChanged("PromptForActionDate");
                }
            }
        }
        [DataMember]
        public string DateFieldToUpdate
        {
            get { return _dateFieldToUpdate; }
            set
            {
                if (_dateFieldToUpdate != value)
                {
                    PublishChanged("DateFieldToUpdate", _dateFieldToUpdate, value);
                    ChangeTracker.RecordOriginalValue("DateFieldToUpdate", _dateFieldToUpdate);
                    _dateFieldToUpdate = value;
                    OnPropertyChanged("DateFieldToUpdate");
                }
            }
        }
        [DataMember]
        public int? ActionID
        {
            get { return _actionID; }
            set
            {
                // Null to null is equal here and skips everything; null to a number passes the
                // check.
                if (_actionID != value)
                {
                    PublishChanged("ActionID", _actionID, value);
                    ChangeTracker.RecordOriginalValue("ActionID", _actionID);
                    _actionID = value;
                    OnPropertyChanged("ActionID");
                }
            }
        }
        [DataMember]
        public int? CreateByUserID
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
        [DataMember]
        public DateTime? CreateDate
        {
            // Reading an unset date returns the current time instead of null, so the value can
            // change between reads until a date is stored.
            get { if (_createDate.HasValue) { return _createDate; } else { return DateTime.Now; } }
            set
            {
                // Compares against the backing field: setting null when unset does nothing, but
                // storing the time just read from the getter is a real change because the field
                // was null.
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
        public int? ModifyByUserID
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
        [DataMember]
        public DateTime? ModifyDate
        {
            // Same fallback as CreateDate: unset reads as the current time.
            get { if (_modifyDate.HasValue) { return _modifyDate; } else { return DateTime.Now; } }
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

        #endregion
		
		#region ChangeTracking
        
        /// <summary>
        /// State rule: Added and Deleted survive a property change, every other state becomes
        /// Modified; ChangeTrackingEnabled is not consulted.
        /// </summary>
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
        
        /// <summary>
        /// Notifies listeners only; the tracker state is left unchanged.
        /// </summary>
        protected virtual void OnNavigationPropertyChanged(String propertyName)
        {
            if (_propertyChanged != null)
            {
                _propertyChanged(this, new PropertyChangedEventArgs(propertyName));
            }
        }
        /// <summary>
        /// Explicit implementation: handlers can be attached only through an INotifyPropertyChanged
        /// reference.
        /// </summary>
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
    			// First access creates the tracker and subscribes the handler, so the setters
    			// above never meet a null tracker.
    			if(_changeTracker == null)
    			{
    				_changeTracker = new ObjectChangeTracker();
    				_changeTracker.ObjectStateChanging += HandleObjectStateChanging;
    			}
    			return _changeTracker;
    		}
    		set
		    {
               // Unsubscribe before replacing so the old tracker stops calling this object; a null
               // value is allowed and is replaced by a new tracker on the next read.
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
        
        
        /// <summary>
        /// Reacts only to the move into Deleted; other new states pass through.
        /// </summary>
        private void HandleObjectStateChanging(object sender, ObjectStateChangingEventArgs e)
        {
            if (e.NewState == ObjectState.Deleted)
            {
                ClearNavigationProperties();
            }
        }

        #endregion

        #region Deserialization Method
        
        /// <summary>
        /// Lets derived classes know a deserialization pass is in progress.
        /// </summary>
        protected Boolean IsDeserializing { get; private set; }
        
        [OnDeserializing]
        public void OnDeserializingMethod(StreamingContext context)
        {
            IsDeserializing = true;
        }
        
        /// <summary>
        /// Runs after all data members are read; tracking is enabled at that point whatever the
        /// incoming tracker carried.
        /// </summary>
        [OnDeserialized]
        public void OnDeserializedMethod(StreamingContext context)
        {
            IsDeserializing = false;
            ChangeTracker.ChangeTrackingEnabled = true;
        }
        
        /// <summary>
        /// Does nothing here; it is the hook HandleObjectStateChanging calls on deletion, for
        /// derived classes to override.
        /// </summary>
        protected virtual void ClearNavigationProperties()
        {
        }
        #endregion

        #region Parent Table and ID
		
	    /// <summary>
	    /// Fixed null; assignments are dropped.
	    /// </summary>
	    public String ParentTableName
	    {
	    	get { return null; }
	    	set { }
	  	}
	  	
	  	/// <summary>
	  	/// Reports 0, not null, though the type is nullable; assignments are dropped.
	  	/// </summary>
	  	public int? ParentTableID
	  	{
	  		get { return 0; }
	  		set { }
	  	}
	  	
        #endregion
    }

}
