/*
 * Maps the entity type cCaseBondActionTakenTransaction for Entity Framework's ObjectContext API as
 * an EntityObject. It holds an integer key, nullable integer links, a nullable Description string,
 * a three-state Reversed flag, and create/modify audit fields. Scalar setters use the same hook,
 * report, store, report, hook sequence as cCaseBondActionTaken, so change tracking sees each
 * assignment. Two references, CaseBondActionTaken and tblTransaction, read and write through the
 * RelationshipManager. The first is the reference end of the association whose collection end is
 * cCaseBondActionTaken.CaseBondActionTakenTransactions, so one cCaseBondActionTaken can be related
 * to many of these.
 */
using System;

namespace Benchmark.Infrastructure.Data.MainModule.Model
{
    [global::System.Data.Objects.DataClasses.EdmEntityTypeAttribute(NamespaceName="Benchmark.Infrastructure.Data.MainModule.Model", Name="cCaseBondActionTakenTransaction")]
    [global::System.Runtime.Serialization.DataContractAttribute(IsReference=true)]
    [global::System.Serializable()]
    public partial class cCaseBondActionTakenTransaction : global::System.Data.Objects.DataClasses.EntityObject
    {
        /// <summary>
        /// Create a new cCaseBondActionTakenTransaction object.
        /// </summary>
        /// <param name="caseBondActionTakenTransactionID">Initial value of the CaseBondActionTakenTransactionID property.</param>
        public static cCaseBondActionTakenTransaction CreatecCaseBondActionTakenTransaction(global::System.Int32 caseBondActionTakenTransactionID)
        {
            // Only the key is set, so every other scalar is null and both references are empty.
            // Because the key setter skips equal values, CreatecCaseBondActionTakenTransaction(0)
            // raises no notifications and leaves the key at 0. A call with 12 stores 12 after one
            // full notify sequence. The object is not attached to any context.
            cCaseBondActionTakenTransaction cCaseBondActionTakenTransaction = new cCaseBondActionTakenTransaction();
            cCaseBondActionTakenTransaction.CaseBondActionTakenTransactionID = caseBondActionTakenTransactionID;
            return cCaseBondActionTakenTransaction;
        }
        #region Primitive Properties
    
        /// <summary>
        /// EntityKeyProperty=true and IsNullable=false make this non-nullable Int32 the entity key.
        /// It is the only scalar in the class that cannot hold null.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=true, IsNullable=false)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Int32 CaseBondActionTakenTransactionID
        {
            get
            {
                return _CaseBondActionTakenTransactionID;
            }
            set
            {
                // The guard turns a same-value key assignment into a no-op with no events. Entity
                // Framework throws from ReportPropertyChanging when the key of an entity tracked
                // in a non-Added state changes, and this keeps a same-value assignment from
                // reaching that check.
                if (_CaseBondActionTakenTransactionID != value)
                {
                    OnCaseBondActionTakenTransactionIDChanging(value);
                    // Reporting before the write lets the state manager capture the original
                    // value. The string must match the mapped property name exactly.
                    ReportPropertyChanging("CaseBondActionTakenTransactionID");
                    // SetValidValue returns a non-nullable Int32 unchanged, so the stored key is
                    // the value passed in.
                    _CaseBondActionTakenTransactionID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                    ReportPropertyChanged("CaseBondActionTakenTransactionID");
                    OnCaseBondActionTakenTransactionIDChanged();
                }
            }
        }
        private global::System.Int32  _CaseBondActionTakenTransactionID;
        /// <summary>
        /// The Changing hook sees the proposed value while the field is unchanged and can throw to
        /// veto it. The Changed hook runs after the store. Without a body elsewhere in the partial
        /// class, calls to both are removed.
        /// </summary>
        partial void OnCaseBondActionTakenTransactionIDChanging(global::System.Int32 value);
        partial void OnCaseBondActionTakenTransactionIDChanged();
    
