/*
 * Defines an Entity Framework entity that links one case process action to one case charge, and
 * carries a bond amount, release and extradition codes, and create/modify audit fields. Each
 * scalar value sits in a private backing field. Every setter runs the same five steps: a partial
 * Changing hook, ReportPropertyChanging, the store through StructuralObject.SetValidValue,
 * ReportPropertyChanged, then a partial Changed hook. This order lets the ObjectContext change
 * tracker and any PropertyChanged listeners see each write. The link to the parent
 * cCaseProcessAction is not held in a field: both navigation properties read and write it through
 * the entity's RelationshipManager.
 */
using System;
using System.ComponentModel;
using System.Data.Objects.DataClasses;
using System.Data.EntityClient;
using System.Data.Objects;
using System.Runtime.Serialization;
using System.Xml.Serialization;

namespace Benchmark.Infrastructure.Data.MainModule.Model
{
    [Serializable()]
    [EdmEntityTypeAttribute(NamespaceName="Benchmark.Infrastructure.Data.MainModule.Model", Name="cCaseProcessActionCaseCharge")]
    [DataContractAttribute(IsReference=true)]
    public partial class cCaseProcessActionCaseCharge : EntityObject
    {
        /// <summary>
        /// Builds a detached instance with only the key filled in. Every other scalar keeps its
        /// default, which is null for the nullable and string members, and no relationship is set.
        /// The key setter skips equal values, so passing 0 matches the field's default and raises
        /// no change notification at all.
        /// </summary>
        public static cCaseProcessActionCaseCharge CreatecCaseProcessActionCaseCharge(global::System.Int32 caseProcessActionCaseChargeID)
        {
            cCaseProcessActionCaseCharge cCaseProcessActionCaseCharge = new cCaseProcessActionCaseCharge();
            cCaseProcessActionCaseCharge.CaseProcessActionCaseChargeID = caseProcessActionCaseChargeID;
            return cCaseProcessActionCaseCharge;
        }

        #region Primitive Properties
        /// <summary>
        /// EntityKeyProperty=true and IsNullable=false tell the framework that this value
        /// identifies the row. That is why it is a plain int rather than Nullable&lt;int&gt;.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=true, IsNullable=false)]
        [DataMemberAttribute()]
        public global::System.Int32 CaseProcessActionCaseChargeID
        {
            get
            {
                return _CaseProcessActionCaseChargeID;
            }
            set
            {
                // Only the key setter has this guard. Assigning the value it already holds does
                // nothing: setting 7 on an entity whose key is already 7 fires neither hook nor
                // notification.
                if (_CaseProcessActionCaseChargeID != value)
                {
                    // The Changing hook sees the incoming value while the field still holds the
                    // old one. If no partial implementation exists, the compiler removes this
                    // call.
                    OnCaseProcessActionCaseChargeIDChanging(value);
                    ReportPropertyChanging("CaseProcessActionCaseChargeID");
                    // For an int, SetValidValue hands the value back unchanged. The write sits
                    // between the two Report calls so that the change tracker hears about the
                    // change before and after the field moves.
                    _CaseProcessActionCaseChargeID = StructuralObject.SetValidValue(value);
                    ReportPropertyChanged("CaseProcessActionCaseChargeID");
                    OnCaseProcessActionCaseChargeIDChanged();
                }
            }
        }
        /// <summary>
        /// Writing this field directly would bypass the hooks and change notifications that the
        /// setter raises.
        /// </summary>
        private global::System.Int32 _CaseProcessActionCaseChargeID;
        /// <summary>
        /// These hook declarations are private and return void, so an implementation in another
        /// part of the partial class is optional. Without one, both calls in the setter disappear
        /// at compile time.
        /// </summary>
        partial void OnCaseProcessActionCaseChargeIDChanging(global::System.Int32 value);
        partial void OnCaseProcessActionCaseChargeIDChanged();

        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> CaseProcessActionID
        {
            get
            {
                return _CaseProcessActionID;
            }
            set
            {
                // Unlike the key, this setter has no equality check. Assigning the same value
                // again still runs both hooks and both reports.
                OnCaseProcessActionIDChanging(value);
                ReportPropertyChanging("CaseProcessActionID");
                _CaseProcessActionID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CaseProcessActionID");
                OnCaseProcessActionIDChanged();
            }
        }
        private Nullable<global::System.Int32> _CaseProcessActionID;
        partial void OnCaseProcessActionIDChanging(global::System.Nullable<global::System.Int32> value);
        partial void OnCaseProcessActionIDChanged();

        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> CaseChargeID
        {
            get
            {
                return _CaseChargeID;
            }
            set
            {
                OnCaseChargeIDChanging(value);
                ReportPropertyChanging("CaseChargeID");
                _CaseChargeID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CaseChargeID");
                OnCaseChargeIDChanged();
            }
        }
        private Nullable<global::System.Int32> _CaseChargeID;
        partial void OnCaseChargeIDChanging(global::System.Nullable<global::System.Int32> value);
        partial void OnCaseChargeIDChanged();

