using System;
using System.ComponentModel;
using System.Data.Objects.DataClasses;
using System.Runtime.Serialization;
using System.Xml.Serialization;

namespace Benchmark.Infrastructure.Data.MainModule.Model {
    #region Entities
    [EdmEntityTypeAttribute(NamespaceName="Benchmark.Infrastructure.Data.MainModule.Model", Name="cPartyAddress")]
    [Serializable()]
    [DataContractAttribute(IsReference=true)]
    public class cPartyAddress : EntityObject {
        #region Factory Method
        /// <summary>
        /// Create a new cPartyAddress object.
        /// </summary>
        /// <param name="partyAddressID">Initial value of the PartyAddressID property.</param>
        /// <param name="partyID">Initial value of the PartyID property.</param>
        public static cPartyAddress CreatecPartyAddress(global::System.Int32 partyAddressID, global::System.Int32 partyID) {
            cPartyAddress cPartyAddress = new cPartyAddress();
            cPartyAddress.PartyAddressID = partyAddressID;
            cPartyAddress.PartyID = partyID;
            return cPartyAddress;
        }
        #endregion
        #region Primitive Properties
        [EdmScalarPropertyAttribute(EntityKeyProperty=true, IsNullable=false)]
        [DataMemberAttribute()]
        public global::System.Int32 PartyAddressID {
            get {
                return _PartyAddressID;
            }
            set {
                if (_PartyAddressID != value) {
                    ReportPropertyChanging("PartyAddressID");
                    _PartyAddressID = StructuralObject.SetValidValue(value);
                    ReportPropertyChanged("PartyAddressID");
                }
            }
        }
        private global::System.Int32 _PartyAddressID;
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=false)]
        [DataMemberAttribute()]
        public global::System.Int32 PartyID {
            get {
                return _PartyID;
            }
            set {
                ReportPropertyChanging("PartyID");
                _PartyID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("PartyID");
            }
        }
        private global::System.Int32 _PartyID;
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String AddressType {
            get {
                return _AddressType;
            }
            set {
                ReportPropertyChanging("AddressType");
                _AddressType = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("AddressType");
            }
        }
        private global::System.String _AddressType;
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String Address1 {
            get {
                return _Address1;
            }
            set {
                ReportPropertyChanging("Address1");
                _Address1 = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("Address1");
            }
        }
        private global::System.String _Address1;
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String Address2 {
            get {
                return _Address2;
            }
            set {
                ReportPropertyChanging("Address2");
                _Address2 = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("Address2");
            }
        }
        private global::System.String _Address2;
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String City {
            get {
                return _City;
            }
            set {
                ReportPropertyChanging("City");
                _City = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("City");
            }
        }
        private global::System.String _City;
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String State {
            get {
                return _State;
            }
            set {
                ReportPropertyChanging("State");
                _State = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("State");
            }
        }
        private global::System.String _State;
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String Zip {
            get {
                return _Zip;
            }
            set {
                ReportPropertyChanging("Zip");
                _Zip = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("Zip");
            }
        }
        private global::System.String _Zip;
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String Country {
            get {
                return _Country;
            }
            set {
                ReportPropertyChanging("Country");
                _Country = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("Country");
            }
        }
        private global::System.String _Country;
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.Boolean> Active {
            get {
                return _Active;
            }
            set {
                ReportPropertyChanging("Active");
                _Active = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("Active");
            }
        }
        private Nullable<global::System.Boolean> _Active;
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.Boolean> Confidential {
            get {
                return _Confidential;
            }
            set {
                ReportPropertyChanging("Confidential");
                _Confidential = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("Confidential");
            }
        }
        private Nullable<global::System.Boolean> _Confidential;
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.Int32> CreatedWithinCaseID {
            get {
                return _CreatedWithinCaseID;
            }
            set {
                ReportPropertyChanging("CreatedWithinCaseID");
                _CreatedWithinCaseID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CreatedWithinCaseID");
            }
        }
        private Nullable<global::System.Int32> _CreatedWithinCaseID;
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.Int32> CreateByUserID {
            get {
                return _CreateByUserID;
            }
            set {
                ReportPropertyChanging("CreateByUserID");
                _CreateByUserID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CreateByUserID");
            }
        }
        private Nullable<global::System.Int32> _CreateByUserID;
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.DateTime> CreateDate {
            get {
                return _CreateDate;
            }
            set {
                ReportPropertyChanging("CreateDate");
                _CreateDate = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CreateDate");
            }
        }
        private Nullable<global::System.DateTime> _CreateDate;
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.Int32> ModifyByUserID {
            get {
                return _ModifyByUserID;
            }
            set {
                ReportPropertyChanging("ModifyByUserID");
                _ModifyByUserID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ModifyByUserID");
            }
        }
        private Nullable<global::System.Int32> _ModifyByUserID;
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.DateTime> ModifyDate {
            get {
                return _ModifyDate;
            }
            set {
                ReportPropertyChanging("ModifyDate");
                _ModifyDate = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ModifyDate");
            }
        }
        private Nullable<global::System.DateTime> _ModifyDate;
        #endregion

        #region Navigation Properties
        [XmlIgnoreAttribute()]
        [SoapIgnoreAttribute()]
        [DataMemberAttribute()]
        [EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblPartyAddress_tblParty", "tblParty")]
        public cParty Party {
            get {
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cParty>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblPartyAddress_tblParty", "tblParty").Value;
            }
            set {
                ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cParty>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblPartyAddress_tblParty", "tblParty").Value = value;
            }
        }
        [BrowsableAttribute(false)]
        [DataMemberAttribute()]
        public EntityReference<cParty> PartyReference {
            get {
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cParty>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblPartyAddress_tblParty", "tblParty");
            }
            set {
                if ((value != null)) {
                    ((IEntityWithRelationships)this).RelationshipManager.InitializeRelatedReference<cParty>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblPartyAddress_tblParty", "tblParty", value);
                }
            }
        }

        [XmlIgnoreAttribute()]
        [SoapIgnoreAttribute()]
        [DataMemberAttribute()]
        [EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblCasePartyAddress_tblPartyAddress", "tblCasePartyAddress")]
        public EntityCollection<cCasePartyAddress> CasePartyAddresses {
            get {
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedCollection<cCasePartyAddress>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCasePartyAddress_tblPartyAddress", "tblCasePartyAddress");
            }
            set {
                if ((value != null)) {
                    ((IEntityWithRelationships)this).RelationshipManager.InitializeRelatedCollection<cCasePartyAddress>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCasePartyAddress_tblPartyAddress", "tblCasePartyAddress", value);
                }
            }
        }
        #endregion
       
    }
    #endregion
    
}
