/*
 * Defines two Entity Framework entity classes mapped to the conceptual model named in their
 * attributes: a setting row linked to one service, and a standalone setting row that carries
 * group, key, value, default and data-type text. Both derive from EntityObject, so every scalar
 * setter wraps its field write between ReportPropertyChanging and ReportPropertyChanged, and that
 * is how an attached object context learns of edits. Instances come either from the static Create
 * methods, which set only the key, or from the context when it materializes query results. The
 * service link has no field of its own; it is read and written through the entity's
 * RelationshipManager under a fixed relationship name and role name.
 */
namespace Benchmark.Infrastructure.Data.MainModule.Model
{
    using System;
    using System.ComponentModel;
    using System.Data.Objects.DataClasses;
    using System.Runtime.Serialization;
    using System.Xml.Serialization;

    #region Entities

    /// <summary>
    /// Setting row tied to one service through the FK_tblServiceSetting_tblService association.
    /// IsReference = true makes the DataContractSerializer write a repeated instance once and refer
    /// back to it, so object graphs with shared or circular references can be serialized.
    /// </summary>
    [DataContractAttribute(IsReference = true)]
    [Serializable()]
    [EdmEntityTypeAttribute(NamespaceName="Benchmark.Infrastructure.Data.MainModule.Model", Name="cServiceSetting")]
    public class cServiceSetting : EntityObject
    {
        #region Factory Method
        
        /// <summary>
        /// Create a new cServiceSetting object.
        /// </summary>
        /// <param name="serviceSettingID">Initial value of the ServiceSettingID property.</param>
        public static cServiceSetting CreatecServiceSetting(global::System.Int32 serviceSettingID)
        {
            // Only the key is assigned here, so every other scalar stays null and the Service
            // reference stays empty until the caller sets them.
            cServiceSetting cServiceSetting = new cServiceSetting();
            // This goes through the key setter and its equality guard, so CreatecServiceSetting(0)
            // raises no change events, because a new instance already holds 0.
            cServiceSetting.ServiceSettingID = serviceSettingID;
            return cServiceSetting;
        }

        #endregion
        #region Primitive Properties
        
        /// <summary>
        /// Entity key: it is non-nullable and marked EntityKeyProperty, so the context uses it to
        /// identify the row.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=true, IsNullable=false)]
        [DataMemberAttribute()]
        public global::System.Int32 ServiceSettingID
        {
            get
            {
                return _ServiceSettingID;
            }
            set
            {
                // Assigning the current value does nothing: no change events are raised. Only the
                // key setters have this check; the other setters report a change even when the new
                // value equals the old one.
                if (_ServiceSettingID != value)
                {
                    // Changing must come before the write and Changed after it; between the two
                    // calls the change tracker can take the old value and then record the new one.
                    ReportPropertyChanging("ServiceSettingID");
                    _ServiceSettingID = StructuralObject.SetValidValue(value);
                    ReportPropertyChanged("ServiceSettingID");
                }
            }
        }
        /// <summary>
        /// Backing field that is written only through the property inside this class, so each
        /// change passes through the reporting calls.
        /// </summary>
        private global::System.Int32 _ServiceSettingID;
        
        /// <summary>
        /// Nullable column holding the service's id. The setter updates only this scalar and does
        /// not itself touch the Service navigation property below.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> ServiceID
        {
            get
            {
                return _ServiceID;
            }
            set
            {
                ReportPropertyChanging("ServiceID");
                _ServiceID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ServiceID");
            }
        }
        private global::System.Nullable<global::System.Int32> _ServiceID;
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String SettingName
        {
            get
            {
                return _SettingName;
            }
            set
            {
                ReportPropertyChanging("SettingName");
                // The true argument declares the string nullable, so SetValidValue accepts null
                // here instead of throwing for it.
                _SettingName = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("SettingName");
            }
        }
        private global::System.String _SettingName;
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String SettingValue
        {
            get
            {
                return _SettingValue;
            }
            set
            {
                ReportPropertyChanging("SettingValue");
                _SettingValue = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("SettingValue");
            }
        }
        private global::System.String _SettingValue;
        
