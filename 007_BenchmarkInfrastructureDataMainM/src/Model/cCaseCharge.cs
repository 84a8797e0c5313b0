/*
 * Stores one charge record as an entity object whose state the Entity Framework object context
 * tracks. It holds a long run of nullable scalar values, grouped by name prefixes such as Initial,
 * Prosecutor, Court, OBTS and TextField, plus navigation properties to one case, three statutes,
 * two parties and a collection of party images. Every scalar setter takes the same path: it tells
 * the change tracker a change is coming, passes the value through StructuralObject.SetValidValue,
 * writes the backing field, then reports that the change is done. Only the key setter skips all of
 * this when the value is unchanged. Navigation properties keep no fields; they read and write
 * through the RelationshipManager, keyed by association name and role name.
 */
namespace Benchmark.Infrastructure.Data.MainModule.Model
{
    #region Entities
    
    /// <summary>
    /// No Metadata Documentation available.
    /// </summary>
    [global::System.Serializable()]
    [global::System.Data.Objects.DataClasses.EdmEntityType(NamespaceName="Benchmark.Infrastructure.Data.MainModule.Model", Name="cCaseCharge")]
    [global::System.Runtime.Serialization.DataContractAttribute(IsReference=true)]
    public class cCaseCharge : global::System.Data.Objects.DataClasses.EntityObject
    {
        #region Factory Method
    
        /// <summary>
        /// Create a new cCaseCharge object.
        /// </summary>
        /// <param name="caseChargeID">Initial value of the CaseChargeID property.</param>
        public static cCaseCharge CreatecCaseCharge(global::System.Int32 caseChargeID)
        {
            // The factory gives the only way, besides the parameterless constructor, to get an
            // instance with its key set; every other property keeps its default, which is null for
            // each nullable and string field.
            cCaseCharge cCaseCharge = new cCaseCharge();
            // The key is assigned through the property rather than the field, so the setter's
            // equality guard applies: CreatecCaseCharge(0) matches the field's default of 0 and
            // raises no notifications, while CreatecCaseCharge(7) reports a change from 0 to 7 on
            // an object no context tracks yet.
            cCaseCharge.CaseChargeID = caseChargeID;
            // The returned object is detached; attaching or adding it to a context is left to the
            // caller, and until then relationship properties work only against the object's own
            // RelationshipManager.
            return cCaseCharge;
        }

        #endregion

