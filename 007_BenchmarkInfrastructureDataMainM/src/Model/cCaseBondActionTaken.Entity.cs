/*
 * Maps the entity type cCaseBondActionTaken for Entity Framework's ObjectContext API as an
 * EntityObject. It holds an integer key, several nullable integer links, action and undo dates,
 * and create/modify audit fields, plus one related cCaseBond and a collection of
 * cCaseBondActionTakenTransaction. Each scalar setter runs the same sequence: partial Changing
 * hook, ReportPropertyChanging, store, ReportPropertyChanged, partial Changed hook. This is how
 * change tracking and property-change events see every assignment. Navigation properties keep no
 * fields and read and write through the RelationshipManager by association and role name. The
 * transaction collection and cCaseBondActionTakenTransaction.CaseBondActionTaken are the two ends
 * of one association.
 */
using System;

namespace Benchmark.Infrastructure.Data.MainModule.Model
{
    [global::System.Data.Objects.DataClasses.EdmEntityTypeAttribute(NamespaceName="Benchmark.Infrastructure.Data.MainModule.Model", Name="cCaseBondActionTaken")]
    [global::System.Runtime.Serialization.DataContractAttribute(IsReference=true)]
    [global::System.Serializable()]
    public partial class cCaseBondActionTaken : global::System.Data.Objects.DataClasses.EntityObject
    {
        /// <summary>
        /// Create a new cCaseBondActionTaken object.
        /// </summary>
        /// <param name="caseBondActionTakenID">Initial value of the CaseBondActionTakenID property.</param>
        public static cCaseBondActionTaken CreatecCaseBondActionTaken(global::System.Int32 caseBondActionTakenID)
        {
            // Only the key is set here, so every other scalar stays null and both navigation ends
            // stay empty until assigned. Because the key setter skips equal values,
            // CreatecCaseBondActionTaken(0) leaves _CaseBondActionTakenID at its default 0 and
            // raises no change notification. CreatecCaseBondActionTaken(7) goes through the full
            // notify sequence once. The new object is not attached to any context.
            cCaseBondActionTaken cCaseBondActionTaken = new cCaseBondActionTaken();
            cCaseBondActionTaken.CaseBondActionTakenID = caseBondActionTakenID;
            return cCaseBondActionTaken;
        }
        #region Primitive Properties
    
        /// <summary>
        /// EntityKeyProperty=true marks this as the entity key, and IsNullable=false makes it a
        /// plain Int32, so a new object has key 0 until assigned. DataMember includes it in
        /// DataContract serialization, as it does every other scalar here.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=true, IsNullable=false)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Int32 CaseBondActionTakenID
        {
            get
            {
                return _CaseBondActionTakenID;
            }
            set
            {
                // The equality guard makes reassigning the current key a no-op with no events.
                // Entity Framework refuses key changes on an entity it tracks in a non-Added state
                // by throwing from ReportPropertyChanging, so the guard keeps a harmless
                // same-value assignment from reaching that check.
                if (_CaseBondActionTakenID != value)
                {
                    // The Changing hook runs before anything is reported, so an implementation in
                    // another part of this partial class can inspect the incoming value, or throw
                    // to reject it, while the field still holds the old value.
                    OnCaseBondActionTakenIDChanging(value);
                    // ReportPropertyChanging must come before the field is written, because the
                    // state manager records the original value at this point. The string must
                    // match the mapped property name exactly.
                    ReportPropertyChanging("CaseBondActionTakenID");
                    // For a non-nullable Int32, SetValidValue returns the value unchanged, so the
                    // stored key is exactly what was passed in.
                    _CaseBondActionTakenID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                    // ReportPropertyChanged comes after the write, which lets the tracker mark the
                    // property modified and raise PropertyChanged for bound listeners. Moving it
                    // before the write would report a change before the new value is visible.
                    ReportPropertyChanged("CaseBondActionTakenID");
                    OnCaseBondActionTakenIDChanged();
                }
            }
        }
        private global::System.Int32  _CaseBondActionTakenID;
        /// <summary>
        /// A partial method with no body anywhere in the class has its calls removed entirely, so
        /// these hooks cost nothing until implemented. Changing receives the proposed value;
        /// Changed takes no arguments and runs after the new value is stored.
        /// </summary>
        partial void OnCaseBondActionTakenIDChanging(global::System.Int32 value);
        partial void OnCaseBondActionTakenIDChanged();
    