        /// <summary>
        /// This nullable scalar and the CaseBondActionTaken reference are separate members. Nothing
        /// in this setter touches the relationship manager, so assigning here does not, through
        /// this class, update the reference.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Int32> CaseBondActionTakenID
        {
            get
            {
                return _CaseBondActionTakenID;
            }
            set
            {
                // There is no equality check on non-key setters. Assigning the current value still
                // runs both hooks and both reports, so listeners and change tracking are notified
                // anyway.
                OnCaseBondActionTakenIDChanging(value);
                ReportPropertyChanging("CaseBondActionTakenID");
                _CaseBondActionTakenID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CaseBondActionTakenID");
                OnCaseBondActionTakenIDChanged();
            }
        }
        private Nullable<global::System.Int32> _CaseBondActionTakenID;
        partial void OnCaseBondActionTakenIDChanging(Nullable<global::System.Int32> value);
        partial void OnCaseBondActionTakenIDChanged();
    
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Int32> TransactionID
        {
            get
            {
                return _TransactionID;
            }
            set
            {
                OnTransactionIDChanging(value);
                ReportPropertyChanging("TransactionID");
                _TransactionID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("TransactionID");
                OnTransactionIDChanged();
            }
        }
        private Nullable<global::System.Int32> _TransactionID;
        partial void OnTransactionIDChanging(Nullable<global::System.Int32> value);
        partial void OnTransactionIDChanged();
    
        /// <summary>
        /// Description is the only reference-type scalar here. Its EDM attribute allows null, and
        /// that setting must agree with the flag passed to SetValidValue below.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String Description
        {
            get
            {
                return _Description;
            }
            set
            {
                OnDescriptionChanging(value);
                ReportPropertyChanging("Description");
                // The second argument tells SetValidValue that null is allowed, so null is stored
                // as given. Passing false would make a null assignment throw a
                // ConstraintException. This setter applies no length limit.
                _Description = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("Description");
                OnDescriptionChanged();
            }
        }
        private global::System.String _Description;
        partial void OnDescriptionChanging(global::System.String value);
        partial void OnDescriptionChanged();
    
        /// <summary>
        /// CheckID and CheckDetailID are set independently, and no setter checks that a
        /// CheckDetailID goes with the current CheckID.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Int32> CheckID
        {
            get
            {
                return _CheckID;
            }
            set
            {
                OnCheckIDChanging(value);
                ReportPropertyChanging("CheckID");
                _CheckID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CheckID");
                OnCheckIDChanged();
            }
        }
        private Nullable<global::System.Int32> _CheckID;
        partial void OnCheckIDChanging(Nullable<global::System.Int32> value);
        partial void OnCheckIDChanged();
    
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Int32> CheckDetailID
        {
            get
            {
                return _CheckDetailID;
            }
            set
            {
                OnCheckDetailIDChanging(value);
                ReportPropertyChanging("CheckDetailID");
                _CheckDetailID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CheckDetailID");
                OnCheckDetailIDChanged();
            }
        }
        private Nullable<global::System.Int32> _CheckDetailID;
        partial void OnCheckDetailIDChanging(Nullable<global::System.Int32> value);
        partial void OnCheckDetailIDChanged();
    
        /// <summary>
        /// Nullable&lt;bool&gt; gives Reversed three states: null, false and true. Code reading it
        /// must decide how null is treated, because null is not the same as false here.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Boolean> Reversed
        {
            get
            {
                return _Reversed;
            }
            set
            {
                OnReversedChanging(value);
                ReportPropertyChanging("Reversed");
                _Reversed = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("Reversed");
                OnReversedChanged();
            }
        }
        private Nullable<global::System.Boolean> _Reversed;
        partial void OnReversedChanging(Nullable<global::System.Boolean> value);
        partial void OnReversedChanged();
    
