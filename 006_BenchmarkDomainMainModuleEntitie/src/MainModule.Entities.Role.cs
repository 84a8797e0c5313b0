namespace Benchmark.Domain.MainModule.Entities
{
    using System;
    using System.Collections.Specialized;
    using System.ComponentModel;
    using System.Runtime.Serialization;
    using FENRIZA.Domain.Core.Entities;
    
    
    [DataContract(IsReference=true)]
    [KnownType(typeof(cRolePermission))]
    [KnownType(typeof(cRoleRight))]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("STE-EF", ".NET 4.0")]
    [global::System.Diagnostics.CodeAnalysis.ExcludeFromCodeCoverageAttribute()]
    public class cRole : Publisher, global::FENRIZA.Domain.Core.Entities.IObjectWithChangeTracker, global::System.ComponentModel.INotifyPropertyChanged, IPublisher
    {
        #region Primitive Properties
        private g _globalClass;
        public g GlobalClass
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
        public string TableName { get { return "tblRole"; } }
        public int ID
        {
            get
            {
                int id = 0;
                int.TryParse(this.RoleID.ToString(), out id);
                return (id);
            }
        }

        private int _roleID;
        [DataMember]
        public int RoleID
        {
            get
            {
                return _roleID;
            }
            set
            {
                if (_roleID != value)
                {
                    PublishChanged("RoleID", this._roleID, value);
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        if (ChangeTracker.State != ObjectState.Added)
                        {
                            throw new InvalidOperationException("The property 'RoleID' is part of the object's key and cannot be changed. Changes to key properties can only be made when the object is not being tracked or is in the Added state.");
                        }
                    }
                    this._roleID = value;
                    this.OnPropertyChanged("RoleID");
                }
            }
        }

        private Nullable<bool> _active;
        [DataMember]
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
                    PublishChanged("Active", this._active, value);
                    ChangeTracker.RecordOriginalValue("Active", this._active);
                    this._active = value;
                    this.OnPropertyChanged("Active");
                }
            }
        }

        private string _roleName;
        [DataMember]
        public string RoleName
        {
            get
            {
                return _roleName;
            }
            set
            {
                if (_roleName != value)
                {
                    PublishChanged("RoleName", this._roleName, value);
                    ChangeTracker.RecordOriginalValue("RoleName", this._roleName);
                    this._roleName = value;
                    this.OnPropertyChanged("RoleName");
                }
            }
        }

        private string _roleDescription;
        [DataMember]
        public string RoleDescription
        {
            get
            {
                return _roleDescription;
            }
            set
            {
                if (_roleDescription != value)
                {
                    PublishChanged("RoleDescription", this._roleDescription, value);
                    ChangeTracker.RecordOriginalValue("RoleDescription", this._roleDescription);
                    this._roleDescription = value;
                    this.OnPropertyChanged("RoleDescription");
                }
            }
        }

        private Nullable<int> _createByUserID;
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
                    PublishChanged("CreateByUserID", this._createByUserID, value);
                    ChangeTracker.RecordOriginalValue("CreateByUserID", this._createByUserID);
                    this._createByUserID = value;
                    this.OnPropertyChanged("CreateByUserID");
                }
            }
        }

        private Nullable<System.DateTime> _createDate;
        [DataMember]
        public Nullable<System.DateTime> CreateDate
        {
            get
            {
                if (_createDate.HasValue)
                {
                    return _createDate;
                }
                else
                {
                    return DateTime.Now;
                }
            }
            set
            {
                if (_createDate != value)
                {
                    PublishChanged("CreateDate", this._createDate, value);
                    ChangeTracker.RecordOriginalValue("CreateDate", this._createDate);
                    this._createDate = value;
                    this.OnPropertyChanged("CreateDate");
                }
            }
        }

        private Nullable<int> _modifyByUserID;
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
                    PublishChanged("ModifyByUserID", this._modifyByUserID, value);
                    ChangeTracker.RecordOriginalValue("ModifyByUserID", this._modifyByUserID);
                    this._modifyByUserID = value;
                    this.OnPropertyChanged("ModifyByUserID");
                }
            }
        }

        private Nullable<System.DateTime> _modifyDate;
        [DataMember]
        public Nullable<System.DateTime> ModifyDate
        {
            get
            {
                if (_modifyDate.HasValue)
                {
                    return _modifyDate;
                }
                else
                {
                    return DateTime.Now;
                }
            }
            set
            {
                if (_modifyDate != value)
                {
                    PublishChanged("ModifyDate", this._modifyDate, value);
                    ChangeTracker.RecordOriginalValue("ModifyDate", this._modifyDate);
                    this._modifyDate = value;
                    this.OnPropertyChanged("ModifyDate");
                }
            }
        }

        private Nullable<int> _webTimeout;
        [DataMember]
        public Nullable<int> WebTimeout
        {
            get
            {
                return _webTimeout;
            }
            set
            {
                if (_webTimeout != value)
                {
                    PublishChanged("WebTimeout", this._webTimeout, value);
                    ChangeTracker.RecordOriginalValue("WebTimeout", this._webTimeout);
                    this._webTimeout = value;
                    this.OnPropertyChanged("WebTimeout");
                }
            }
        }

        private string _roleType;
        [DataMember]
        public string RoleType
        {
            get
            {
                return _roleType;
            }
            set
            {
                if (_roleType != value)
                {
                    PublishChanged("RoleType", this._roleType, value);
                    ChangeTracker.RecordOriginalValue("RoleType", this._roleType);
                    this._roleType = value;
                    this.OnPropertyChanged("RoleType");
                }
            }
        }

        #endregion

        #region Navigation Properties
        private TrackableCollection<cRolePermission> _rolePermissions;
        [DataMember]
        public global::FENRIZA.Domain.Core.Entities.TrackableCollection<cRolePermission> RolePermissions
        {
            get
            {
                if (_rolePermissions == null)
                {
                    _rolePermissions = new global::FENRIZA.Domain.Core.Entities.TrackableCollection<cRolePermission>();
                    _rolePermissions.CollectionChanged += FixupRolePermissions;
                }
                return _rolePermissions;
            }
            set
            {
                if (!Object.ReferenceEquals(_rolePermissions, value))
                {
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        throw new InvalidOperationException("Cannot set the FixupChangeTrackingCollection when ChangeTracking is enabled");
                    }

                    if (_rolePermissions != null)
                    {
                        _rolePermissions.CollectionChanged -= FixupRolePermissions;
                    }
                    _rolePermissions = value;
                    if (_rolePermissions != null)
                    {
                        _rolePermissions.CollectionChanged += FixupRolePermissions;
                    }
                    OnNavigationPropertyChanged("RolePermissions");
                }
            }
        }

        private TrackableCollection<cRoleRight> _roleRights;
        [DataMember]
        public global::FENRIZA.Domain.Core.Entities.TrackableCollection<cRoleRight> RoleRights
        {
            get
            {
                if (_roleRights == null)
                {
                    _roleRights = new global::FENRIZA.Domain.Core.Entities.TrackableCollection<cRoleRight>();
                    _roleRights.CollectionChanged += FixupRoleRights;
                }
                return _roleRights;
            }
            set
            {
                if (!Object.ReferenceEquals(_roleRights, value))
                {
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        throw new InvalidOperationException("Cannot set the FixupChangeTrackingCollection when ChangeTracking is enabled");
                    }

                    if (_roleRights != null)
                    {
                        _roleRights.CollectionChanged -= FixupRoleRights;
                    }
                    _roleRights = value;
                    if (_roleRights != null)
                    {
                        _roleRights.CollectionChanged += FixupRoleRights;
                    }
                    OnNavigationPropertyChanged("RoleRights");
                }
            }
        }
        #endregion
        #region ChangeTracking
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
            add
            {
                _propertyChanged += value;
            }
            remove
            {
                _propertyChanged -= value;
            }
        }
        private event PropertyChangedEventHandler _propertyChanged;
        private ObjectChangeTracker _changeTracker;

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

        [global::System.Runtime.Serialization.OnDeserializing]
        public void OnDeserializingMethod(StreamingContext context)
        {
            IsDeserializing = true;
        }

        [global::System.Runtime.Serialization.OnDeserialized]
        public void OnDeserializedMethod(StreamingContext context)
        {
            IsDeserializing = false;
            ChangeTracker.ChangeTrackingEnabled = true;
        }

        protected virtual void ClearNavigationProperties()
        {
            RolePermissions.Clear();
            RoleRights.Clear();
        }


        private void FixupRolePermissions(object sender, NotifyCollectionChangedEventArgs e)
        {
            if (IsDeserializing)
            {
                return;
            }

            if (e.NewItems != null)
            {
                foreach (cRolePermission item in e.NewItems)
                {
                    item.Role = this;
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        if (!item.ChangeTracker.ChangeTrackingEnabled)
                        {
                            item.StartTracking();
                        }
                        ChangeTracker.RecordAdditionToCollectionProperties("RolePermissions", item);
                    }
                }
            }

            if (e.OldItems != null)
            {
                foreach (cRolePermission item in e.OldItems)
                {
                    if (ReferenceEquals(item.Role, this))
                    {
                        item.Role = null;
                    }
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        ChangeTracker.RecordRemovalFromCollectionProperties("RolePermissions", item);
                    }
                }
            }
        }

        private void FixupRoleRights(object sender, NotifyCollectionChangedEventArgs e)
        {
            if (IsDeserializing)
            {
                return;
            }

            if (e.NewItems != null)
            {
                foreach (cRoleRight item in e.NewItems)
                {
                    item.Role = this;
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        if (!item.ChangeTracker.ChangeTrackingEnabled)
                        {
                            item.StartTracking();
                        }
                        ChangeTracker.RecordAdditionToCollectionProperties("RoleRights", item);
                    }
                }
            }

            if (e.OldItems != null)
            {
                foreach (cRoleRight item in e.OldItems)
                {
                    if (ReferenceEquals(item.Role, this))
                    {
                        item.Role = null;
                    }
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        ChangeTracker.RecordRemovalFromCollectionProperties("RoleRights", item);
                    }
                }
            }
        }

        #endregion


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

    }
}