        /// <summary>
        /// None of the creation and modification audit columns is filled in by this class, and all
        /// of them accept null; whatever code saves the row has to set them.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> CreateByUserID
        {
            get
            {
                return _CreateByUserID;
            }
            set
            {
                ReportPropertyChanging("CreateByUserID");
                _CreateByUserID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CreateByUserID");
            }
        }
        private global::System.Nullable<global::System.Int32> _CreateByUserID;
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> CreateDate
        {
            get
            {
                return _CreateDate;
            }
            set
            {
                ReportPropertyChanging("CreateDate");
                _CreateDate = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CreateDate");
            }
        }
        private global::System.Nullable<global::System.DateTime> _CreateDate;
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> ModifyByUserID
        {
            get
            {
                return _ModifyByUserID;
            }
            set
            {
                ReportPropertyChanging("ModifyByUserID");
                _ModifyByUserID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ModifyByUserID");
            }
        }
        private global::System.Nullable<global::System.Int32> _ModifyByUserID;
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> ModifyDate
        {
            get
            {
                return _ModifyDate;
            }
            set
            {
                ReportPropertyChanging("ModifyDate");
                _ModifyDate = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ModifyDate");
            }
        }
        private global::System.Nullable<global::System.DateTime> _ModifyDate;

        #endregion
        #region Navigation Properties
        
        /// <summary>
        /// Navigation to the related service. XmlIgnore and SoapIgnore keep XML and SOAP
        /// serialization from following the relationship, while DataMember still includes it for
        /// the DataContractSerializer.
        /// </summary>
        [XmlIgnoreAttribute()]
        [SoapIgnoreAttribute()]
        [DataMemberAttribute()]
        [EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblServiceSetting_tblService", "tblService")]
        public cService Service
        {
            get
            {
                // Looks up the reference by the fully qualified relationship name and the target
                // role, and returns null when the reference holds no service.
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cService>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblServiceSetting_tblService", "tblService").Value;
            }
            // Assigning a service relates the two entities through the same reference, and
            // assigning null removes the relationship.
            set
            {
                ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cService>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblServiceSetting_tblService", "tblService").Value = value;
            }
        }

        /// <summary>
        /// Exposes the EntityReference itself, for example to call Load explicitly or to read the
        /// related EntityKey without the service entity. Browsable(false) hides it from designer
        /// property grids.
        /// </summary>
        [BrowsableAttribute(false)]
        [DataMemberAttribute()]
        public EntityReference<cService> ServiceReference
        {
            get
            {
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cService>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblServiceSetting_tblService", "tblService");
            }
            set
            {
                // A null assignment is ignored, so the existing reference stays in place. A
                // non-null reference is attached to this entity's RelationshipManager through
                // InitializeRelatedReference, which is the path an entity takes when it is rebuilt
                // by deserialization.
                if ((value != null))
                {
                    ((IEntityWithRelationships)this).RelationshipManager.InitializeRelatedReference<cService>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblServiceSetting_tblService", "tblService", value);
                }
            }
        }

        #endregion
    }

    /// <summary>
    /// Standalone setting row with no navigation properties; apart from the key, every column is a
    /// nullable string or a nullable audit value.
    /// </summary>
    [DataContractAttribute(IsReference = true)]
    [Serializable()]
    [EdmEntityTypeAttribute(NamespaceName="Benchmark.Infrastructure.Data.MainModule.Model", Name="cSetting")]
    public class cSetting : EntityObject
    {
        #region Factory Method
        
        /// <summary>
        /// Create a new cSetting object.
        /// </summary>
        /// <param name="settingID">Initial value of the SettingID property.</param>
        public static cSetting CreatecSetting(global::System.Int32 settingID)
        {
            // As with the other factory, only the key is set: CreatecSetting(5) yields SettingID
            // 5, with SettingGroup, SettingKey, SettingValue and the remaining columns null.
            cSetting cSetting = new cSetting();
            cSetting.SettingID = settingID;
            return cSetting;
        }

