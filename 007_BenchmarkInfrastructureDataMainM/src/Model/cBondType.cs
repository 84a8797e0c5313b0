/*
 * Maps one row of the bond-type entity set in the Entity Framework model onto a change-tracked
 * object, so an ObjectContext can track and save it and DataContract serialization can send it.
 * The static factory builds an instance with only its key set. Each scalar property stores into a
 * private backing field, and its setter is wrapped in ReportPropertyChanging and
 * ReportPropertyChanged calls, which is how the inherited EntityObject tells the context's change
 * tracker what was altered. The four collection properties keep no fields of their own: they read
 * and write through the RelationshipManager, using relationship and role names that must match the
 * model. Apart from the key, every scalar property is nullable, so a fresh instance holds null in
 * each one until it is set.
 */
namespace Benchmark.Infrastructure.Data.MainModule.Model {
    
    #region Entities
    
    #region cBondType
    
    /// <summary>
    /// No Metadata Documentation available.
    /// </summary>
    [global::System.Data.Objects.DataClasses.EdmEntityTypeAttribute(NamespaceName="Benchmark.Infrastructure.Data.MainModule.Model", Name="cBondType")]
    [global::System.Runtime.Serialization.DataContractAttribute(IsReference=true)]
    [global::System.Serializable()]
    public class cBondType : global::System.Data.Objects.DataClasses.EntityObject {
        #region Factory Method
        
        /// <summary>
        /// Create a new cBondType object.
        /// </summary>
        /// <param name="bondTypeID">Initial value of the BondTypeID property.</param>
        public static cBondType CreatecBondType(int bondTypeID) {
            // This factory requires only the key. Every other property keeps its default, which is
            // null for the strings and nullable values, so callers assign the rest afterwards.
            cBondType cBondType = new cBondType();
            // Assigning through the property rather than the field runs the setter's equality
            // check. A new instance starts at 0, so a bondTypeID of 0 leaves the value as is and
            // raises no notification. Any other value, for example 7, is reported and stored.
            cBondType.BondTypeID = bondTypeID;
            return cBondType;
        }

