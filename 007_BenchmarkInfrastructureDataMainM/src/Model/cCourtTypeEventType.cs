/*
 * Maps a court type to an event type as an Entity Framework entity, storing scheduling settings, a
 * day offset, result and docket key strings, and creator and modifier IDs and dates. Scalars
 * follow the same pattern as cCourtTypeDivision: a private field whose setter reports Changing,
 * writes through SetValidValue, then reports Changed so the context's tracker sees each change.
 * Two navigation properties reach cCourtType and cEventType through the RelationshipManager, each
 * with a paired EntityReference property. The static factory sets only the key.
 */
using System;
using System.ComponentModel;
using System.Data.Objects.DataClasses;
using System.Runtime.Serialization;
using System.Xml.Serialization;
namespace Benchmark.Infrastructure.Data.MainModule.Model
{
    /// <summary>
    /// Same serialization setup as cCourtTypeDivision: binary serializable, with object references
    /// preserved by the data contract serializer, and mapped to the cCourtTypeEventType entity
    /// type.
    /// </summary>
    [Serializable()]
    [EdmEntityTypeAttribute(NamespaceName="Benchmark.Infrastructure.Data.MainModule.Model", Name="cCourtTypeEventType")]
    [DataContractAttribute(IsReference=true)]
    public class cCourtTypeEventType : EntityObject
    {
        /// <summary>
        /// Sets only the key; CourtTypeID, EventTypeID and every other scalar start as null, and
        /// both references start empty.
        /// </summary>
        public static cCourtTypeEventType CreatecCourtTypeEventType(int courtTypeEventTypeID)
        {
            return new cCourtTypeEventType
            {    CourtTypeEventTypeID = courtTypeEventTypeID};
        }
    #region Primitive Properties
        /// <summary>
        /// Non-nullable key that identifies the entity in the object context; it is 0 until
        /// assigned.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=true, IsNullable=false)]
        [DataMemberAttribute()]
        public int CourtTypeEventTypeID
        {
            get
            {
                return _CourtTypeEventTypeID;
            }
            set
            {
                // Equality guard: assigning the current key raises no notifications, whereas every
                // other setter below reports on each assignment.
                if (_CourtTypeEventTypeID != value)
                {
                    // Changing before the write and Changed after it let the tracker capture the
                    // old value and then record the new one; keep this order.
                    ReportPropertyChanging("CourtTypeEventTypeID");
                    _CourtTypeEventTypeID = StructuralObject.SetValidValue(value);
                    ReportPropertyChanged("CourtTypeEventTypeID");
                }
            }
        }
        private int _CourtTypeEventTypeID;

        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<int> CourtTypeID
        {
            get
            {
                return _CourtTypeID;
            }
            // No equality check, so assigning the same court type ID again still reports a change.
            // The value is stored without being compared with the CourtType navigation property.
            set
            {
                ReportPropertyChanging("CourtTypeID");
                _CourtTypeID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CourtTypeID");
            }
        }
        private Nullable<int> _CourtTypeID;
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<int> EventTypeID
        {
            get
            {
                return _EventTypeID;
            }
            set
            {
                ReportPropertyChanging("EventTypeID");
                _EventTypeID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("EventTypeID");
            }
        }
        private Nullable<int> _EventTypeID;
        
        /// <summary>
        /// Any short or null is stored; no range check happens here.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<short> AutoSchedule
        {
            get
            {
                return _AutoSchedule;
            }
            set
            {
                ReportPropertyChanging("AutoSchedule");
                _AutoSchedule = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("AutoSchedule");
            }
        }
        private Nullable<short> _AutoSchedule;
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<int> CreateByUserID
        {
            get
            {
                return _CreateByUserID;
            }
            set
            {
                ReportPropertyChanging("CreateByUserID");
                _CreateByUserID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CreateByUserID");
            }
        }
        private Nullable<int> _CreateByUserID;
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<System.DateTime> CreateDate
        {
            get
            {
                return _CreateDate;
            }
            set
            {
                ReportPropertyChanging("CreateDate");
                _CreateDate = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CreateDate");
            }
        }
        private Nullable<System.DateTime> _CreateDate;
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<int> ModifyByUserID
        {
            get
            {
                return _ModifyByUserID;
            }
            set
            {
                ReportPropertyChanging("ModifyByUserID");
                _ModifyByUserID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ModifyByUserID");
            }
        }
        private Nullable<int> _ModifyByUserID;

        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<System.DateTime> ModifyDate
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
        private Nullable<System.DateTime> _ModifyDate;
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public string CaseClosedCourtResult
        {
            get
            {
                return _CaseClosedCourtResult;
            }
            set
            {
                ReportPropertyChanging("CaseClosedCourtResult");
                // true lets null through, as IsNullable=true declares; no trimming or length check
                // happens here.
                _CaseClosedCourtResult = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("CaseClosedCourtResult");
            }
        }
        private string _CaseClosedCourtResult;
        
