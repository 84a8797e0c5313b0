using System;
using System.ComponentModel;
using System.Data.Objects.DataClasses;
using System.Runtime.Serialization;
using System.Xml.Serialization;

[assembly: EdmSchemaAttribute()]
namespace Benchmark.Infrastructure.Data.MainModule.Model
{
    #region Entities

    #region cRoleRight

    /// <summary>
    /// No Metadata Documentation available.
    /// </summary>
    [EdmEntityTypeAttribute(NamespaceName="Benchmark.Infrastructure.Data.MainModule.Model", Name="cRoleRight")]
    [Serializable()]
    [DataContract(IsReference=true)]
    public partial class cRoleRight : EntityObject
    {
        #region Factory Method
    
        /// <summary>
        /// Create a new cRoleRight object.
        /// </summary>
        /// <param name="roleRightID">Initial value of the RoleRightID property.</param>
        public static cRoleRight CreatecRoleRight(global::System.Int32 roleRightID)
        {
            cRoleRight cRoleRight = new cRoleRight();
            cRoleRight.RoleRightID = roleRightID;
            return cRoleRight;
        }

        #endregion
        #region Primitive Properties
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=true, IsNullable=false)]
        [DataMemberAttribute()]
        public global::System.Int32 RoleRightID
        {
            get
            {
                return _RoleRightID;
            }
            set
            {
                if (_RoleRightID != value)
                {
                    OnRoleRightIDChanging(value);
                    ReportPropertyChanging("RoleRightID");
                    _RoleRightID = StructuralObject.SetValidValue(value);
                    ReportPropertyChanged("RoleRightID");
                    OnRoleRightIDChanged();
                }
            }
        }
        private global::System.Int32 _RoleRightID;
        partial void OnRoleRightIDChanging(global::System.Int32 value);
        partial void OnRoleRightIDChanged();

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.Int32> RoleID
        {
            get
            {
                return _RoleID;
            }
            set
            {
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
        public Nullable<global::System.Int32> RightID
        {
            get
            {
                return _RightID;
            }
            set
            {
                OnRightIDChanging(value);
                ReportPropertyChanging("RightID");
                _RightID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("RightID");
                OnRightIDChanged();
            }
        }
        private Nullable<global::System.Int32> _RightID;
        partial void OnRightIDChanging(Nullable<global::System.Int32> value);
        partial void OnRightIDChanged();

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.Int16> RightPermission
        {
            get
            {
                return _RightPermission;
            }
            set
            {
                OnRightPermissionChanging(value);
                ReportPropertyChanging("RightPermission");
                _RightPermission = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("RightPermission");
                OnRightPermissionChanged();
            }
        }
        private Nullable<global::System.Int16> _RightPermission;
        partial void OnRightPermissionChanging(Nullable<global::System.Int16> value);
        partial void OnRightPermissionChanged();

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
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
        [XmlIgnoreAttribute()]
        [SoapIgnoreAttribute()]
        [DataMemberAttribute()]
        [EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblRoleRight_tblRole", "tblRole")]
        public cRole Role
        {
            get
            {
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cRole>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblRoleRight_tblRole", "tblRole").Value;
            }
            set
            {
                ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cRole>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblRoleRight_tblRole", "tblRole").Value = value;
            }
        }
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [BrowsableAttribute(false)]
        [DataMemberAttribute()]
        public EntityReference<cRole> RoleReference
        {
            get
            {
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cRole>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblRoleRight_tblRole", "tblRole");
            }
            set
            {
                if ((value != null))
                {
                    ((IEntityWithRelationships)this).RelationshipManager.InitializeRelatedReference<cRole>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblRoleRight_tblRole", "tblRole", value);
                }
            }
        }

        #endregion
    }
    
    #endregion

    #region cSequenceNumber

    /// <summary>
    /// No Metadata Documentation available.
    /// </summary>
    [EdmEntityTypeAttribute(NamespaceName="Benchmark.Infrastructure.Data.MainModule.Model", Name="cSequenceNumber")]
    [Serializable()]
    [DataContract(IsReference=true)]
    public partial class cSequenceNumber : EntityObject
    {
        #region Factory Method
    
        /// <summary>
        /// Create a new cSequenceNumber object.
        /// </summary>
        /// <param name="sequenceNumberID">Initial value of the SequenceNumberID property.</param>
        public static cSequenceNumber CreatecSequenceNumber(global::System.Int32 sequenceNumberID)
        {
            cSequenceNumber cSequenceNumber = new cSequenceNumber();
            cSequenceNumber.SequenceNumberID = sequenceNumberID;
            return cSequenceNumber;
        }

        #endregion
        #region Primitive Properties
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=true, IsNullable=false)]
        [DataMemberAttribute()]
        public global::System.Int32 SequenceNumberID
        {
            get
            {
                return _SequenceNumberID;
            }
            set
            {
                if (_SequenceNumberID != value)
                {
                    OnSequenceNumberIDChanging(value);
                    ReportPropertyChanging("SequenceNumberID");
                    _SequenceNumberID = StructuralObject.SetValidValue(value);
                    ReportPropertyChanged("SequenceNumberID");
                    OnSequenceNumberIDChanged();
                }
            }
        }
        private global::System.Int32 _SequenceNumberID;
        partial void OnSequenceNumberIDChanging(global::System.Int32 value);
        partial void OnSequenceNumberIDChanged();

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String SequenceType
        {
            get
            {
                return _SequenceType;
            }
            set
            {
                OnSequenceTypeChanging(value);
                ReportPropertyChanging("SequenceType");
                _SequenceType = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("SequenceType");
                OnSequenceTypeChanged();
            }
        }
        private global::System.String _SequenceType;
        partial void OnSequenceTypeChanging(global::System.String value);
        partial void OnSequenceTypeChanged();

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.Int32> SequenceNum
        {
            get
            {
                return _SequenceNum;
            }
            set
            {
                OnSequenceNumChanging(value);
                ReportPropertyChanging("SequenceNum");
                _SequenceNum = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("SequenceNum");
                OnSequenceNumChanged();
            }
        }
        private Nullable<global::System.Int32> _SequenceNum;
        partial void OnSequenceNumChanging(Nullable<global::System.Int32> value);
        partial void OnSequenceNumChanged();

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.Int64> BigSequenceNum
        {
            get
            {
                return _BigSequenceNum;
            }
            set
            {
                OnBigSequenceNumChanging(value);
                ReportPropertyChanging("BigSequenceNum");
                _BigSequenceNum = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("BigSequenceNum");
                OnBigSequenceNumChanged();
            }
        }
        private Nullable<global::System.Int64> _BigSequenceNum;
        partial void OnBigSequenceNumChanging(Nullable<global::System.Int64> value);
        partial void OnBigSequenceNumChanged();

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.Boolean> RequireFirstSequence
        {
            get
            {
                return _RequireFirstSequence;
            }
            set
            {
                OnRequireFirstSequenceChanging(value);
                ReportPropertyChanging("RequireFirstSequence");
                _RequireFirstSequence = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("RequireFirstSequence");
                OnRequireFirstSequenceChanged();
            }
        }
        private Nullable<global::System.Boolean> _RequireFirstSequence;
        partial void OnRequireFirstSequenceChanging(Nullable<global::System.Boolean> value);
        partial void OnRequireFirstSequenceChanged();

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.Boolean> AssignBigSequenceNumber
        {
            get
            {
                return _AssignBigSequenceNumber;
            }
            set
            {
                OnAssignBigSequenceNumberChanging(value);
                ReportPropertyChanging("AssignBigSequenceNumber");
                _AssignBigSequenceNumber = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("AssignBigSequenceNumber");
                OnAssignBigSequenceNumberChanged();
            }
        }
        private Nullable<global::System.Boolean> _AssignBigSequenceNumber;
        partial void OnAssignBigSequenceNumberChanging(Nullable<global::System.Boolean> value);
        partial void OnAssignBigSequenceNumberChanged();

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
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
                _ModifyDate = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ModifyDate");
                OnModifyDateChanged();
            }
        }
        private Nullable<global::System.DateTime> _ModifyDate;
        partial void OnModifyDateChanging(Nullable<global::System.DateTime> value);
        partial void OnModifyDateChanged();

        #endregion

    }
    
    #endregion

    
    #endregion

    
}
