using System;
using System.ComponentModel;
using System.Data.EntityClient;
using System.Data.Objects;
using System.Data.Objects.DataClasses;
using System.Runtime.Serialization;
using System.Xml.Serialization;
namespace Benchmark.Infrastructure.Data.MainModule.Model
{
    /// <summary>
    /// No Metadata Documentation available.
    /// </summary>
    [EdmEntityTypeAttribute(NamespaceName="Benchmark.Infrastructure.Data.MainModule.Model", Name="cPartyName")]
    [Serializable()]
    [DataContractAttribute(IsReference=true)]
    public partial class cPartyName : EntityObject
    {
        /// <summary>
        /// Create a new cPartyName object.
        /// </summary>
        /// <param name="partyNameID">Initial value of the PartyNameID property.</param>
        public static cPartyName CreatecPartyName(global::System.Int32 partyNameID)
        {
            cPartyName cPartyName = new cPartyName();
            cPartyName.PartyNameID = partyNameID;
            return cPartyName;
        }
        #region Primitive Properties
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=true, IsNullable=false)]
        [DataMemberAttribute()]
        public global::System.Int32 PartyNameID
        {
            get
            {
                return _PartyNameID;
            }
            set
            {
                if (_PartyNameID != value)
                {
                    OnPartyNameIDChanging(value);
                    ReportPropertyChanging("PartyNameID");
                    _PartyNameID = StructuralObject.SetValidValue(value);
                    ReportPropertyChanged("PartyNameID");
                    OnPartyNameIDChanged();
                }
            }
        }
        private global::System.Int32 _PartyNameID;
        partial void OnPartyNameIDChanging(global::System.Int32 value);
        partial void OnPartyNameIDChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.Int32> PartyID
        {
            get
            {
                return _PartyID;
            }
            set
            {
                OnPartyIDChanging(value);
                ReportPropertyChanging("PartyID");
                _PartyID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("PartyID");
                OnPartyIDChanged();
            }
        }
        private Nullable<global::System.Int32> _PartyID;
        partial void OnPartyIDChanging(Nullable<global::System.Int32> value);
        partial void OnPartyIDChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String LastOrBusinessName
        {
            get
            {
                return _LastOrBusinessName;
            }
            set
            {
                OnLastOrBusinessNameChanging(value);
                ReportPropertyChanging("LastOrBusinessName");
                _LastOrBusinessName = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("LastOrBusinessName");
                OnLastOrBusinessNameChanged();
            }
        }
        private global::System.String _LastOrBusinessName;
        partial void OnLastOrBusinessNameChanging(global::System.String value);
        partial void OnLastOrBusinessNameChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String FirstName
        {
            get
            {
                return _FirstName;
            }
            set
            {
                OnFirstNameChanging(value);
                ReportPropertyChanging("FirstName");
                _FirstName = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("FirstName");
                OnFirstNameChanged();
            }
        }
        private global::System.String _FirstName;
        partial void OnFirstNameChanging(global::System.String value);
        partial void OnFirstNameChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String MiddleName
        {
            get
            {
                return _MiddleName;
            }
            set
            {
                OnMiddleNameChanging(value);
                ReportPropertyChanging("MiddleName");
                _MiddleName = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("MiddleName");
                OnMiddleNameChanged();
            }
        }
        private global::System.String _MiddleName;
        partial void OnMiddleNameChanging(global::System.String value);
        partial void OnMiddleNameChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String PrefixName
        {
            get
            {
                return _PrefixName;
            }
            set
            {
                OnPrefixNameChanging(value);
                ReportPropertyChanging("PrefixName");
                _PrefixName = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("PrefixName");
                OnPrefixNameChanged();
            }
        }
        private global::System.String _PrefixName;
        partial void OnPrefixNameChanging(global::System.String value);
        partial void OnPrefixNameChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String SuffixName
        {
            get
            {
                return _SuffixName;
            }
            set
            {
                OnSuffixNameChanging(value);
                ReportPropertyChanging("SuffixName");
                _SuffixName = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("SuffixName");
                OnSuffixNameChanged();
            }
        }
        private global::System.String _SuffixName;
        partial void OnSuffixNameChanging(global::System.String value);
        partial void OnSuffixNameChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.Int16> PartyNameType
        {
            get
            {
                return _PartyNameType;
            }
            set
            {
                OnPartyNameTypeChanging(value);
                ReportPropertyChanging("PartyNameType");
                _PartyNameType = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("PartyNameType");
                OnPartyNameTypeChanged();
            }
        }
        private Nullable<global::System.Int16> _PartyNameType;
        partial void OnPartyNameTypeChanging(Nullable<global::System.Int16> value);
        partial void OnPartyNameTypeChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String SoundexCode
        {
            get
            {
                return _SoundexCode;
            }
            set
            {
                OnSoundexCodeChanging(value);
                ReportPropertyChanging("SoundexCode");
                _SoundexCode = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("SoundexCode");
                OnSoundexCodeChanged();
            }
        }
        private global::System.String _SoundexCode;
        partial void OnSoundexCodeChanging(global::System.String value);
        partial void OnSoundexCodeChanged();
    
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
        [SoapIgnore()]
        [DataMemberAttribute()]
        [EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblPartyName_tblParty", "tblParty")]
        public cParty Party
        {
            get
            {
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cParty>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblPartyName_tblParty", "tblParty").Value;
            }
            set
            {
                ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cParty>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblPartyName_tblParty", "tblParty").Value = value;
            }
        }
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [BrowsableAttribute(false)]
        [DataMemberAttribute()]
        public EntityReference<cParty> PartyReference
        {
            get
            {
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cParty>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblPartyName_tblParty", "tblParty");
            }
            set
            {
                if ((value != null))
                {
                    ((IEntityWithRelationships)this).RelationshipManager.InitializeRelatedReference<cParty>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblPartyName_tblParty", "tblParty", value);
                }
            }
        }
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [XmlIgnoreAttribute()]
        [SoapIgnore()]
        [DataMemberAttribute()]
        [EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblPartyAttribute_tblPartyName", "tblPartyAttribute")]
        public EntityCollection<cPartyAttribute> PartyAttributes
        {
            get
            {
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedCollection<cPartyAttribute>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblPartyAttribute_tblPartyName", "tblPartyAttribute");
            }
            set
            {
                if ((value != null))
                {
                    ((IEntityWithRelationships)this).RelationshipManager.InitializeRelatedCollection<cPartyAttribute>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblPartyAttribute_tblPartyName", "tblPartyAttribute", value);
                }
            }
        }

        #endregion

    }
}