        /// <summary>
        /// No sign check, so a negative offset such as -3 is stored as given.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<int> DaysOffset
        {
            get
            {
                return _DaysOffset;
            }
            set
            {
                ReportPropertyChanging("DaysOffset");
                _DaysOffset = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("DaysOffset");
            }
        }
        private Nullable<int> _DaysOffset;
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<short> CaseEventRequired
        {
            get
            {
                return _CaseEventRequired;
            }
            set
            {
                ReportPropertyChanging("CaseEventRequired");
                _CaseEventRequired = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CaseEventRequired");
            }
        }
        private Nullable<short> _CaseEventRequired;
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public string CourtDocketListKey
        {
            get
            {
                return _CourtDocketListKey;
            }
            set
            {
                ReportPropertyChanging("CourtDocketListKey");
                // Nullable string like CaseClosedCourtResult; null is accepted and the text is
                // stored unchanged.
                _CourtDocketListKey = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("CourtDocketListKey");
            }
        }
        private string _CourtDocketListKey;
    #endregion
    #region Navigation Properties
    
        /// <summary>
        /// The relationship name differs from the one cCourtTypeDivision uses for its CourtType, so
        /// the two entities' court-type links are separate associations in the model.
        /// </summary>
        [XmlIgnore()]
        [SoapIgnore()]
        [DataMemberAttribute()]
        [EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblCourtTypeEventType_tblCourtType", "CourtType")]
        public cCourtType CourtType
        {
            get
            {
                // Returns the reference's Value, null when no related court type is present; the
                // setter writes the same reference, so assigning null unlinks it.
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cCourtType>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCourtTypeEventType_tblCourtType", "CourtType").Value;
            }
            set
            {
                ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cCourtType>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCourtTypeEventType_tblCourtType", "CourtType").Value = value;
            }
        }
        
        [BrowsableAttribute(false)]
        [DataMemberAttribute()]
        public EntityReference<cCourtType> CourtTypeReference
        {
            get
            {
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cCourtType>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCourtTypeEventType_tblCourtType", "CourtType");
            }
            set
            {
                // Null is ignored. A non-null reference is attached through
                // InitializeRelatedReference, as deserialization does, rather than replacing the
                // linked court type.
                if ((value != null))
                {
                    ((IEntityWithRelationships)this).RelationshipManager.InitializeRelatedReference<cCourtType>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCourtTypeEventType_tblCourtType", "CourtType", value);
                }
            }
        }

        /// <summary>
        /// The role string here is "tblEventType", not the property name EventType. Each
        /// RelationshipManager call must pass the model's role name, so renaming this property must
        /// leave that string unchanged.
        /// </summary>
        [XmlIgnore()]
        [SoapIgnore()]
        [DataMemberAttribute()]
        [EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblCourtTypeEventType_tblEventType", "tblEventType")]
        public cEventType EventType
        {
            get
            {
                // Value is null when no event type is present in the reference; setting null
                // through the property unlinks it.
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cEventType>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCourtTypeEventType_tblEventType", "tblEventType").Value;
            }
            set
            {
                ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cEventType>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCourtTypeEventType_tblEventType", "tblEventType").Value = value;
            }
        }
        
        /// <summary>
        /// Gives direct access to the EntityReference, for example to check IsLoaded or call Load;
        /// it is hidden from property grids.
        /// </summary>
        [BrowsableAttribute(false)]
        [DataMemberAttribute()]
        public EntityReference<cEventType> EventTypeReference
        {
            get
            {
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cEventType>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCourtTypeEventType_tblEventType", "tblEventType");
            }
            set
            {
                // A null assignment is skipped, so this setter can attach a reference but never
                // clear one.
                if ((value != null))
                {
                    ((IEntityWithRelationships)this).RelationshipManager.InitializeRelatedReference<cEventType>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCourtTypeEventType_tblEventType", "tblEventType", value);
                }
            }
        }

    #endregion

    }
}
