/*
 * A data entity built on Entity Framework's EntityObject: an int key, nullable integer, date and
 * decimal columns, and one reference to a cCaseBond. Each scalar setter wraps its field write
 * between ReportPropertyChanging and ReportPropertyChanged, so the inherited change tracking sees
 * every assignment. The CaseBond and CaseBondReference properties both reach the same
 * EntityReference through the RelationshipManager, keyed by the relationship and role name
 * constants. DataContract with IsReference set lets object graphs that point back to the same
 * entity serialize without duplication.
 */
namespace Benchmark.Infrastructure.Data.MainModule.Model
{
    using System;
    using System.ComponentModel;
    using System.Data.Objects.DataClasses;
    using System.Runtime.Serialization;
    using System.Xml.Serialization;

    [Serializable]
    [EdmEntityType(NamespaceName = "Benchmark.Infrastructure.Data.MainModule.Model", Name = "cCaseBondForfeitureRealization")]
    [DataContract(IsReference = true)]
    public class cCaseBondForfeitureRealization : EntityObject
    {
        #region Constants

        /// <summary>
        /// These names must match the relationship declared in the entity model and in the
        /// EdmRelationshipNavigationProperty attribute further down, which passes the namespace and
        /// relationship name separately; if they drift apart, the relationship manager lookups fail
        /// at runtime.
        /// </summary>
        private const string CaseBondRelationshipName = "Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCasebondForfeitureRealization_tblCaseBond";
        private const string CaseBondRoleName = "tblCaseBond";

        #endregion

        #region Fields

        /// <summary>
        /// The only non-nullable backing field; it stays 0 until the key is assigned.
        /// </summary>
        private int _CaseBondForfeitureRealizationID;
        /// <summary>
        /// The setter below only writes this field and raises notifications; it does nothing itself
        /// to the CaseBond navigation property.
        /// </summary>
        private int? _CaseBondID;
        private int? _BondTypeForfeitureRealizationScheduleID;
        private int? _Sequence;
        private DateTime? _RealizationDate;
        private decimal? _RealizationAmount;
        private decimal? _ScheduledAmount;
        private decimal? _ActualAmount;
        private DateTime? _ActualDate;
        private int? _TransactionID;
        private int? _CreateByUserID;
        private DateTime? _CreateDate;
        private int? _ModifyByUserID;
        private DateTime? _ModifyDate;

        #endregion

        #region Constructors

        /// <summary>
        /// Entity Framework needs a parameterless constructor to materialize entities from query
        /// results.
        /// </summary>
        public cCaseBondForfeitureRealization()
        {
        }

        #endregion

        #region Factory Methods

        /// <summary>
        /// Sets only the required key and leaves every nullable column null and CaseBond unset; for
        /// example, CreatecCaseBondForfeitureRealization(5) yields an entity with ID 5 and nothing
        /// else. The instance is not tracked until it is added to or attached to a context.
        /// </summary>
        public static cCaseBondForfeitureRealization CreatecCaseBondForfeitureRealization(int caseBondForfeitureRealizationID)
        {
            cCaseBondForfeitureRealization entity = new cCaseBondForfeitureRealization();
            entity.CaseBondForfeitureRealizationID = caseBondForfeitureRealizationID;
            return entity;
        }

        #endregion

        #region Scalar Properties