        #endregion
        #region Primitive Properties
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=true, IsNullable=false)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public int BondTypeID {
            // Getters here return the backing field directly, with no tracker call.
            get {
                return _BondTypeID;
            }
            set {
                // Unlike the other scalar setters in this class, this one compares first and does
                // nothing when the value is unchanged. Re-assigning the current key therefore
                // reports no key change to the tracker.
                if (_BondTypeID != value) {
                    // The changing notification must come before the field is written, so the
                    // tracker can still see the old value. The changed notification after the
                    // write completes the pair. The name string must match the model's property
                    // name exactly.
                    ReportPropertyChanging("BondTypeID");
                    // For an int, SetValidValue returns the value unchanged, so this stores
                    // exactly what was passed, including zero and negative numbers.
                    _BondTypeID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                    ReportPropertyChanged("BondTypeID");
                }
            }
        }
        /// <summary>
        /// Backing store for the entity key. It holds 0 until a value is assigned through the
        /// setter.
        /// </summary>
        private int _BondTypeID;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string BondTypeCode {
            get {
                return _BondTypeCode;
            }
            // This setter has no equality check. Every assignment, even of the value already held,
            // raises both notifications, so the tracker is told of a change each time it runs. The
            // scalar setters below follow the same pattern.
            set {
                ReportPropertyChanging("BondTypeCode");
                // Passing true as the second argument marks the value as nullable, so
                // SetValidValue lets null through. With false it would throw a ConstraintException
                // on null. Empty strings are stored as given.
                _BondTypeCode = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("BondTypeCode");
            }
        }
        /// <summary>
        /// Null until set. No length or format rule is checked in this class.
        /// </summary>
        private string _BondTypeCode;

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string Description {
            get {
                return _Description;
            }
            set {
                // Null and empty values both pass SetValidValue unchanged, as with the string
                // above.
                ReportPropertyChanging("Description");
                _Description = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("Description");
            }
        }
        private string _Description;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<int> PostDocketCodeID {
            get {
                return _PostDocketCodeID;
            }
            set {
                // A null here means the column has no value. SetValidValue returns a Nullable<int>
                // as passed, null included.
                ReportPropertyChanging("PostDocketCodeID");
                _PostDocketCodeID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("PostDocketCodeID");
            }
        }
        /// <summary>
        /// No navigation property in this class is tied to this value, so changing it alters only
        /// the scalar.
        /// </summary>
        private global::System.Nullable<int> _PostDocketCodeID;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<int> SequenceNumberID {
            get {
                return _SequenceNumberID;
            }
            set {
                ReportPropertyChanging("SequenceNumberID");
                // Like the other nullable ids in this class, this value is not checked against any
                // other table here; it is stored and reported as given.
                _SequenceNumberID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("SequenceNumberID");
            }
        }
        private global::System.Nullable<int> _SequenceNumberID;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<bool> IncludeBondTypeInBondNumber {
            // Boolean flags in this class are Nullable<bool>, so each has three states: true,
            // false, and null for a value never set. A test written as flag == true treats null
            // like false, while flag.Value throws InvalidOperationException on null.
            get {
                return _IncludeBondTypeInBondNumber;
            }
            set {
                ReportPropertyChanging("IncludeBondTypeInBondNumber");
                _IncludeBondTypeInBondNumber = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("IncludeBondTypeInBondNumber");
            }
        }
        private global::System.Nullable<bool> _IncludeBondTypeInBondNumber;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<int> MasterGLID {
            get {
                return _MasterGLID;
            }
            set {
                ReportPropertyChanging("MasterGLID");
                // Stored as given. Zero and negative numbers pass SetValidValue the same way
                // positive ones do.
                _MasterGLID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("MasterGLID");
            }
        }
        private global::System.Nullable<int> _MasterGLID;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<bool> UseForFeesFines {
            get {
                return _UseForFeesFines;
            }
            set {
                // SetValidValue returns a bool? as passed, so true, false and null are all
                // accepted.
                ReportPropertyChanging("UseForFeesFines");
                _UseForFeesFines = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("UseForFeesFines");
            }
        }
        private global::System.Nullable<bool> _UseForFeesFines;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<bool> IncludeInCloseout {
            get {
                return _IncludeInCloseout;
            }
            set {
                ReportPropertyChanging("IncludeInCloseout");
                _IncludeInCloseout = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("IncludeInCloseout");
            }
        }
        private global::System.Nullable<bool> _IncludeInCloseout;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<bool> RequireChargeLink {
            get {
                return _RequireChargeLink;
            }
            set {
                ReportPropertyChanging("RequireChargeLink");
                _RequireChargeLink = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("RequireChargeLink");
            }
        }
        private global::System.Nullable<bool> _RequireChargeLink;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<bool> RequireDefendantInfoToPost {
            get {
                return _RequireDefendantInfoToPost;
            }
            set {
                ReportPropertyChanging("RequireDefendantInfoToPost");
                // The name passed to both report calls is the only link between this setter and
                // the model's property. A block copied for a new column must change both strings,
                // or it will report the wrong member.
                _RequireDefendantInfoToPost = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("RequireDefendantInfoToPost");
            }
        }
        private global::System.Nullable<bool> _RequireDefendantInfoToPost;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<bool> RequireDepositorInfoToPost {
            get {
                return _RequireDepositorInfoToPost;
            }
            set {
                ReportPropertyChanging("RequireDepositorInfoToPost");
                _RequireDepositorInfoToPost = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("RequireDepositorInfoToPost");
            }
        }
        private global::System.Nullable<bool> _RequireDepositorInfoToPost;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<bool> RequireDefendantInfoToRelease {
            get {
                return _RequireDefendantInfoToRelease;
            }
            set {
                ReportPropertyChanging("RequireDefendantInfoToRelease");
                // The release-time and post-time requirements are separate columns. This class
                // stores each one independently and does not keep them consistent with each other.
                _RequireDefendantInfoToRelease = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("RequireDefendantInfoToRelease");
            }
        }
        private global::System.Nullable<bool> _RequireDefendantInfoToRelease;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<bool> RequireDepositorInfoToRelease {
            get {
                return _RequireDepositorInfoToRelease;
            }
            set {
                ReportPropertyChanging("RequireDepositorInfoToRelease");
                _RequireDepositorInfoToRelease = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("RequireDepositorInfoToRelease");
            }
        }
        private global::System.Nullable<bool> _RequireDepositorInfoToRelease;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<bool> RequireChargesDisposedToRelease {
            get {
                return _RequireChargesDisposedToRelease;
            }
            set {
                ReportPropertyChanging("RequireChargesDisposedToRelease");
                _RequireChargesDisposedToRelease = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("RequireChargesDisposedToRelease");
            }
        }
        private global::System.Nullable<bool> _RequireChargesDisposedToRelease;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<bool> RequireIssuedDate {
            get {
                return _RequireIssuedDate;
            }
            set {
                ReportPropertyChanging("RequireIssuedDate");
                _RequireIssuedDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("RequireIssuedDate");
            }
        }
        private global::System.Nullable<bool> _RequireIssuedDate;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<bool> ShowInsuranceInfo {
            get {
                return _ShowInsuranceInfo;
            }
            set {
                ReportPropertyChanging("ShowInsuranceInfo");
                _ShowInsuranceInfo = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ShowInsuranceInfo");
            }
        }
        private global::System.Nullable<bool> _ShowInsuranceInfo;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<bool> SavePayEstreatureTransaction {
            get {
                return _SavePayEstreatureTransaction;
            }
            set {
                ReportPropertyChanging("SavePayEstreatureTransaction");
                _SavePayEstreatureTransaction = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("SavePayEstreatureTransaction");
            }
        }
        private global::System.Nullable<bool> _SavePayEstreatureTransaction;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<bool> RequirePayFeesOnRelease {
            get {
                return _RequirePayFeesOnRelease;
            }
            set {
                ReportPropertyChanging("RequirePayFeesOnRelease");
                _RequirePayFeesOnRelease = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("RequirePayFeesOnRelease");
            }
        }
        private global::System.Nullable<bool> _RequirePayFeesOnRelease;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<bool> PropmptForReceiptOnRelease {
            get {
                return _PropmptForReceiptOnRelease;
            }
            set {
                ReportPropertyChanging("PropmptForReceiptOnRelease");
                // This string must stay spelled exactly as the property and the model spell it. If
                // the tracker cannot find the named member, it rejects the report call.
                _PropmptForReceiptOnRelease = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("PropmptForReceiptOnRelease");
            }
        }
        private global::System.Nullable<bool> _PropmptForReceiptOnRelease;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string RealizationStartDateFieldName {
            get {
                return _RealizationStartDateFieldName;
            }
            set {
                ReportPropertyChanging("RealizationStartDateFieldName");
                // Holds a name as text, not a date. Like the other strings it accepts null because
                // of SetValidValue's nullable flag, and nothing here checks what the name refers
                // to.
                _RealizationStartDateFieldName = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("RealizationStartDateFieldName");
            }
        }
        private string _RealizationStartDateFieldName;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<bool> ShowOriginalCase {
            get {
                return _ShowOriginalCase;
            }
            set {
                ReportPropertyChanging("ShowOriginalCase");
                _ShowOriginalCase = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ShowOriginalCase");
            }
        }
        private global::System.Nullable<bool> _ShowOriginalCase;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<int> CreateByUserID {
            // Nothing in this class fills the values for who created or changed the row, or when.
            // They are written only when a caller assigns them, and otherwise stay null.
            get {
                return _CreateByUserID;
            }
            set {
                ReportPropertyChanging("CreateByUserID");
                _CreateByUserID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CreateByUserID");
            }
        }
        private global::System.Nullable<int> _CreateByUserID;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> CreateDate {
            get {
                return _CreateDate;
            }
            set {
                ReportPropertyChanging("CreateDate");
                // SetValidValue returns the Nullable<DateTime> as passed. Its Kind and time zone
                // are not adjusted here.
                _CreateDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CreateDate");
            }
        }
        private global::System.Nullable<global::System.DateTime> _CreateDate;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<int> ModifyByUserID {
            get {
                return _ModifyByUserID;
            }
            set {
                // ModifyByUserID and ModifyDate are separate columns; setting one does not set the
                // other.
                ReportPropertyChanging("ModifyByUserID");
                _ModifyByUserID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ModifyByUserID");
            }
        }
        private global::System.Nullable<int> _ModifyByUserID;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> ModifyDate {
            get {
                return _ModifyDate;
            }
            set {
                ReportPropertyChanging("ModifyDate");
                _ModifyDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ModifyDate");
            }
        }
        private global::System.Nullable<global::System.DateTime> _ModifyDate;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<bool> RequireCourtEvent {
            get {
                return _RequireCourtEvent;
            }
            set {
                ReportPropertyChanging("RequireCourtEvent");
                _RequireCourtEvent = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("RequireCourtEvent");
            }
        }
        private global::System.Nullable<bool> _RequireCourtEvent;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<bool> DefaultPostDateToIssueDate {
            get {
                return _DefaultPostDateToIssueDate;
            }
            set {
                // Holds a nullable flag, not a DateTime value; the same is true of the next
                // property.
                ReportPropertyChanging("DefaultPostDateToIssueDate");
                _DefaultPostDateToIssueDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("DefaultPostDateToIssueDate");
            }
        }
        private global::System.Nullable<bool> _DefaultPostDateToIssueDate;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<bool> DefaultIssueDate {
            get {
                return _DefaultIssueDate;
            }
            set {
                ReportPropertyChanging("DefaultIssueDate");
                _DefaultIssueDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("DefaultIssueDate");
            }
        }
        private global::System.Nullable<bool> _DefaultIssueDate;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<bool> RequireDepositorParty {
            get {
                return _RequireDepositorParty;
            }
            set {
                ReportPropertyChanging("RequireDepositorParty");
                // Each party and info requirement is its own column, and setting one changes no
                // other.
                _RequireDepositorParty = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("RequireDepositorParty");
            }
        }
        private global::System.Nullable<bool> _RequireDepositorParty;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<bool> RequireDefendantParty {
            get {
                return _RequireDefendantParty;
            }
            set {
                ReportPropertyChanging("RequireDefendantParty");
                _RequireDefendantParty = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("RequireDefendantParty");
            }
        }
        private global::System.Nullable<bool> _RequireDefendantParty;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<bool> WarnIfBookingNumberNotFound {
            get {
                return _WarnIfBookingNumberNotFound;
            }
            set {
                ReportPropertyChanging("WarnIfBookingNumberNotFound");
                _WarnIfBookingNumberNotFound = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("WarnIfBookingNumberNotFound");
            }
        }
        private global::System.Nullable<bool> _WarnIfBookingNumberNotFound;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<bool> RequireInsuranceInfoToPost {
            get {
                return _RequireInsuranceInfoToPost;
            }
            set {
                ReportPropertyChanging("RequireInsuranceInfoToPost");
                // This is the last scalar column. A column added after it needs the same attribute
                // pair, backing field and changing/changed wrapping to be tracked and serialized.
                _RequireInsuranceInfoToPost = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("RequireInsuranceInfoToPost");
            }
        }
        private global::System.Nullable<bool> _RequireInsuranceInfoToPost;
        