        /// <summary>
        /// The bond amount is a nullable decimal, so null stays distinct from 0. An unset bond and
        /// a zero bond are stored as different values.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Decimal> BondAmount
        {
            get
            {
                return _BondAmount;
            }
            set
            {
                // Setting BondAmount to 250m twice in a row raises two full rounds of Changing and
                // Changed notifications, because nothing compares the new value with the current
                // one.
                OnBondAmountChanging(value);
                ReportPropertyChanging("BondAmount");
                _BondAmount = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("BondAmount");
                OnBondAmountChanged();
            }
        }
        private Nullable<global::System.Decimal> _BondAmount;
        partial void OnBondAmountChanging(global::System.Nullable<global::System.Decimal> value);
        partial void OnBondAmountChanged();

        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String ReleaseOptionCode
        {
            get
            {
                return _ReleaseOptionCode;
            }
            set
            {
                OnReleaseOptionCodeChanging(value);
                ReportPropertyChanging("ReleaseOptionCode");
                // The second argument, true, declares the string nullable, so SetValidValue stores
                // null as given. No length or format check is applied here.
                _ReleaseOptionCode = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("ReleaseOptionCode");
                OnReleaseOptionCodeChanged();
            }
        }
        private global::System.String _ReleaseOptionCode;
        partial void OnReleaseOptionCodeChanging(global::System.String value);
        partial void OnReleaseOptionCodeChanged();

        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String ExtraditionRadiusCode
        {
            get
            {
                return _ExtraditionRadiusCode;
            }
            set
            {
                OnExtraditionRadiusCodeChanging(value);
                ReportPropertyChanging("ExtraditionRadiusCode");
                // The extradition code is stored as free text, with null allowed. Nothing here
                // checks it against a list of codes.
                _ExtraditionRadiusCode = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("ExtraditionRadiusCode");
                OnExtraditionRadiusCodeChanged();
            }
        }
        private global::System.String _ExtraditionRadiusCode;
        partial void OnExtraditionRadiusCodeChanging(global::System.String value);
        partial void OnExtraditionRadiusCodeChanged();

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
                OnCreateByUserIDChanging(value);
                ReportPropertyChanging("CreateByUserID");
                // The audit members are ordinary settable values. None of these setters fills in a
                // user or a time on its own, so whoever saves the entity must assign them.
                _CreateByUserID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CreateByUserID");
                OnCreateByUserIDChanged();
            }
        }
        private Nullable<global::System.Int32> _CreateByUserID;
        partial void OnCreateByUserIDChanging(global::System.Nullable<global::System.Int32> value);
        partial void OnCreateByUserIDChanged();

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
                OnCreateDateChanging(value);
                ReportPropertyChanging("CreateDate");
                _CreateDate = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CreateDate");
                OnCreateDateChanged();
            }
        }
        private Nullable<global::System.DateTime> _CreateDate;
        partial void OnCreateDateChanging(global::System.Nullable<global::System.DateTime> value);
        partial void OnCreateDateChanged();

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
                OnModifyByUserIDChanging(value);
                ReportPropertyChanging("ModifyByUserID");
                _ModifyByUserID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ModifyByUserID");
                OnModifyByUserIDChanged();
            }
        }
        private Nullable<global::System.Int32> _ModifyByUserID;
        partial void OnModifyByUserIDChanging(global::System.Nullable<global::System.Int32> value);
        partial void OnModifyByUserIDChanged();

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
                OnModifyDateChanging(value);
                ReportPropertyChanging("ModifyDate");
                _ModifyDate = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ModifyDate");
                OnModifyDateChanged();
            }
        }
        private Nullable<global::System.DateTime> _ModifyDate;
        partial void OnModifyDateChanging(global::System.Nullable<global::System.DateTime> value);
        partial void OnModifyDateChanged();

        #endregion

        #region Navigation Properties
        
        /// <summary>
        /// XmlIgnore and SoapIgnore keep this navigation out of XML and SOAP serialization, while
        /// DataMember keeps it in data-contract serialization. There, IsReference=true on the class
        /// lets shared or cyclic entities be written once instead of repeatedly.
        /// </summary>
        [XmlIgnoreAttribute()]
        [SoapIgnoreAttribute()]
        [DataMemberAttribute()]
        [EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblCaseProcessActionCaseCharge_tblCaseProcessAction", "tblCaseProcessAction")]
        public cCaseProcessAction CaseProcessAction
        {
            get
            {
                // The relationship string is the attribute's namespace joined to its association
                // name with a dot: "Benchmark.Infrastructure.Data.MainModule.Model" + "." +
                // "FK_tblCaseProcessActionCaseCharge_tblCaseProcessAction". Together with the role
                // "tblCaseProcessAction", this pair is written out four times in this region, and
                // all copies must stay identical so they resolve the same reference.
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cCaseProcessAction>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseProcessActionCaseCharge_tblCaseProcessAction", "tblCaseProcessAction").Value;
            }
            // The write goes to the same EntityReference that the getter reads, so the related
            // entity is replaced inside the relationship manager, not in a field of this class.
            // The scalar CaseProcessActionID above is not touched by this code.
            set
            {
                ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cCaseProcessAction>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseProcessActionCaseCharge_tblCaseProcessAction", "tblCaseProcessAction").Value = value;
            }
        }
        
        /// <summary>
        /// Exposes the EntityReference object itself, for example to call Load or to inspect the
        /// relationship. Browsable(false) hides it from property grids and designers.
        /// </summary>
        [BrowsableAttribute(false)]
        [DataMemberAttribute()]
        public EntityReference<cCaseProcessAction> CaseProcessActionReference
        {
            get
            {
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cCaseProcessAction>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseProcessActionCaseCharge_tblCaseProcessAction", "tblCaseProcessAction");
            }
            set
            {
                // A null assignment is ignored and the current reference stays in place. A
                // non-null one is handed to InitializeRelatedReference under the same relationship
                // and role names the getter uses.
                if ((value != null))
                {
                    ((IEntityWithRelationships)this).RelationshipManager.InitializeRelatedReference<cCaseProcessAction>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseProcessActionCaseCharge_tblCaseProcessAction", "tblCaseProcessAction", value);
                }
            }
        }

        #endregion

    }
}
