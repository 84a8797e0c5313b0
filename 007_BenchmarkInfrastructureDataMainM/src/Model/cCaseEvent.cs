/*
 * Represents one case-event record as an Entity Framework EntityObject whose scalar columns and
 * two relationships are tracked by an object context. Every scalar setter follows the same
 * sequence: ReportPropertyChanging, then StructuralObject.SetValidValue, then
 * ReportPropertyChanged, so the change tracker sees each modification and
 * PropertyChanging/PropertyChanged subscribers are notified. New instances come from the static
 * factory, which fills only the key and leaves every other column null. The navigation properties
 * keep no state of their own; they read and write through the entity's RelationshipManager, keyed
 * by a relationship name and a role name.
 */
using System;
using System.ComponentModel;
using System.Data.Objects.DataClasses;
using System.Runtime.Serialization;
using System.Xml.Serialization;

namespace Benchmark.Infrastructure.Data.MainModule.Model
{
    /// <summary>
    /// No Metadata Documentation available.
    /// </summary>
    [EdmEntityTypeAttribute(NamespaceName="Benchmark.Infrastructure.Data.MainModule.Model", Name="cCaseEvent")]
    [Serializable()]
    [DataContractAttribute(IsReference=true)]
    public class cCaseEvent : EntityObject
    {
        #region Factory Method
    
        /// <summary>
        /// Create a new cCaseEvent object.
        /// </summary>
        /// <param name="caseEventID">Initial value of the CaseEventID property.</param>
        public static cCaseEvent CreatecCaseEvent(global::System.Int32 caseEventID)
        {
            // A plain constructor call, so the entity starts detached: no context tracks it until
            // a caller adds or attaches it.
            cCaseEvent cCaseEvent = new cCaseEvent();
            // This assignment goes through the CaseEventID setter rather than the field. For any
            // id other than 0 it therefore raises the change notifications. For id 0 the setter's
            // equality test skips them, because the field already defaults to 0.
            cCaseEvent.CaseEventID = caseEventID;
            // Every nullable column is still null and both references are empty; the caller fills
            // whatever the stored row needs before saving.
            return cCaseEvent;
        }

        #endregion