        #region Primitive Properties
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=true, IsNullable=false)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Int32 CaseChargeID
        {
            // The getter returns the backing field directly, so reading the key costs nothing and
            // never contacts the context.
            get
            {
                return _CaseChargeID;
            }
            // The key is the one member marked EntityKeyProperty=true, and the only setter here
            // that compares before writing.
            set
            {
                // The guard makes repeated assignment of the same key a no-op: setting 42 on an
                // entity whose key is already 42 raises neither notification, so the change
                // tracker is never told the key moved.
                if (_CaseChargeID != value)
                {
                    // ReportPropertyChanging has to run before the field changes so the tracker
                    // can note the old value; for a key on an attached entity, the framework
                    // refuses the change at this point, so the field below keeps its old value.
                    this.ReportPropertyChanging("CaseChargeID");
                    // The Int32 overload of SetValidValue hands back the value, which lands in the
                    // key field only after the changing notice succeeds.
                    _CaseChargeID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                    // Reporting completion after the write means listeners that read CaseChargeID
                    // in their handler see the new key, not the old one.
                    this.ReportPropertyChanged("CaseChargeID");
                }
            }
        }
        /// <summary>
        /// Int32 rather than Nullable, so a new instance starts with key 0 instead of null; the
        /// mapping marks it IsNullable=false to match.
        /// </summary>
        private global::System.Int32 _CaseChargeID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> CaseID
        {
            get
            {
                return _CaseID;
            }
            // Unlike the key setter there is no equality check: assigning 5 when CaseID is already
            // 5 still raises both notifications.
            set
            {
                // The property name passed here must match the mapped property name exactly,
                // because the framework looks the member up by this string; renaming the property
                // without the literal breaks change tracking for it.
                this.ReportPropertyChanging("CaseID");
                // Nullable<Int32> keeps null and 0 apart: null maps to a database NULL under
                // IsNullable=true, while 0 is stored as a real value.
                _CaseID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("CaseID");
            }
        }
        /// <summary>
        /// Defaults to null on every new instance, including ones from the factory, so a freshly
        /// created charge has no CaseID until one is assigned.
        /// </summary>
        private global::System.Nullable<global::System.Int32> _CaseID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String SAOCaseNumber
        {
            get
            {
                return _SAOCaseNumber;
            }
            // String setters follow the same changing, validate, store, changed order as the
            // numeric ones, so listeners see a consistent sequence regardless of type.
            set
            {
                this.ReportPropertyChanging("SAOCaseNumber");
                // The true argument tells SetValidValue the column allows null, so a null is
                // stored instead of raising a constraint error; a non-null string comes back
                // unchanged, so an empty string stays empty rather than becoming null.
                _SAOCaseNumber = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("SAOCaseNumber");
            }
        }
        /// <summary>
        /// Strings are immutable, so returning this reference from the getter lets no caller change
        /// the stored text behind the tracker's back.
        /// </summary>
        private global::System.String _SAOCaseNumber;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> OffenseDate
        {
            get
            {
                return _OffenseDate;
            }
            // DateTime? values carry a time part too; a value built from a date alone is stored at
            // midnight, and this setter does nothing to strip or add a time.
            set
            {
                this.ReportPropertyChanging("OffenseDate");
                // Null here means no offense date is recorded, which is distinct from
                // DateTime.MinValue or any other sentinel the caller might choose.
                _OffenseDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("OffenseDate");
            }
        }
        private global::System.Nullable<global::System.DateTime> _OffenseDate;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> ArrestDate
        {
            // The getter never goes to the database; it only returns whatever was last set or
            // materialized into the field.
            get
            {
                return _ArrestDate;
            }
            set
            {
                // No ordering rule links this date to OffenseDate: an ArrestDate earlier than
                // OffenseDate is accepted and stored as given.
                this.ReportPropertyChanging("ArrestDate");
                _ArrestDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("ArrestDate");
            }
        }
        private global::System.Nullable<global::System.DateTime> _ArrestDate;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> ArrestingAgencyID
        {
            get
            {
                return _ArrestingAgencyID;
            }
            // Setting this scalar changes only this field; nothing in this setter touches the
            // ArrestingAgency navigation property, which keeps its own relationship state.
            set
            {
                this.ReportPropertyChanging("ArrestingAgencyID");
                // Nullable<Int32> passes through SetValidValue with null allowed, so clearing the
                // value is done by assigning null.
                _ArrestingAgencyID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("ArrestingAgencyID");
            }
        }
        private global::System.Nullable<global::System.Int32> _ArrestingAgencyID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String ArrestingCaseNumber
        {
            get
            {
                return _ArrestingCaseNumber;
            }
            // Setting the same text twice still raises two pairs of notifications, since string
            // setters compare nothing before writing.
            set
            {
                this.ReportPropertyChanging("ArrestingCaseNumber");
                // Whitespace and case are kept exactly as passed; nothing here trims, pads or
                // upper-cases the number.
                _ArrestingCaseNumber = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("ArrestingCaseNumber");
            }
        }
        private global::System.String _ArrestingCaseNumber;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String OBTSNumber
        {
            get
            {
                return _OBTSNumber;
            }
            // Because the change is reported before and after the write, a PropertyChanging
            // handler that throws stops the setter before OBTSNumber is altered.
            set
            {
                this.ReportPropertyChanging("OBTSNumber");
                // A null string is accepted here, the same as for every other string column in
                // this class.
                _OBTSNumber = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("OBTSNumber");
            }
        }
        private global::System.String _OBTSNumber;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> CitationID
        {
            get
            {
                return _CitationID;
            }
            // The changing report uses the literal "CitationID"; copying this block to add a
            // property means updating all three string literals together.
            set
            {
                this.ReportPropertyChanging("CitationID");
                // The setter stores 0 or a negative number as given; no range check on identifiers
                // appears anywhere in this class.
                _CitationID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("CitationID");
            }
        }
        private global::System.Nullable<global::System.Int32> _CitationID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> StatuteID
        {
            get
            {
                return _StatuteID;
            }
            // StatuteID is a plain integer column; it is set independently of the
            // InitialStatuteID, ProsecutorStatuteID and CourtStatuteID fields and of the three
            // statute navigation properties.
            set
            {
                this.ReportPropertyChanging("StatuteID");
                // Assigning null clears the value and still reports a change, even when the field
                // was already null.
                _StatuteID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("StatuteID");
            }
        }
        private global::System.Nullable<global::System.Int32> _StatuteID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String ChargePhase
        {
            get
            {
                return _ChargePhase;
            }
            // The setter has no list of allowed phases: any string, including one the rest of the
            // program does not expect, is stored.
            set
            {
                this.ReportPropertyChanging("ChargePhase");
                // SetValidValue with true lets a null through; a caller that wants an empty phase
                // must choose between null and an empty string, which are stored differently.
                _ChargePhase = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("ChargePhase");
            }
        }
        private global::System.String _ChargePhase;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Decimal> SetBondAmount
        {
            get
            {
                return _SetBondAmount;
            }
            // Decimal keeps base-10 digits exactly, so a bond of 1500.10 stays 1500.10 instead of
            // drifting as a double would.
            set
            {
                this.ReportPropertyChanging("SetBondAmount");
                // No rounding is applied: a value of 100.005 is stored with all three decimals,
                // and any rounding to a column scale happens outside this class.
                _SetBondAmount = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("SetBondAmount");
            }
        }
        /// <summary>
        /// Null is the default, so a charge with no bond set shows null rather than 0.00, and
        /// readers must handle both.
        /// </summary>
        private global::System.Nullable<global::System.Decimal> _SetBondAmount;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> InitialSequenceNumber
        {
            get
            {
                return _InitialSequenceNumber;
            }
            // A sequence number is stored as given; duplicates across charges are not detected
            // here, so two charges can both hold 1.
            set
            {
                this.ReportPropertyChanging("InitialSequenceNumber");
                // Int32 limits the range to 2,147,483,647; larger numbers cannot reach this setter
                // without the caller's own conversion failing first.
                _InitialSequenceNumber = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("InitialSequenceNumber");
            }
        }
        private global::System.Nullable<global::System.Int32> _InitialSequenceNumber;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> InitialStatuteID
        {
            get
            {
                return _InitialStatuteID;
            }
            // The Initial prefix marks one of three parallel groups (Initial, Prosecutor, Court);
            // a setter in one group never updates the matching field in another.
            set
            {
                this.ReportPropertyChanging("InitialStatuteID");
                // Changing this ID does not load or change the InitialStatute navigation property;
                // the two are set independently in this class.
                _InitialStatuteID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("InitialStatuteID");
            }
        }
        private global::System.Nullable<global::System.Int32> _InitialStatuteID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String InitialChargeStatus
        {
            get
            {
                return _InitialChargeStatus;
            }
            // No enum or lookup guards the status text; whatever string is assigned becomes the
            // tracked value.
            set
            {
                this.ReportPropertyChanging("InitialChargeStatus");
                // Because null is allowed, clearing the status means assigning null, and the
                // change tracker records the move from the old text to null.
                _InitialChargeStatus = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("InitialChargeStatus");
            }
        }
        private global::System.String _InitialChargeStatus;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String InitialDrugType
        {
            get
            {
                return _InitialDrugType;
            }
            // Each Initial field is independent, so setting the drug type leaves
            // InitialChargeStatus and the rest of the group untouched.
            set
            {
                this.ReportPropertyChanging("InitialDrugType");
                // The value is stored by reference without copying, which is safe because strings
                // cannot change after creation.
                _InitialDrugType = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("InitialDrugType");
            }
        }
        private global::System.String _InitialDrugType;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String InitialChargeWeapons
        {
            get
            {
                return _InitialChargeWeapons;
            }
            // Setting InitialChargeWeapons to the value it already holds still raises
            // PropertyChanging and PropertyChanged, which may matter to UI bindings that redraw on
            // every event.
            set
            {
                this.ReportPropertyChanging("InitialChargeWeapons");
                // The text is kept as a single string; no list splitting or parsing happens here.
                _InitialChargeWeapons = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("InitialChargeWeapons");
            }
        }
        private global::System.String _InitialChargeWeapons;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String InitialChargeRange
        {
            get
            {
                return _InitialChargeRange;
            }
            // A range held as text is not split into bounds here, so something like a hyphenated
            // pair stays one opaque string.
            set
            {
                this.ReportPropertyChanging("InitialChargeRange");
                // No relation to InitialChargeAmount is checked; the range text and the amount can
                // disagree without any error.
                _InitialChargeRange = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("InitialChargeRange");
            }
        }
        private global::System.String _InitialChargeRange;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Decimal> InitialChargeAmount
        {
            get
            {
                return _InitialChargeAmount;
            }
            // InitialChargeAmount is a decimal so fractional quantities survive exactly: 0.25
            // stays 0.25, and 28.35 keeps both decimals.
            set
            {
                this.ReportPropertyChanging("InitialChargeAmount");
                // Null and 0 differ: null means no amount recorded, 0 is a recorded amount of
                // zero.
                _InitialChargeAmount = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("InitialChargeAmount");
            }
        }
        private global::System.Nullable<global::System.Decimal> _InitialChargeAmount;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String InitialChargeUnit
        {
            get
            {
                return _InitialChargeUnit;
            }
            // The unit text is stored separately from InitialChargeAmount, so changing one never
            // converts or rescales the other.
            set
            {
                this.ReportPropertyChanging("InitialChargeUnit");
                // A null unit is accepted even when an amount is set; pairing the two is left to
                // callers.
                _InitialChargeUnit = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("InitialChargeUnit");
            }
        }
        private global::System.String _InitialChargeUnit;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String InitialStatuteDescription
        {
            get
            {
                return _InitialStatuteDescription;
            }
            // The description is kept as its own text and is not refreshed from the InitialStatute
            // navigation property when that changes.
            set
            {
                this.ReportPropertyChanging("InitialStatuteDescription");
                // Long descriptions pass through unchanged; any length limit belongs to the
                // database column, not to this setter.
                _InitialStatuteDescription = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("InitialStatuteDescription");
            }
        }
        private global::System.String _InitialStatuteDescription;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String InitialChargeLevel
        {
            get
            {
                return _InitialChargeLevel;
            }
            // The level and degree are separate strings; setting one never derives the other.
            set
            {
                this.ReportPropertyChanging("InitialChargeLevel");
                // Like the other string columns, null is allowed and stored as null.
                _InitialChargeLevel = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("InitialChargeLevel");
            }
        }
        private global::System.String _InitialChargeLevel;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String InitialChargeDegree
        {
            get
            {
                return _InitialChargeDegree;
            }
            // The setter stores the degree text exactly as received, with no normalisation of case
            // or spacing.
            set
            {
                this.ReportPropertyChanging("InitialChargeDegree");
                // SetValidValue with true returns the string unchanged unless it is null, which is
                // also accepted.
                _InitialChargeDegree = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("InitialChargeDegree");
            }
        }
        private global::System.String _InitialChargeDegree;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String InitialGeneralOffenseCharacter
        {
            get
            {
                return _InitialGeneralOffenseCharacter;
            }
            // The field is a string, not a char, so more than one character can be stored despite
            // the name.
            set
            {
                this.ReportPropertyChanging("InitialGeneralOffenseCharacter");
                // A null value clears the field and still reports a change to the tracker.
                _InitialGeneralOffenseCharacter = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("InitialGeneralOffenseCharacter");
            }
        }
        private global::System.String _InitialGeneralOffenseCharacter;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String InitialOffenseActivity
        {
            get
            {
                return _InitialOffenseActivity;
            }
            // Setting this value never touches InitialGeneralOffenseCharacter; the two columns are
            // tracked separately.
            set
            {
                this.ReportPropertyChanging("InitialOffenseActivity");
                // The stored text is what later change tracking compares, so trailing spaces count
                // as a difference.
                _InitialOffenseActivity = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("InitialOffenseActivity");
            }
        }
        private global::System.String _InitialOffenseActivity;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> ProsecutorSequenceNumber
        {
            get
            {
                return _ProsecutorSequenceNumber;
            }
            // The Prosecutor group mirrors the Initial group field for field; setting one never
            // copies into the other.
            set
            {
                this.ReportPropertyChanging("ProsecutorSequenceNumber");
                // A null sequence number is allowed and stays null until set; no default of 1 is
                // supplied.
                _ProsecutorSequenceNumber = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("ProsecutorSequenceNumber");
            }
        }
        private global::System.Nullable<global::System.Int32> _ProsecutorSequenceNumber;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> ProsecutorStatuteID
        {
            get
            {
                return _ProsecutorStatuteID;
            }
            // This ID and the ProsecutorStatute navigation property are set independently in this
            // class.
            set
            {
                this.ReportPropertyChanging("ProsecutorStatuteID");
                // Negative and zero IDs pass straight through; no range check runs.
                _ProsecutorStatuteID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("ProsecutorStatuteID");
            }
        }
        private global::System.Nullable<global::System.Int32> _ProsecutorStatuteID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String ProsecutorChargeStatus
        {
            get
            {
                return _ProsecutorChargeStatus;
            }
            // Any string is accepted as status; this class has no list of valid values.
            set
            {
                this.ReportPropertyChanging("ProsecutorChargeStatus");
                // A null status is stored as null, matching IsNullable=true on the mapping.
                _ProsecutorChargeStatus = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("ProsecutorChargeStatus");
            }
        }
        private global::System.String _ProsecutorChargeStatus;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String ProsecutorDrugType
        {
            get
            {
                return _ProsecutorDrugType;
            }
            // Notifications fire even when the same drug type text is reassigned.
            set
            {
                this.ReportPropertyChanging("ProsecutorDrugType");
                // The prosecutor drug type is stored separately from InitialDrugType and
                // CourtDrugType; changing one leaves the others as they were.
                _ProsecutorDrugType = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("ProsecutorDrugType");
            }
        }
        private global::System.String _ProsecutorDrugType;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String ProsecutorChargeWeapons
        {
            get
            {
                return _ProsecutorChargeWeapons;
            }
            // Because the setter reports before writing, a handler that rejects the change by
            // throwing leaves the field as it was.
            set
            {
                this.ReportPropertyChanging("ProsecutorChargeWeapons");
                // The string is stored as given, so a comma-separated list remains one value.
                _ProsecutorChargeWeapons = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("ProsecutorChargeWeapons");
            }
        }
        private global::System.String _ProsecutorChargeWeapons;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String ProsecutorChargeRange
        {
            get
            {
                return _ProsecutorChargeRange;
            }
            // The text is not parsed into numbers; comparisons on it are string comparisons.
            set
            {
                this.ReportPropertyChanging("ProsecutorChargeRange");
                // Null clears the range and is reported to the tracker like any other change.
                _ProsecutorChargeRange = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("ProsecutorChargeRange");
            }
        }
        private global::System.String _ProsecutorChargeRange;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Decimal> ProsecutorChargeAmount
        {
            get
            {
                return _ProsecutorChargeAmount;
            }
            // Decimal keeps 2.5 and 2.50 equal in value, though they keep their different scales
            // when formatted.
            set
            {
                this.ReportPropertyChanging("ProsecutorChargeAmount");
                // No rounding or sign check: a negative amount such as -3 is stored as given.
                _ProsecutorChargeAmount = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("ProsecutorChargeAmount");
            }
        }
        private global::System.Nullable<global::System.Decimal> _ProsecutorChargeAmount;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String ProsecutorChargeUnit
        {
            get
            {
                return _ProsecutorChargeUnit;
            }
            // The unit is tracked separately, so updating ProsecutorChargeAmount alone leaves the
            // old unit in place.
            set
            {
                this.ReportPropertyChanging("ProsecutorChargeUnit");
                // Null is allowed even when an amount is present.
                _ProsecutorChargeUnit = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("ProsecutorChargeUnit");
            }
        }
        private global::System.String _ProsecutorChargeUnit;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> ProsecutorFileDate
        {
            get
            {
                return _ProsecutorFileDate;
            }
            // The file date is stored with its time part; code that compares dates only must strip
            // the time itself.
            set
            {
                this.ReportPropertyChanging("ProsecutorFileDate");
                // No order is enforced against ProsecutorFinalDecisionDate; a file date after the
                // decision date is stored as given.
                _ProsecutorFileDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("ProsecutorFileDate");
            }
        }
        private global::System.Nullable<global::System.DateTime> _ProsecutorFileDate;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> ProsecutorFinalDecisionDate
        {
            get
            {
                return _ProsecutorFinalDecisionDate;
            }
            // A null decision date means none is recorded; the setter does not fill it in when
            // ProsecutorFinalAction is set.
            set
            {
                this.ReportPropertyChanging("ProsecutorFinalDecisionDate");
                // The value is reported to the tracker through the changing and changed calls on
                // either side of this assignment.
                _ProsecutorFinalDecisionDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("ProsecutorFinalDecisionDate");
            }
        }
        private global::System.Nullable<global::System.DateTime> _ProsecutorFinalDecisionDate;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String ProsecutorFinalAction
        {
            get
            {
                return _ProsecutorFinalAction;
            }
            // Setting the final action does not set ProsecutorFinalDecisionDate; the two are
            // independent columns.
            set
            {
                this.ReportPropertyChanging("ProsecutorFinalAction");
                // Any text, including null, is accepted as the action.
                _ProsecutorFinalAction = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("ProsecutorFinalAction");
            }
        }
        private global::System.String _ProsecutorFinalAction;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String ProsecutorDefermentType
        {
            get
            {
                return _ProsecutorDefermentType;
            }
            // The type is stored as text and not checked against ProsecutorDefermentStatus or the
            // deferment dates.
            set
            {
                this.ReportPropertyChanging("ProsecutorDefermentType");
                // Null allowed; a deferment type can be cleared without clearing
                // ProsecutorDefermentDate.
                _ProsecutorDefermentType = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("ProsecutorDefermentType");
            }
        }
        private global::System.String _ProsecutorDefermentType;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> ProsecutorDefermentDate
        {
            get
            {
                return _ProsecutorDefermentDate;
            }
            // The deferment date stands alone; ProsecutorDefermentEndDate is a separate column
            // with no ordering check between them.
            set
            {
                this.ReportPropertyChanging("ProsecutorDefermentDate");
                // Reassigning the same date still raises both notifications.
                _ProsecutorDefermentDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("ProsecutorDefermentDate");
            }
        }
        private global::System.Nullable<global::System.DateTime> _ProsecutorDefermentDate;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String ProsecutorStatuteDescription
        {
            get
            {
                return _ProsecutorStatuteDescription;
            }
            // The description is its own stored text and is not pulled from ProsecutorStatute when
            // that reference changes.
            set
            {
                this.ReportPropertyChanging("ProsecutorStatuteDescription");
                // Null and empty string are stored differently; the setter accepts both.
                _ProsecutorStatuteDescription = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("ProsecutorStatuteDescription");
            }
        }
        private global::System.String _ProsecutorStatuteDescription;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String ProsecutorChargeLevel
        {
            get
            {
                return _ProsecutorChargeLevel;
            }
            // Level and degree are separate columns, so changing the level leaves
            // ProsecutorChargeDegree as it was.
            set
            {
                this.ReportPropertyChanging("ProsecutorChargeLevel");
                // Stored exactly as passed, with no trimming.
                _ProsecutorChargeLevel = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("ProsecutorChargeLevel");
            }
        }
        private global::System.String _ProsecutorChargeLevel;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String ProsecutorChargeDegree
        {
            get
            {
                return _ProsecutorChargeDegree;
            }
            // Any degree text is accepted; no lookup table is consulted here.
            set
            {
                this.ReportPropertyChanging("ProsecutorChargeDegree");
                // A null value is allowed by the true flag to SetValidValue.
                _ProsecutorChargeDegree = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("ProsecutorChargeDegree");
            }
        }
        private global::System.String _ProsecutorChargeDegree;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String ProsecutorGeneralOffenseCharacter
        {
            get
            {
                return _ProsecutorGeneralOffenseCharacter;
            }
            // The string may hold more than one character even though the name suggests one.
            set
            {
                this.ReportPropertyChanging("ProsecutorGeneralOffenseCharacter");
                // Change notifications fire before and after this write, in that order.
                _ProsecutorGeneralOffenseCharacter = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("ProsecutorGeneralOffenseCharacter");
            }
        }
        private global::System.String _ProsecutorGeneralOffenseCharacter;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String ProsecutorOffenseActivity
        {
            get
            {
                return _ProsecutorOffenseActivity;
            }
            // The activity is tracked separately from ProsecutorGeneralOffenseCharacter, and
            // neither derives the other.
            set
            {
                this.ReportPropertyChanging("ProsecutorOffenseActivity");
                // Null clears the activity and is reported to the tracker.
                _ProsecutorOffenseActivity = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("ProsecutorOffenseActivity");
            }
        }
        private global::System.String _ProsecutorOffenseActivity;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> CourtSequenceNumber
        {
            get
            {
                return _CourtSequenceNumber;
            }
            // The Court group is the third parallel copy of the Initial and Prosecutor columns;
            // none of the setters copies values between groups.
            set
            {
                this.ReportPropertyChanging("CourtSequenceNumber");
                // Sequence numbers are not checked for uniqueness across charges.
                _CourtSequenceNumber = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("CourtSequenceNumber");
            }
        }
        private global::System.Nullable<global::System.Int32> _CourtSequenceNumber;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> CourtStatuteID
        {
            get
            {
                return _CourtStatuteID;
            }
            // This ID and the CourtStatute navigation property are set independently in this
            // class.
            set
            {
                this.ReportPropertyChanging("CourtStatuteID");
                // A null ID is allowed and is the default.
                _CourtStatuteID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("CourtStatuteID");
            }
        }
        private global::System.Nullable<global::System.Int32> _CourtStatuteID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String CourtChargeStatus
        {
            get
            {
                return _CourtChargeStatus;
            }
            // The status is free text; no allowed-values check runs.
            set
            {
                this.ReportPropertyChanging("CourtChargeStatus");
                // Null is allowed and stored as null.
                _CourtChargeStatus = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("CourtChargeStatus");
            }
        }
        private global::System.String _CourtChargeStatus;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String CourtDrugType
        {
            get
            {
                return _CourtDrugType;
            }
            // Setting the same text again still notifies listeners.
            set
            {
                this.ReportPropertyChanging("CourtDrugType");
                // The court drug type is independent of InitialDrugType and ProsecutorDrugType.
                _CourtDrugType = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("CourtDrugType");
            }
        }
        private global::System.String _CourtDrugType;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String CourtChargeWeapons
        {
            get
            {
                return _CourtChargeWeapons;
            }
            // No parsing happens; the weapons text is one opaque string.
            set
            {
                this.ReportPropertyChanging("CourtChargeWeapons");
                // Null accepted, as with every string here.
                _CourtChargeWeapons = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("CourtChargeWeapons");
            }
        }
        private global::System.String _CourtChargeWeapons;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String CourtChargeRange
        {
            get
            {
                return _CourtChargeRange;
            }
            // The range stays text, so "10" and "010" count as different values.
            set
            {
                this.ReportPropertyChanging("CourtChargeRange");
                // A null range clears the value.
                _CourtChargeRange = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("CourtChargeRange");
            }
        }
        private global::System.String _CourtChargeRange;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Decimal> CourtChargeAmount
        {
            get
            {
                return _CourtChargeAmount;
            }
            // Decimal keeps amounts like 7.125 exact, with no rounding on the way in.
            set
            {
                this.ReportPropertyChanging("CourtChargeAmount");
                // Null means no amount; 0 is a recorded zero.
                _CourtChargeAmount = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("CourtChargeAmount");
            }
        }
        private global::System.Nullable<global::System.Decimal> _CourtChargeAmount;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String CourtChargeUnit
        {
            get
            {
                return _CourtChargeUnit;
            }
            // The unit is never converted when CourtChargeAmount changes.
            set
            {
                this.ReportPropertyChanging("CourtChargeUnit");
                // Null allowed even when an amount is set.
                _CourtChargeUnit = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("CourtChargeUnit");
            }
        }
        private global::System.String _CourtChargeUnit;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> CourtDecisionDate
        {
            get
            {
                return _CourtDecisionDate;
            }
            // The decision date keeps its time part, so two decisions on the same day at different
            // times compare as unequal.
            set
            {
                this.ReportPropertyChanging("CourtDecisionDate");
                // No check against VerdictDate or SentenceImposedDate; any combination is stored.
                _CourtDecisionDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("CourtDecisionDate");
            }
        }
        private global::System.Nullable<global::System.DateTime> _CourtDecisionDate;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String CourtActionTaken
        {
            get
            {
                return _CourtActionTaken;
            }
            // The action text is stored without validation.
            set
            {
                this.ReportPropertyChanging("CourtActionTaken");
                // Null clears the action and notifies the tracker.
                _CourtActionTaken = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("CourtActionTaken");
            }
        }
        private global::System.String _CourtActionTaken;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String CourtFinalPlea
        {
            get
            {
                return _CourtFinalPlea;
            }
            // The plea text and CourtFinalPleaEnteredDate are independent; setting one leaves the
            // other unchanged.
            set
            {
                this.ReportPropertyChanging("CourtFinalPlea");
                // Any string or null is accepted.
                _CourtFinalPlea = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("CourtFinalPlea");
            }
        }
        private global::System.String _CourtFinalPlea;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> CourtFinalPleaEnteredDate
        {
            get
            {
                return _CourtFinalPleaEnteredDate;
            }
            // A null date means none is recorded, even if CourtFinalPlea holds a value.
            set
            {
                this.ReportPropertyChanging("CourtFinalPleaEnteredDate");
                // Stored as passed, time part included.
                _CourtFinalPleaEnteredDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("CourtFinalPleaEnteredDate");
            }
        }
        private global::System.Nullable<global::System.DateTime> _CourtFinalPleaEnteredDate;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String CourtStatuteDescription
        {
            get
            {
                return _CourtStatuteDescription;
            }
            // The description is not refreshed from the CourtStatute navigation property when that
            // changes.
            set
            {
                this.ReportPropertyChanging("CourtStatuteDescription");
                // Any text or null is accepted.
                _CourtStatuteDescription = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("CourtStatuteDescription");
            }
        }
        private global::System.String _CourtStatuteDescription;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String CourtChargeLevel
        {
            get
            {
                return _CourtChargeLevel;
            }
            // The level is stored separately from CourtChargeDegree.
            set
            {
                this.ReportPropertyChanging("CourtChargeLevel");
                // No trimming or case change is applied.
                _CourtChargeLevel = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("CourtChargeLevel");
            }
        }
        private global::System.String _CourtChargeLevel;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String CourtChargeDegree
        {
            get
            {
                return _CourtChargeDegree;
            }
            // Any degree text or null passes through.
            set
            {
                this.ReportPropertyChanging("CourtChargeDegree");
                // The changing and changed calls around this write keep the tracker's original
                // value correct.
                _CourtChargeDegree = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("CourtChargeDegree");
            }
        }
        private global::System.String _CourtChargeDegree;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String CourtGeneralOffenseCharacter
        {
            get
            {
                return _CourtGeneralOffenseCharacter;
            }
            // The field is a string, so more than one character fits.
            set
            {
                this.ReportPropertyChanging("CourtGeneralOffenseCharacter");
                // Null is allowed.
                _CourtGeneralOffenseCharacter = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("CourtGeneralOffenseCharacter");
            }
        }
        private global::System.String _CourtGeneralOffenseCharacter;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String CourtOffenseActivity
        {
            get
            {
                return _CourtOffenseActivity;
            }
            // Tracked separately from CourtGeneralOffenseCharacter.
            set
            {
                this.ReportPropertyChanging("CourtOffenseActivity");
                // Reassigning the same text still notifies.
                _CourtOffenseActivity = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("CourtOffenseActivity");
            }
        }
        private global::System.String _CourtOffenseActivity;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> ReOpenDate
        {
            get
            {
                return _ReOpenDate;
            }
            // The reopen date is not tied to ReOpenReason or ReOpenedChargeClosedDate by any check
            // here.
            set
            {
                this.ReportPropertyChanging("ReOpenDate");
                // Null is the default and means no reopen is recorded.
                _ReOpenDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("ReOpenDate");
            }
        }
        private global::System.Nullable<global::System.DateTime> _ReOpenDate;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String ReOpenReason
        {
            get
            {
                return _ReOpenReason;
            }
            // A reason can be stored without a ReOpenDate, and the reverse is also allowed.
            set
            {
                this.ReportPropertyChanging("ReOpenReason");
                // Null accepted by the true flag.
                _ReOpenReason = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("ReOpenReason");
            }
        }
        private global::System.String _ReOpenReason;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> ReOpenedChargeClosedDate
        {
            get
            {
                return _ReOpenedChargeClosedDate;
            }
            // No ordering check against ReOpenDate; a closed date before the reopen date is stored
            // as given.
            set
            {
                this.ReportPropertyChanging("ReOpenedChargeClosedDate");
                // Stored with its time part.
                _ReOpenedChargeClosedDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("ReOpenedChargeClosedDate");
            }
        }
        private global::System.Nullable<global::System.DateTime> _ReOpenedChargeClosedDate;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> AppealDate
        {
            get
            {
                return _AppealDate;
            }
            // The appeal date is independent of AppealBondAmount and MandateDate.
            set
            {
                this.ReportPropertyChanging("AppealDate");
                // Null means no appeal recorded.
                _AppealDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("AppealDate");
            }
        }
        private global::System.Nullable<global::System.DateTime> _AppealDate;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> ArrestPartyNameID
        {
            get
            {
                return _ArrestPartyNameID;
            }
            // A plain integer; no navigation property in this class reads it.
            set
            {
                this.ReportPropertyChanging("ArrestPartyNameID");
                // Zero, negatives and null all pass straight through.
                _ArrestPartyNameID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("ArrestPartyNameID");
            }
        }
        private global::System.Nullable<global::System.Int32> _ArrestPartyNameID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> DispositionPartyNameID
        {
            get
            {
                return _DispositionPartyNameID;
            }
            // Stored independently of DispositionJudgeID and DisposedByID.
            set
            {
                this.ReportPropertyChanging("DispositionPartyNameID");
                // Null is allowed and is the default.
                _DispositionPartyNameID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("DispositionPartyNameID");
            }
        }
        private global::System.Nullable<global::System.Int32> _DispositionPartyNameID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> SentenceImposedDate
        {
            get
            {
                return _SentenceImposedDate;
            }
            // No order is enforced between imposed and effective dates.
            set
            {
                this.ReportPropertyChanging("SentenceImposedDate");
                // Stored with its time part as given.
                _SentenceImposedDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("SentenceImposedDate");
            }
        }
        private global::System.Nullable<global::System.DateTime> _SentenceImposedDate;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> SentenceEffectiveDate
        {
            get
            {
                return _SentenceEffectiveDate;
            }
            // The effective date may precede SentenceImposedDate; nothing here checks.
            set
            {
                this.ReportPropertyChanging("SentenceEffectiveDate");
                // Null means not set.
                _SentenceEffectiveDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("SentenceEffectiveDate");
            }
        }
        private global::System.Nullable<global::System.DateTime> _SentenceEffectiveDate;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> JudgeID
        {
            get
            {
                return _JudgeID;
            }
            // JudgeID, SentencingJudgeID and DispositionJudgeID are three separate columns;
            // setting one leaves the others unchanged.
            set
            {
                this.ReportPropertyChanging("JudgeID");
                // Null is allowed.
                _JudgeID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("JudgeID");
            }
        }
        private global::System.Nullable<global::System.Int32> _JudgeID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> JurisdictionRetained
        {
            get
            {
                return _JurisdictionRetained;
            }
            // Though the name reads like a flag, the type is Nullable<Int32>, so values other than
            // 0 and 1 are accepted.
            set
            {
                this.ReportPropertyChanging("JurisdictionRetained");
                // No range check: 2 or -1 are stored as given.
                _JurisdictionRetained = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("JurisdictionRetained");
            }
        }
        private global::System.Nullable<global::System.Int32> _JurisdictionRetained;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> SentenceStatus
        {
            get
            {
                return _SentenceStatus;
            }
            // An integer status; no enum or lookup limits the values.
            set
            {
                this.ReportPropertyChanging("SentenceStatus");
                // Null means no status recorded.
                _SentenceStatus = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("SentenceStatus");
            }
        }
        private global::System.Nullable<global::System.Int32> _SentenceStatus;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String SentenceStatusCaseNumber
        {
            get
            {
                return _SentenceStatusCaseNumber;
            }
            // Stored as text alongside SentenceStatus; no link between them is checked.
            set
            {
                this.ReportPropertyChanging("SentenceStatusCaseNumber");
                // Null accepted.
                _SentenceStatusCaseNumber = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("SentenceStatusCaseNumber");
            }
        }
        private global::System.String _SentenceStatusCaseNumber;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> SentenceStatusChargeCount
        {
            get
            {
                return _SentenceStatusChargeCount;
            }
            // A count stored as Int32; a negative count is not rejected here.
            set
            {
                this.ReportPropertyChanging("SentenceStatusChargeCount");
                // Null is distinct from a count of 0.
                _SentenceStatusChargeCount = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("SentenceStatusChargeCount");
            }
        }
        private global::System.Nullable<global::System.Int32> _SentenceStatusChargeCount;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String SentenceNotes
        {
            get
            {
                return _SentenceNotes;
            }
            // Free-form notes; length limits, if any, belong to the database column.
            set
            {
                this.ReportPropertyChanging("SentenceNotes");
                // Null clears the notes.
                _SentenceNotes = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("SentenceNotes");
            }
        }
        private global::System.String _SentenceNotes;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String CourtDocketNumber
        {
            get
            {
                return _CourtDocketNumber;
            }
            // The docket number is text, so leading zeros survive.
            set
            {
                this.ReportPropertyChanging("CourtDocketNumber");
                // Null accepted.
                _CourtDocketNumber = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("CourtDocketNumber");
            }
        }
        private global::System.String _CourtDocketNumber;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String MinConfinementCode
        {
            get
            {
                return _MinConfinementCode;
            }
            // The code is stored separately from the MinConfinementYears, Months and Days amounts.
            set
            {
                this.ReportPropertyChanging("MinConfinementCode");
                // Any text or null.
                _MinConfinementCode = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("MinConfinementCode");
            }
        }
        private global::System.String _MinConfinementCode;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String MaxConfinementCode
        {
            get
            {
                return _MaxConfinementCode;
            }
            // Nothing checks that the max code agrees with MinConfinementCode.
            set
            {
                this.ReportPropertyChanging("MaxConfinementCode");
                // Null allowed.
                _MaxConfinementCode = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("MaxConfinementCode");
            }
        }
        private global::System.String _MaxConfinementCode;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Decimal> MinConfinementYears
        {
            get
            {
                return _MinConfinementYears;
            }
            // Years, months and days are three separate decimals and are never combined or
            // normalised here: 1 year, 18 months and 0 days stays exactly that rather than
            // becoming 2 years 6 months.
            set
            {
                this.ReportPropertyChanging("MinConfinementYears");
                // Decimal allows fractions, so 1.5 years is stored as 1.5.
                _MinConfinementYears = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("MinConfinementYears");
            }
        }
        private global::System.Nullable<global::System.Decimal> _MinConfinementYears;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Decimal> MinConfinementMonths
        {
            get
            {
                return _MinConfinementMonths;
            }
            // Months above 11 are accepted as they are; no carry into MinConfinementYears happens.
            set
            {
                this.ReportPropertyChanging("MinConfinementMonths");
                // Null means the month part is not set.
                _MinConfinementMonths = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("MinConfinementMonths");
            }
        }
        private global::System.Nullable<global::System.Decimal> _MinConfinementMonths;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Decimal> MinConfinementDays
        {
            get
            {
                return _MinConfinementDays;
            }
            // Days are decimal too, so 0.5 is accepted.
            set
            {
                this.ReportPropertyChanging("MinConfinementDays");
                // No carry into months: 45 days stays 45.
                _MinConfinementDays = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("MinConfinementDays");
            }
        }
        private global::System.Nullable<global::System.Decimal> _MinConfinementDays;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Decimal> MaxConfinementYears
        {
            get
            {
                return _MaxConfinementYears;
            }
            // Nothing checks that the max term is at least the min term; Max 1 year with Min 2
            // years is stored as given.
            set
            {
                this.ReportPropertyChanging("MaxConfinementYears");
                // Decimal, so fractional years pass through.
                _MaxConfinementYears = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("MaxConfinementYears");
            }
        }
        private global::System.Nullable<global::System.Decimal> _MaxConfinementYears;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Decimal> MaxConfinementMonths
        {
            get
            {
                return _MaxConfinementMonths;
            }
            // Stored independently of MaxConfinementYears and MaxConfinementDays.
            set
            {
                this.ReportPropertyChanging("MaxConfinementMonths");
                // Null allowed.
                _MaxConfinementMonths = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("MaxConfinementMonths");
            }
        }
        private global::System.Nullable<global::System.Decimal> _MaxConfinementMonths;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Decimal> MaxConfinementDays
        {
            get
            {
                return _MaxConfinementDays;
            }
            // No upper bound on days is enforced.
            set
            {
                this.ReportPropertyChanging("MaxConfinementDays");
                // A fractional day count such as 0.25 is stored exactly.
                _MaxConfinementDays = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("MaxConfinementDays");
            }
        }
        private global::System.Nullable<global::System.Decimal> _MaxConfinementDays;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> OBTSMinConfinementYears
        {
            get
            {
                return _OBTSMinConfinementYears;
            }
            // The OBTS variants are Int32 while the unprefixed ones are Decimal, so a value like
            // 1.5 years that fits MinConfinementYears has no exact form here.
            set
            {
                this.ReportPropertyChanging("OBTSMinConfinementYears");
                // Setting this field never updates MinConfinementYears, and the reverse holds too.
                _OBTSMinConfinementYears = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("OBTSMinConfinementYears");
            }
        }
        private global::System.Nullable<global::System.Int32> _OBTSMinConfinementYears;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> OBTSMinConfinementMonths
        {
            get
            {
                return _OBTSMinConfinementMonths;
            }
            // Int32 months; no carry into years.
            set
            {
                this.ReportPropertyChanging("OBTSMinConfinementMonths");
                // Null allowed.
                _OBTSMinConfinementMonths = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("OBTSMinConfinementMonths");
            }
        }
        private global::System.Nullable<global::System.Int32> _OBTSMinConfinementMonths;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> OBTSMinConfinementDays
        {
            get
            {
                return _OBTSMinConfinementDays;
            }
            // Int32 days; fractions cannot be stored here.
            set
            {
                this.ReportPropertyChanging("OBTSMinConfinementDays");
                // Stored as given.
                _OBTSMinConfinementDays = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("OBTSMinConfinementDays");
            }
        }
        private global::System.Nullable<global::System.Int32> _OBTSMinConfinementDays;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> OBTSMaxConfinementYears
        {
            get
            {
                return _OBTSMaxConfinementYears;
            }
            // Independent of MaxConfinementYears and of OBTSMinConfinementYears.
            set
            {
                this.ReportPropertyChanging("OBTSMaxConfinementYears");
                // No range check.
                _OBTSMaxConfinementYears = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("OBTSMaxConfinementYears");
            }
        }
        private global::System.Nullable<global::System.Int32> _OBTSMaxConfinementYears;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> OBTSMaxConfinementMonths
        {
            get
            {
                return _OBTSMaxConfinementMonths;
            }
            // Int32 months; values above 11 are kept.
            set
            {
                this.ReportPropertyChanging("OBTSMaxConfinementMonths");
                // Null allowed.
                _OBTSMaxConfinementMonths = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("OBTSMaxConfinementMonths");
            }
        }
        private global::System.Nullable<global::System.Int32> _OBTSMaxConfinementMonths;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> OBTSMaxConfinementDays
        {
            get
            {
                return _OBTSMaxConfinementDays;
            }
            // Int32 days; stored as given.
            set
            {
                this.ReportPropertyChanging("OBTSMaxConfinementDays");
                // Notifications fire even for the same value.
                _OBTSMaxConfinementDays = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("OBTSMaxConfinementDays");
            }
        }
        private global::System.Nullable<global::System.Int32> _OBTSMaxConfinementDays;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String ConfinementTypeCode
        {
            get
            {
                return _ConfinementTypeCode;
            }
            // The type code is free text; nothing here matches it to the confinement amounts.
            set
            {
                this.ReportPropertyChanging("ConfinementTypeCode");
                // Null allowed.
                _ConfinementTypeCode = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("ConfinementTypeCode");
            }
        }
        private global::System.String _ConfinementTypeCode;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Decimal> SuspendConfinementYears
        {
            get
            {
                return _SuspendConfinementYears;
            }
            // The suspended amounts are independent of the confinement amounts, so a suspension
            // longer than the max term is stored without complaint.
            set
            {
                this.ReportPropertyChanging("SuspendConfinementYears");
                // Decimal keeps fractions exact.
                _SuspendConfinementYears = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("SuspendConfinementYears");
            }
        }
        private global::System.Nullable<global::System.Decimal> _SuspendConfinementYears;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Decimal> SuspendConfinementMonths
        {
            get
            {
                return _SuspendConfinementMonths;
            }
            // No normalisation between months and years.
            set
            {
                this.ReportPropertyChanging("SuspendConfinementMonths");
                // Null allowed.
                _SuspendConfinementMonths = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("SuspendConfinementMonths");
            }
        }
        private global::System.Nullable<global::System.Decimal> _SuspendConfinementMonths;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Decimal> SuspendConfinementDays
        {
            get
            {
                return _SuspendConfinementDays;
            }
            // Fractional days pass through.
            set
            {
                this.ReportPropertyChanging("SuspendConfinementDays");
                // Stored as given.
                _SuspendConfinementDays = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("SuspendConfinementDays");
            }
        }
        private global::System.Nullable<global::System.Decimal> _SuspendConfinementDays;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> OBTSSuspendConfinementYears
        {
            get
            {
                return _OBTSSuspendConfinementYears;
            }
            // Int32, unlike the Decimal SuspendConfinementYears; each is set independently.
            set
            {
                this.ReportPropertyChanging("OBTSSuspendConfinementYears");
                // No range check.
                _OBTSSuspendConfinementYears = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("OBTSSuspendConfinementYears");
            }
        }
        private global::System.Nullable<global::System.Int32> _OBTSSuspendConfinementYears;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> OBTSSuspendConfinementMonths
        {
            get
            {
                return _OBTSSuspendConfinementMonths;
            }
            // Months above 11 are kept as they are.
            set
            {
                this.ReportPropertyChanging("OBTSSuspendConfinementMonths");
                // Null allowed.
                _OBTSSuspendConfinementMonths = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("OBTSSuspendConfinementMonths");
            }
        }
        private global::System.Nullable<global::System.Int32> _OBTSSuspendConfinementMonths;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> OBTSSuspendConfinementDays
        {
            get
            {
                return _OBTSSuspendConfinementDays;
            }
            // Int32 days.
            set
            {
                this.ReportPropertyChanging("OBTSSuspendConfinementDays");
                // Reassigning the same value still notifies.
                _OBTSSuspendConfinementDays = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("OBTSSuspendConfinementDays");
            }
        }
        private global::System.Nullable<global::System.Int32> _OBTSSuspendConfinementDays;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String CreditTimeServedCode
        {
            get
            {
                return _CreditTimeServedCode;
            }
            // The code is independent of the CreditTimeServed amounts.
            set
            {
                this.ReportPropertyChanging("CreditTimeServedCode");
                // Null allowed.
                _CreditTimeServedCode = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("CreditTimeServedCode");
            }
        }
        private global::System.String _CreditTimeServedCode;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Decimal> CreditTimeServedYears
        {
            get
            {
                return _CreditTimeServedYears;
            }
            // Decimal credit, so 0.5 years is accepted.
            set
            {
                this.ReportPropertyChanging("CreditTimeServedYears");
                // No check against any confinement term.
                _CreditTimeServedYears = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("CreditTimeServedYears");
            }
        }
        private global::System.Nullable<global::System.Decimal> _CreditTimeServedYears;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Decimal> CreditTimeServedMonths
        {
            get
            {
                return _CreditTimeServedMonths;
            }
            // No carry into years.
            set
            {
                this.ReportPropertyChanging("CreditTimeServedMonths");
                // Null allowed.
                _CreditTimeServedMonths = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("CreditTimeServedMonths");
            }
        }
        private global::System.Nullable<global::System.Decimal> _CreditTimeServedMonths;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Decimal> CreditTimeServedDays
        {
            get
            {
                return _CreditTimeServedDays;
            }
            // Fractional days are stored exactly.
            set
            {
                this.ReportPropertyChanging("CreditTimeServedDays");
                // Stored as given.
                _CreditTimeServedDays = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("CreditTimeServedDays");
            }
        }
        private global::System.Nullable<global::System.Decimal> _CreditTimeServedDays;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> OBTSCreditTimeServedHours
        {
            get
            {
                return _OBTSCreditTimeServedHours;
            }
            // Credit in hours as Int32; nothing converts it to or from CreditTimeServedDays.
            set
            {
                this.ReportPropertyChanging("OBTSCreditTimeServedHours");
                // Null is distinct from 0 hours.
                _OBTSCreditTimeServedHours = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("OBTSCreditTimeServedHours");
            }
        }
        private global::System.Nullable<global::System.Int32> _OBTSCreditTimeServedHours;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String ProbationTypeCode
        {
            get
            {
                return _ProbationTypeCode;
            }
            // The probation type is free text.
            set
            {
                this.ReportPropertyChanging("ProbationTypeCode");
                // Null allowed.
                _ProbationTypeCode = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("ProbationTypeCode");
            }
        }
        private global::System.String _ProbationTypeCode;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String ProbationLengthCode
        {
            get
            {
                return _ProbationLengthCode;
            }
            // The length code is stored alongside, not derived from, the ProbationLength amounts.
            set
            {
                this.ReportPropertyChanging("ProbationLengthCode");
                // Any text or null.
                _ProbationLengthCode = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("ProbationLengthCode");
            }
        }
        private global::System.String _ProbationLengthCode;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Decimal> ProbationLengthYears
        {
            get
            {
                return _ProbationLengthYears;
            }
            // Decimal years, with no normalisation against months or days.
            set
            {
                this.ReportPropertyChanging("ProbationLengthYears");
                // Null allowed.
                _ProbationLengthYears = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("ProbationLengthYears");
            }
        }
        private global::System.Nullable<global::System.Decimal> _ProbationLengthYears;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Decimal> ProbationLengthMonths
        {
            get
            {
                return _ProbationLengthMonths;
            }
            // Months above 11 are kept.
            set
            {
                this.ReportPropertyChanging("ProbationLengthMonths");
                // Stored as given.
                _ProbationLengthMonths = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("ProbationLengthMonths");
            }
        }
        private global::System.Nullable<global::System.Decimal> _ProbationLengthMonths;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Decimal> ProbationLengthDays
        {
            get
            {
                return _ProbationLengthDays;
            }
            // Fractional days are stored exactly.
            set
            {
                this.ReportPropertyChanging("ProbationLengthDays");
                // Null allowed.
                _ProbationLengthDays = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("ProbationLengthDays");
            }
        }
        private global::System.Nullable<global::System.Decimal> _ProbationLengthDays;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> OBTSProbationLengthYears
        {
            get
            {
                return _OBTSProbationLengthYears;
            }
            // Int32; 1.5 years from ProbationLengthYears has no exact form here.
            set
            {
                this.ReportPropertyChanging("OBTSProbationLengthYears");
                // Independent of the Decimal probation fields.
                _OBTSProbationLengthYears = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("OBTSProbationLengthYears");
            }
        }
        private global::System.Nullable<global::System.Int32> _OBTSProbationLengthYears;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> OBTSProbationLengthMonths
        {
            get
            {
                return _OBTSProbationLengthMonths;
            }
            // Int32 months, stored as given.
            set
            {
                this.ReportPropertyChanging("OBTSProbationLengthMonths");
                // Null allowed.
                _OBTSProbationLengthMonths = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("OBTSProbationLengthMonths");
            }
        }
        private global::System.Nullable<global::System.Int32> _OBTSProbationLengthMonths;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> OBTSProbationLengthDays
        {
            get
            {
                return _OBTSProbationLengthDays;
            }
            // Int32 days.
            set
            {
                this.ReportPropertyChanging("OBTSProbationLengthDays");
                // Notifications fire on every assignment.
                _OBTSProbationLengthDays = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("OBTSProbationLengthDays");
            }
        }
        private global::System.Nullable<global::System.Int32> _OBTSProbationLengthDays;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Decimal> CommunityControlYears
        {
            get
            {
                return _CommunityControlYears;
            }
            // Community control amounts are separate from probation amounts; setting one group
            // leaves the other untouched.
            set
            {
                this.ReportPropertyChanging("CommunityControlYears");
                // Decimal keeps fractions.
                _CommunityControlYears = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("CommunityControlYears");
            }
        }
        private global::System.Nullable<global::System.Decimal> _CommunityControlYears;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Decimal> CommunityControlMonths
        {
            get
            {
                return _CommunityControlMonths;
            }
            // No carry between months and years.
            set
            {
                this.ReportPropertyChanging("CommunityControlMonths");
                // Null allowed.
                _CommunityControlMonths = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("CommunityControlMonths");
            }
        }
        private global::System.Nullable<global::System.Decimal> _CommunityControlMonths;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Decimal> CommunityControlDays
        {
            get
            {
                return _CommunityControlDays;
            }
            // Fractional days stored exactly.
            set
            {
                this.ReportPropertyChanging("CommunityControlDays");
                // Stored as given.
                _CommunityControlDays = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("CommunityControlDays");
            }
        }
        private global::System.Nullable<global::System.Decimal> _CommunityControlDays;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> OBTSCommunityControlYears
        {
            get
            {
                return _OBTSCommunityControlYears;
            }
            // Int32, set independently of CommunityControlYears.
            set
            {
                this.ReportPropertyChanging("OBTSCommunityControlYears");
                // No range check.
                _OBTSCommunityControlYears = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("OBTSCommunityControlYears");
            }
        }
        private global::System.Nullable<global::System.Int32> _OBTSCommunityControlYears;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> OBTSCommunityControlMonths
        {
            get
            {
                return _OBTSCommunityControlMonths;
            }
            // Months above 11 kept.
            set
            {
                this.ReportPropertyChanging("OBTSCommunityControlMonths");
                // Null allowed.
                _OBTSCommunityControlMonths = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("OBTSCommunityControlMonths");
            }
        }
        private global::System.Nullable<global::System.Int32> _OBTSCommunityControlMonths;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> OBTSCommunityControlDays
        {
            get
            {
                return _OBTSCommunityControlDays;
            }
            // Int32 days.
            set
            {
                this.ReportPropertyChanging("OBTSCommunityControlDays");
                // Same-value assignments still notify.
                _OBTSCommunityControlDays = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("OBTSCommunityControlDays");
            }
        }
        private global::System.Nullable<global::System.Int32> _OBTSCommunityControlDays;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String DLActionCode
        {
            get
            {
                return _DLActionCode;
            }
            // Free text action code.
            set
            {
                this.ReportPropertyChanging("DLActionCode");
                // Null allowed.
                _DLActionCode = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("DLActionCode");
            }
        }
        private global::System.String _DLActionCode;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String LicenseSuspendedCode
        {
            get
            {
                return _LicenseSuspendedCode;
            }
            // The code is independent of the LicenseSuspended amounts and of DLSuspensionStartDate
            // and End.
            set
            {
                this.ReportPropertyChanging("LicenseSuspendedCode");
                // Null allowed.
                _LicenseSuspendedCode = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("LicenseSuspendedCode");
            }
        }
        private global::System.String _LicenseSuspendedCode;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Decimal> LicenseSuspendedYears
        {
            get
            {
                return _LicenseSuspendedYears;
            }
            // Decimal years; the dates are not derived from this amount.
            set
            {
                this.ReportPropertyChanging("LicenseSuspendedYears");
                // Stored as given.
                _LicenseSuspendedYears = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("LicenseSuspendedYears");
            }
        }
        private global::System.Nullable<global::System.Decimal> _LicenseSuspendedYears;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Decimal> LicenseSuspendedMonths
        {
            get
            {
                return _LicenseSuspendedMonths;
            }
            // No carry into years.
            set
            {
                this.ReportPropertyChanging("LicenseSuspendedMonths");
                // Null allowed.
                _LicenseSuspendedMonths = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("LicenseSuspendedMonths");
            }
        }
        private global::System.Nullable<global::System.Decimal> _LicenseSuspendedMonths;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Decimal> LicenseSuspendedDays
        {
            get
            {
                return _LicenseSuspendedDays;
            }
            // Fractional days stored exactly.
            set
            {
                this.ReportPropertyChanging("LicenseSuspendedDays");
                // Stored as given.
                _LicenseSuspendedDays = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("LicenseSuspendedDays");
            }
        }
        private global::System.Nullable<global::System.Decimal> _LicenseSuspendedDays;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Boolean> LicenseReceivedByCourt
        {
            get
            {
                return _LicenseReceivedByCourt;
            }
            // Nullable<Boolean> has three states: null for not recorded, false, and true, so
            // readers cannot treat null as false without choosing to.
            set
            {
                this.ReportPropertyChanging("LicenseReceivedByCourt");
                // The Boolean overload of SetValidValue accepts null, since the property is
                // nullable.
                _LicenseReceivedByCourt = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("LicenseReceivedByCourt");
            }
        }
        private global::System.Nullable<global::System.Boolean> _LicenseReceivedByCourt;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> OBTSLicenseSuspendedYears
        {
            get
            {
                return _OBTSLicenseSuspendedYears;
            }
            // Int32, set independently of LicenseSuspendedYears.
            set
            {
                this.ReportPropertyChanging("OBTSLicenseSuspendedYears");
                // No range check.
                _OBTSLicenseSuspendedYears = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("OBTSLicenseSuspendedYears");
            }
        }
        private global::System.Nullable<global::System.Int32> _OBTSLicenseSuspendedYears;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> OBTSLicenseSuspendedMonths
        {
            get
            {
                return _OBTSLicenseSuspendedMonths;
            }
            // Months above 11 kept.
            set
            {
                this.ReportPropertyChanging("OBTSLicenseSuspendedMonths");
                // Null allowed.
                _OBTSLicenseSuspendedMonths = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("OBTSLicenseSuspendedMonths");
            }
        }
        private global::System.Nullable<global::System.Int32> _OBTSLicenseSuspendedMonths;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> OBTSLicenseSuspendedDays
        {
            get
            {
                return _OBTSLicenseSuspendedDays;
            }
            // Int32 days.
            set
            {
                this.ReportPropertyChanging("OBTSLicenseSuspendedDays");
                // Notifications fire even for the same value.
                _OBTSLicenseSuspendedDays = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("OBTSLicenseSuspendedDays");
            }
        }
        private global::System.Nullable<global::System.Int32> _OBTSLicenseSuspendedDays;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Decimal> FineAmount
        {
            get
            {
                return _FineAmount;
            }
            // Decimal money kept exact: 250.75 stays 250.75.
            set
            {
                this.ReportPropertyChanging("FineAmount");
                // Negative values are not rejected.
                _FineAmount = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("FineAmount");
            }
        }
        private global::System.Nullable<global::System.Decimal> _FineAmount;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Decimal> CourtCostAmount
        {
            get
            {
                return _CourtCostAmount;
            }
            // Court cost is separate from FineAmount; no total is kept in this class.
            set
            {
                this.ReportPropertyChanging("CourtCostAmount");
                // Null distinct from 0.
                _CourtCostAmount = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("CourtCostAmount");
            }
        }
        private global::System.Nullable<global::System.Decimal> _CourtCostAmount;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Decimal> RestitutionAmount
        {
            get
            {
                return _RestitutionAmount;
            }
            // RestitutionAmount and RestitutionAmountSentencing are two separate decimals; setting
            // one leaves the other unchanged.
            set
            {
                this.ReportPropertyChanging("RestitutionAmount");
                // Stored exactly as given.
                _RestitutionAmount = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("RestitutionAmount");
            }
        }
        private global::System.Nullable<global::System.Decimal> _RestitutionAmount;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String SentenceProvision1
        {
            get
            {
                return _SentenceProvision1;
            }
            // Provision slots 1 to 5 are independent; filling slot 3 does not need slot 1, and no
            // compaction happens when a slot is cleared.
            set
            {
                this.ReportPropertyChanging("SentenceProvision1");
                // Null allowed.
                _SentenceProvision1 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("SentenceProvision1");
            }
        }
        private global::System.String _SentenceProvision1;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String SentenceProvision2
        {
            get
            {
                return _SentenceProvision2;
            }
            // Independent of the other provision slots.
            set
            {
                this.ReportPropertyChanging("SentenceProvision2");
                // Stored as given.
                _SentenceProvision2 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("SentenceProvision2");
            }
        }
        private global::System.String _SentenceProvision2;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String SentenceProvision3
        {
            get
            {
                return _SentenceProvision3;
            }
            // Any text or null.
            set
            {
                this.ReportPropertyChanging("SentenceProvision3");
                // Same-value assignments still notify.
                _SentenceProvision3 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("SentenceProvision3");
            }
        }
        private global::System.String _SentenceProvision3;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String SentenceProvision4
        {
            get
            {
                return _SentenceProvision4;
            }
            // No ordering among slots is enforced.
            set
            {
                this.ReportPropertyChanging("SentenceProvision4");
                // Null clears the slot.
                _SentenceProvision4 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("SentenceProvision4");
            }
        }
        private global::System.String _SentenceProvision4;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String SentenceProvision5
        {
            get
            {
                return _SentenceProvision5;
            }
            // The last of the five plain provision slots; there is no overflow slot in this class.
            set
            {
                this.ReportPropertyChanging("SentenceProvision5");
                // Stored as given.
                _SentenceProvision5 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("SentenceProvision5");
            }
        }
        private global::System.String _SentenceProvision5;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String SpecialSentenceProvision1
        {
            get
            {
                return _SpecialSentenceProvision1;
            }
            // Special provision slots 1 to 7 are separate from the plain SentenceProvision slots
            // and from each other.
            set
            {
                this.ReportPropertyChanging("SpecialSentenceProvision1");
                // Null allowed.
                _SpecialSentenceProvision1 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("SpecialSentenceProvision1");
            }
        }
        private global::System.String _SpecialSentenceProvision1;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String SpecialSentenceProvision2
        {
            get
            {
                return _SpecialSentenceProvision2;
            }
            // Independent of slot 1.
            set
            {
                this.ReportPropertyChanging("SpecialSentenceProvision2");
                // Stored as given.
                _SpecialSentenceProvision2 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("SpecialSentenceProvision2");
            }
        }
        private global::System.String _SpecialSentenceProvision2;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String SpecialSentenceProvision3
        {
            get
            {
                return _SpecialSentenceProvision3;
            }
            // Slots can be filled in any order.
            set
            {
                this.ReportPropertyChanging("SpecialSentenceProvision3");
                // Null allowed.
                _SpecialSentenceProvision3 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("SpecialSentenceProvision3");
            }
        }
        private global::System.String _SpecialSentenceProvision3;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String SpecialSentenceProvision4
        {
            get
            {
                return _SpecialSentenceProvision4;
            }
            // Any text or null.
            set
            {
                this.ReportPropertyChanging("SpecialSentenceProvision4");
                // Notifications fire for every assignment.
                _SpecialSentenceProvision4 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("SpecialSentenceProvision4");
            }
        }
        private global::System.String _SpecialSentenceProvision4;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String SpecialSentenceProvision5
        {
            get
            {
                return _SpecialSentenceProvision5;
            }
            // Independent of every other slot.
            set
            {
                this.ReportPropertyChanging("SpecialSentenceProvision5");
                // Stored as given.
                _SpecialSentenceProvision5 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("SpecialSentenceProvision5");
            }
        }
        private global::System.String _SpecialSentenceProvision5;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String SpecialSentenceProvision6
        {
            get
            {
                return _SpecialSentenceProvision6;
            }
            // No compaction on clearing.
            set
            {
                this.ReportPropertyChanging("SpecialSentenceProvision6");
                // Null allowed.
                _SpecialSentenceProvision6 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("SpecialSentenceProvision6");
            }
        }
        private global::System.String _SpecialSentenceProvision6;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String SpecialSentenceProvision7
        {
            get
            {
                return _SpecialSentenceProvision7;
            }
            // The last of the seven special slots.
            set
            {
                this.ReportPropertyChanging("SpecialSentenceProvision7");
                // Stored as given.
                _SpecialSentenceProvision7 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("SpecialSentenceProvision7");
            }
        }
        private global::System.String _SpecialSentenceProvision7;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Decimal> DrugTraffickingTermYears
        {
            get
            {
                return _DrugTraffickingTermYears;
            }
            // Decimal term, separate from the confinement amounts.
            set
            {
                this.ReportPropertyChanging("DrugTraffickingTermYears");
                // No normalisation with months or days.
                _DrugTraffickingTermYears = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("DrugTraffickingTermYears");
            }
        }
        private global::System.Nullable<global::System.Decimal> _DrugTraffickingTermYears;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Decimal> DrugTraffickingTermMonths
        {
            get
            {
                return _DrugTraffickingTermMonths;
            }
            // Months above 11 kept.
            set
            {
                this.ReportPropertyChanging("DrugTraffickingTermMonths");
                // Null allowed.
                _DrugTraffickingTermMonths = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("DrugTraffickingTermMonths");
            }
        }
        private global::System.Nullable<global::System.Decimal> _DrugTraffickingTermMonths;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Decimal> DrugTraffickingTermDays
        {
            get
            {
                return _DrugTraffickingTermDays;
            }
            // Fractional days stored exactly.
            set
            {
                this.ReportPropertyChanging("DrugTraffickingTermDays");
                // Stored as given.
                _DrugTraffickingTermDays = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("DrugTraffickingTermDays");
            }
        }
        private global::System.Nullable<global::System.Decimal> _DrugTraffickingTermDays;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> OBTSDrugTraffickingTermYears
        {
            get
            {
                return _OBTSDrugTraffickingTermYears;
            }
            // Int32, set independently of DrugTraffickingTermYears.
            set
            {
                this.ReportPropertyChanging("OBTSDrugTraffickingTermYears");
                // No range check.
                _OBTSDrugTraffickingTermYears = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("OBTSDrugTraffickingTermYears");
            }
        }
        private global::System.Nullable<global::System.Int32> _OBTSDrugTraffickingTermYears;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> OBTSDrugTraffickingTermMonths
        {
            get
            {
                return _OBTSDrugTraffickingTermMonths;
            }
            // Int32 months.
            set
            {
                this.ReportPropertyChanging("OBTSDrugTraffickingTermMonths");
                // Null allowed.
                _OBTSDrugTraffickingTermMonths = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("OBTSDrugTraffickingTermMonths");
            }
        }
        private global::System.Nullable<global::System.Int32> _OBTSDrugTraffickingTermMonths;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> OBTSDrugTraffickingTermDays
        {
            get
            {
                return _OBTSDrugTraffickingTermDays;
            }
            // Int32 days.
            set
            {
                this.ReportPropertyChanging("OBTSDrugTraffickingTermDays");
                // Same-value assignments still notify.
                _OBTSDrugTraffickingTermDays = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("OBTSDrugTraffickingTermDays");
            }
        }
        private global::System.Nullable<global::System.Int32> _OBTSDrugTraffickingTermDays;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Decimal> CostOfSupervisionRate
        {
            get
            {
                return _CostOfSupervisionRate;
            }
            // Decimal rate with no unit attached; whether it is per day or per month is not
            // recorded in this class.
            set
            {
                this.ReportPropertyChanging("CostOfSupervisionRate");
                // Stored exactly as given.
                _CostOfSupervisionRate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("CostOfSupervisionRate");
            }
        }
        private global::System.Nullable<global::System.Decimal> _CostOfSupervisionRate;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> CountyOfSupervision
        {
            get
            {
                return _CountyOfSupervision;
            }
            // The county is an Int32 value, not text; no lookup is done here.
            set
            {
                this.ReportPropertyChanging("CountyOfSupervision");
                // Null allowed.
                _CountyOfSupervision = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("CountyOfSupervision");
            }
        }
        private global::System.Nullable<global::System.Int32> _CountyOfSupervision;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> CommunityServiceHours
        {
            get
            {
                return _CommunityServiceHours;
            }
            // Whole hours only; 2.5 hours cannot be stored.
            set
            {
                this.ReportPropertyChanging("CommunityServiceHours");
                // Null distinct from 0.
                _CommunityServiceHours = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("CommunityServiceHours");
            }
        }
        private global::System.Nullable<global::System.Int32> _CommunityServiceHours;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> RestitutionID
        {
            get
            {
                return _RestitutionID;
            }
            // An integer with no navigation property in this class reading it.
            set
            {
                this.ReportPropertyChanging("RestitutionID");
                // Stored as given.
                _RestitutionID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("RestitutionID");
            }
        }
        private global::System.Nullable<global::System.Int32> _RestitutionID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> PlaintiffAttorneyID
        {
            get
            {
                return _PlaintiffAttorneyID;
            }
            // Set independently of DefendantAttorneyID.
            set
            {
                this.ReportPropertyChanging("PlaintiffAttorneyID");
                // Null allowed.
                _PlaintiffAttorneyID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("PlaintiffAttorneyID");
            }
        }
        private global::System.Nullable<global::System.Int32> _PlaintiffAttorneyID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> DefendantAttorneyID
        {
            get
            {
                return _DefendantAttorneyID;
            }
            // Set independently of PlaintiffAttorneyID and WaivedAttorney.
            set
            {
                this.ReportPropertyChanging("DefendantAttorneyID");
                // Stored as given.
                _DefendantAttorneyID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("DefendantAttorneyID");
            }
        }
        private global::System.Nullable<global::System.Int32> _DefendantAttorneyID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String TrialType
        {
            get
            {
                return _TrialType;
            }
            // Free text; no lookup.
            set
            {
                this.ReportPropertyChanging("TrialType");
                // Null allowed.
                _TrialType = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("TrialType");
            }
        }
        private global::System.String _TrialType;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String VerdictTypeCode
        {
            get
            {
                return _VerdictTypeCode;
            }
            // Set independently of VerdictDate.
            set
            {
                this.ReportPropertyChanging("VerdictTypeCode");
                // Any text or null.
                _VerdictTypeCode = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("VerdictTypeCode");
            }
        }
        private global::System.String _VerdictTypeCode;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String AppearanceTypeCode
        {
            get
            {
                return _AppearanceTypeCode;
            }
            // Free text code.
            set
            {
                this.ReportPropertyChanging("AppearanceTypeCode");
                // Null allowed.
                _AppearanceTypeCode = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("AppearanceTypeCode");
            }
        }
        private global::System.String _AppearanceTypeCode;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String DLRestrictedCode
        {
            get
            {
                return _DLRestrictedCode;
            }
            // DLRestrictedCode and LicenseRestrictedCode are separate columns; setting one leaves
            // the other unchanged.
            set
            {
                this.ReportPropertyChanging("DLRestrictedCode");
                // Stored as given.
                _DLRestrictedCode = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("DLRestrictedCode");
            }
        }
        private global::System.String _DLRestrictedCode;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String LicenseRestrictedCode
        {
            get
            {
                return _LicenseRestrictedCode;
            }
            // Set independently of the LicenseRestricted amounts.
            set
            {
                this.ReportPropertyChanging("LicenseRestrictedCode");
                // Null allowed.
                _LicenseRestrictedCode = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("LicenseRestrictedCode");
            }
        }
        private global::System.String _LicenseRestrictedCode;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Decimal> LicenseRestrictedYears
        {
            get
            {
                return _LicenseRestrictedYears;
            }
            // Decimal years, no normalisation.
            set
            {
                this.ReportPropertyChanging("LicenseRestrictedYears");
                // Stored as given.
                _LicenseRestrictedYears = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("LicenseRestrictedYears");
            }
        }
        private global::System.Nullable<global::System.Decimal> _LicenseRestrictedYears;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Decimal> LicenseRestrictedMonths
        {
            get
            {
                return _LicenseRestrictedMonths;
            }
            // Months above 11 kept.
            set
            {
                this.ReportPropertyChanging("LicenseRestrictedMonths");
                // Null allowed.
                _LicenseRestrictedMonths = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("LicenseRestrictedMonths");
            }
        }
        private global::System.Nullable<global::System.Decimal> _LicenseRestrictedMonths;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Decimal> LicenseRestrictedDays
        {
            get
            {
                return _LicenseRestrictedDays;
            }
            // Fractional days stored exactly.
            set
            {
                this.ReportPropertyChanging("LicenseRestrictedDays");
                // Stored as given.
                _LicenseRestrictedDays = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("LicenseRestrictedDays");
            }
        }
        private global::System.Nullable<global::System.Decimal> _LicenseRestrictedDays;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> OBTSLicenseRestrictedYears
        {
            get
            {
                return _OBTSLicenseRestrictedYears;
            }
            // Int32, set independently of LicenseRestrictedYears.
            set
            {
                this.ReportPropertyChanging("OBTSLicenseRestrictedYears");
                // No range check.
                _OBTSLicenseRestrictedYears = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("OBTSLicenseRestrictedYears");
            }
        }
        private global::System.Nullable<global::System.Int32> _OBTSLicenseRestrictedYears;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> OBTSLicenseRestrictedMonths
        {
            get
            {
                return _OBTSLicenseRestrictedMonths;
            }
            // Int32 months.
            set
            {
                this.ReportPropertyChanging("OBTSLicenseRestrictedMonths");
                // Null allowed.
                _OBTSLicenseRestrictedMonths = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("OBTSLicenseRestrictedMonths");
            }
        }
        private global::System.Nullable<global::System.Int32> _OBTSLicenseRestrictedMonths;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> OBTSLicenseRestrictedDays
        {
            get
            {
                return _OBTSLicenseRestrictedDays;
            }
            // Int32 days.
            set
            {
                this.ReportPropertyChanging("OBTSLicenseRestrictedDays");
                // Same-value assignments still notify.
                _OBTSLicenseRestrictedDays = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("OBTSLicenseRestrictedDays");
            }
        }
        private global::System.Nullable<global::System.Int32> _OBTSLicenseRestrictedDays;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> FailureTermDays
        {
            get
            {
                return _FailureTermDays;
            }
            // Whole days as Int32.
            set
            {
                this.ReportPropertyChanging("FailureTermDays");
                // Null distinct from 0.
                _FailureTermDays = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("FailureTermDays");
            }
        }
        private global::System.Nullable<global::System.Int32> _FailureTermDays;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> FailureTermCreditTimeServed
        {
            get
            {
                return _FailureTermCreditTimeServed;
            }
            // Despite the name, stored as an Int32 count, not a flag; any integer passes.
            set
            {
                this.ReportPropertyChanging("FailureTermCreditTimeServed");
                // Stored as given.
                _FailureTermCreditTimeServed = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("FailureTermCreditTimeServed");
            }
        }
        private global::System.Nullable<global::System.Int32> _FailureTermCreditTimeServed;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Boolean> GuidelinesWaived
        {
            get
            {
                return _GuidelinesWaived;
            }
            // Three-state flag: null, false, true.
            set
            {
                this.ReportPropertyChanging("GuidelinesWaived");
                // Null allowed.
                _GuidelinesWaived = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("GuidelinesWaived");
            }
        }
        private global::System.Nullable<global::System.Boolean> _GuidelinesWaived;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Boolean> DLReExam
        {
            get
            {
                return _DLReExam;
            }
            // Three-state flag; null is not the same as false.
            set
            {
                this.ReportPropertyChanging("DLReExam");
                // Stored as given.
                _DLReExam = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("DLReExam");
            }
        }
        private global::System.Nullable<global::System.Boolean> _DLReExam;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Boolean> IsDocketed
        {
            get
            {
                return _IsDocketed;
            }
            // Nullable<Boolean>, so a charge can be docketed, not docketed, or unrecorded.
            set
            {
                this.ReportPropertyChanging("IsDocketed");
                // Null allowed.
                _IsDocketed = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("IsDocketed");
            }
        }
        private global::System.Nullable<global::System.Boolean> _IsDocketed;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Boolean> DocketSentencingChangesOnly
        {
            get
            {
                return _DocketSentencingChangesOnly;
            }
            // Set independently of IsDocketed; true here with IsDocketed false is accepted.
            set
            {
                this.ReportPropertyChanging("DocketSentencingChangesOnly");
                // Stored as given.
                _DocketSentencingChangesOnly = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("DocketSentencingChangesOnly");
            }
        }
        private global::System.Nullable<global::System.Boolean> _DocketSentencingChangesOnly;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> CaseProcessActionID
        {
            get
            {
                return _CaseProcessActionID;
            }
            // Plain integer; no navigation property here reads it.
            set
            {
                this.ReportPropertyChanging("CaseProcessActionID");
                // Null allowed.
                _CaseProcessActionID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("CaseProcessActionID");
            }
        }
        private global::System.Nullable<global::System.Int32> _CaseProcessActionID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> SentencingJudgeID
        {
            get
            {
                return _SentencingJudgeID;
            }
            // Setting this integer does not change the SentencingJudge navigation property; the
            // two are set independently in this class.
            set
            {
                this.ReportPropertyChanging("SentencingJudgeID");
                // Stored as given.
                _SentencingJudgeID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("SentencingJudgeID");
            }
        }
        private global::System.Nullable<global::System.Int32> _SentencingJudgeID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String Commitment
        {
            get
            {
                return _Commitment;
            }
            // Free text.
            set
            {
                this.ReportPropertyChanging("Commitment");
                // Null allowed.
                _Commitment = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("Commitment");
            }
        }
        private global::System.String _Commitment;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String FollowedBy
        {
            get
            {
                return _FollowedBy;
            }
            // Free text, not a reference to another record.
            set
            {
                this.ReportPropertyChanging("FollowedBy");
                // Stored as given.
                _FollowedBy = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("FollowedBy");
            }
        }
        private global::System.String _FollowedBy;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Boolean> JudicialWarning
        {
            get
            {
                return _JudicialWarning;
            }
            // Three-state flag.
            set
            {
                this.ReportPropertyChanging("JudicialWarning");
                // Null allowed.
                _JudicialWarning = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("JudicialWarning");
            }
        }
        private global::System.Nullable<global::System.Boolean> _JudicialWarning;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Boolean> AlternativeCourtSanction
        {
            get
            {
                return _AlternativeCourtSanction;
            }
            // Three-state flag, independent of NonJudicial.
            set
            {
                this.ReportPropertyChanging("AlternativeCourtSanction");
                // Stored as given.
                _AlternativeCourtSanction = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("AlternativeCourtSanction");
            }
        }
        private global::System.Nullable<global::System.Boolean> _AlternativeCourtSanction;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Boolean> NonJudicial
        {
            get
            {
                return _NonJudicial;
            }
            // Three-state flag.
            set
            {
                this.ReportPropertyChanging("NonJudicial");
                // Null allowed.
                _NonJudicial = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("NonJudicial");
            }
        }
        private global::System.Nullable<global::System.Boolean> _NonJudicial;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String ImpoundmentVIN
        {
            get
            {
                return _ImpoundmentVIN;
            }
            // Stored as text without format or length checks.
            set
            {
                this.ReportPropertyChanging("ImpoundmentVIN");
                // Null allowed.
                _ImpoundmentVIN = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("ImpoundmentVIN");
            }
        }
        private global::System.String _ImpoundmentVIN;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> ImpoundmentNoticeDate
        {
            get
            {
                return _ImpoundmentNoticeDate;
            }
            // A notice date; no tie to ImpoundmentDays is enforced.
            set
            {
                this.ReportPropertyChanging("ImpoundmentNoticeDate");
                // Stored with its time part.
                _ImpoundmentNoticeDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("ImpoundmentNoticeDate");
            }
        }
        private global::System.Nullable<global::System.DateTime> _ImpoundmentNoticeDate;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String ImpoundmentPlateNumber
        {
            get
            {
                return _ImpoundmentPlateNumber;
            }
            // Plate text kept as given, including spacing and case.
            set
            {
                this.ReportPropertyChanging("ImpoundmentPlateNumber");
                // Null allowed.
                _ImpoundmentPlateNumber = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("ImpoundmentPlateNumber");
            }
        }
        private global::System.String _ImpoundmentPlateNumber;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> ImpoundmentVehicleYear
        {
            get
            {
                return _ImpoundmentVehicleYear;
            }
            // Stored as Int32 with no range check; 0 or a future year is accepted.
            set
            {
                this.ReportPropertyChanging("ImpoundmentVehicleYear");
                // Null allowed.
                _ImpoundmentVehicleYear = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("ImpoundmentVehicleYear");
            }
        }
        private global::System.Nullable<global::System.Int32> _ImpoundmentVehicleYear;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String ImpoundmentVehicleMake
        {
            get
            {
                return _ImpoundmentVehicleMake;
            }
            // Free text.
            set
            {
                this.ReportPropertyChanging("ImpoundmentVehicleMake");
                // Stored as given.
                _ImpoundmentVehicleMake = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("ImpoundmentVehicleMake");
            }
        }
        private global::System.String _ImpoundmentVehicleMake;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String ImpoundmentVehicleModel
        {
            get
            {
                return _ImpoundmentVehicleModel;
            }
            // Free text.
            set
            {
                this.ReportPropertyChanging("ImpoundmentVehicleModel");
                // Null allowed.
                _ImpoundmentVehicleModel = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("ImpoundmentVehicleModel");
            }
        }
        private global::System.String _ImpoundmentVehicleModel;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String ImpoundmentVehicleColor
        {
            get
            {
                return _ImpoundmentVehicleColor;
            }
            // Free text.
            set
            {
                this.ReportPropertyChanging("ImpoundmentVehicleColor");
                // Stored as given.
                _ImpoundmentVehicleColor = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("ImpoundmentVehicleColor");
            }
        }
        private global::System.String _ImpoundmentVehicleColor;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> ImpoundmentDays
        {
            get
            {
                return _ImpoundmentDays;
            }
            // Whole days as Int32.
            set
            {
                this.ReportPropertyChanging("ImpoundmentDays");
                // Null distinct from 0.
                _ImpoundmentDays = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("ImpoundmentDays");
            }
        }
        private global::System.Nullable<global::System.Int32> _ImpoundmentDays;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> ImpoundmentOwnerID
        {
            get
            {
                return _ImpoundmentOwnerID;
            }
            // Set independently of ImpoundmentLienHolderID.
            set
            {
                this.ReportPropertyChanging("ImpoundmentOwnerID");
                // Stored as given.
                _ImpoundmentOwnerID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("ImpoundmentOwnerID");
            }
        }
        private global::System.Nullable<global::System.Int32> _ImpoundmentOwnerID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> ImpoundmentLienHolderID
        {
            get
            {
                return _ImpoundmentLienHolderID;
            }
            // Plain integer.
            set
            {
                this.ReportPropertyChanging("ImpoundmentLienHolderID");
                // Null allowed.
                _ImpoundmentLienHolderID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("ImpoundmentLienHolderID");
            }
        }
        private global::System.Nullable<global::System.Int32> _ImpoundmentLienHolderID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> VerdictDate
        {
            get
            {
                return _VerdictDate;
            }
            // Set independently of VerdictTypeCode and CourtDecisionDate.
            set
            {
                this.ReportPropertyChanging("VerdictDate");
                // Stored with its time part.
                _VerdictDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("VerdictDate");
            }
        }
        private global::System.Nullable<global::System.DateTime> _VerdictDate;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Boolean> IDISchool
        {
            get
            {
                return _IDISchool;
            }
            // Three-state flag.
            set
            {
                this.ReportPropertyChanging("IDISchool");
                // Null allowed.
                _IDISchool = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("IDISchool");
            }
        }
        private global::System.Nullable<global::System.Boolean> _IDISchool;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Boolean> ChildRestraintSchool
        {
            get
            {
                return _ChildRestraintSchool;
            }
            // Three-state flag, independent of IDISchool.
            set
            {
                this.ReportPropertyChanging("ChildRestraintSchool");
                // Stored as given.
                _ChildRestraintSchool = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("ChildRestraintSchool");
            }
        }
        private global::System.Nullable<global::System.Boolean> _ChildRestraintSchool;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> CreateByUserID
        {
            get
            {
                return _CreateByUserID;
            }
            // Nothing in this class fills in the creating user; callers must set it.
            set
            {
                this.ReportPropertyChanging("CreateByUserID");
                // Null allowed.
                _CreateByUserID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("CreateByUserID");
            }
        }
        private global::System.Nullable<global::System.Int32> _CreateByUserID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> CreateDate
        {
            get
            {
                return _CreateDate;
            }
            // Not set automatically on creation; the factory leaves it null.
            set
            {
                this.ReportPropertyChanging("CreateDate");
                // Stored with its time part.
                _CreateDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("CreateDate");
            }
        }
        private global::System.Nullable<global::System.DateTime> _CreateDate;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> ModifyByUserID
        {
            get
            {
                return _ModifyByUserID;
            }
            // Not updated automatically when other properties change.
            set
            {
                this.ReportPropertyChanging("ModifyByUserID");
                // Null allowed.
                _ModifyByUserID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("ModifyByUserID");
            }
        }
        private global::System.Nullable<global::System.Int32> _ModifyByUserID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> ModifyDate
        {
            get
            {
                return _ModifyDate;
            }
            // No setter in this class touches ModifyDate when another value changes, so it
            // reflects only what callers assign.
            set
            {
                this.ReportPropertyChanging("ModifyDate");
                // Stored as given.
                _ModifyDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("ModifyDate");
            }
        }
        private global::System.Nullable<global::System.DateTime> _ModifyDate;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String OBTSErrorMessages
        {
            get
            {
                return _OBTSErrorMessages;
            }
            // Held as one string; multiple messages are not split apart here.
            set
            {
                this.ReportPropertyChanging("OBTSErrorMessages");
                // Null allowed.
                _OBTSErrorMessages = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("OBTSErrorMessages");
            }
        }
        private global::System.String _OBTSErrorMessages;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> DispositionJudgeID
        {
            get
            {
                return _DispositionJudgeID;
            }
            // Separate from JudgeID and SentencingJudgeID.
            set
            {
                this.ReportPropertyChanging("DispositionJudgeID");
                // Stored as given.
                _DispositionJudgeID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("DispositionJudgeID");
            }
        }
        private global::System.Nullable<global::System.Int32> _DispositionJudgeID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> SentencingSchoolHours
        {
            get
            {
                return _SentencingSchoolHours;
            }
            // Whole hours as Int32.
            set
            {
                this.ReportPropertyChanging("SentencingSchoolHours");
                // Null allowed.
                _SentencingSchoolHours = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("SentencingSchoolHours");
            }
        }
        private global::System.Nullable<global::System.Int32> _SentencingSchoolHours;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> DisposedByID
        {
            get
            {
                return _DisposedByID;
            }
            // Plain integer.
            set
            {
                this.ReportPropertyChanging("DisposedByID");
                // Stored as given.
                _DisposedByID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("DisposedByID");
            }
        }
        private global::System.Nullable<global::System.Int32> _DisposedByID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String BookingNumber
        {
            get
            {
                return _BookingNumber;
            }
            // Text, so leading zeros survive.
            set
            {
                this.ReportPropertyChanging("BookingNumber");
                // Null allowed.
                _BookingNumber = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("BookingNumber");
            }
        }
        private global::System.String _BookingNumber;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String RefNumber
        {
            get
            {
                return _RefNumber;
            }
            // Free text.
            set
            {
                this.ReportPropertyChanging("RefNumber");
                // Stored as given.
                _RefNumber = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("RefNumber");
            }
        }
        private global::System.String _RefNumber;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String CommunityControlLengthCode
        {
            get
            {
                return _CommunityControlLengthCode;
            }
            // The code is set independently of the CommunityControl amounts.
            set
            {
                this.ReportPropertyChanging("CommunityControlLengthCode");
                // Null allowed.
                _CommunityControlLengthCode = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("CommunityControlLengthCode");
            }
        }
        private global::System.String _CommunityControlLengthCode;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> ProbationStartDate
        {
            get
            {
                return _ProbationStartDate;
            }
            // No order check against ProbationEndDate: an end before the start is accepted.
            set
            {
                this.ReportPropertyChanging("ProbationStartDate");
                // Stored with its time part.
                _ProbationStartDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("ProbationStartDate");
            }
        }
        private global::System.Nullable<global::System.DateTime> _ProbationStartDate;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> ConfinementStartDate
        {
            get
            {
                return _ConfinementStartDate;
            }
            // Set independently of ProbationStartDate.
            set
            {
                this.ReportPropertyChanging("ConfinementStartDate");
                // Null allowed.
                _ConfinementStartDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("ConfinementStartDate");
            }
        }
        private global::System.Nullable<global::System.DateTime> _ConfinementStartDate;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Boolean> WaivedAttorney
        {
            get
            {
                return _WaivedAttorney;
            }
            // Three-state flag, not linked to DefendantAttorneyID.
            set
            {
                this.ReportPropertyChanging("WaivedAttorney");
                // Stored as given.
                _WaivedAttorney = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("WaivedAttorney");
            }
        }
        private global::System.Nullable<global::System.Boolean> _WaivedAttorney;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> MandateDate
        {
            get
            {
                return _MandateDate;
            }
            // Set independently of AppealDate.
            set
            {
                this.ReportPropertyChanging("MandateDate");
                // Null allowed.
                _MandateDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("MandateDate");
            }
        }
        private global::System.Nullable<global::System.DateTime> _MandateDate;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Decimal> AppealBondAmount
        {
            get
            {
                return _AppealBondAmount;
            }
            // Decimal money, set independently of SetBondAmount and AmendedBondAmount.
            set
            {
                this.ReportPropertyChanging("AppealBondAmount");
                // Stored exactly.
                _AppealBondAmount = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("AppealBondAmount");
            }
        }
        private global::System.Nullable<global::System.Decimal> _AppealBondAmount;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Decimal> AmendedBondAmount
        {
            get
            {
                return _AmendedBondAmount;
            }
            // Setting the amended bond leaves SetBondAmount unchanged; both values stay.
            set
            {
                this.ReportPropertyChanging("AmendedBondAmount");
                // Null allowed.
                _AmendedBondAmount = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("AmendedBondAmount");
            }
        }
        private global::System.Nullable<global::System.Decimal> _AmendedBondAmount;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Boolean> DirectFiling
        {
            get
            {
                return _DirectFiling;
            }
            // Three-state flag.
            set
            {
                this.ReportPropertyChanging("DirectFiling");
                // Stored as given.
                _DirectFiling = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("DirectFiling");
            }
        }
        private global::System.Nullable<global::System.Boolean> _DirectFiling;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Decimal> RestitutionAmountSentencing
        {
            get
            {
                return _RestitutionAmountSentencing;
            }
            // Kept apart from RestitutionAmount; neither is derived from the other.
            set
            {
                this.ReportPropertyChanging("RestitutionAmountSentencing");
                // Stored exactly.
                _RestitutionAmountSentencing = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("RestitutionAmountSentencing");
            }
        }
        private global::System.Nullable<global::System.Decimal> _RestitutionAmountSentencing;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String ComplaintNumber
        {
            get
            {
                return _ComplaintNumber;
            }
            // Text, so leading zeros survive.
            set
            {
                this.ReportPropertyChanging("ComplaintNumber");
                // Null allowed.
                _ComplaintNumber = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("ComplaintNumber");
            }
        }
        private global::System.String _ComplaintNumber;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> ChargePoints
        {
            get
            {
                return _ChargePoints;
            }
            // Whole points as Int32; no range check.
            set
            {
                this.ReportPropertyChanging("ChargePoints");
                // Null distinct from 0.
                _ChargePoints = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("ChargePoints");
            }
        }
        private global::System.Nullable<global::System.Int32> _ChargePoints;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> DLSuspensionStartDate
        {
            get
            {
                return _DLSuspensionStartDate;
            }
            // No order check against DLSuspensionEndDate.
            set
            {
                this.ReportPropertyChanging("DLSuspensionStartDate");
                // Stored with its time part.
                _DLSuspensionStartDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("DLSuspensionStartDate");
            }
        }
        private global::System.Nullable<global::System.DateTime> _DLSuspensionStartDate;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> DLSuspensionEndDate
        {
            get
            {
                return _DLSuspensionEndDate;
            }
            // An end before the start is stored as given.
            set
            {
                this.ReportPropertyChanging("DLSuspensionEndDate");
                // Null allowed.
                _DLSuspensionEndDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("DLSuspensionEndDate");
            }
        }
        private global::System.Nullable<global::System.DateTime> _DLSuspensionEndDate;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> DLModifySuspensionStartDate
        {
            get
            {
                return _DLModifySuspensionStartDate;
            }
            // The modified dates are kept alongside, not in place of, DLSuspensionStartDate and
            // DLSuspensionEndDate.
            set
            {
                this.ReportPropertyChanging("DLModifySuspensionStartDate");
                // Stored as given.
                _DLModifySuspensionStartDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("DLModifySuspensionStartDate");
            }
        }
        private global::System.Nullable<global::System.DateTime> _DLModifySuspensionStartDate;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> DLModifySuspensionEndDate
        {
            get
            {
                return _DLModifySuspensionEndDate;
            }
            // No order check against DLModifySuspensionStartDate.
            set
            {
                this.ReportPropertyChanging("DLModifySuspensionEndDate");
                // Null allowed.
                _DLModifySuspensionEndDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("DLModifySuspensionEndDate");
            }
        }
        private global::System.Nullable<global::System.DateTime> _DLModifySuspensionEndDate;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String DLModificationCode
        {
            get
            {
                return _DLModificationCode;
            }
            // Free text code.
            set
            {
                this.ReportPropertyChanging("DLModificationCode");
                // Stored as given.
                _DLModificationCode = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("DLModificationCode");
            }
        }
        private global::System.String _DLModificationCode;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String CourtStatuteModifiedReason
        {
            get
            {
                return _CourtStatuteModifiedReason;
            }
            // Text, stored without checking CourtStatute or CourtStatuteID.
            set
            {
                this.ReportPropertyChanging("CourtStatuteModifiedReason");
                // Null allowed.
                _CourtStatuteModifiedReason = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("CourtStatuteModifiedReason");
            }
        }
        private global::System.String _CourtStatuteModifiedReason;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String InitialEssentialFacts
        {
            get
            {
                return _InitialEssentialFacts;
            }
            // The fact text and InitialEssentialFactID are set independently; changing the ID does
            // not refresh this text.
            set
            {
                this.ReportPropertyChanging("InitialEssentialFacts");
                // Stored as given.
                _InitialEssentialFacts = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("InitialEssentialFacts");
            }
        }
        private global::System.String _InitialEssentialFacts;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String ProsecutorEssentialFacts
        {
            get
            {
                return _ProsecutorEssentialFacts;
            }
            // Independent of ProsecutorEssentialFactID.
            set
            {
                this.ReportPropertyChanging("ProsecutorEssentialFacts");
                // Null allowed.
                _ProsecutorEssentialFacts = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("ProsecutorEssentialFacts");
            }
        }
        private global::System.String _ProsecutorEssentialFacts;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String CourtEssentialFacts
        {
            get
            {
                return _CourtEssentialFacts;
            }
            // Independent of CourtEssentialFactID.
            set
            {
                this.ReportPropertyChanging("CourtEssentialFacts");
                // Stored as given.
                _CourtEssentialFacts = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("CourtEssentialFacts");
            }
        }
        private global::System.String _CourtEssentialFacts;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> InitialEssentialFactID
        {
            get
            {
                return _InitialEssentialFactID;
            }
            // Plain integer; nothing here loads text from it.
            set
            {
                this.ReportPropertyChanging("InitialEssentialFactID");
                // Null allowed.
                _InitialEssentialFactID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("InitialEssentialFactID");
            }
        }
        private global::System.Nullable<global::System.Int32> _InitialEssentialFactID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> ProsecutorEssentialFactID
        {
            get
            {
                return _ProsecutorEssentialFactID;
            }
            // Plain integer.
            set
            {
                this.ReportPropertyChanging("ProsecutorEssentialFactID");
                // Stored as given.
                _ProsecutorEssentialFactID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("ProsecutorEssentialFactID");
            }
        }
        private global::System.Nullable<global::System.Int32> _ProsecutorEssentialFactID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> CourtEssentialFactID
        {
            get
            {
                return _CourtEssentialFactID;
            }
            // Plain integer.
            set
            {
                this.ReportPropertyChanging("CourtEssentialFactID");
                // Null allowed.
                _CourtEssentialFactID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("CourtEssentialFactID");
            }
        }
        private global::System.Nullable<global::System.Int32> _CourtEssentialFactID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> ProbationEndDate
        {
            get
            {
                return _ProbationEndDate;
            }
            // May be earlier than ProbationStartDate; nothing checks.
            set
            {
                this.ReportPropertyChanging("ProbationEndDate");
                // Stored with its time part.
                _ProbationEndDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("ProbationEndDate");
            }
        }
        private global::System.Nullable<global::System.DateTime> _ProbationEndDate;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String ProsecutorDefermentStatus
        {
            get
            {
                return _ProsecutorDefermentStatus;
            }
            // Free text, independent of ProsecutorDefermentType.
            set
            {
                this.ReportPropertyChanging("ProsecutorDefermentStatus");
                // Null allowed.
                _ProsecutorDefermentStatus = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("ProsecutorDefermentStatus");
            }
        }
        private global::System.String _ProsecutorDefermentStatus;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> ProsecutorDefermentEndDate
        {
            get
            {
                return _ProsecutorDefermentEndDate;
            }
            // No order check against ProsecutorDefermentDate.
            set
            {
                this.ReportPropertyChanging("ProsecutorDefermentEndDate");
                // Stored as given.
                _ProsecutorDefermentEndDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("ProsecutorDefermentEndDate");
            }
        }
        private global::System.Nullable<global::System.DateTime> _ProsecutorDefermentEndDate;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String TextField1
        {
            get
            {
                return _TextField1;
            }
            // TextField1 to TextField25 are independent untyped text slots; the class gives none
            // of them a fixed meaning.
            set
            {
                this.ReportPropertyChanging("TextField1");
                // Null allowed.
                _TextField1 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("TextField1");
            }
        }
        private global::System.String _TextField1;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String TextField2
        {
            get
            {
                return _TextField2;
            }
            // Independent of TextField1.
            set
            {
                this.ReportPropertyChanging("TextField2");
                // Stored as given.
                _TextField2 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("TextField2");
            }
        }
        private global::System.String _TextField2;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String TextField3
        {
            get
            {
                return _TextField3;
            }
            // Slots can be filled in any order.
            set
            {
                this.ReportPropertyChanging("TextField3");
                // Null allowed.
                _TextField3 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("TextField3");
            }
        }
        private global::System.String _TextField3;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String TextField4
        {
            get
            {
                return _TextField4;
            }
            // No compaction when a slot is cleared.
            set
            {
                this.ReportPropertyChanging("TextField4");
                // Stored as given.
                _TextField4 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("TextField4");
            }
        }
        private global::System.String _TextField4;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String TextField5
        {
            get
            {
                return _TextField5;
            }
            // Any text or null.
            set
            {
                this.ReportPropertyChanging("TextField5");
                // Same-value assignments still notify.
                _TextField5 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("TextField5");
            }
        }
        private global::System.String _TextField5;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String TextField6
        {
            get
            {
                return _TextField6;
            }
            // Independent slot.
            set
            {
                this.ReportPropertyChanging("TextField6");
                // Null allowed.
                _TextField6 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("TextField6");
            }
        }
        private global::System.String _TextField6;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String TextField7
        {
            get
            {
                return _TextField7;
            }
            // Independent slot.
            set
            {
                this.ReportPropertyChanging("TextField7");
                // Stored as given.
                _TextField7 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("TextField7");
            }
        }
        private global::System.String _TextField7;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String TextField8
        {
            get
            {
                return _TextField8;
            }
            // Independent slot.
            set
            {
                this.ReportPropertyChanging("TextField8");
                // Null allowed.
                _TextField8 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("TextField8");
            }
        }
        private global::System.String _TextField8;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String TextField9
        {
            get
            {
                return _TextField9;
            }
            // Independent slot.
            set
            {
                this.ReportPropertyChanging("TextField9");
                // Stored as given.
                _TextField9 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("TextField9");
            }
        }
        private global::System.String _TextField9;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String TextField10
        {
            get
            {
                return _TextField10;
            }
            // Independent slot.
            set
            {
                this.ReportPropertyChanging("TextField10");
                // Null allowed.
                _TextField10 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("TextField10");
            }
        }
        private global::System.String _TextField10;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String TextField11
        {
            get
            {
                return _TextField11;
            }
            // Independent slot.
            set
            {
                this.ReportPropertyChanging("TextField11");
                // Stored as given.
                _TextField11 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("TextField11");
            }
        }
        private global::System.String _TextField11;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String TextField12
        {
            get
            {
                return _TextField12;
            }
            // Independent slot.
            set
            {
                this.ReportPropertyChanging("TextField12");
                // Null allowed.
                _TextField12 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("TextField12");
            }
        }
        private global::System.String _TextField12;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String TextField13
        {
            get
            {
                return _TextField13;
            }
            // Independent slot.
            set
            {
                this.ReportPropertyChanging("TextField13");
                // Stored as given.
                _TextField13 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("TextField13");
            }
        }
        private global::System.String _TextField13;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String TextField14
        {
            get
            {
                return _TextField14;
            }
            // Independent slot.
            set
            {
                this.ReportPropertyChanging("TextField14");
                // Null allowed.
                _TextField14 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("TextField14");
            }
        }
        private global::System.String _TextField14;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String TextField15
        {
            get
            {
                return _TextField15;
            }
            // Independent slot.
            set
            {
                this.ReportPropertyChanging("TextField15");
                // Stored as given.
                _TextField15 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("TextField15");
            }
        }
        private global::System.String _TextField15;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String TextField16
        {
            get
            {
                return _TextField16;
            }
            // Independent slot.
            set
            {
                this.ReportPropertyChanging("TextField16");
                // Null allowed.
                _TextField16 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("TextField16");
            }
        }
        private global::System.String _TextField16;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String TextField17
        {
            get
            {
                return _TextField17;
            }
            // Independent slot.
            set
            {
                this.ReportPropertyChanging("TextField17");
                // Stored as given.
                _TextField17 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("TextField17");
            }
        }
        private global::System.String _TextField17;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String TextField18
        {
            get
            {
                return _TextField18;
            }
            // Independent slot.
            set
            {
                this.ReportPropertyChanging("TextField18");
                // Null allowed.
                _TextField18 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("TextField18");
            }
        }
        private global::System.String _TextField18;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String TextField19
        {
            get
            {
                return _TextField19;
            }
            // Independent slot.
            set
            {
                this.ReportPropertyChanging("TextField19");
                // Stored as given.
                _TextField19 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("TextField19");
            }
        }
        private global::System.String _TextField19;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String TextField20
        {
            get
            {
                return _TextField20;
            }
            // Independent slot.
            set
            {
                this.ReportPropertyChanging("TextField20");
                // Null allowed.
                _TextField20 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("TextField20");
            }
        }
        private global::System.String _TextField20;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String TextField21
        {
            get
            {
                return _TextField21;
            }
            // Independent slot.
            set
            {
                this.ReportPropertyChanging("TextField21");
                // Stored as given.
                _TextField21 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("TextField21");
            }
        }
        private global::System.String _TextField21;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String TextField22
        {
            get
            {
                return _TextField22;
            }
            // Independent slot.
            set
            {
                this.ReportPropertyChanging("TextField22");
                // Null allowed.
                _TextField22 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("TextField22");
            }
        }
        private global::System.String _TextField22;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String TextField23
        {
            get
            {
                return _TextField23;
            }
            // Independent slot.
            set
            {
                this.ReportPropertyChanging("TextField23");
                // Stored as given.
                _TextField23 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("TextField23");
            }
        }
        private global::System.String _TextField23;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String TextField24
        {
            get
            {
                return _TextField24;
            }
            // Independent slot.
            set
            {
                this.ReportPropertyChanging("TextField24");
                // Null allowed.
                _TextField24 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("TextField24");
            }
        }
        private global::System.String _TextField24;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String TextField25
        {
            get
            {
                return _TextField25;
            }
            // The last text slot; there is no TextField26.
            set
            {
                this.ReportPropertyChanging("TextField25");
                // Stored as given.
                _TextField25 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("TextField25");
            }
        }
        private global::System.String _TextField25;