        /// <summary>
        /// The create and modify fields are plain nullable values. Nothing in this class sets them
        /// automatically, so callers must assign them.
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
                _CreateByUserID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CreateByUserID");
                OnCreateByUserIDChanged();
            }
        }
        private Nullable<global::System.Int32> _CreateByUserID;
        partial void OnCreateByUserIDChanging(Nullable<global::System.Int32> value);
        partial void OnCreateByUserIDChanged();
    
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
                _CreateDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CreateDate");
                OnCreateDateChanged();
            }
        }
        private Nullable<global::System.DateTime> _CreateDate;
        partial void OnCreateDateChanging(Nullable<global::System.DateTime> value);
        partial void OnCreateDateChanged();
    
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
                _ModifyByUserID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ModifyByUserID");
                OnModifyByUserIDChanged();
            }
        }
        private Nullable<global::System.Int32> _ModifyByUserID;
        partial void OnModifyByUserIDChanging(Nullable<global::System.Int32> value);
        partial void OnModifyByUserIDChanged();
    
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
        /// XmlIgnore and SoapIgnore keep XML and SOAP serializers from following this reference,
        /// while DataMember keeps it for DataContract serialization. It binds to the
        /// tblCaseBondActionTaken role of the association shared with cCaseBondActionTaken's
        /// transaction collection.
        /// </summary>
        [global::System.Xml.Serialization.XmlIgnoreAttribute()]
        [global::System.Xml.Serialization.SoapIgnoreAttribute()]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblCaseBondActionTakenTransaction_tblCaseBondActionTaken", "tblCaseBondActionTaken")]
        public cCaseBondActionTaken CaseBondActionTaken
        {
            get
            {
                // Returns the EntityReference's Value, which is null when no cCaseBondActionTaken
                // is related or loaded.
                return ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cCaseBondActionTaken>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseBondActionTakenTransaction_tblCaseBondActionTaken", "tblCaseBondActionTaken").Value;
            }
            // Setting an entity relates the two through the relationship manager, and null removes
            // the link. When both are tracked, the change also shows in the other entity's
            // CaseBondActionTakenTransactions collection, because both members name the same
            // association.
            set
            {
                ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cCaseBondActionTaken>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseBondActionTakenTransaction_tblCaseBondActionTaken", "tblCaseBondActionTaken").Value = value;
            }
        }
        /// <summary>
        /// Gives direct access to the EntityReference for Load, IsLoaded or EntityKey.
        /// Browsable(false) hides it from designers and property grids.
        /// </summary>
        [global::System.ComponentModel.BrowsableAttribute(false)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Data.Objects.DataClasses.EntityReference<cCaseBondActionTaken> CaseBondActionTakenReference
        {
            get
            {
                return ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cCaseBondActionTaken>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseBondActionTakenTransaction_tblCaseBondActionTaken", "tblCaseBondActionTaken");
            }
            set
            {
                // Null is ignored. A non-null reference goes to InitializeRelatedReference, which
                // is how a deserialized reference is attached to this entity's relationship
                // manager.
                if ((value != null))
                {
                    ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.InitializeRelatedReference<cCaseBondActionTaken>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseBondActionTakenTransaction_tblCaseBondActionTaken", "tblCaseBondActionTaken", value);
                }
            }
        }
        /// <summary>
        /// The property is named tblTransaction, but the role it binds to is cTransaction in
        /// FK_tblCaseBondActionTakenTransaction_tblTransaction. The role string, not the property
        /// name, is what the relationship manager calls must pass.
        /// </summary>
        [global::System.Xml.Serialization.XmlIgnoreAttribute()]
        [global::System.Xml.Serialization.SoapIgnoreAttribute()]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblCaseBondActionTakenTransaction_tblTransaction", "cTransaction")]
        public cTransaction tblTransaction
        {
            get
            {
                // Returns the related cTransaction, or null when none is related or loaded into
                // this reference.
                return ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cTransaction>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseBondActionTakenTransaction_tblTransaction", "cTransaction").Value;
            }
            // Assigning relates a cTransaction and null unlinks it. The association and role
            // strings must stay identical to those in the getter and in tblTransactionReference.
            set
            {
                ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cTransaction>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseBondActionTakenTransaction_tblTransaction", "cTransaction").Value = value;
            }
        }
        /// <summary>
        /// Exposes the underlying EntityReference for explicit loading or key access and hides it
        /// from designers.
        /// </summary>
        [global::System.ComponentModel.BrowsableAttribute(false)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Data.Objects.DataClasses.EntityReference<cTransaction> tblTransactionReference
        {
            get
            {
                return ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cTransaction>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseBondActionTakenTransaction_tblTransaction", "cTransaction");
            }
            set
            {
                // A null assignment is skipped. A non-null reference is passed to
                // InitializeRelatedReference, the path DataContract deserialization takes for this
                // DataMember.
                if ((value != null))
                {
                    ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.InitializeRelatedReference<cTransaction>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseBondActionTakenTransaction_tblTransaction", "cTransaction", value);
                }
            }
        }

        #endregion

    }
}
