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
    [EdmEntityType(NamespaceName="Benchmark.Infrastructure.Data.MainModule.Model", Name="cCasePartyAddress")]
    [Serializable()]
    [DataContract(IsReference=true)]
    public partial class cCasePartyAddress : EntityObject
    {
        #region Factory Method
    
        /// <summary>
        /// Create a new cCasePartyAddress object.
        /// </summary>
        /// <param name="casePartyAddressID">Initial value of the CasePartyAddressID property.</param>
        /// <param name="casePartyID">Initial value of the CasePartyID property.</param>
        /// <param name="partyAddressID">Initial value of the PartyAddressID property.</param>
        public static cCasePartyAddress CreatecCasePartyAddress(global::System.Int32 casePartyAddressID, global::System.Int32 casePartyID, global::System.Int32 partyAddressID)
        {
            cCasePartyAddress cCasePartyAddress = new cCasePartyAddress();
            cCasePartyAddress.CasePartyAddressID = casePartyAddressID;
            cCasePartyAddress.CasePartyID = casePartyID;
            cCasePartyAddress.PartyAddressID = partyAddressID;
            return cCasePartyAddress;
        }

        #endregion

        #region Primitive Properties

        /// <summary>
        /// Primitive Property for the CasePartyAddressID Entity Key property. 
        /// No Metadata Documentation available.
        /// Primitive Property.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty=true, IsNullable=false)]
        [DataMember()]
        public global::System.Int32 CasePartyAddressID
        {
            get
            {
                return _CasePartyAddressID;
            }
            set
            {
                if (_CasePartyAddressID != value)
                {
                    OnCasePartyAddressIDChanging(value);
                    ReportPropertyChanging("CasePartyAddressID");
                    _CasePartyAddressID = StructuralObject.SetValidValue(value);
                    ReportPropertyChanged("CasePartyAddressID");
                    OnCasePartyAddressIDChanged();
                }
            }
        }
        private global::System.Int32 _CasePartyAddressID;
        partial void OnCasePartyAddressIDChanging(global::System.Int32 value);
        partial void OnCasePartyAddressIDChanged();

        /// <summary>
        /// No Metadata Documentation available.
        /// Primitive Property.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty=false, IsNullable=false)]
        [DataMember()]
        public global::System.Int32 CasePartyID
        {
            get
            {
                return _CasePartyID;
            }
            set
            {
                OnCasePartyIDChanging(value);
                ReportPropertyChanging("CasePartyID");
                _CasePartyID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CasePartyID");
                OnCasePartyIDChanged();
            }
        }
        private global::System.Int32 _CasePartyID;
        partial void OnCasePartyIDChanging(global::System.Int32 value);
        partial void OnCasePartyIDChanged();

        /// <summary>
        /// No Metadata Documentation available.
        /// Primitive Property.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty=false, IsNullable=false)]
        [DataMember()]
        public global::System.Int32 PartyAddressID
        {
            get
            {
                return _PartyAddressID;
            }
            set
            {
                OnPartyAddressIDChanging(value);
                ReportPropertyChanging("PartyAddressID");
                _PartyAddressID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("PartyAddressID");
                OnPartyAddressIDChanged();
            }
        }
        private global::System.Int32 _PartyAddressID;
        partial void OnPartyAddressIDChanging(global::System.Int32 value);
        partial void OnPartyAddressIDChanged();

        /// <summary>
        /// No Metadata Documentation available.
        /// Primitive Property.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [DataMember()]
        public global::System.Nullable<global::System.Int32> CreateByUserID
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
        private global::System.Nullable<global::System.Int32> _CreateByUserID;
        partial void OnCreateByUserIDChanging(global::System.Nullable<global::System.Int32> value);
        partial void OnCreateByUserIDChanged();

        /// <summary>
        /// No Metadata Documentation available.
        /// Primitive Property.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [DataMember()]
        public global::System.Nullable<global::System.DateTime> CreateDate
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
        private global::System.Nullable<global::System.DateTime> _CreateDate;
        partial void OnCreateDateChanging(global::System.Nullable<global::System.DateTime> value);
        partial void OnCreateDateChanged();

        /// <summary>
        /// No Metadata Documentation available.
        /// Primitive Property.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [DataMember()]
        public global::System.Nullable<global::System.Int32> ModifyByUserID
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
        private global::System.Nullable<global::System.Int32> _ModifyByUserID;
        partial void OnModifyByUserIDChanging(global::System.Nullable<global::System.Int32> value);
        partial void OnModifyByUserIDChanged();

        /// <summary>
        /// No Metadata Documentation available.
        /// Primitive Property.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [DataMember()]
        public global::System.Nullable<global::System.DateTime> ModifyDate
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
        private global::System.Nullable<global::System.DateTime> _ModifyDate;
        partial void OnModifyDateChanging(global::System.Nullable<global::System.DateTime> value);
        partial void OnModifyDateChanged();

        #endregion

    
        #region Navigation Properties
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [XmlIgnore]
        [SoapIgnore]
        [DataMember()]
        [EdmRelationshipNavigationProperty("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblCasePartyAddress_tblCaseParty", "CaseParty")]
        public cCaseParty CaseParty
        {
            get
            {

                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cCaseParty>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCasePartyAddress_tblCaseParty", "CaseParty").Value;
            }
            set
            {
                ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cCaseParty>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCasePartyAddress_tblCaseParty", "CaseParty").Value = value;
            }
        }
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [BrowsableAttribute(false)]
        [DataMember()]
        public EntityReference<cCaseParty> CasePartyReference
        {
            get
            {

                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cCaseParty>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCasePartyAddress_tblCaseParty", "CaseParty");
            }
            set
            {
                if ((value != null))
                {
                    ((IEntityWithRelationships)this).RelationshipManager.InitializeRelatedReference<cCaseParty>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCasePartyAddress_tblCaseParty", "CaseParty", value);
                }
            }
        }

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [XmlIgnore]
        [SoapIgnore]
        [DataMember()]
        [EdmRelationshipNavigationProperty("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblCasePartyAddress_tblPartyAddress", "PartyAddress")]
        public cPartyAddress PartyAddress
        {
            get
            {

                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cPartyAddress>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCasePartyAddress_tblPartyAddress", "PartyAddress").Value;
            }
            set
            {
                ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cPartyAddress>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCasePartyAddress_tblPartyAddress", "PartyAddress").Value = value;
            }
        }
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [BrowsableAttribute(false)]
        [DataMember()]
        public EntityReference<cPartyAddress> PartyAddressReference
        {
            get
            {

                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cPartyAddress>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCasePartyAddress_tblPartyAddress", "PartyAddress");
            }
            set
            {
                if ((value != null))
                {
                    ((IEntityWithRelationships)this).RelationshipManager.InitializeRelatedReference<cPartyAddress>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCasePartyAddress_tblPartyAddress", "PartyAddress", value);
                }
            }
        }

        #endregion

    }
}
