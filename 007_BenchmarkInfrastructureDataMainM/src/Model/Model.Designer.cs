#pragma warning disable 1591

using System;
using System.ComponentModel;
using System.Data.Objects.DataClasses;
using System.Runtime.Serialization;
using System.Xml.Serialization;

namespace Benchmark.Infrastructure.Data.MainModule.Model {
    /// <summary>
    /// No Metadata Documentation available.
    /// </summary>
    [EdmEntityTypeAttribute(NamespaceName="Benchmark.Infrastructure.Data.MainModule.Model", Name="cRole")]
    [Serializable()]
    [DataContractAttribute(IsReference=true)]
    public partial class cRole : EntityObject {
        #region Factory Method
        
        /// <summary>
        /// Create a new cRole object.
        /// </summary>
        /// <param name="roleID">Initial value of the RoleID property.</param>
        public static cRole CreatecRole(global::System.Int32 roleID) {
            cRole cRole = new cRole();
            cRole.RoleID = roleID;
            return cRole;
        }

        #endregion
                #region Primitive Properties
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=true, IsNullable=false)]
        [DataMemberAttribute()]
        public global::System.Int32 RoleID {
            get {
                return _RoleID;
            }
            set {
                if (_RoleID != value) {
                    OnRoleIDChanging(value);
                    ReportPropertyChanging("RoleID");
                    _RoleID = StructuralObject.SetValidValue(value);
                    ReportPropertyChanged("RoleID");
                    OnRoleIDChanged();
                }
            }
        }
        private global::System.Int32 _RoleID;
        partial void OnRoleIDChanging(global::System.Int32 value);
        partial void OnRoleIDChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.Boolean> Active {
            get {
                return _Active;
            }
            set {
                OnActiveChanging(value);
                ReportPropertyChanging("Active");
                _Active = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("Active");
                OnActiveChanged();
            }
        }
        private Nullable<global::System.Boolean> _Active;
        partial void OnActiveChanging(Nullable<global::System.Boolean> value);
        partial void OnActiveChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String RoleName {
            get {
                return _RoleName;
            }
            set {
                OnRoleNameChanging(value);
                ReportPropertyChanging("RoleName");
                _RoleName = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("RoleName");
                OnRoleNameChanged();
            }
        }
        private global::System.String _RoleName;
        partial void OnRoleNameChanging(global::System.String value);
        partial void OnRoleNameChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String RoleDescription {
            get {
                return _RoleDescription;
            }
            set {
                OnRoleDescriptionChanging(value);
                ReportPropertyChanging("RoleDescription");
                _RoleDescription = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("RoleDescription");
                OnRoleDescriptionChanged();
            }
        }
        private global::System.String _RoleDescription;
        partial void OnRoleDescriptionChanging(global::System.String value);
        partial void OnRoleDescriptionChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.Int32> CreateByUserID {
            get {
                return _CreateByUserID;
            }
            set {
                OnCreateByUserIDChanging(value);
                ReportPropertyChanging("CreateByUserID");
                _CreateByUserID = StructuralObject.SetValidValue(value);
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
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.DateTime> CreateDate {
            get {
                return _CreateDate;
            }
            set {
                OnCreateDateChanging(value);
                ReportPropertyChanging("CreateDate");
                _CreateDate = StructuralObject.SetValidValue(value);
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
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.Int32> ModifyByUserID {
            get {
                return _ModifyByUserID;
            }
            set {
                OnModifyByUserIDChanging(value);
                ReportPropertyChanging("ModifyByUserID");
                _ModifyByUserID = StructuralObject.SetValidValue(value);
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
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.DateTime> ModifyDate {
            get {
                return _ModifyDate;
            }
            set {
                OnModifyDateChanging(value);
                ReportPropertyChanging("ModifyDate");
                _ModifyDate = StructuralObject.SetValidValue(value);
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
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.Int32> WebTimeout {
            get {
                return _WebTimeout;
            }
            set {
                OnWebTimeoutChanging(value);
                ReportPropertyChanging("WebTimeout");
                _WebTimeout = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("WebTimeout");
                OnWebTimeoutChanged();
            }
        }
        private Nullable<global::System.Int32> _WebTimeout;
        partial void OnWebTimeoutChanging(Nullable<global::System.Int32> value);
        partial void OnWebTimeoutChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String RoleType {
            get {
                return _RoleType;
            }
            set {
                OnRoleTypeChanging(value);
                ReportPropertyChanging("RoleType");
                _RoleType = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("RoleType");
                OnRoleTypeChanged();
            }
        }
        private global::System.String _RoleType;
        partial void OnRoleTypeChanging(global::System.String value);
        partial void OnRoleTypeChanged();

        #endregion

        #region Navigation Properties
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [XmlIgnore()]
        [SoapIgnore()]
        [DataMemberAttribute()]
        [EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblRolePermission_tblRole", "tblRolePermission")]
        public EntityCollection<cRolePermission> RolePermissions {
            get {
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedCollection<cRolePermission>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblRolePermission_tblRole", "tblRolePermission");
            }
            set {
                if ((value != null)) {
                    ((IEntityWithRelationships)this).RelationshipManager.InitializeRelatedCollection<cRolePermission>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblRolePermission_tblRole", "tblRolePermission", value);
                }
            }
        }
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [XmlIgnore()]
        [SoapIgnore()]
        [DataMemberAttribute()]
        [EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblRoleRight_tblRole", "tblRoleRight")]
        public EntityCollection<cRoleRight> RoleRights {
            get {
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedCollection<cRoleRight>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblRoleRight_tblRole", "tblRoleRight");
            }
            set {
                if ((value != null)) {
                    ((IEntityWithRelationships)this).RelationshipManager.InitializeRelatedCollection<cRoleRight>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblRoleRight_tblRole", "tblRoleRight", value);
                }
            }
        }

        #endregion

    }
    
    /// <summary>
    /// No Metadata Documentation available.
    /// </summary>
    [EdmEntityTypeAttribute(NamespaceName="Benchmark.Infrastructure.Data.MainModule.Model", Name="cRolePermission")]
    [Serializable()]
    [DataContractAttribute(IsReference=true)]
    public partial class cRolePermission : EntityObject {
        #region Factory Method
        
        /// <summary>
        /// Create a new cRolePermission object.
        /// </summary>
        /// <param name="rolePermissionID">Initial value of the RolePermissionID property.</param>
        public static cRolePermission CreatecRolePermission(global::System.Int32 rolePermissionID) {
            cRolePermission cRolePermission = new cRolePermission();
            cRolePermission.RolePermissionID = rolePermissionID;
            return cRolePermission;
        }

        #endregion
                #region Primitive Properties
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=true, IsNullable=false)]
        [DataMemberAttribute()]
        public global::System.Int32 RolePermissionID {
            get {
                return _RolePermissionID;
            }
            set {
                if (_RolePermissionID != value) {
                    OnRolePermissionIDChanging(value);
                    ReportPropertyChanging("RolePermissionID");
                    _RolePermissionID = StructuralObject.SetValidValue(value);
                    ReportPropertyChanged("RolePermissionID");
                    OnRolePermissionIDChanged();
                }
            }
        }
        private global::System.Int32 _RolePermissionID;
        partial void OnRolePermissionIDChanging(global::System.Int32 value);
        partial void OnRolePermissionIDChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.Int32> RoleID {
            get {
                return _RoleID;
            }
            set {
                OnRoleIDChanging(value);
                ReportPropertyChanging("RoleID");
                _RoleID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("RoleID");
                OnRoleIDChanged();
            }
        }
        private Nullable<global::System.Int32> _RoleID;
        partial void OnRoleIDChanging(Nullable<global::System.Int32> value);
        partial void OnRoleIDChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String FieldTableName {
            get {
                return _FieldTableName;
            }
            set {
                OnFieldTableNameChanging(value);
                ReportPropertyChanging("FieldTableName");
                _FieldTableName = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("FieldTableName");
                OnFieldTableNameChanged();
            }
        }
        private global::System.String _FieldTableName;
        partial void OnFieldTableNameChanging(global::System.String value);
        partial void OnFieldTableNameChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String FieldName {
            get {
                return _FieldName;
            }
            set {
                OnFieldNameChanging(value);
                ReportPropertyChanging("FieldName");
                _FieldName = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("FieldName");
                OnFieldNameChanged();
            }
        }
        private global::System.String _FieldName;
        partial void OnFieldNameChanging(global::System.String value);
        partial void OnFieldNameChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String FieldValue {
            get {
                return _FieldValue;
            }
            set {
                OnFieldValueChanging(value);
                ReportPropertyChanging("FieldValue");
                _FieldValue = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("FieldValue");
                OnFieldValueChanged();
            }
        }
        private global::System.String _FieldValue;
        partial void OnFieldValueChanging(global::System.String value);
        partial void OnFieldValueChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.Boolean> CreateAllowed {
            get {
                return _CreateAllowed;
            }
            set {
                OnCreateAllowedChanging(value);
                ReportPropertyChanging("CreateAllowed");
                _CreateAllowed = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CreateAllowed");
                OnCreateAllowedChanged();
            }
        }
        private Nullable<global::System.Boolean> _CreateAllowed;
        partial void OnCreateAllowedChanging(Nullable<global::System.Boolean> value);
        partial void OnCreateAllowedChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.Boolean> ReadAllowed {
            get {
                return _ReadAllowed;
            }
            set {
                OnReadAllowedChanging(value);
                ReportPropertyChanging("ReadAllowed");
                _ReadAllowed = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ReadAllowed");
                OnReadAllowedChanged();
            }
        }
        private Nullable<global::System.Boolean> _ReadAllowed;
        partial void OnReadAllowedChanging(Nullable<global::System.Boolean> value);
        partial void OnReadAllowedChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.Boolean> UpdateAllowed {
            get {
                return _UpdateAllowed;
            }
            set {
                OnUpdateAllowedChanging(value);
                ReportPropertyChanging("UpdateAllowed");
                _UpdateAllowed = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("UpdateAllowed");
                OnUpdateAllowedChanged();
            }
        }
        private Nullable<global::System.Boolean> _UpdateAllowed;
        partial void OnUpdateAllowedChanging(Nullable<global::System.Boolean> value);
        partial void OnUpdateAllowedChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.Boolean> DeleteAllowed {
            get {
                return _DeleteAllowed;
            }
            set {
                OnDeleteAllowedChanging(value);
                ReportPropertyChanging("DeleteAllowed");
                _DeleteAllowed = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("DeleteAllowed");
                OnDeleteAllowedChanged();
            }
        }
        private Nullable<global::System.Boolean> _DeleteAllowed;
        partial void OnDeleteAllowedChanging(Nullable<global::System.Boolean> value);
        partial void OnDeleteAllowedChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.Int32> CreateByUserID {
            get {
                return _CreateByUserID;
            }
            set {
                OnCreateByUserIDChanging(value);
                ReportPropertyChanging("CreateByUserID");
                _CreateByUserID = StructuralObject.SetValidValue(value);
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
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.DateTime> CreateDate {
            get {
                return _CreateDate;
            }
            set {
                OnCreateDateChanging(value);
                ReportPropertyChanging("CreateDate");
                _CreateDate = StructuralObject.SetValidValue(value);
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
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.Int32> ModifyByUserID {
            get {
                return _ModifyByUserID;
            }
            set {
                OnModifyByUserIDChanging(value);
                ReportPropertyChanging("ModifyByUserID");
                _ModifyByUserID = StructuralObject.SetValidValue(value);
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
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.DateTime> ModifyDate {
            get {
                return _ModifyDate;
            }
            set {
                OnModifyDateChanging(value);
                ReportPropertyChanging("ModifyDate");
                _ModifyDate = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ModifyDate");
                OnModifyDateChanged();
            }
        }
        private Nullable<global::System.DateTime> _ModifyDate;
        partial void OnModifyDateChanging(Nullable<global::System.DateTime> value);
        partial void OnModifyDateChanged();

        #endregion

        #region Navigation Properties
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [XmlIgnore()]
        [SoapIgnore()]
        [DataMemberAttribute()]
        [EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblRolePermission_tblRole", "tblRole")]
        public cRole Role {
            get {
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cRole>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblRolePermission_tblRole", "tblRole").Value;
            }
            set {
                ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cRole>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblRolePermission_tblRole", "tblRole").Value = value;
            }
        }
        [Browsable(false)]
        [DataMemberAttribute()]
        public EntityReference<cRole> RoleReference {
            get {
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cRole>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblRolePermission_tblRole", "tblRole");
            }
            set {
                if ((value != null)) {
                    ((IEntityWithRelationships)this).RelationshipManager.InitializeRelatedReference<cRole>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblRolePermission_tblRole", "tblRole", value);
                }
            }
        }

        #endregion

    }

    
}