        #endregion
        #region Primitive Properties
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=true, IsNullable=false)]
        [DataMemberAttribute()]
        public global::System.Int32 SettingID
        {
            get
            {
                return _SettingID;
            }
            set
            {
                // Same guard as ServiceSettingID: writing 5 over 5 raises no events, while writing
                // 6 over 5 reports a change on SettingID.
                if (_SettingID != value)
                {
                    ReportPropertyChanging("SettingID");
                    _SettingID = StructuralObject.SetValidValue(value);
                    ReportPropertyChanged("SettingID");
                }
            }
        }
        private global::System.Int32 _SettingID;
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String SettingGroup
        {
            get
            {
                return _SettingGroup;
            }
            set
            {
                ReportPropertyChanging("SettingGroup");
                // Strings are stored as given. SetValidValue with true only allows null, so empty
                // strings, whitespace and any length reach the field unchanged, and any limits are
                // left to the store.
                _SettingGroup = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("SettingGroup");
            }
        }
        private global::System.String _SettingGroup;
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String SettingKey
        {
            get
            {
                return _SettingKey;
            }
            set
            {
                ReportPropertyChanging("SettingKey");
                // The class does not check SettingKey for uniqueness within a SettingGroup; two
                // rows with the same pair are accepted here.
                _SettingKey = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("SettingKey");
            }
        }
        private global::System.String _SettingKey;
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String SettingValue
        {
            get
            {
                return _SettingValue;
            }
            set
            {
                ReportPropertyChanging("SettingValue");
                _SettingValue = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("SettingValue");
            }
        }
        private global::System.String _SettingValue;
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String SettingDescription
        {
            get
            {
                return _SettingDescription;
            }
            set
            {
                ReportPropertyChanging("SettingDescription");
                _SettingDescription = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("SettingDescription");
            }
        }
        private global::System.String _SettingDescription;
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String SettingCategory
        {
            get
            {
                return _SettingCategory;
            }
            set
            {
                ReportPropertyChanging("SettingCategory");
                _SettingCategory = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("SettingCategory");
            }
        }
        private global::System.String _SettingCategory;
        
        /// <summary>
        /// DefaultValue and SettingValue are independent columns; nothing in this class falls back
        /// from one to the other when SettingValue is null.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String DefaultValue
        {
            get
            {
                return _DefaultValue;
            }
            set
            {
                ReportPropertyChanging("DefaultValue");
                _DefaultValue = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("DefaultValue");
            }
        }
        private global::System.String _DefaultValue;
        
        /// <summary>
        /// The data type is held as free text. This class neither parses SettingValue by it nor
        /// checks it against a fixed set of names.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String SettingDataType
        {
            get
            {
                return _SettingDataType;
            }
            set
            {
                ReportPropertyChanging("SettingDataType");
                _SettingDataType = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("SettingDataType");
            }
        }
        private global::System.String _SettingDataType;
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> CreateByUserID
        {
            get
            {
                return _CreateByUserID;
            }
            set
            {
                // The audit ids are plain nullable integers with no link to any user entity, so no
                // relationship is reported when they change.
                ReportPropertyChanging("CreateByUserID");
                _CreateByUserID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CreateByUserID");
            }
        }
        private global::System.Nullable<global::System.Int32> _CreateByUserID;
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> CreateDate
        {
            get
            {
                return _CreateDate;
            }
            set
            {
                // The DateTime is stored exactly as passed; this class does not convert it to or
                // from UTC.
                ReportPropertyChanging("CreateDate");
                _CreateDate = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CreateDate");
            }
        }
        private global::System.Nullable<global::System.DateTime> _CreateDate;
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> ModifyByUserID
        {
            get
            {
                return _ModifyByUserID;
            }
            set
            {
                ReportPropertyChanging("ModifyByUserID");
                _ModifyByUserID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ModifyByUserID");
            }
        }
        private global::System.Nullable<global::System.Int32> _ModifyByUserID;
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> ModifyDate
        {
            get
            {
                return _ModifyDate;
            }
            set
            {
                // ModifyDate is not stamped automatically when other properties change, because
                // each setter reports only its own property name and writes only its own field.
                ReportPropertyChanging("ModifyDate");
                _ModifyDate = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ModifyDate");
            }
        }
        private global::System.Nullable<global::System.DateTime> _ModifyDate;

        #endregion
    }

    #endregion
}
