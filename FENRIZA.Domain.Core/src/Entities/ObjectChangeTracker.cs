using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Collections.Specialized;
using System.ComponentModel;
using System.Runtime.Serialization;

namespace FENRIZA.Domain.Core.Entities
{
    // Self-tracking-entity runtime used by the 006 entities and the 007 ObjectContext: each entity
    // carries an ObjectChangeTracker that records its state, the original values of changed
    // properties and the objects added to / removed from its collection navigations, so that the
    // context can apply the changes after the entity travelled through WCF.

    /// <summary>Something that tracks its own changes.</summary>
    /// <remarks>
    /// Besides its tracker, every tracked record carries who created and last changed it and
    /// when, and the table and id of its parent record (what the audit trail writes).
    /// </remarks>
    public interface IObjectWithChangeTracker
    {
        ObjectChangeTracker ChangeTracker { get; }

        int? CreateByUserID { get; set; }

        DateTime? CreateDate { get; set; }

        int? ModifyByUserID { get; set; }

        DateTime? ModifyDate { get; set; }

        string ParentTableName { get; set; }

        int? ParentTableID { get; set; }
    }

    /// <summary>A complex type that tells its owner before one of its properties changes.</summary>
    public interface INotifyComplexPropertyChanging
    {
        event EventHandler ComplexPropertyChanging;
    }

    /// <summary>State of a self-tracking entity.</summary>
    [Flags]
    public enum ObjectState
    {
        Unchanged = 0x1,
        Added = 0x2,
        Modified = 0x4,
        Deleted = 0x8
    }

    /// <summary>Raised before the state of a tracker changes.</summary>
    public class ObjectStateChangingEventArgs : EventArgs
    {
        public ObjectState NewState { get; set; }
    }

    /// <summary>Objects added to or removed from one collection navigation.</summary>
    [CollectionDataContract(ItemName = "ObjectValue")]
    public class ObjectList : List<object> { }

    [CollectionDataContract(Name = "ObjectsAddedToCollectionProperties", ItemName = "AddedObjectsForProperty", KeyName = "CollectionPropertyName", ValueName = "AddedObjects")]
    public class ObjectsAddedToCollectionProperties : Dictionary<string, ObjectList> { }

    [CollectionDataContract(Name = "ObjectsRemovedFromCollectionProperties", ItemName = "DeletedObjectsForProperty", KeyName = "CollectionPropertyName", ValueName = "DeletedObjects")]
    public class ObjectsRemovedFromCollectionProperties : Dictionary<string, ObjectList> { }

    [CollectionDataContract(Name = "OriginalValuesDictionary", ItemName = "OriginalValues", KeyName = "Name", ValueName = "OriginalValue")]
    public class OriginalValuesDictionary : Dictionary<string, object> { }

    [CollectionDataContract(Name = "ExtendedPropertiesDictionary", ItemName = "ExtendedProperties", KeyName = "Name", ValueName = "ExtendedProperty")]
    public class ExtendedPropertiesDictionary : Dictionary<string, object> { }

    /// <summary>Change tracker of one self-tracking entity.</summary>
    [DataContract(IsReference = true)]
    public class ObjectChangeTracker
    {
        private ObjectState _objectState = ObjectState.Added;
        private bool _isDeserializing;
        private OriginalValuesDictionary _originalValues;
        private ExtendedPropertiesDictionary _extendedProperties;
        private ObjectsAddedToCollectionProperties _objectsAddedToCollections = new ObjectsAddedToCollectionProperties();
        private ObjectsRemovedFromCollectionProperties _objectsRemovedFromCollections = new ObjectsRemovedFromCollectionProperties();

        public event EventHandler<ObjectStateChangingEventArgs> ObjectStateChanging;

        protected virtual void OnObjectStateChanging(ObjectState newState)
        {
            if (ObjectStateChanging != null)
            {
                ObjectStateChanging(this, new ObjectStateChangingEventArgs { NewState = newState });
            }
        }

        [DataMember]
        public ObjectState State
        {
            get { return _objectState; }
            set
            {
                if (_isDeserializing || ChangeTrackingEnabled)
                {
                    OnObjectStateChanging(value);
                    _objectState = value;
                }
            }
        }

        /// <summary>While false, nothing is recorded and the state does not change.</summary>
        public bool ChangeTrackingEnabled { get; set; }

        /// <summary>Objects removed from the collection navigations, by property name.</summary>
        [DataMember]
        public ObjectsRemovedFromCollectionProperties ObjectsRemovedFromCollectionProperties
        {
            get
            {
                if (_objectsRemovedFromCollections == null)
                    _objectsRemovedFromCollections = new ObjectsRemovedFromCollectionProperties();
                return _objectsRemovedFromCollections;
            }
        }

        /// <summary>Original values of the changed properties, by property name.</summary>
        [DataMember]
        public OriginalValuesDictionary OriginalValues
        {
            get
            {
                if (_originalValues == null)
                    _originalValues = new OriginalValuesDictionary();
                return _originalValues;
            }
        }

        /// <summary>Other values kept with the entity (such as reference key values).</summary>
        [DataMember]
        public ExtendedPropertiesDictionary ExtendedProperties
        {
            get
            {
                if (_extendedProperties == null)
                    _extendedProperties = new ExtendedPropertiesDictionary();
                return _extendedProperties;
            }
        }