        #endregion

        #region Navigation Properties
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Xml.Serialization.XmlIgnoreAttribute()]
        [global::System.Xml.Serialization.SoapIgnoreAttribute()]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblCaseCharge_tblCase", "CourtCase")]
        public cCase CourtCase
        {
            // The related case is looked up by association name and role name, so both strings
            // must match the model exactly or the lookup fails.
            get
            {
                // Value is null when no case is related or the related case has not been loaded
                // into the context.
                return ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cCase>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseCharge_tblCase", "CourtCase").Value;
            }
            // Assigning Value changes the relationship through the RelationshipManager rather than
            // through a field, so the change tracker sees it as a relationship change.
            set
            {
                ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cCase>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseCharge_tblCase", "CourtCase").Value = value;
            }
        }
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.ComponentModel.BrowsableAttribute(false)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Data.Objects.DataClasses.EntityReference<cCase> CourtCaseReference
        {
            // The reference object exposes loading and key details that the plain CourtCase
            // property hides.
            get
            {
                // Returns the EntityReference itself rather than its Value, so callers can inspect
                // it even when no case is loaded.
                return ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cCase>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseCharge_tblCase", "CourtCase");
            }
            // The setter exists so a serializer can restore the reference object.
            set
            {
                // A null value is skipped, leaving the existing reference in place instead of
                // passing null to InitializeRelatedReference.
                if ((value != null))
                {
                    ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.InitializeRelatedReference<cCase>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseCharge_tblCase", "CourtCase", value);
                }
            }
        }
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Xml.Serialization.XmlIgnoreAttribute()]
        [global::System.Xml.Serialization.SoapIgnoreAttribute()]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblCaseCharge_tblStatute1", "Statute")]
        public cStatute InitialStatute
        {
            // Three statute references share the role name "Statute"; only the association name,
            // ending in 1, 2 or 3, tells them apart, so swapping the suffix would read the wrong
            // statute.
            get
            {
                // Returns null if no initial statute is related or it has not been loaded.
                return ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cStatute>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseCharge_tblStatute1", "Statute").Value;
            }
            // Setting Value updates the association ending in 1 and leaves the other two statute
            // links unchanged.
            set
            {
                ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cStatute>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseCharge_tblStatute1", "Statute").Value = value;
            }
        }
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.ComponentModel.BrowsableAttribute(false)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Data.Objects.DataClasses.EntityReference<cStatute> InitialStatuteReference
        {
            // Gives access to the reference object for the association ending in 1.
            get
            {
                // The reference is returned even when its Value is null.
                return ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cStatute>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseCharge_tblStatute1", "Statute");
            }
            // Used to restore the reference object after deserialization.
            set
            {
                // Null is ignored, so the existing reference stays in place.
                if ((value != null))
                {
                    ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.InitializeRelatedReference<cStatute>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseCharge_tblStatute1", "Statute", value);
                }
            }
        }
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Xml.Serialization.XmlIgnoreAttribute()]
        [global::System.Xml.Serialization.SoapIgnoreAttribute()]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblCaseCharge_tblStatute2", "Statute")]
        public cStatute ProsecutorStatute
        {
            // Uses the association ending in 2, independent of the initial and court statute
            // links.
            get
            {
                // Null when no prosecutor statute is related or it is not loaded.
                return ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cStatute>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseCharge_tblStatute2", "Statute").Value;
            }
            // Changes only the association ending in 2.
            set
            {
                ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cStatute>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseCharge_tblStatute2", "Statute").Value = value;
            }
        }
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.ComponentModel.BrowsableAttribute(false)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Data.Objects.DataClasses.EntityReference<cStatute> ProsecutorStatuteReference
        {
            // Gives access to the reference object for the association ending in 2.
            get
            {
                // Returned even when Value is null.
                return ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cStatute>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseCharge_tblStatute2", "Statute");
            }
            // Restores the reference object after deserialization.
            set
            {
                // Null is skipped.
                if ((value != null))
                {
                    ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.InitializeRelatedReference<cStatute>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseCharge_tblStatute2", "Statute", value);
                }
            }
        }
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Xml.Serialization.XmlIgnoreAttribute()]
        [global::System.Xml.Serialization.SoapIgnoreAttribute()]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblCaseCharge_tblStatute3", "Statute")]
        public cStatute CourtStatute
        {
            // Uses the association ending in 3.
            get
            {
                // Null when no court statute is related or it is not loaded.
                return ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cStatute>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseCharge_tblStatute3", "Statute").Value;
            }
            // Changes only the association ending in 3.
            set
            {
                ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cStatute>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseCharge_tblStatute3", "Statute").Value = value;
            }
        }
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.ComponentModel.BrowsableAttribute(false)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Data.Objects.DataClasses.EntityReference<cStatute> CourtStatuteReference
        {
            // Gives access to the reference object for the association ending in 3.
            get
            {
                // Returned even when Value is null.
                return ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cStatute>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseCharge_tblStatute3", "Statute");
            }
            // Restores the reference object after deserialization.
            set
            {
                // Null is skipped, so the existing reference stays.
                if ((value != null))
                {
                    ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.InitializeRelatedReference<cStatute>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseCharge_tblStatute3", "Statute", value);
                }
            }
        }
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Xml.Serialization.XmlIgnoreAttribute()]
        [global::System.Xml.Serialization.SoapIgnoreAttribute()]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblPartyImage_tblCaseCharge", "PartyImage")]
        public global::System.Data.Objects.DataClasses.EntityCollection<cPartyImage> PartyImages
        {
            // A one-to-many link: the collection holds party images related through
            // FK_tblPartyImage_tblCaseCharge, and the XmlIgnore and SoapIgnore attributes keep it
            // out of XML and SOAP output while DataMember keeps it in data-contract output.
            get
            {
                // Returns the EntityCollection owned by the RelationshipManager; adding to or
                // removing from it changes relationships rather than a local list, and it is empty
                // until items are loaded or added.
                return ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedCollection<cPartyImage>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblPartyImage_tblCaseCharge", "PartyImage");
            }
            // Exists so a serializer can restore the collection.
            set
            {
                // A null collection is skipped, leaving the existing collection in place.
                if ((value != null))
                {
                    ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.InitializeRelatedCollection<cPartyImage>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblPartyImage_tblCaseCharge", "PartyImage", value);
                }
            }
        }
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Xml.Serialization.XmlIgnoreAttribute()]
        [global::System.Xml.Serialization.SoapIgnoreAttribute()]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "SentencingJudge", "Party")]
        public cParty SentencingJudge
        {
            // The judge is a cParty found through the SentencingJudge association with role
            // "Party"; ArrestingAgency uses the same role name but a different association.
            get
            {
                // Null when no judge is related or it is not loaded.
                return ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cParty>("Benchmark.Infrastructure.Data.MainModule.Model.SentencingJudge", "Party").Value;
            }
            // Setting Value changes only the SentencingJudge association, not the
            // SentencingJudgeID scalar.
            set
            {
                ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cParty>("Benchmark.Infrastructure.Data.MainModule.Model.SentencingJudge", "Party").Value = value;
            }
        }
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.ComponentModel.BrowsableAttribute(false)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Data.Objects.DataClasses.EntityReference<cParty> SentencingJudgeReference
        {
            // Gives access to the reference object for the SentencingJudge association.
            get
            {
                // Returned even when Value is null.
                return ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cParty>("Benchmark.Infrastructure.Data.MainModule.Model.SentencingJudge", "Party");
            }
            // Restores the reference object after deserialization.
            set
            {
                // Null is skipped.
                if ((value != null))
                {
                    ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.InitializeRelatedReference<cParty>("Benchmark.Infrastructure.Data.MainModule.Model.SentencingJudge", "Party", value);
                }
            }
        }
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Xml.Serialization.XmlIgnoreAttribute()]
        [global::System.Xml.Serialization.SoapIgnoreAttribute()]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "CaseChargeArrestingAgency", "Party")]
        public cParty ArrestingAgency
        {
            // Uses the CaseChargeArrestingAgency association; its "Party" role name matches
            // SentencingJudge, so only the association name keeps them apart.
            get
            {
                // Null when no agency is related or it is not loaded.
                return ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cParty>("Benchmark.Infrastructure.Data.MainModule.Model.CaseChargeArrestingAgency", "Party").Value;
            }
            // Changes only this association; ArrestingAgencyID is set independently.
            set
            {
                ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cParty>("Benchmark.Infrastructure.Data.MainModule.Model.CaseChargeArrestingAgency", "Party").Value = value;
            }
        }
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.ComponentModel.BrowsableAttribute(false)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Data.Objects.DataClasses.EntityReference<cParty> ArrestingAgencyReference
        {
            // Gives access to the reference object for the CaseChargeArrestingAgency association.
            get
            {
                // Returned even when Value is null.
                return ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cParty>("Benchmark.Infrastructure.Data.MainModule.Model.CaseChargeArrestingAgency", "Party");
            }
            // Restores the reference object after deserialization.
            set
            {
                // A null value is skipped, so the existing reference stays in place.
                if ((value != null))
                {
                    ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.InitializeRelatedReference<cParty>("Benchmark.Infrastructure.Data.MainModule.Model.CaseChargeArrestingAgency", "Party", value);
                }
            }
        }

        #endregion

    }
    #endregion

    
}