        /// <summary>
        /// Marked as the entity key and not nullable, so it identifies the entity to the object
        /// context.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty = true, IsNullable = false)]
        [DataMember]
        public int CaseBondForfeitureRealizationID
        {
            get { return this._CaseBondForfeitureRealizationID; }
            set
            {
                // Unlike the nullable properties, the key is guarded, so assigning its current
                // value raises no notifications. The change tracker rejects real key changes on
                // attached entities, so reassigning an equal value must stay silent.
                if (this._CaseBondForfeitureRealizationID != value)
                {
                    // The changing call must come before the write so that the tracker can capture
                    // the original value, and the changed call must come after it so that the new
                    // value is recorded.
                    this.ReportPropertyChanging("CaseBondForfeitureRealizationID");
                    this._CaseBondForfeitureRealizationID = StructuralObject.SetValidValue(value);
                    this.ReportPropertyChanged("CaseBondForfeitureRealizationID");
                }
            }
        }

        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public int? CaseBondID
        {
            get { return this._CaseBondID; }
            set
            {
                // There is no equality check here, so assigning the current value again still
                // reports a change and can mark the column as modified.
                this.ReportPropertyChanging("CaseBondID");
                this._CaseBondID = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("CaseBondID");
            }
        }

        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public int? BondTypeForfeitureRealizationScheduleID
        {
            get { return this._BondTypeForfeitureRealizationScheduleID; }
            set
            {
                // Holds a plain nullable id; nothing in this class checks it against any other
                // entity.
                this.ReportPropertyChanging("BondTypeForfeitureRealizationScheduleID");
                this._BondTypeForfeitureRealizationScheduleID = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("BondTypeForfeitureRealizationScheduleID");
            }
        }

        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public int? Sequence
        {
            get { return this._Sequence; }
            set
            {
                // Any int or null is accepted; nothing here checks ordering or uniqueness.
                this.ReportPropertyChanging("Sequence");
                this._Sequence = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("Sequence");
            }
        }

        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public DateTime? RealizationDate
        {
            get { return this._RealizationDate; }
            set
            {
                // Nullable dates pass through SetValidValue unchanged, and null is allowed because
                // the column is declared nullable.
                this.ReportPropertyChanging("RealizationDate");
                this._RealizationDate = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("RealizationDate");
            }
        }

        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public decimal? RealizationAmount
        {
            get { return this._RealizationAmount; }
            set
            {
                // Accepts any decimal, including negative values or null; this class keeps no
                // relation between RealizationAmount, ScheduledAmount and ActualAmount.
                this.ReportPropertyChanging("RealizationAmount");
                this._RealizationAmount = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("RealizationAmount");
            }
        }

        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public decimal? ScheduledAmount
        {
            get { return this._ScheduledAmount; }
            set
            {
                this.ReportPropertyChanging("ScheduledAmount");
                this._ScheduledAmount = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("ScheduledAmount");
            }
        }

        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public decimal? ActualAmount
        {
            get { return this._ActualAmount; }
            set
            {
                // ActualAmount and ActualDate are set independently, so one can be filled while
                // the other stays null.
                this.ReportPropertyChanging("ActualAmount");
                this._ActualAmount = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("ActualAmount");
            }
        }

        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public DateTime? ActualDate
        {
            get { return this._ActualDate; }
            set
            {
                this.ReportPropertyChanging("ActualDate");
                this._ActualDate = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("ActualDate");
            }
        }

        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public int? TransactionID
        {
            get { return this._TransactionID; }
            set
            {
                // Stored as a plain nullable id with no navigation property attached to it.
                this.ReportPropertyChanging("TransactionID");
                this._TransactionID = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("TransactionID");
            }
        }

        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public int? CreateByUserID
        {
            get { return this._CreateByUserID; }
            set
            {
                // The audit columns are never filled in by this class; callers must set them.
                this.ReportPropertyChanging("CreateByUserID");
                this._CreateByUserID = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("CreateByUserID");
            }
        }

        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public DateTime? CreateDate
        {
            get { return this._CreateDate; }
            set
            {
                this.ReportPropertyChanging("CreateDate");
                this._CreateDate = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("CreateDate");
            }
        }

        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public int? ModifyByUserID
        {
            get { return this._ModifyByUserID; }
            set
            {
                this.ReportPropertyChanging("ModifyByUserID");
                this._ModifyByUserID = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("ModifyByUserID");
            }
        }

        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public DateTime? ModifyDate
        {
            get { return this._ModifyDate; }
            set
            {
                this.ReportPropertyChanging("ModifyDate");
                this._ModifyDate = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("ModifyDate");
            }
        }

        #endregion

        #region Navigation Properties

        /// <summary>
        /// The reference is left out of XML and SOAP serialization but included in data-contract
        /// serialization, where IsReference keeps back-references from looping.
        /// </summary>
        [XmlIgnore]
        [SoapIgnore]
        [DataMember]
        [EdmRelationshipNavigationProperty("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblCasebondForfeitureRealization_tblCaseBond", "tblCaseBond")]
        public cCaseBond CaseBond
        {
            get
            {
                // Returns the entity held by the reference, or null when no related bond is
                // attached.
                return ((IEntityWithRelationships)this).RelationshipManager
                    .GetRelatedReference<cCaseBond>(CaseBondRelationshipName, CaseBondRoleName).Value;
            }
            // Assigning a bond replaces the current relationship, and assigning null removes it.
            set
            {
                ((IEntityWithRelationships)this).RelationshipManager
                    .GetRelatedReference<cCaseBond>(CaseBondRelationshipName, CaseBondRoleName).Value = value;
            }
        }

        /// <summary>
        /// Browsable(false) hides this from designer property grids; it exposes the EntityReference
        /// itself, so callers can load it or check its state.
        /// </summary>
        [Browsable(false)]
        [DataMember]
        public EntityReference<cCaseBond> CaseBondReference
        {
            get
            {
                // Each call fetches the same reference from the relationship manager, so it shares
                // state with the CaseBond property.
                return ((IEntityWithRelationships)this).RelationshipManager
                    .GetRelatedReference<cCaseBond>(CaseBondRelationshipName, CaseBondRoleName);
            }
            set
            {
                // A null assignment is ignored instead of clearing anything. A non-null reference,
                // for example one produced by deserialization, is handed to
                // InitializeRelatedReference so that this entity's relationship manager adopts it.
                if (value != null)
                {
                    ((IEntityWithRelationships)this).RelationshipManager
                        .InitializeRelatedReference<cCaseBond>(CaseBondRelationshipName, CaseBondRoleName, value);
                }
            }
        }

        #endregion
    }
}