        /// <summary>Objects added to the collection navigations, by property name.</summary>
        [DataMember]
        public ObjectsAddedToCollectionProperties ObjectsAddedToCollectionProperties
        {
            get
            {
                if (_objectsAddedToCollections == null)
                    _objectsAddedToCollections = new ObjectsAddedToCollectionProperties();
                return _objectsAddedToCollections;
            }
        }

        [OnDeserializing]
        public void OnDeserializingMethod(StreamingContext context)
        {
            _isDeserializing = true;
        }

        [OnDeserialized]
        public void OnDeserializedMethod(StreamingContext context)
        {
            _isDeserializing = false;
        }

        /// <summary>Forgets every recorded change and marks the entity Unchanged.</summary>
        public void AcceptChanges()
        {
            OnObjectStateChanging(ObjectState.Unchanged);
            OriginalValues.Clear();
            ObjectsAddedToCollectionProperties.Clear();
            ObjectsRemovedFromCollectionProperties.Clear();
            ChangeTrackingEnabled = true;
            _objectState = ObjectState.Unchanged;
        }

        /// <summary>Keeps the first original value of a property of a tracked, not added entity.</summary>
        public void RecordOriginalValue(string propertyName, object value)
        {
            if (ChangeTrackingEnabled && _objectState != ObjectState.Added)
            {
                if (!OriginalValues.ContainsKey(propertyName))
                {
                    OriginalValues[propertyName] = value;
                }
            }
        }

        /// <summary>Records an object added to a collection navigation (undoing a recorded removal).</summary>
        public void RecordAdditionToCollectionProperties(string propertyName, object value)
        {
            if (ChangeTrackingEnabled)
            {
                ObjectList removed;
                if (ObjectsRemovedFromCollectionProperties.TryGetValue(propertyName, out removed) && removed.Contains(value))
                {
                    removed.Remove(value);
                    if (removed.Count == 0)
                        ObjectsRemovedFromCollectionProperties.Remove(propertyName);
                    return;
                }

                ObjectList added;
                if (!ObjectsAddedToCollectionProperties.TryGetValue(propertyName, out added))
                {
                    added = new ObjectList();
                    ObjectsAddedToCollectionProperties[propertyName] = added;
                }
                added.Add(value);
            }
        }

        /// <summary>Records an object removed from a collection navigation (undoing a recorded addition).</summary>
        public void RecordRemovalFromCollectionProperties(string propertyName, object value)
        {
            if (ChangeTrackingEnabled)
            {
                ObjectList added;
                if (ObjectsAddedToCollectionProperties.TryGetValue(propertyName, out added) && added.Contains(value))
                {
                    added.Remove(value);
                    if (added.Count == 0)
                        ObjectsAddedToCollectionProperties.Remove(propertyName);
                    return;
                }

                ObjectList removed;
                if (!ObjectsRemovedFromCollectionProperties.TryGetValue(propertyName, out removed))
                {
                    removed = new ObjectList();
                    ObjectsRemovedFromCollectionProperties[propertyName] = removed;
                }
                if (!removed.Contains(value))
                    removed.Add(value);
            }
        }
    }

    /// <summary>State changes of self-tracking entities.</summary>
    public static class ObjectWithChangeTrackerExtensions
    {
        public static T MarkAsDeleted<T>(this T trackingItem) where T : IObjectWithChangeTracker
        {
            return SetState(trackingItem, ObjectState.Deleted);
        }

        public static T MarkAsAdded<T>(this T trackingItem) where T : IObjectWithChangeTracker
        {
            return SetState(trackingItem, ObjectState.Added);
        }

        public static T MarkAsModified<T>(this T trackingItem) where T : IObjectWithChangeTracker
        {
            return SetState(trackingItem, ObjectState.Modified);
        }

        public static T MarkAsUnchanged<T>(this T trackingItem) where T : IObjectWithChangeTracker
        {
            return SetState(trackingItem, ObjectState.Unchanged);
        }

        public static void StartTracking(this IObjectWithChangeTracker trackingItem)
        {
            if (trackingItem == null)
                throw new ArgumentNullException("trackingItem");
            trackingItem.ChangeTracker.ChangeTrackingEnabled = true;
        }

        public static void StopTracking(this IObjectWithChangeTracker trackingItem)
        {
            if (trackingItem == null)
                throw new ArgumentNullException("trackingItem");
            trackingItem.ChangeTracker.ChangeTrackingEnabled = false;
        }

        public static void AcceptChanges(this IObjectWithChangeTracker trackingItem)
        {
            if (trackingItem == null)
                throw new ArgumentNullException("trackingItem");
            trackingItem.ChangeTracker.AcceptChanges();
        }

        private static T SetState<T>(T trackingItem, ObjectState state) where T : IObjectWithChangeTracker
        {
            if (trackingItem == null)
                throw new ArgumentNullException("trackingItem");
            trackingItem.ChangeTracker.ChangeTrackingEnabled = true;
            trackingItem.ChangeTracker.State = state;
            return trackingItem;
        }
    }

    /// <summary>
    /// Collection navigation of a self-tracking entity: Clear raises a Remove for each item so
    /// the owner records each removal, and an item is never added twice.
    /// </summary>
    public class TrackableCollection<T> : ObservableCollection<T>
    {
        protected override void ClearItems()
        {
            new List<T>(this).ForEach(t => Remove(t));
        }

        protected override void InsertItem(int index, T item)
        {
            if (!this.Contains(item))
            {
                base.InsertItem(index, item);
            }
        }
    }
}