        /// <summary>
        /// Non-key scalars are nullable, so null is a valid stored value and SetValidValue passes
        /// it through as is.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Int32> CaseBondID
        {
            get
            {
                return _CaseBondID;
            }
            set
            {
                // Unlike the key setter, this one has no equality check. Assigning the value
                // already held still runs both hooks and both reports, so change tracking and
                // PropertyChanged listeners hear about it. The same holds for every non-key scalar
                // below.
                OnCaseBondIDChanging(value);
                ReportPropertyChanging("CaseBondID");
                _CaseBondID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CaseBondID");
                OnCaseBondIDChanged();
            }
        }
        private Nullable<global::System.Int32> _CaseBondID;
        partial void OnCaseBondIDChanging(Nullable<global::System.Int32> value);
        partial void OnCaseBondIDChanged();
    
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Int32> BondActionID
        {
            get
            {
                return _BondActionID;
            }
            set
            {
                OnBondActionIDChanging(value);
                ReportPropertyChanging("BondActionID");
                _BondActionID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("BondActionID");
                OnBondActionIDChanged();
            }
        }
        private Nullable<global::System.Int32> _BondActionID;
        partial void OnBondActionIDChanging(Nullable<global::System.Int32> value);
        partial void OnBondActionIDChanged();
    
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.DateTime> ActionDate
        {
            get
            {
                return _ActionDate;
            }
            set
            {
                OnActionDateChanging(value);
                ReportPropertyChanging("ActionDate");
                _ActionDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ActionDate");
                OnActionDateChanged();
            }
        }
        private Nullable<global::System.DateTime> _ActionDate;
        partial void OnActionDateChanging(Nullable<global::System.DateTime> value);
        partial void OnActionDateChanged();
    
        /// <summary>
        /// No setter compares one property with another, so an UndoDate earlier than ActionDate, or
        /// an UndoByUserID with no UndoDate, is stored as given.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.DateTime> UndoDate
        {
            get
            {
                return _UndoDate;
            }
            set
            {
                OnUndoDateChanging(value);
                ReportPropertyChanging("UndoDate");
                _UndoDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("UndoDate");
                OnUndoDateChanged();
            }
        }
        private Nullable<global::System.DateTime> _UndoDate;
        partial void OnUndoDateChanging(Nullable<global::System.DateTime> value);
        partial void OnUndoDateChanged();
    
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Int32> UndoByUserID
        {
            get
            {
                return _UndoByUserID;
            }
            set
            {
                OnUndoByUserIDChanging(value);
                ReportPropertyChanging("UndoByUserID");
                _UndoByUserID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("UndoByUserID");
                OnUndoByUserIDChanged();
            }
        }
        private Nullable<global::System.Int32> _UndoByUserID;
        partial void OnUndoByUserIDChanging(Nullable<global::System.Int32> value);
        partial void OnUndoByUserIDChanged();
    
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Int32> CaseDocketID
        {
            get
            {
                return _CaseDocketID;
            }
            set
            {
                OnCaseDocketIDChanging(value);
                ReportPropertyChanging("CaseDocketID");
                _CaseDocketID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CaseDocketID");
                OnCaseDocketIDChanged();
            }
        }
        private Nullable<global::System.Int32> _CaseDocketID;
        partial void OnCaseDocketIDChanging(Nullable<global::System.Int32> value);
        partial void OnCaseDocketIDChanged();
    
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Int32> UndoCaseDocketID
        {
            get
            {
                return _UndoCaseDocketID;
            }
            set
            {
                OnUndoCaseDocketIDChanging(value);
                ReportPropertyChanging("UndoCaseDocketID");
                _UndoCaseDocketID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("UndoCaseDocketID");
                OnUndoCaseDocketIDChanged();
            }
        }
        private Nullable<global::System.Int32> _UndoCaseDocketID;
        partial void OnUndoCaseDocketIDChanging(Nullable<global::System.Int32> value);
        partial void OnUndoCaseDocketIDChanged();
    