        #endregion

        #region Navigation Properties
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Xml.Serialization.XmlIgnoreAttribute()]
        [global::System.Xml.Serialization.SoapIgnoreAttribute()]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblBondTypeBondStatus_tblBondType", "tblBondTypeBondStatu")]
        public global::System.Data.Objects.DataClasses.EntityCollection<cBondTypeBondStatus> tblBondTypeBondStatus {
            // Each read asks the RelationshipManager for the collection by the fully qualified
            // relationship name plus the target role name. Both strings must match the model
            // exactly, and the role name is used as it stands. XmlIgnore and SoapIgnore keep the
            // collection out of XML and SOAP output, while DataMember includes it in DataContract
            // serialization.
            get {
                return ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedCollection<cBondTypeBondStatus>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblBondTypeBondStatus_tblBondType", "tblBondTypeBondStatu");
            }
            // A non-null value is passed to InitializeRelatedCollection, which attaches that
            // collection object to this entity for the named relationship. It does not add items
            // one by one.
            set {
                // Null assignments are ignored, so setting the property to null leaves the current
                // collection in place and never clears the related rows.
                if ((value != null)) {
                    ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.InitializeRelatedCollection<cBondTypeBondStatus>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblBondTypeBondStatus_tblBondType", "tblBondTypeBondStatu", value);
                }
            }
        }
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Xml.Serialization.XmlIgnoreAttribute()]
        [global::System.Xml.Serialization.SoapIgnoreAttribute()]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblBondTypeFee_tblBondType", "tblBondTypeFee")]
        public global::System.Data.Objects.DataClasses.EntityCollection<cBondTypeFee> tblBondTypeFees {
            get {
                // Same pattern as the collection above, for fee rows. Reads go to the
                // RelationshipManager by relationship and role name, and nothing is cached in a
                // field.
                return ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedCollection<cBondTypeFee>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblBondTypeFee_tblBondType", "tblBondTypeFee");
            }
            set {
                // Ignoring null keeps the manager's existing collection instead of passing null to
                // InitializeRelatedCollection.
                if ((value != null)) {
                    ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.InitializeRelatedCollection<cBondTypeFee>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblBondTypeFee_tblBondType", "tblBondTypeFee", value);
                }
            }
        }
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Xml.Serialization.XmlIgnoreAttribute()]
        [global::System.Xml.Serialization.SoapIgnoreAttribute()]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblBondTypeForfeitureRealizationSchedule_tblBondType", "tblBondTypeForfeitureRealizationSchedule")]
        public global::System.Data.Objects.DataClasses.EntityCollection<cBondTypeForfeitureRealizationSchedule> tblBondTypeForfeitureRealizationSchedules {
            get {
                // The relationship name is split over two literals that the + joins into one
                // constant string. The setter below must build the identical name so that both
                // reach the same collection.
                return ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedCollection<cBondTypeForfeitureRealizationSchedule>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblBondTypeForfeitureRealizationS" +
                        "chedule_tblBondType", "tblBondTypeForfeitureRealizationSchedule");
            }
            set {
                // This must be the same concatenated name and role as the getter uses.
                if ((value != null)) {
                    ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.InitializeRelatedCollection<cBondTypeForfeitureRealizationSchedule>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblBondTypeForfeitureRealizationS" +
                            "chedule_tblBondType", "tblBondTypeForfeitureRealizationSchedule", value);
                }
            }
        }
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Xml.Serialization.XmlIgnoreAttribute()]
        [global::System.Xml.Serialization.SoapIgnoreAttribute()]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblCaseBond_tblBondType", "cCaseBond")]
        public global::System.Data.Objects.DataClasses.EntityCollection<cCaseBond> tblCaseBonds {
            get {
                // Here the role name is the entity class name rather than a table-style name. Copy
                // both arguments from the model rather than deriving one from the other.
                return ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedCollection<cCaseBond>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseBond_tblBondType", "cCaseBond");
            }
            set {
                // As with every collection in this class, only non-null values reach
                // InitializeRelatedCollection.
                if ((value != null)) {
                    ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.InitializeRelatedCollection<cCaseBond>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseBond_tblBondType", "cCaseBond", value);
                }
            }
        }
        
        #endregion

    }
    
    #endregion
    
    #endregion
    
}
