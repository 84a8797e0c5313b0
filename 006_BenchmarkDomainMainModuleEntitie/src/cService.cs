/*
 * Holds one row of the service table as a self-tracking entity that can be serialized together
 * with its settings. Each data setter skips values equal to the current one and calls the
 * inherited PublishChanged with the old and new values. Most setters then hand the old value to
 * the ChangeTracker, store the new one and call OnPropertyChanged, which marks the entity Modified
 * unless it is Added or Deleted and raises PropertyChanged. FixupServiceSettings watches the
 * ServiceSettings collection, keeps each setting's Service back-reference in step and records
 * additions and removals while tracking is on. The deserialization hooks suspend that fixup until
 * the graph is built and then enable tracking, and a move to Deleted empties the settings
 * collection.
 */
namespace Benchmark.Domain.MainModule.Entities
{
    using System;
    using System.Collections.Generic;
    using System.Collections.Specialized;
    using FENRIZA.Domain.Core.Entities;
    using System.Runtime.Serialization;
    using System.Runtime.Serialization;
    
    /// <summary>
    /// No Metadata Documentation available.
    /// </summary>
    [DataContract(IsReference=true)]
    [KnownType(typeof(cServiceSetting))]
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("STE-EF", ".NET 4.0")]
    [global::System.Diagnostics.CodeAnalysis.ExcludeFromCodeCoverage()]
    public class cService : Publisher, IObjectWithChangeTracker, global::System.ComponentModel.INotifyPropertyChanged, IPublisher
    {
        #region Private Fields

        /// <summary>
        /// Backs GlobalClass only; nothing else in this class reads or writes it.
        /// </summary>
        private g _globalClass;
        private int _serviceID;
        private string _serviceName;
        private string _serviceDescription;
        private Nullable<bool> _active;
        private Nullable<int> _createByUserID;
        private Nullable<global::System.DateTime> _createDate;
        private Nullable<int> _modifyByUserID;
        private Nullable<global::System.DateTime> _modifyDate;
        private TrackableCollection<cServiceSetting> _serviceSettings;

        #endregion
        #region GlobalClass
        /// <summary>
        /// A plain get/set with no notification or tracking. It has no DataMember attribute, so
        /// DataContract serialization leaves it out.
        /// </summary>
        public g GlobalClass
        {
            get { return _globalClass; }
            set { _globalClass = value;}
        }
        #endregion 
        #region TableName

        /// <summary>
        /// Fixed table name; every instance returns the same string.
        /// </summary>
        public string TableName
        {
            get { return "tblService";}
        }

        #endregion        
        #region ID
        /// <summary>
        /// Gets the key as an int by formatting ServiceID and parsing it back, so the result equals
        /// ServiceID: 42 becomes "42" and then 42. A failed parse leaves num at 0.
        /// </summary>
        public int ID
        {
            get
            {
                int num = 0;
                Int32.TryParse(ServiceID.ToString(), out num);
                return num;
            }

        }
        #endregion 
        #region Primitive Properties
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [DataMember()]
        public int ServiceID
        {
            get
            {
                return _serviceID;
            }
            set
            {
                // Assigning the current value returns early, so no event, tracking record or state
                // change occurs.
                if (_serviceID != value)
                {
                    // PublishChanged runs before the key check below, so it is called even for a
                    // change that is then rejected by the exception.
                    PublishChanged("ServiceID", _serviceID, value);
                    // Key changes are allowed only while tracking is off or the entity is still
                    // Added. In any other tracked state the setter throws and the old key stays.
                    if (ChangeTracker.ChangeTrackingEnabled && ChangeTracker.State != ObjectState.Added)
                    {
                        throw new InvalidOperationException("The property 'ServiceID' is part of the object's key and cannot be changed. Changes to key properties can only be made when the object is not being tracked or is in the Added state.");
                    }
                    _serviceID = value;
                    OnPropertyChanged("ServiceID");
                }
            }
        }
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [DataMember()]
        public string ServiceName
        {
            get
            {
                return _serviceName;
            }
            set
            {
                if (_serviceName != value)
                {
                    PublishChanged("ServiceName", _serviceName, value);
                    // The old value is recorded before the field is overwritten. Swapping these
                    // two lines would hand the tracker the new value instead.
                    ChangeTracker.RecordOriginalValue("ServiceName", _serviceName);
                    _serviceName = value;
                    OnPropertyChanged("ServiceName");
                }
            }
        }
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [DataMember()]
        public string ServiceDescription
        {
            get
            {
                return _serviceDescription;
            }
            set
            {
                if (_serviceDescription != value)
                {
                    PublishChanged("ServiceDescription", _serviceDescription, value);
                    ChangeTracker.RecordOriginalValue("ServiceDescription", _serviceDescription);
                    _serviceDescription = value;
                    OnPropertyChanged("ServiceDescription");
                }
            }
        }
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [DataMember()]
        public Nullable<bool> Active
        {
            get
            {
                return _active;
            }
            set
            {
                if (_active != value)
                {
                    PublishChanged("Active", _active, value);
                    ChangeTracker.RecordOriginalValue("Active", _active);
                    _active = value;
                    OnPropertyChanged("Active");
                }
            }
        }
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [DataMember()]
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
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [DataMember()]
        public Nullable<global::System.DateTime> CreateDate
        {
            get
            {
                // An unset date reads as the current time, so the getter never returns null and
                // each read of a null field gives a fresh DateTime.Now. The field itself stays
                // null until a value is assigned.
                if (!_createDate.HasValue) return DateTime.Now;
                return _createDate;
            }
            set
            {
                // Compares against the raw field, not the getter. Assigning null to an unset date
                // is therefore a no-op, while assigning any date to it counts as a change.
                if (_createDate != value)
                {
                    PublishChanged("CreateDate", _createDate, value);
                    ChangeTracker.RecordOriginalValue("CreateDate", _createDate);
                    _createDate = value;
                    OnPropertyChanged("CreateDate");
                }
            }
        }
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [DataMember()]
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
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [DataMember()]
        public Nullable<global::System.DateTime> ModifyDate
        {
            get
            {
                if (!_modifyDate.HasValue) return DateTime.Now;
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

        #endregion
        #region Navigation Properties
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [DataMember()]
        public TrackableCollection<cServiceSetting> ServiceSettings
        {
            get
            {
                // Creates the collection on first read and subscribes the fixup handler, so this
                // getter never returns null and every later edit reaches FixupServiceSettings.
                if (_serviceSettings == null)
                {
                    _serviceSettings = new TrackableCollection<cServiceSetting>();
                    _serviceSettings.CollectionChanged += FixupServiceSettings;
                }
                return _serviceSettings;
            }
            set
            {
                if (!ReferenceEquals(_serviceSettings, value))
                {
                    // Replacing the whole collection is refused while tracking is on. Callers must
                    // then edit the existing collection, so each change passes through
                    // FixupServiceSettings and is recorded.
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        throw new InvalidOperationException("Cannot set the FixupChangeTrackingCollection when ChangeTracking is enabled");
                    }
					
                    if (_serviceSettings != null)
                    {
                        // The handler moves from the old collection to the new one, so edits to a
                        // detached collection no longer touch this entity.
                        _serviceSettings.CollectionChanged -= FixupServiceSettings;
                    }
                    _serviceSettings = value;
                    if (_serviceSettings != null)
                    {
                        _serviceSettings.CollectionChanged += FixupServiceSettings;
                    }
                    // Raises PropertyChanged without marking the entity Modified, because
                    // OnNavigationPropertyChanged skips the state update that OnPropertyChanged
                    // performs.
                    OnNavigationPropertyChanged("ServiceSettings");
                }
            }
        }

        #endregion
        #region ChangeTracking
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        protected virtual void OnPropertyChanged(String propertyName)
        {
            // Added and Deleted are kept as they are and any other state becomes Modified, so an
            // Added entity stays Added however often it is edited.
            if (ChangeTracker.State != ObjectState.Added && ChangeTracker.State != ObjectState.Deleted)
            {
                ChangeTracker.State = ObjectState.Modified;
            }
            if (_propertyChanged != null)
            {
               _propertyChanged(this, new global::System.ComponentModel.PropertyChangedEventArgs(propertyName));
            }
        }
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        protected virtual void OnNavigationPropertyChanged(String propertyName)
        {
            if (_propertyChanged != null)
            {
               _propertyChanged(this, new global::System.ComponentModel.PropertyChangedEventArgs(propertyName));
            }
        }
        /// <summary>
        /// Implemented explicitly, so handlers can be attached only through the
        /// INotifyPropertyChanged interface. They are stored in the private _propertyChanged event
        /// that both raise methods invoke.
        /// </summary>
        event global::System.ComponentModel.PropertyChangedEventHandler global::System.ComponentModel.INotifyPropertyChanged.PropertyChanged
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
        private event global::System.ComponentModel.PropertyChangedEventHandler _propertyChanged;
        private ObjectChangeTracker _changeTracker;
        
        [DataMember()]
        public ObjectChangeTracker ChangeTracker
        {
            get
            {
                // Created on first access and subscribed to state changes, so the first setter
                // call on a new entity creates its tracker.
                if (_changeTracker == null)
                {
                    _changeTracker = new ObjectChangeTracker();
                    _changeTracker.ObjectStateChanging += HandleObjectStateChanging;
                }
                return _changeTracker;
            }
            set
            {
                // Moves the state-change subscription to the new tracker. Assigning null leaves no
                // tracker, and the next read of ChangeTracker creates a fresh one.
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
			// Only a transition to Deleted clears navigation properties; every other state change
			// is ignored here.
			if (e.NewState == ObjectState.Deleted)
            {
                ClearNavigationProperties();
            }
        }

        protected bool IsDeserializing { get; private set;  }
        [OnDeserializing()]
        public void OnDeserializingMethod(StreamingContext context)
        {
            // Set while the serializer fills members, so FixupServiceSettings ignores the
            // collection changes that populate ServiceSettings.
            this.IsDeserializing = true;
        }
        [OnDeserialized()]
        public void OnDeserializedMethod(StreamingContext context)
        {
            // Clears the flag before enabling tracking, so every edit made after deserialization
            // is tracked. If no tracker was deserialized, reading ChangeTracker here creates one.
            this.IsDeserializing = false;
            this.ChangeTracker.ChangeTrackingEnabled = true;
        }


        /// <summary>
        /// Clears the ICollection, IList and object navigation properties currently populated in the POCO graph
        /// </summary>
        protected virtual void ClearNavigationProperties()
        {
            // Reading ServiceSettings creates an empty collection when none exists, so this call
            // never meets null.
            this.ServiceSettings.Clear();
        }

        #endregion
        #region Association Fixup
        
        private void FixupServiceSettings(object sender, NotifyCollectionChangedEventArgs e)
        {
            // Returns early during deserialization, leaving back-references and tracking records
            // as the serializer set them.
            if (IsDeserializing)
            {
                return;
            }
            if (e.NewItems != null)
            {
                foreach (cServiceSetting item in e.NewItems)
                {
		            // Every added setting points back to this service, whether or not tracking is
		            // on.
		            item.Service = this;
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        // A setting that is not yet tracked is started before its addition is
                        // recorded, so it joins the tracked graph.
                        if (item.ChangeTracker.ChangeTrackingEnabled == false)
                            item.StartTracking();
                        ChangeTracker.RecordAdditionToCollectionProperties("ServiceSettings", item);
                    }
                }
            }
            if (e.OldItems != null)
            {
                foreach (cServiceSetting item in e.OldItems)
                {
                    // The back-reference is cleared only if it still points here, so a setting
                    // already moved to another service keeps its new owner.
                    if (ReferenceEquals(item.Service, this))
                    {
                        item.Service = null;
                    }
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        // Removals are recorded only while tracking is on, matching the recording
                        // of additions above.
                        ChangeTracker.RecordRemovalFromCollectionProperties("ServiceSettings", item);
                    }
                }
            }
        }

        #endregion
        #region Parent, TableName, ID
        /// <summary>
        /// Always returns null, and the setter discards whatever is assigned.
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
        /// Always returns 0 rather than null, and assigned values are ignored.
        /// </summary>
        public int? ParentTableID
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
