/*
 * Keeps one row of the table named by TableName as a serializable entity whose setters act in a
 * fixed order: PublishChanged with the old and new value, then the ChangeTracker (original value
 * or key guard), then OnPropertyChanged, which marks the tracker Modified and raises
 * PropertyChanged. Each setter does nothing when the new value equals the stored one, so assigning
 * the same value twice neither publishes nor dirties the object. The tracker is created on first
 * access and rewired whenever it is replaced, and the deserialization callbacks switch tracking on
 * once a serialized copy has been fully read.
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
    ///            Represents a cAutoTaskField object.
    ///
    ///
    ///            File is generated from a T4 template. Do not make direct changes to this file
    ///			       as your changes WILL be overwritten and lost upon model regeneration.
    ///
    ///            Generated on: 2/18/2015 12:11:57 AM.
    ///        
    ///</summary>
    [ExcludeFromCodeCoverage, GeneratedCode("STE-EF", ".NET 4.0"), DataContract(IsReference = true)]
    public class cAutoTaskField : cAutoField, IObjectWithChangeTracker, INotifyPropertyChanged, IPublisher
    {
        #region Constructor
        /// <summary>
        /// Leaves every field at its default; no tracker exists until ChangeTracker is first read.
        /// </summary>
        public cAutoTaskField()
        {
        }

        #endregion

        #region Private fields

        /// <summary>
        /// Plain stored reference with no publishing or tracking around it, and neither it nor
        /// GlobalClass carries DataMember, so it is not serialized with the entity.
        /// </summary>
        private g _globalClass;

        /// <summary>
        /// Key backing field; its setter is the only one here that can throw.
        /// </summary>
        private int _autoTaskFieldID;
        private int? _courtTypeID;
        private int? _caseTypeID;
        private string _fieldTableName;
        private string _fieldName;
        private string _conditionalCompares;
        private int? _taskTypeID;
        private short? _addType;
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
        /// Fixed name, the same for every instance.
        /// </summary>
        public string TableName { get { return "tblAutoTaskField"; } }
        public int ID
        {
            get
            {
                int id = 0;
                // Converts the int key to text and parses it back, so the result matches
                // AutoTaskFieldID, e.g. 17 becomes "17" and then 17; the 0 start value would
                // remain only if parsing failed.
                int.TryParse(AutoTaskFieldID.ToString(), out id);
                return id;
            }
        }
        #region Primitive Properties

        [DataMember]
        public int AutoTaskFieldID
        {
            get { return _autoTaskFieldID; }
            set
            {
                if (_autoTaskFieldID != value)
                {
                    // PublishChanged runs before the key guard, so listeners hear of the change
                    // even when the next check throws and the field keeps its old value.
                    PublishChanged("AutoTaskFieldID", _autoTaskFieldID, value);
                    // Once tracking is on and the state is anything but Added, the key is frozen;
                    // with tracking off, or for an Added object, the new key is stored.
                    if (ChangeTracker.ChangeTrackingEnabled && ChangeTracker.State != ObjectState.Added)
                    {
                        throw new InvalidOperationException("The property 'AutoTaskFieldID' is part of the object's key and cannot be changed. Changes to key properties can only be made when the object is not being tracked or is in the Added state.");
                    }
                    _autoTaskFieldID = value;
                    OnPropertyChanged("AutoTaskFieldID");
                }
            }
        }
        [DataMember]
        public int? CourtTypeID
        {
            get { return _courtTypeID; }
            set
            {
                if (_courtTypeID != value)
                {
                    PublishChanged("CourtTypeID", _courtTypeID, value);
                    // The tracker is given the value before it is overwritten; != on int? treats
                    // null and null as equal, so setting null over null records nothing.
                    ChangeTracker.RecordOriginalValue("CourtTypeID", _courtTypeID);
                    _courtTypeID = value;
                    OnPropertyChanged("CourtTypeID");
                }
            }
        }
        [DataMember]
        public int? CaseTypeID
        {
            get { return _caseTypeID; }
            set
            {
                if (_caseTypeID != value)
                {
                    PublishChanged("CaseTypeID", _caseTypeID, value);
                    ChangeTracker.RecordOriginalValue("CaseTypeID", _caseTypeID);
                    _caseTypeID = value;
                    OnPropertyChanged("CaseTypeID");
                }
            }
        }
        [DataMember]
        public override string FieldTableName
        {
            get { return _fieldTableName; }
            set
            {
                // Overrides the cAutoField member with the same publish, record, notify order;
                // string != compares content, so an equal copy is ignored.
                if (_fieldTableName != value)
                {
                    PublishChanged("FieldTableName", _fieldTableName, value);
                    ChangeTracker.RecordOriginalValue("FieldTableName", _fieldTableName);
                    _fieldTableName = value;
                    OnPropertyChanged("FieldTableName");
                }
            }
        }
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
        [DataMember]
        public int? TaskTypeID
        {
            get { return _taskTypeID; }
            set
            {
                if (_taskTypeID != value)
                {
                    PublishChanged("TaskTypeID", _taskTypeID, value);
                    // Same pattern as CourtTypeID: old value recorded first, then stored, then the
                    // state update in OnPropertyChanged.
                    ChangeTracker.RecordOriginalValue("TaskTypeID", _taskTypeID);
                    _taskTypeID = value;
                    OnPropertyChanged("TaskTypeID");
                }
            }
        }
        [DataMember]
        public short? AddType
        {
            get { return _addType; }
            set
            {
                if (_addType != value)
                {
                    PublishChanged("AddType", _addType, value);
                    ChangeTracker.RecordOriginalValue("AddType", _addType);
                    _addType = value;
                    OnPropertyChanged("AddType");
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
            // Never yields null: an unset date reads as the current clock time, so two reads can
            // differ, and writing back a value just read stores it because the field is still
            // null.
            get { if (_createDate.HasValue) { return _createDate; } else { return DateTime.Now; } }
            set
            {
                // The check uses the backing field, not the getter, so assigning null to an unset
                // date is ignored even though the getter shows a time.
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
        /// Added and Deleted are kept so a new or removed object is not turned into Modified; any
        /// other state becomes Modified, whether or not ChangeTrackingEnabled is set.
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
        /// Raises PropertyChanged without touching the tracker state, so the object is not marked
        /// Modified.
        /// </summary>
        protected virtual void OnNavigationPropertyChanged(String propertyName)
        {
            if (_propertyChanged != null)
            {
                _propertyChanged(this, new PropertyChangedEventArgs(propertyName));
            }
        }
        /// <summary>
        /// Implemented explicitly, so subscribers must reach the event through an
        /// INotifyPropertyChanged reference.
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
    			// Creating on demand means setters can call ChangeTracker without a null check and
    			// always find the state handler attached.
    			if(_changeTracker == null)
    			{
    				_changeTracker = new ObjectChangeTracker();
    				_changeTracker.ObjectStateChanging += HandleObjectStateChanging;
    			}
    			return _changeTracker;
    		}
    		set
		    {
               // Detaches the handler from the outgoing tracker so its later state changes no
               // longer reach this object; null is accepted and the next read builds a fresh
               // tracker.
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
        /// Only a move to Deleted acts; every other transition is ignored.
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
        /// Visible to derived classes to tell whether a deserialization pass is under way.
        /// </summary>
        protected Boolean IsDeserializing { get; private set; }
        
        [OnDeserializing]
        public void OnDeserializingMethod(StreamingContext context)
        {
            IsDeserializing = true;
        }
        
        [OnDeserialized]
        public void OnDeserializedMethod(StreamingContext context)
        {
            IsDeserializing = false;
            // Tracking is switched on after all members are read, regardless of what the
            // deserialized tracker held.
            ChangeTracker.ChangeTrackingEnabled = true;
        }
        
        /// <summary>
        /// Empty here; HandleObjectStateChanging calls it on deletion, so a derived override
        /// receives that hook.
        /// </summary>
        protected virtual void ClearNavigationProperties()
        {
        }
        #endregion

        #region Parent Table and ID
		
	    /// <summary>
	    /// Always null, and the setter discards its value.
	    /// </summary>
	    public String ParentTableName
	    {
	    	get { return null; }
	    	set { }
	  	}
	  	
	  	/// <summary>
	  	/// Returns 0 rather than null despite the nullable type; writes are discarded.
	  	/// </summary>
	  	public int? ParentTableID
	  	{
	  		get { return 0; }
	  		set { }
	  	}
	  	
        #endregion
    }

}
