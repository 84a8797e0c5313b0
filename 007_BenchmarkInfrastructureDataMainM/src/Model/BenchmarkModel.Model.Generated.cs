/*
 * Defines three entity types for the Entity Framework object layer: cPaymentType,
 * cPaymentTypeFeeType and cProcessActionType, each derived from EntityObject. Every scalar setter
 * follows one sequence: a partial Changing hook, a change-tracker notice, a checked write to the
 * backing field, a second notice and a partial Changed hook. cPaymentType and cPaymentTypeFeeType
 * are the two ends of one association, reached as an EntityCollection from the first and as an
 * EntityReference from the second, both looked up through the RelationshipManager by relationship
 * and role name. Each class has a static factory that sets only its key.
 */
using System;

namespace Benchmark.Infrastructure.Data.MainModule.Model
{
    #region Entities
    
    /// <summary>
    /// No Metadata Documentation available.
    /// </summary>
    [global::System.Runtime.Serialization.DataContractAttribute(IsReference=true)]
    [global::System.Serializable()]
    [global::System.Data.Objects.DataClasses.EdmEntityTypeAttribute(NamespaceName="Benchmark.Infrastructure.Data.MainModule.Model", Name="cPaymentType")]
    public partial class cPaymentType : global::System.Data.Objects.DataClasses.EntityObject
    {
        #region Factory Method
        /// <summary>
        /// Create a new cPaymentType object.
        /// </summary>
        /// <param name="paymentTypeID">Initial value of the PaymentTypeID property.</param>
        public static cPaymentType CreatecPaymentType(global::System.Int32 paymentTypeID)
        {
            // The new instance starts with every property at its default: null for each nullable
            // and string column, 0 for the key until the next line assigns it, and no related
            // entities in either navigation collection.
            cPaymentType cPaymentType = new cPaymentType();
            // Goes through the property setter rather than the field, so hooks and change notices
            // run. The setter compares against the default 0: CreatecPaymentType(0) skips the
            // whole setter body silently, while CreatecPaymentType(5) runs both hooks and both
            // notices.
            cPaymentType.PaymentTypeID = paymentTypeID;
            // The object is returned detached; nothing here adds it to a context, so it is not
            // saved until the caller attaches or adds it.
            return cPaymentType;
        }
        #endregion
        #region Primitive Properties
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=true, IsNullable=false)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Int32 PaymentTypeID
        {
            get
            {
                return _PaymentTypeID;
            }
            set
            {
                // Only key setters compare before writing, so assigning the key it already holds
                // raises no hooks and no notices. Once the entity is tracked and no longer in the
                // Added state, the change tracker rejects a real key change with an
                // InvalidOperationException from the Changing call below.
                if (_PaymentTypeID != value)
                {
                    // Runs while the field still holds the old value, so an implementation
                    // elsewhere in this partial class can compare old and new or throw to veto the
                    // change. With no implementation the language removes the call entirely.
                    OnPaymentTypeIDChanging(value);
                    // Must come before the field write: the change tracker and any
                    // PropertyChanging listeners read the old value at this point, and reversing
                    // the order would record the new value as the original.
                    ReportPropertyChanging("PaymentTypeID");
                    // For an Int32, SetValidValue hands the value back unchanged; it is kept so
                    // that every property writes through the same validating call.
                    _PaymentTypeID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                    // Pairs with the Changing notice above; the tracker marks the property
                    // modified and PropertyChanged listeners now see the new key.
                    ReportPropertyChanged("PaymentTypeID");
                    // Last step, after all notices, so an implementation sees the entity fully
                    // updated.
                    OnPaymentTypeIDChanged();
                }
            }
        }
        /// <summary>
        /// Backing field for the key. Writing it directly skips both notices, so a tracked entity
        /// would not record the change and SaveChanges would not send it.
        /// </summary>
        private global::System.Int32 _PaymentTypeID;
        /// <summary>
        /// Declared with no body here; an implementation in another part of the class receives the
        /// incoming value before it is stored.
        /// </summary>
        partial void OnPaymentTypeIDChanging(global::System.Int32 value);
        partial void OnPaymentTypeIDChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String PaymentType
        {
            get
            {
                return _PaymentType;
            }
            // Unlike the key, this setter has no equality check: assigning the same text again
            // still calls both hooks and both notices, so listeners may fire for no real change.
            set
            {
                OnPaymentTypeChanging(value);
                ReportPropertyChanging("PaymentType");
                // The true argument tells SetValidValue the column accepts null, so null is stored
                // as is; passing false would make a null value be rejected with an exception
                // instead of written.
                _PaymentType = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("PaymentType");
                OnPaymentTypeChanged();
            }
        }
        /// <summary>
        /// Null until set; the factory never assigns it, so a new cPaymentType has no PaymentType
        /// text.
        /// </summary>
        private global::System.String _PaymentType;
        partial void OnPaymentTypeChanging(global::System.String value);
        partial void OnPaymentTypeChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String PaymentTypeDescription
        {
            get
            {
                return _PaymentTypeDescription;
            }
            set
            {
                // Same nullable string pattern as PaymentType; the value is stored as given, with
                // no trimming or length check in this setter.
                OnPaymentTypeDescriptionChanging(value);
                ReportPropertyChanging("PaymentTypeDescription");
                // SetValidValue tests only for null, so an empty string and null remain distinct
                // values in this field.
                _PaymentTypeDescription = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("PaymentTypeDescription");
                OnPaymentTypeDescriptionChanged();
            }
        }
        /// <summary>
        /// Starts as null and is written only through the setter above.
        /// </summary>
        private global::System.String _PaymentTypeDescription;
        partial void OnPaymentTypeDescriptionChanging(global::System.String value);
        partial void OnPaymentTypeDescriptionChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String PaymentCategory
        {
            get
            {
                return _PaymentCategory;
            }
            set
            {
                // Every assignment reports a change, including setting null over null, which marks
                // the property modified on a tracked entity.
                OnPaymentCategoryChanging(value);
                ReportPropertyChanging("PaymentCategory");
                // Nullable string, so null passes through; no check ties this category to any list
                // of allowed values.
                _PaymentCategory = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("PaymentCategory");
                OnPaymentCategoryChanged();
            }
        }
        private global::System.String _PaymentCategory;
        partial void OnPaymentCategoryChanging(global::System.String value);
        partial void OnPaymentCategoryChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Int32> RefundFeeID
        {
            get
            {
                return _RefundFeeID;
            }
            set
            {
                // The nullable integer setters that follow all share this shape: hook, notice,
                // pass-through SetValidValue, notice, hook.
                OnRefundFeeIDChanging(value);
                ReportPropertyChanging("RefundFeeID");
                // A Nullable Int32 passes through SetValidValue unchanged; assigning null clears
                // the stored ID and is reported like any other value.
                _RefundFeeID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("RefundFeeID");
                OnRefundFeeIDChanged();
            }
        }
        /// <summary>
        /// Nullable to match IsNullable=true on the property attribute; HasValue is false until a
        /// value is assigned.
        /// </summary>
        private Nullable<global::System.Int32> _RefundFeeID;
        partial void OnRefundFeeIDChanging(Nullable<global::System.Int32> value);
        partial void OnRefundFeeIDChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Int32> RefundCheckAccountID
        {
            get
            {
                return _RefundCheckAccountID;
            }
            set
            {
                // No navigation property in this class refers to this ID, so nothing here checks
                // that it names an existing row.
                OnRefundCheckAccountIDChanging(value);
                ReportPropertyChanging("RefundCheckAccountID");
                // Null and any integer value are both accepted; the setter applies no range check,
                // so 0 and negative numbers are stored as given.
                _RefundCheckAccountID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("RefundCheckAccountID");
                OnRefundCheckAccountIDChanged();
            }
        }
        private Nullable<global::System.Int32> _RefundCheckAccountID;
        partial void OnRefundCheckAccountIDChanging(Nullable<global::System.Int32> value);
        partial void OnRefundCheckAccountIDChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Int32> OverageFeeID
        {
            get
            {
                return _OverageFeeID;
            }
            set
            {
                // Same unchecked write as RefundFeeID; re-assigning the current value still
                // notifies.
                OnOverageFeeIDChanging(value);
                ReportPropertyChanging("OverageFeeID");
                // Passes the nullable value through unchanged.
                _OverageFeeID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("OverageFeeID");
                OnOverageFeeIDChanged();
            }
        }
        private Nullable<global::System.Int32> _OverageFeeID;
        partial void OnOverageFeeIDChanging(Nullable<global::System.Int32> value);
        partial void OnOverageFeeIDChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Boolean> IncludeInCloseout
        {
            get
            {
                return _IncludeInCloseout;
            }
            set
            {
                // Nullable Boolean with three states: true, false and null; code reading it must
                // decide how null counts, since the setter never replaces null with false.
                OnIncludeInCloseoutChanging(value);
                ReportPropertyChanging("IncludeInCloseout");
                // SetValidValue returns the nullable Boolean unchanged.
                _IncludeInCloseout = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("IncludeInCloseout");
                OnIncludeInCloseoutChanged();
            }
        }
        private Nullable<global::System.Boolean> _IncludeInCloseout;
        partial void OnIncludeInCloseoutChanging(Nullable<global::System.Boolean> value);
        partial void OnIncludeInCloseoutChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Boolean> ForApplicationUseOnly
        {
            get
            {
                return _ForApplicationUseOnly;
            }
            set
            {
                // Tri-state like IncludeInCloseout; a new entity from the factory holds null here,
                // not false.
                OnForApplicationUseOnlyChanging(value);
                ReportPropertyChanging("ForApplicationUseOnly");
                _ForApplicationUseOnly = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ForApplicationUseOnly");
                OnForApplicationUseOnlyChanged();
            }
        }
        private Nullable<global::System.Boolean> _ForApplicationUseOnly;
        partial void OnForApplicationUseOnlyChanging(Nullable<global::System.Boolean> value);
        partial void OnForApplicationUseOnlyChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Boolean> EnableNSF
        {
            get
            {
                return _EnableNSF;
            }
            set
            {
                // Nullable Boolean written without any equality check, so toggling to the same
                // value still marks a tracked entity modified.
                OnEnableNSFChanging(value);
                ReportPropertyChanging("EnableNSF");
                _EnableNSF = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("EnableNSF");
                OnEnableNSFChanged();
            }
        }
        private Nullable<global::System.Boolean> _EnableNSF;
        partial void OnEnableNSFChanging(Nullable<global::System.Boolean> value);
        partial void OnEnableNSFChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Boolean> ApplyNSFChargeToCase
        {
            get
            {
                return _ApplyNSFChargeToCase;
            }
            set
            {
                // Independent of EnableNSF: this setter does not read or change that flag, so any
                // rule linking the two is enforced outside this class.
                OnApplyNSFChargeToCaseChanging(value);
                ReportPropertyChanging("ApplyNSFChargeToCase");
                _ApplyNSFChargeToCase = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ApplyNSFChargeToCase");
                OnApplyNSFChargeToCaseChanged();
            }
        }
        private Nullable<global::System.Boolean> _ApplyNSFChargeToCase;
        partial void OnApplyNSFChargeToCaseChanging(Nullable<global::System.Boolean> value);
        partial void OnApplyNSFChargeToCaseChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Int32> CreateByUserID
        {
            get
            {
                return _CreateByUserID;
            }
            set
            {
                // Audit column; nothing in the setter or the factory stamps it, so whoever creates
                // the entity must assign it.
                OnCreateByUserIDChanging(value);
                ReportPropertyChanging("CreateByUserID");
                _CreateByUserID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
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
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.DateTime> CreateDate
        {
            get
            {
                return _CreateDate;
            }
            set
            {
                // The setter stores whatever DateTime is given without adjusting its kind or time
                // zone; null is allowed and is the starting value.
                OnCreateDateChanging(value);
                ReportPropertyChanging("CreateDate");
                _CreateDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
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
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Int32> ModifyByUserID
        {
            get
            {
                return _ModifyByUserID;
            }
            set
            {
                // Like CreateByUserID, this is never filled in automatically; modifying other
                // properties does not update it.
                OnModifyByUserIDChanging(value);
                ReportPropertyChanging("ModifyByUserID");
                _ModifyByUserID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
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
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.DateTime> ModifyDate
        {
            get
            {
                return _ModifyDate;
            }
            set
            {
                // Not refreshed by any other setter; the caller updating the entity must assign
                // the new timestamp itself.
                OnModifyDateChanging(value);
                ReportPropertyChanging("ModifyDate");
                _ModifyDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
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
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String CloseoutPaymentCategory
        {
            get
            {
                return _CloseoutPaymentCategory;
            }
            set
            {
                // Another nullable string; unrelated in this code to PaymentCategory above, each
                // setter touching only its own field.
                OnCloseoutPaymentCategoryChanging(value);
                ReportPropertyChanging("CloseoutPaymentCategory");
                // true again marks the column nullable, so a null category is stored rather than
                // rejected.
                _CloseoutPaymentCategory = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("CloseoutPaymentCategory");
                OnCloseoutPaymentCategoryChanged();
            }
        }
        private global::System.String _CloseoutPaymentCategory;
        partial void OnCloseoutPaymentCategoryChanging(global::System.String value);
        partial void OnCloseoutPaymentCategoryChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Boolean> CashierAlone
        {
            get
            {
                return _CashierAlone;
            }
            set
            {
                // Nullable Boolean; null, true and false are all stored and reported.
                OnCashierAloneChanging(value);
                ReportPropertyChanging("CashierAlone");
                _CashierAlone = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CashierAlone");
                OnCashierAloneChanged();
            }
        }
        private Nullable<global::System.Boolean> _CashierAlone;
        partial void OnCashierAloneChanging(Nullable<global::System.Boolean> value);
        partial void OnCashierAloneChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Int32> PaymentProviderID
        {
            get
            {
                return _PaymentProviderID;
            }
            set
            {
                // Plain nullable integer with no navigation property behind it in this class, so
                // no related object is loaded from it here.
                OnPaymentProviderIDChanging(value);
                ReportPropertyChanging("PaymentProviderID");
                _PaymentProviderID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("PaymentProviderID");
                OnPaymentProviderIDChanged();
            }
        }
        private Nullable<global::System.Int32> _PaymentProviderID;
        partial void OnPaymentProviderIDChanging(Nullable<global::System.Int32> value);
        partial void OnPaymentProviderIDChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String EFilePaymentType
        {
            get
            {
                return _EFilePaymentType;
            }
            set
            {
                // Nullable string setter with the same hook and notice order as the others.
                OnEFilePaymentTypeChanging(value);
                ReportPropertyChanging("EFilePaymentType");
                // Null passes; any other string, including an empty one, is stored unchanged.
                _EFilePaymentType = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("EFilePaymentType");
                OnEFilePaymentTypeChanged();
            }
        }
        private global::System.String _EFilePaymentType;
        partial void OnEFilePaymentTypeChanging(global::System.String value);
        partial void OnEFilePaymentTypeChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Boolean> UseCashDrawer
        {
            get
            {
                return _UseCashDrawer;
            }
            set
            {
                // Last scalar of cPaymentType; like the other flags it starts as null on a new
                // entity.
                OnUseCashDrawerChanging(value);
                ReportPropertyChanging("UseCashDrawer");
                _UseCashDrawer = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("UseCashDrawer");
                OnUseCashDrawerChanged();
            }
        }
        private Nullable<global::System.Boolean> _UseCashDrawer;
        partial void OnUseCashDrawerChanging(Nullable<global::System.Boolean> value);
        partial void OnUseCashDrawerChanged();

        #endregion

    
        #region Navigation Properties
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Xml.Serialization.XmlIgnoreAttribute()]
        [global::System.Xml.Serialization.SoapIgnoreAttribute()]
        [global::System.Data.Objects.DataClasses.EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblPaymentTypeFeeType_tblPaymentType", "tblPaymentTypeFeeType")]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Data.Objects.DataClasses.EntityCollection<cPaymentTypeFeeType> tblPaymentTypeFeeTypes
        {
            get
            {
                // Asks the RelationshipManager for this entity's end of the association. The name
                // is the model namespace plus "." plus FK_tblPaymentTypeFeeType_tblPaymentType,
                // and the role must equal the one in the attribute above; a mismatch in either
                // string makes the lookup fail at run time.
                return ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedCollection<cPaymentTypeFeeType>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblPaymentTypeFeeType_tblPaymentType", "tblPaymentTypeFeeType");
            }
            set
            {
                // A null value is ignored and the existing collection stays in place; a non-null
                // collection is bound to this entity's relationship through
                // InitializeRelatedCollection.
                if ((value != null))
                {
                    ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.InitializeRelatedCollection<cPaymentTypeFeeType>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblPaymentTypeFeeType_tblPaymentType", "tblPaymentTypeFeeType", value);
                }
            }
        }
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Xml.Serialization.XmlIgnoreAttribute()]
        [global::System.Xml.Serialization.SoapIgnoreAttribute()]
        [global::System.Data.Objects.DataClasses.EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblTransactionPayment_tblPaymentType", "cTransactionPayment")]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Data.Objects.DataClasses.EntityCollection<cTransactionPayment> tblTransactionPayments
        {
            get
            {
                // Second association of cPaymentType. Its role string is cTransactionPayment,
                // which must match the third argument of the attribute above exactly, as the
                // lookup is by name.
                return ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedCollection<cTransactionPayment>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblTransactionPayment_tblPaymentType", "cTransactionPayment");
            }
            set
            {
                // As with the fee type collection, assigning null does nothing rather than
                // clearing the related payments.
                if ((value != null))
                {
                    ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.InitializeRelatedCollection<cTransactionPayment>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblTransactionPayment_tblPaymentType", "cTransactionPayment", value);
                }
            }
        }

        #endregion

    }
    
    /// <summary>
    /// No Metadata Documentation available.
    /// </summary>
    [global::System.Runtime.Serialization.DataContractAttribute(IsReference=true)]
    [global::System.Serializable()]
    [global::System.Data.Objects.DataClasses.EdmEntityTypeAttribute(NamespaceName="Benchmark.Infrastructure.Data.MainModule.Model", Name="cPaymentTypeFeeType")]
    public partial class cPaymentTypeFeeType : global::System.Data.Objects.DataClasses.EntityObject
    {
        #region Factory Method
        /// <summary>
        /// Create a new cPaymentTypeFeeType object.
        /// </summary>
        /// <param name="paymentTypeFeeTypeID">Initial value of the PaymentTypeFeeTypeID property.</param>
        public static cPaymentTypeFeeType CreatecPaymentTypeFeeType(global::System.Int32 paymentTypeFeeTypeID)
        {
            // Fresh detached instance with all nullable columns null and the key at 0.
            cPaymentTypeFeeType cPaymentTypeFeeType = new cPaymentTypeFeeType();
            // Uses the setter, so CreatecPaymentTypeFeeType(0) matches the default key and raises
            // nothing, while any other value runs the hooks and notices.
            cPaymentTypeFeeType.PaymentTypeFeeTypeID = paymentTypeFeeTypeID;
            return cPaymentTypeFeeType;
        }
        #endregion
        #region Primitive Properties
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=true, IsNullable=false)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Int32 PaymentTypeFeeTypeID
        {
            get
            {
                return _PaymentTypeFeeTypeID;
            }
            set
            {
                // Key guard: an equal value leaves the entity untouched, with no hooks and no
                // notices.
                if (_PaymentTypeFeeTypeID != value)
                {
                    OnPaymentTypeFeeTypeIDChanging(value);
                    ReportPropertyChanging("PaymentTypeFeeTypeID");
                    // Int32 pass-through, as for every other integer key in this document.
                    _PaymentTypeFeeTypeID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                    ReportPropertyChanged("PaymentTypeFeeTypeID");
                    OnPaymentTypeFeeTypeIDChanged();
                }
            }
        }
        private global::System.Int32 _PaymentTypeFeeTypeID;
        partial void OnPaymentTypeFeeTypeIDChanging(global::System.Int32 value);
        partial void OnPaymentTypeFeeTypeIDChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Int32> PaymentTypeID
        {
            get
            {
                return _PaymentTypeID;
            }
            set
            {
                // This scalar is a separate field from the tblPaymentType navigation below; this
                // setter writes only the field and does not touch that reference.
                OnPaymentTypeIDChanging(value);
                ReportPropertyChanging("PaymentTypeID");
                // Null is accepted, matching IsNullable=true, so a fee type row can be built with
                // no payment type ID set.
                _PaymentTypeID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("PaymentTypeID");
                OnPaymentTypeIDChanged();
            }
        }
        private Nullable<global::System.Int32> _PaymentTypeID;
        partial void OnPaymentTypeIDChanging(Nullable<global::System.Int32> value);
        partial void OnPaymentTypeIDChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Int16> FeeType
        {
            get
            {
                return _FeeType;
            }
            set
            {
                OnFeeTypeChanging(value);
                ReportPropertyChanging("FeeType");
                // Typed as a nullable Int16; C# has no implicit conversion from int to short, so
                // an int value must be cast explicitly before it is assigned.
                _FeeType = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("FeeType");
                OnFeeTypeChanged();
            }
        }
        /// <summary>
        /// Null until set; the factory leaves it unassigned.
        /// </summary>
        private Nullable<global::System.Int16> _FeeType;
        partial void OnFeeTypeChanging(Nullable<global::System.Int16> value);
        partial void OnFeeTypeChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Int32> PaymentOrder
        {
            get
            {
                return _PaymentOrder;
            }
            set
            {
                OnPaymentOrderChanging(value);
                ReportPropertyChanging("PaymentOrder");
                // Stored as given with no range check, so duplicate or negative orders among fee
                // types are not rejected here.
                _PaymentOrder = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("PaymentOrder");
                OnPaymentOrderChanged();
            }
        }
        private Nullable<global::System.Int32> _PaymentOrder;
        partial void OnPaymentOrderChanging(Nullable<global::System.Int32> value);
        partial void OnPaymentOrderChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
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
                // Audit user ID, not assigned automatically by this class.
                _CreateByUserID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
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
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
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
                // Nullable date stored as given; a new fee type from the factory has null here.
                _CreateDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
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
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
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
                // Must be set by the caller on each change; other setters do not update it.
                _ModifyByUserID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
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
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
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
                // Same pass-through write as CreateDate; the timestamp is never stamped by this
                // code.
                _ModifyDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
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
        [global::System.Xml.Serialization.XmlIgnoreAttribute()]
        [global::System.Xml.Serialization.SoapIgnoreAttribute()]
        [global::System.Data.Objects.DataClasses.EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblPaymentTypeFeeType_tblPaymentType", "tblPaymentType")]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public cPaymentType tblPaymentType
        {
            get
            {
                // Reads the Value of the EntityReference for the tblPaymentType role; it is null
                // when no cPaymentType is loaded or linked, so callers must check before reading
                // its members.
                return ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cPaymentType>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblPaymentTypeFeeType_tblPaymentType", "tblPaymentType").Value;
            }
            // Assigning Value links this fee type to the given cPaymentType, and assigning null
            // removes the link; unlike the reference setter below, null is not ignored here.
            set
            {
                ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cPaymentType>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblPaymentTypeFeeType_tblPaymentType", "tblPaymentType").Value = value;
            }
        }
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.ComponentModel.BrowsableAttribute(false)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Data.Objects.DataClasses.EntityReference<cPaymentType> tblPaymentTypeReference
        {
            get
            {
                // Returns the EntityReference itself rather than the related object, giving access
                // to its Load method and the related EntityKey even when the cPaymentType is not
                // yet loaded.
                return ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cPaymentType>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblPaymentTypeFeeType_tblPaymentType", "tblPaymentType");
            }
            set
            {
                // A null reference is ignored; only a non-null one is bound to this entity through
                // InitializeRelatedReference.
                if ((value != null))
                {
                    ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.InitializeRelatedReference<cPaymentType>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblPaymentTypeFeeType_tblPaymentType", "tblPaymentType", value);
                }
            }
        }

        #endregion

    }
    
    /// <summary>
    /// No Metadata Documentation available.
    /// </summary>
    [global::System.Runtime.Serialization.DataContractAttribute(IsReference=true)]
    [global::System.Serializable()]
    [global::System.Data.Objects.DataClasses.EdmEntityTypeAttribute(NamespaceName="Benchmark.Infrastructure.Data.MainModule.Model", Name="cProcessActionType")]
    public partial class cProcessActionType : global::System.Data.Objects.DataClasses.EntityObject
    {
        #region Factory Method
        /// <summary>
        /// Create a new cProcessActionType object.
        /// </summary>
        /// <param name="processActionTypeID">Initial value of the ProcessActionTypeID property.</param>
        public static cProcessActionType CreatecProcessActionType(global::System.Int32 processActionTypeID)
        {
            // Detached instance whose flags and strings all start as null.
            cProcessActionType cProcessActionType = new cProcessActionType();
            // Goes through the key setter, so an ID of 0 raises nothing while any other value runs
            // the full notice sequence.
            cProcessActionType.ProcessActionTypeID = processActionTypeID;
            return cProcessActionType;
        }
        #endregion
        #region Primitive Properties
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=true, IsNullable=false)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Int32 ProcessActionTypeID
        {
            get
            {
                return _ProcessActionTypeID;
            }
            set
            {
                // Equality guard for the key: re-assigning the current ID is a no-op without
                // notices.
                if (_ProcessActionTypeID != value)
                {
                    OnProcessActionTypeIDChanging(value);
                    ReportPropertyChanging("ProcessActionTypeID");
                    // Pass-through for the Int32 key.
                    _ProcessActionTypeID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                    ReportPropertyChanged("ProcessActionTypeID");
                    OnProcessActionTypeIDChanged();
                }
            }
        }
        private global::System.Int32 _ProcessActionTypeID;
        partial void OnProcessActionTypeIDChanging(global::System.Int32 value);
        partial void OnProcessActionTypeIDChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String ProcessActionTypeKey
        {
            get
            {
                return _ProcessActionTypeKey;
            }
            set
            {
                OnProcessActionTypeKeyChanging(value);
                ReportPropertyChanging("ProcessActionTypeKey");
                // Despite its name this is not the entity key: the attribute marks it
                // EntityKeyProperty=false, and the true argument lets it hold null.
                _ProcessActionTypeKey = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("ProcessActionTypeKey");
                OnProcessActionTypeKeyChanged();
            }
        }
        private global::System.String _ProcessActionTypeKey;
        partial void OnProcessActionTypeKeyChanging(global::System.String value);
        partial void OnProcessActionTypeKeyChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String ProcessActionTypeCode
        {
            get
            {
                return _ProcessActionTypeCode;
            }
            set
            {
                OnProcessActionTypeCodeChanging(value);
                ReportPropertyChanging("ProcessActionTypeCode");
                // Nullable string stored as given; no uniqueness check happens in this setter.
                _ProcessActionTypeCode = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("ProcessActionTypeCode");
                OnProcessActionTypeCodeChanged();
            }
        }
        private global::System.String _ProcessActionTypeCode;
        partial void OnProcessActionTypeCodeChanging(global::System.String value);
        partial void OnProcessActionTypeCodeChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String ProcessActionTypeDescription
        {
            get
            {
                return _ProcessActionTypeDescription;
            }
            set
            {
                OnProcessActionTypeDescriptionChanging(value);
                ReportPropertyChanging("ProcessActionTypeDescription");
                // Free-text nullable string; null and empty are stored as distinct values.
                _ProcessActionTypeDescription = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("ProcessActionTypeDescription");
                OnProcessActionTypeDescriptionChanged();
            }
        }
        private global::System.String _ProcessActionTypeDescription;
        partial void OnProcessActionTypeDescriptionChanging(global::System.String value);
        partial void OnProcessActionTypeDescriptionChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Int32> NextProcessActionTypeID
        {
            get
            {
                return _NextProcessActionTypeID;
            }
            set
            {
                OnNextProcessActionTypeIDChanging(value);
                ReportPropertyChanging("NextProcessActionTypeID");
                // A plain nullable integer with no association in this class, so nothing here
                // checks that it names an existing row or stops it naming its own
                // ProcessActionTypeID.
                _NextProcessActionTypeID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("NextProcessActionTypeID");
                OnNextProcessActionTypeIDChanged();
            }
        }
        /// <summary>
        /// Null on a new instance, since the factory sets only the key.
        /// </summary>
        private Nullable<global::System.Int32> _NextProcessActionTypeID;
        partial void OnNextProcessActionTypeIDChanging(Nullable<global::System.Int32> value);
        partial void OnNextProcessActionTypeIDChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Boolean> ActiveProcess
        {
            get
            {
                return _ActiveProcess;
            }
            set
            {
                OnActiveProcessChanging(value);
                ReportPropertyChanging("ActiveProcess");
                // Tri-state flag; null means never set, which code reading it must treat
                // explicitly, as the setter does not default it to false.
                _ActiveProcess = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ActiveProcess");
                OnActiveProcessChanged();
            }
        }
        private Nullable<global::System.Boolean> _ActiveProcess;
        partial void OnActiveProcessChanging(Nullable<global::System.Boolean> value);
        partial void OnActiveProcessChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String FinalizeStatus
        {
            get
            {
                return _FinalizeStatus;
            }
            set
            {
                OnFinalizeStatusChanging(value);
                ReportPropertyChanging("FinalizeStatus");
                // Nullable string; any value, including null, is stored and reported without
                // checks.
                _FinalizeStatus = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("FinalizeStatus");
                OnFinalizeStatusChanged();
            }
        }
        private global::System.String _FinalizeStatus;
        partial void OnFinalizeStatusChanging(global::System.String value);
        partial void OnFinalizeStatusChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Boolean> PrintOnFinalize
        {
            get
            {
                return _PrintOnFinalize;
            }
            set
            {
                OnPrintOnFinalizeChanging(value);
                ReportPropertyChanging("PrintOnFinalize");
                // Nullable Boolean with the usual unchecked write, so assigning the same value
                // again still notifies.
                _PrintOnFinalize = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("PrintOnFinalize");
                OnPrintOnFinalizeChanged();
            }
        }
        private Nullable<global::System.Boolean> _PrintOnFinalize;
        partial void OnPrintOnFinalizeChanging(Nullable<global::System.Boolean> value);
        partial void OnPrintOnFinalizeChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Boolean> RequireCaseEvent
        {
            get
            {
                return _RequireCaseEvent;
            }
            set
            {
                OnRequireCaseEventChanging(value);
                ReportPropertyChanging("RequireCaseEvent");
                // Stored independently of RequireCaseCharge; neither setter reads the other.
                _RequireCaseEvent = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("RequireCaseEvent");
                OnRequireCaseEventChanged();
            }
        }
        private Nullable<global::System.Boolean> _RequireCaseEvent;
        partial void OnRequireCaseEventChanging(Nullable<global::System.Boolean> value);
        partial void OnRequireCaseEventChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Boolean> RequireCaseCharge
        {
            get
            {
                return _RequireCaseCharge;
            }
            set
            {
                OnRequireCaseChargeChanging(value);
                ReportPropertyChanging("RequireCaseCharge");
                // Null, true and false are each stored as given and reported to the tracker.
                _RequireCaseCharge = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("RequireCaseCharge");
                OnRequireCaseChargeChanged();
            }
        }
        private Nullable<global::System.Boolean> _RequireCaseCharge;
        partial void OnRequireCaseChargeChanging(Nullable<global::System.Boolean> value);
        partial void OnRequireCaseChargeChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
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
                // Audit user ID; this class never fills it in on creation.
                _CreateByUserID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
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
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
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
                // Left null by the factory; the caller must assign a creation time if one is
                // wanted.
                _CreateDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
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
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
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
                // Not updated automatically when other properties change.
                _ModifyByUserID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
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
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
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
                // Pass-through nullable date; no setter here stamps it.
                _ModifyDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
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
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Boolean> EnableMultiCase
        {
            get
            {
                return _EnableMultiCase;
            }
            set
            {
                OnEnableMultiCaseChanging(value);
                ReportPropertyChanging("EnableMultiCase");
                // Nullable Boolean, null until assigned.
                _EnableMultiCase = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("EnableMultiCase");
                OnEnableMultiCaseChanged();
            }
        }
        private Nullable<global::System.Boolean> _EnableMultiCase;
        partial void OnEnableMultiCaseChanging(Nullable<global::System.Boolean> value);
        partial void OnEnableMultiCaseChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Boolean> ExcludeFromBCCS
        {
            get
            {
                return _ExcludeFromBCCS;
            }
            set
            {
                OnExcludeFromBCCSChanging(value);
                ReportPropertyChanging("ExcludeFromBCCS");
                // Last scalar of cProcessActionType; its write follows the same hook, notice,
                // write, notice, hook order as every non-key setter above.
                _ExcludeFromBCCS = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ExcludeFromBCCS");
                OnExcludeFromBCCSChanged();
            }
        }
        private Nullable<global::System.Boolean> _ExcludeFromBCCS;
        partial void OnExcludeFromBCCSChanging(Nullable<global::System.Boolean> value);
        partial void OnExcludeFromBCCSChanged();

        #endregion

    }

    #endregion

}
