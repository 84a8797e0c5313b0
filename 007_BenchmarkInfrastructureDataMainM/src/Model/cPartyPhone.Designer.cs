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
    [EdmEntityTypeAttribute(NamespaceName="Benchmark.Infrastructure.Data.MainModule.Model", Name="cPartyPhone")]
    [Serializable()]
    [DataContractAttribute(IsReference=true)]
    public partial class cPartyPhone : EntityObject
    {
        /// <summary>
        /// Create a new cPartyPhone object.
        /// </summary>
        /// <param name="partyPhoneID">Initial value of the PartyPhoneID property.</param>
        public static cPartyPhone CreatecPartyPhone(global::System.Int32 partyPhoneID)
        {
            cPartyPhone cPartyPhone = new cPartyPhone();
            cPartyPhone.PartyPhoneID = partyPhoneID;
            return cPartyPhone;
        }
        #region Primitive Properties
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=true, IsNullable=false)]
        [DataMemberAttribute()]
        public global::System.Int32 PartyPhoneID
        {
            get
            {
                return _PartyPhoneID;
            }
            set
            {
                if (_PartyPhoneID != value)
                {
                    OnPartyPhoneIDChanging(value);
                    ReportPropertyChanging("PartyPhoneID");
                    _PartyPhoneID = StructuralObject.SetValidValue(value);
                    ReportPropertyChanged("PartyPhoneID");
                    OnPartyPhoneIDChanged();
                }
            }
        }
        private global::System.Int32 _PartyPhoneID;
        partial void OnPartyPhoneIDChanging(global::System.Int32 value);
        partial void OnPartyPhoneIDChanged();
    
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
        public global::System.String PhoneNumber
        {
            get
            {
                return _PhoneNumber;
            }
            set
            {
                OnPhoneNumberChanging(value);
                ReportPropertyChanging("PhoneNumber");
                _PhoneNumber = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("PhoneNumber");
                OnPhoneNumberChanged();
            }
        }
        private global::System.String _PhoneNumber;
        partial void OnPhoneNumberChanging(global::System.String value);
        partial void OnPhoneNumberChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String PhoneType
        {
            get
            {
                return _PhoneType;
            }
            set
            {
                OnPhoneTypeChanging(value);
                ReportPropertyChanging("PhoneType");
                _PhoneType = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("PhoneType");
                OnPhoneTypeChanged();
            }
        }
        private global::System.String _PhoneType;
        partial void OnPhoneTypeChanging(global::System.String value);
        partial void OnPhoneTypeChanged();
    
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
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.Boolean> OptIn
        {
            get
            {
                return _OptIn;
            }
            set
            {
                OnOptInChanging(value);
                ReportPropertyChanging("OptIn");
                _OptIn = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("OptIn");
                OnOptInChanged();
            }
        }
        private Nullable<global::System.Boolean> _OptIn;
        partial void OnOptInChanging(Nullable<global::System.Boolean> value);
        partial void OnOptInChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.DateTime> OptOutDate
        {
            get
            {
                return _OptOutDate;
            }
            set
            {
                OnOptOutDateChanging(value);
                ReportPropertyChanging("OptOutDate");
                _OptOutDate = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("OptOutDate");
                OnOptOutDateChanged();
            }
        }
        private Nullable<global::System.DateTime> _OptOutDate;
        partial void OnOptOutDateChanging(Nullable<global::System.DateTime> value);
        partial void OnOptOutDateChanged();

        #endregion
    
    
        #region Navigation Properties
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [XmlIgnoreAttribute()]
        [SoapIgnore()]
        [DataMemberAttribute()]
        [EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblPartyPhone_tblParty", "tblParty")]
        public cParty Party
        {
            get
            {
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cParty>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblPartyPhone_tblParty", "tblParty").Value;
            }
            set
            {
                ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cParty>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblPartyPhone_tblParty", "tblParty").Value = value;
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
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cParty>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblPartyPhone_tblParty", "tblParty");
            }
            set
            {
                if ((value != null))
                {
                    ((IEntityWithRelationships)this).RelationshipManager.InitializeRelatedReference<cParty>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblPartyPhone_tblParty", "tblParty", value);
                }
            }
        }

        #endregion

    }
}