        /// <summary>
        /// The create and modify fields are ordinary nullable properties. Nothing in this class
        /// fills them or refreshes ModifyDate when other properties change, so callers must assign
        /// them.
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
        /// XmlIgnore and SoapIgnore stop the XML and SOAP serializers from following the related
        /// entity, while DataMember keeps it in DataContract serialization. IsReference=true on the
        /// class lets that serializer write shared or cyclic graphs without repeating objects. The
        /// navigation attribute binds this property to the tblCaseBond end of
        /// FK_tblCaseBondActionTaken_tblCaseBond.
        /// </summary>
        [global::System.Xml.Serialization.XmlIgnoreAttribute()]
        [global::System.Xml.Serialization.SoapIgnoreAttribute()]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblCaseBondActionTaken_tblCaseBond", "tblCaseBond")]
        public cCaseBond CaseBond
        {
            get
            {
                // Returns the Value of the EntityReference for this association, which is null
                // when no cCaseBond is related or loaded into it.
                return ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cCaseBond>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseBondActionTaken_tblCaseBond", "tblCaseBond").Value;
            }
            // Assigning an entity relates it through the relationship manager, and assigning null
            // removes the current relationship. The association and role strings must match those
            // in the getter and in CaseBondReference, or the members would address different
            // relationships.
            set
            {
                ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cCaseBond>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseBondActionTaken_tblCaseBond", "tblCaseBond").Value = value;
            }
        }
        /// <summary>
        /// Exposes the EntityReference itself, through which callers can Load, check IsLoaded or
        /// read EntityKey without touching Value. Browsable(false) hides it from designers and
        /// property grids.
        /// </summary>
        [global::System.ComponentModel.BrowsableAttribute(false)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Data.Objects.DataClasses.EntityReference<cCaseBond> CaseBondReference
        {
            get
            {
                return ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cCaseBond>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseBondActionTaken_tblCaseBond", "tblCaseBond");
            }
            set
            {
                // A null assignment is silently ignored. A non-null reference goes to
                // InitializeRelatedReference, which wires a deserialized reference into this
                // entity's relationship manager.
                if ((value != null))
                {
                    ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.InitializeRelatedReference<cCaseBond>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseBondActionTaken_tblCaseBond", "tblCaseBond", value);
                }
            }
        }
        /// <summary>
        /// This is the collection end of
        /// FK_tblCaseBondActionTakenTransaction_tblCaseBondActionTaken, and
        /// cCaseBondActionTakenTransaction.CaseBondActionTaken is the reference end. When both
        /// entities are tracked, adding a transaction here and setting that transaction's
        /// CaseBondActionTaken describe the same link.
        /// </summary>
        [global::System.Xml.Serialization.XmlIgnoreAttribute()]
        [global::System.Xml.Serialization.SoapIgnoreAttribute()]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblCaseBondActionTakenTransaction_tblCaseBondActionTaken", "tblCaseBondActionTakenTransaction")]
        public global::System.Data.Objects.DataClasses.EntityCollection<cCaseBondActionTakenTransaction> CaseBondActionTakenTransactions
        {
            get
            {
                // GetRelatedCollection returns the collection owned by the relationship manager,
                // so callers add and remove items through it instead of replacing it. The
                // collection is empty until related rows are loaded or added.
                return ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedCollection<cCaseBondActionTakenTransaction>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseBondActionTakenTransaction_tblCaseBondActionTaken", "tblCaseBondActionTakenTransaction");
            }
            set
            {
                // As with CaseBondReference, null is ignored and a non-null collection goes to
                // InitializeRelatedCollection, the path DataContract deserialization takes for
                // this DataMember.
                if ((value != null))
                {
                    ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.InitializeRelatedCollection<cCaseBondActionTakenTransaction>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseBondActionTakenTransaction_tblCaseBondActionTaken", "tblCaseBondActionTakenTransaction", value);
                }
            }
        }

        #endregion

    }
}
