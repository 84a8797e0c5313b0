namespace Benchmark.Domain.MainModule.Entities
{
    using System;
    using System.ComponentModel;
    using System.Runtime.Serialization;
    using FENRIZA.Domain.Core.Entities;
    
    
    [DataContract(IsReference=true)]
    [KnownType(typeof(cRole))]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("STE-EF", ".NET 4.0")]
    [global::System.Diagnostics.CodeAnalysis.ExcludeFromCodeCoverageAttribute()]
    public class cRolePermission : Publisher, global::FENRIZA.Domain.Core.Entities.IObjectWithChangeTracker, global::System.ComponentModel.INotifyPropertyChanged, IPublisher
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
        public string TableName { get { return "tblRolePermission"; } }
        public int ID
        {
            get
            {
                int id = 0;
                int.TryParse(this.RolePermissionID.ToString(), out id);
                return (id);
            }
        }

        private int _rolePermissionID;
        [DataMember]
        public int RolePermissionID
        {
            get
            {
                return _rolePermissionID;
            }
            set
            {
                if (_rolePermissionID != value)
                {
                    PublishChanged("RolePermissionID", this._rolePermissionID, value);
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        if (ChangeTracker.State != ObjectState.Added)
                        {
                            throw new InvalidOperationException("The property 'RolePermissionID' is part of the object's key and cannot be changed. Changes to key properties can only be made when the object is not being tracked or is in the Added state.");
                        }
                    }
                    this._rolePermissionID = value;
                    this.OnPropertyChanged("RolePermissionID");
                }
            }
        }

        private Nullable<int> _roleID;
        [DataMember]
        public Nullable<int> RoleID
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
                    ChangeTracker.RecordOriginalValue("RoleID", this._roleID);
                    if (!IsDeserializing)
                    {
                        if (Role != null && Role.RoleID != value)
                        {
                            Role = null;
                        }
                    }
                    this._roleID = value;
                    this.OnPropertyChanged("RoleID");
                }
            }
        }

        private string _fieldTableName;
        [DataMember]
        public string FieldTableName
        {
            get
            {
                return _fieldTableName;
            }
            set
            {
                if (_fieldTableName != value)
                {
                    PublishChanged("FieldTableName", this._fieldTableName, value);
                    ChangeTracker.RecordOriginalValue("FieldTableName", this._fieldTableName);
                    this._fieldTableName = value;
                    this.OnPropertyChanged("FieldTableName");
                }
            }
        }

        private string _fieldName;
        [DataMember]
        public string FieldName
        {
            get
            {
                return _fieldName;
            }
            set
            {
                if (_fieldName != value)
                {
                    PublishChanged("FieldName", this._fieldName, value);
                    ChangeTracker.RecordOriginalValue("FieldName", this._fieldName);
                    this._fieldName = value;
                    this.OnPropertyChanged("FieldName");
                }
            }
        }

        private string _fieldValue;
        [DataMember]
        public string FieldValue
        {
            get
            {
                return _fieldValue;
            }
            set
            {
                if (_fieldValue != value)
                {
                    PublishChanged("FieldValue", this._fieldValue, value);
                    ChangeTracker.RecordOriginalValue("FieldValue", this._fieldValue);
                    this._fieldValue = value;
                    this.OnPropertyChanged("FieldValue");
                }
            }
        }

        private Nullable<bool> _createAllowed;
        [DataMember]
        public Nullable<bool> CreateAllowed
        {
            get
            {
                return _createAllowed;
            }
            set
            {
                if (_createAllowed != value)
                {
                    PublishChanged("CreateAllowed", this._createAllowed, value);
                    ChangeTracker.RecordOriginalValue("CreateAllowed", this._createAllowed);
                    this._createAllowed = value;
                    this.OnPropertyChanged("CreateAllowed");
                }
            }
        }

        private Nullable<bool> _readAllowed;
        [DataMember]
        public Nullable<bool> ReadAllowed
        {
            get
            {
                return _readAllowed;
            }
            set
            {
                if (_readAllowed != value)
                {
                    PublishChanged("ReadAllowed", this._readAllowed, value);
                    ChangeTracker.RecordOriginalValue("ReadAllowed", this._readAllowed);
                    this._readAllowed = value;
                    this.OnPropertyChanged("ReadAllowed");
                }
            }
        }

        private Nullable<bool> _updateAllowed;
        [DataMember]
        public Nullable<bool> UpdateAllowed
        {
            get
            {
                return _updateAllowed;
            }
            set
            {
                if (_updateAllowed != value)
                {
                    PublishChanged("UpdateAllowed", this._updateAllowed, value);
                    ChangeTracker.RecordOriginalValue("UpdateAllowed", this._updateAllowed);
                    this._updateAllowed = value;
                    this.OnPropertyChanged("UpdateAllowed");
                }
            }
        }

        private Nullable<bool> _deleteAllowed;
        [DataMember]
        public Nullable<bool> DeleteAllowed
        {
            get
            {
                return _deleteAllowed;
            }
            set
            {
                if (_deleteAllowed != value)
                {
                    PublishChanged("DeleteAllowed", this._deleteAllowed, value);
                    ChangeTracker.RecordOriginalValue("DeleteAllowed", this._deleteAllowed);
                    this._deleteAllowed = value;
                    this.OnPropertyChanged("DeleteAllowed");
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
        #endregion

        #region Navigation Properties
        private cRole _role;
        [DataMember]
        public cRole Role
        {
            get
            {
                return _role;
            }
            set
            {
                if (!ReferenceEquals(_role, value))
                {
                    var previousValue = _role;
                    _role = value;
                    FixupRole(previousValue);
                    OnNavigationPropertyChanged("Role");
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
            Role = null;
        }

        private void FixupRole(cRole previousValue, bool skipKeys = false)
        {
            if (IsDeserializing)
            {
                return;
            }

            if (previousValue != null && previousValue.RolePermissions.Contains(this))
            {
                previousValue.RolePermissions.Remove(this);
            }

            if (Role != null)
            {
                if (!Role.RolePermissions.Contains(this))
                {
                    Role.RolePermissions.Add(this);
                }
                RoleID = Role.RoleID;
            }
            else if (!skipKeys)
            {
                RoleID = null;
            }

            if (ChangeTracker.ChangeTrackingEnabled)
            {
                if (ChangeTracker.OriginalValues.ContainsKey("Role")
                    && (ChangeTracker.OriginalValues["Role"] == Role))
                {
                    ChangeTracker.OriginalValues.Remove("Role");
                }
                else
                {
                    ChangeTracker.RecordOriginalValue("Role", previousValue);
                }
                if (Role != null && !Role.ChangeTracker.ChangeTrackingEnabled)
                {
                    Role.StartTracking();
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