        #region Primitive Properties
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=true, IsNullable=false)]
        [DataMemberAttribute()]
        public Int32 CaseEventID
        {
            // Returns the backing field directly, with no load or context lookup.
            get
            {
                return _CaseEventID;
            }
            set
            {
                // Only this setter compares before writing. Assigning the current key, for example
                // 5 when the field already holds 5, raises no events and does not mark the key as
                // modified.
                if (_CaseEventID != value)
                {
                    // Must run before the field changes so the tracker can capture the old value.
                    // On an attached entity, Entity Framework refuses a change to a key member at
                    // this point.
                    ReportPropertyChanging("CaseEventID");
                    // For a non-nullable Int32, SetValidValue returns the value unchanged; the
                    // call keeps the key consistent with the other setters.
                    _CaseEventID = StructuralObject.SetValidValue(value);
                    // Paired with the Changing call above. Skipping either one would leave the
                    // tracker's view of this key out of step with the field.
                    ReportPropertyChanged("CaseEventID");
                }
            }
        }
        /// <summary>
        /// Defaults to 0 until the factory or a materializing query sets it. It is the only
        /// non-nullable column, and the EdmScalarProperty attribute marks it as the entity key.
        /// </summary>
        private Int32 _CaseEventID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<Int32> CaseID
        {
            // Yields null when the column has no value; callers must check HasValue before reading
            // Value.
            get
            {
                return _CaseID;
            }
            set
            {
                // Unlike the key setter there is no equality test here, so assigning the same
                // value still raises both events and marks CaseID as modified. The other scalar
                // setters below behave the same way.
                ReportPropertyChanging("CaseID");
                // With a Nullable<Int32> argument, null passes through as null; no range check is
                // applied.
                _CaseID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CaseID");
            }
        }
        /// <summary>
        /// Holds only the integer. Reading it never loads the related case; the CourtCase property
        /// handles that separately.
        /// </summary>
        private Nullable<Int32> _CaseID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<Int32> EventID
        {
            get
            {
                return _EventID;
            }
            set
            {
                // A plain nullable integer. Writing it here neither checks nor changes the
                // CourtEvent reference further down.
                ReportPropertyChanging("EventID");
                _EventID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("EventID");
            }
        }
        private Nullable<Int32> _EventID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<Int32> CaseEventTypeID
        {
            get
            {
                return _CaseEventTypeID;
            }
            set
            {
                // Stores the type identifier as a bare number; this class does no lookup or
                // validation of which type values exist.
                ReportPropertyChanging("CaseEventTypeID");
                _CaseEventTypeID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CaseEventTypeID");
            }
        }
        private Nullable<Int32> _CaseEventTypeID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<DateTime> CaseStartDateTime
        {
            get
            {
                return _CaseStartDateTime;
            }
            set
            {
                // Accepts any DateTime or null. No ordering against ActualStartDateTime is
                // enforced here, so an actual start earlier than the scheduled one is stored as
                // given.
                ReportPropertyChanging("CaseStartDateTime");
                _CaseStartDateTime = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CaseStartDateTime");
            }
        }
        private Nullable<DateTime> _CaseStartDateTime;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<DateTime> ActualStartDateTime
        {
            get
            {
                return _ActualStartDateTime;
            }
            set
            {
                // Like the other date setters, this stores the DateTime as given; this class
                // applies no time-zone or kind conversion.
                ReportPropertyChanging("ActualStartDateTime");
                _ActualStartDateTime = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ActualStartDateTime");
            }
        }
        private Nullable<DateTime> _ActualStartDateTime;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<Boolean> Present
        {
            get
            {
                // A three-state flag: null means not recorded, which callers should treat
                // differently from false.
                return _Present;
            }
            set
            {
                // Setting this flag does not fill DefendantPresentDate; the flag and its date are
                // independent columns that callers keep consistent.
                ReportPropertyChanging("Present");
                _Present = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("Present");
            }
        }
        private Nullable<Boolean> _Present;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<Boolean> DefAttyPresent
        {
            get
            {
                return _DefAttyPresent;
            }
            set
            {
                // Three-state like Present. Null and false are different stored values.
                ReportPropertyChanging("DefAttyPresent");
                _DefAttyPresent = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("DefAttyPresent");
            }
        }
        private Nullable<Boolean> _DefAttyPresent;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<Boolean> PltfAttyPresent
        {
            get
            {
                return _PltfAttyPresent;
            }
            set
            {
                // Independent of DefAttyPresent and of PltfAttyPresentDate; nothing here keeps
                // them in sync.
                ReportPropertyChanging("PltfAttyPresent");
                _PltfAttyPresent = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("PltfAttyPresent");
            }
        }
        private Nullable<Boolean> _PltfAttyPresent;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public String CourtResult
        {
            get
            {
                return _CourtResult;
            }
            set
            {
                ReportPropertyChanging("CourtResult");
                // The second argument true tells SetValidValue that null is allowed. With false, a
                // null string would raise a ConstraintException instead of being stored. Every
                // string setter in this class passes true.
                _CourtResult = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("CourtResult");
            }
        }
        private String _CourtResult;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<DateTime> CourtResultDate
        {
            get
            {
                return _CourtResultDate;
            }
            set
            {
                ReportPropertyChanging("CourtResultDate");
                // Not linked to CourtResult; either one can be set without the other.
                _CourtResultDate = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CourtResultDate");
            }
        }
        private Nullable<DateTime> _CourtResultDate;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public String Remark
        {
            get
            {
                return _Remark;
            }
            set
            {
                ReportPropertyChanging("Remark");
                // Free text stored as given, with no trimming or length check here; a database
                // column limit, if any, is enforced only when the change is saved.
                _Remark = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("Remark");
            }
        }
        private String _Remark;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<Int32> CreateByUserID
        {
            get
            {
                return _CreateByUserID;
            }
            set
            {
                // The class never fills this or CreateDate itself; whatever writes a new record
                // must set both before saving.
                ReportPropertyChanging("CreateByUserID");
                _CreateByUserID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CreateByUserID");
            }
        }
        private Nullable<Int32> _CreateByUserID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<DateTime> CreateDate
        {
            get
            {
                return _CreateDate;
            }
            set
            {
                // No default is applied, so an entity saved without this being set keeps null in
                // the column.
                ReportPropertyChanging("CreateDate");
                _CreateDate = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CreateDate");
            }
        }
        private Nullable<DateTime> _CreateDate;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<Int32> ModifyByUserID
        {
            get
            {
                return _ModifyByUserID;
            }
            set
            {
                // This audit pair is not updated automatically when other properties change;
                // callers that want it current must set ModifyByUserID and ModifyDate on each
                // edit.
                ReportPropertyChanging("ModifyByUserID");
                _ModifyByUserID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ModifyByUserID");
            }
        }
        private Nullable<Int32> _ModifyByUserID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<DateTime> ModifyDate
        {
            get
            {
                return _ModifyDate;
            }
            set
            {
                ReportPropertyChanging("ModifyDate");
                _ModifyDate = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ModifyDate");
            }
        }
        private Nullable<DateTime> _ModifyDate;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<Int32> ContinuedToCaseEventID
        {
            get
            {
                return _ContinuedToCaseEventID;
            }
            set
            {
                // Only the id of another case-event is held. There is no navigation property for
                // it in this class, and nothing here checks that the id exists or differs from
                // CaseEventID.
                ReportPropertyChanging("ContinuedToCaseEventID");
                _ContinuedToCaseEventID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ContinuedToCaseEventID");
            }
        }
        private Nullable<Int32> _ContinuedToCaseEventID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public String CourtAppearanceLookupCodes
        {
            get
            {
                return _CourtAppearanceLookupCodes;
            }
            set
            {
                ReportPropertyChanging("CourtAppearanceLookupCodes");
                // Holds several codes in a single string. This class neither splits nor validates
                // it, so any format is kept by the code that reads and writes it.
                _CourtAppearanceLookupCodes = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("CourtAppearanceLookupCodes");
            }
        }
        private String _CourtAppearanceLookupCodes;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public String CourtAppearancePartyIDs
        {
            get
            {
                return _CourtAppearancePartyIDs;
            }
            set
            {
                ReportPropertyChanging("CourtAppearancePartyIDs");
                // Stored as one string, like the codes above, with no parsing here; any pairing
                // between the codes and the party ids lives outside this class.
                _CourtAppearancePartyIDs = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("CourtAppearancePartyIDs");
            }
        }
        private String _CourtAppearancePartyIDs;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public String JACSMotionDescription
        {
            get
            {
                return _JACSMotionDescription;
            }
            set
            {
                ReportPropertyChanging("JACSMotionDescription");
                // Free text with nullable semantics identical to the other string columns.
                _JACSMotionDescription = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("JACSMotionDescription");
            }
        }
        private String _JACSMotionDescription;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public String CancelReason
        {
            get
            {
                return _CancelReason;
            }
            set
            {
                ReportPropertyChanging("CancelReason");
                // Independent of every other column; setting it does not change any date or flag
                // on the record.
                _CancelReason = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("CancelReason");
            }
        }
        private String _CancelReason;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<DateTime> DefendantPresentDate
        {
            get
            {
                return _DefendantPresentDate;
            }
            set
            {
                ReportPropertyChanging("DefendantPresentDate");
                // A nullable timestamp separate from the Present flag; null means no time was
                // recorded.
                _DefendantPresentDate = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("DefendantPresentDate");
            }
        }
        private Nullable<DateTime> _DefendantPresentDate;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<DateTime> DefAttyPresentDate
        {
            get
            {
                return _DefAttyPresentDate;
            }
            set
            {
                ReportPropertyChanging("DefAttyPresentDate");
                _DefAttyPresentDate = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("DefAttyPresentDate");
            }
        }
        private Nullable<DateTime> _DefAttyPresentDate;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<DateTime> PltfAttyPresentDate
        {
            get
            {
                return _PltfAttyPresentDate;
            }
            set
            {
                ReportPropertyChanging("PltfAttyPresentDate");
                // Paired by name with PltfAttyPresent, but both are written independently.
                _PltfAttyPresentDate = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("PltfAttyPresentDate");
            }
        }
        private Nullable<DateTime> _PltfAttyPresentDate;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public String Routing
        {
            get
            {
                return _Routing;
            }
            set
            {
                ReportPropertyChanging("Routing");
                // Stored verbatim; this class gives the value no meaning.
                _Routing = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("Routing");
            }
        }
        private String _Routing;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public String AppearanceReason
        {
            get
            {
                return _AppearanceReason;
            }
            set
            {
                ReportPropertyChanging("AppearanceReason");
                // Null allowed, following the same SetValidValue(value, true) rule as the other
                // strings.
                _AppearanceReason = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("AppearanceReason");
            }
        }
        private String _AppearanceReason;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public String AppearanceDuration
        {
            get
            {
                return _AppearanceDuration;
            }
            set
            {
                ReportPropertyChanging("AppearanceDuration");
                // Kept as a string rather than a numeric or TimeSpan type, so callers must parse
                // it themselves before doing any arithmetic on it.
                _AppearanceDuration = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("AppearanceDuration");
            }
        }
        private String _AppearanceDuration;
        #endregion
        #region Navigation Properties
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [XmlIgnoreAttribute()]
        [SoapIgnoreAttribute()]
        [DataMemberAttribute()]
        [EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblCaseEvent_tblCase", "CourtCase")]
        public cCase CourtCase
        {
            // XmlIgnore and SoapIgnore keep the XML serializers from following this link.
            // DataMember still includes it in data-contract serialization, where IsReference=true
            // on the class preserves shared and cyclic object references.
            get
            {
                // The relationship name and the "CourtCase" role must match the
                // EdmRelationshipNavigationProperty attribute above. Value yields the cCase
                // currently held by the reference, which is null when nothing is loaded or
                // attached.
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cCase>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseEvent_tblCase", "CourtCase").Value;
            }
            // Assigning through the EntityReference lets the RelationshipManager record the change
            // and fix up the other end. Assigning null removes the link.
            set
            {
                ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cCase>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseEvent_tblCase", "CourtCase").Value = value;
            }
        }
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [BrowsableAttribute(false)]
        [DataMemberAttribute()]
        public EntityReference<cCase> CourtCaseReference
        {
            // Exposes the EntityReference itself so callers can test IsLoaded, call Load, or set
            // EntityKey without touching the related object. Browsable(false) hides it from
            // designers and property grids.
            get
            {
                // Returns the same reference object the CourtCase property uses, so changes made
                // through either property are visible through the other.
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cCase>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseEvent_tblCase", "CourtCase");
            }
            set
            {
                // A null assignment is silently ignored, so the existing reference survives. A
                // non-null value is handed to InitializeRelatedReference, which wires it into this
                // entity's RelationshipManager; data-contract deserialization sets it this way.
                if ((value != null))
                {
                    ((IEntityWithRelationships)this).RelationshipManager.InitializeRelatedReference<cCase>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseEvent_tblCase", "CourtCase", value);
                }
            }
        }
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [XmlIgnoreAttribute()]
        [SoapIgnoreAttribute()]
        [DataMemberAttribute()]
        [EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblCaseEvent_tblEvent", "tblEvent")]
        public cEvent CourtEvent
        {
            // The role name here is "tblEvent", not "CourtEvent". The attribute and both string
            // literals below must keep that exact name, or the RelationshipManager lookup will not
            // match the model.
            get
            {
                // Same pattern as CourtCase: Value is the currently held cEvent, or null when
                // nothing is loaded or attached.
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cEvent>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseEvent_tblEvent", "tblEvent").Value;
            }
            set
            {
                ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cEvent>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseEvent_tblEvent", "tblEvent").Value = value;
            }
        }
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [BrowsableAttribute(false)]
        [DataMemberAttribute()]
        public EntityReference<cEvent> CourtEventReference
        {
            get
            {
                // Shares its reference with CourtEvent, so loading through this property fills
                // what CourtEvent returns.
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cEvent>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseEvent_tblEvent", "tblEvent");
            }
            set
            {
                // As with CourtCaseReference, assigning null does nothing, and a non-null
                // reference is installed through InitializeRelatedReference under the "tblEvent"
                // role.
                if ((value != null))
                {
                    ((IEntityWithRelationships)this).RelationshipManager.InitializeRelatedReference<cEvent>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseEvent_tblEvent", "tblEvent", value);
                }
            }
        }

        #endregion
    }
}
