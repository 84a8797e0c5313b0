/*
 * Defines an Entity Framework entity object for one row that links a division to a judge: a key,
 * nullable columns, and two references to related entities. Every scalar setter passes its value
 * through StructuralObject.SetValidValue and wraps the store in ReportPropertyChanging and
 * ReportPropertyChanged, so an attached context's change tracker sees each edit. The two
 * navigation pairs do not keep their own state. They read and write through the
 * RelationshipManager that the base EntityObject owns. IsReference=true on the data contract keeps
 * shared references intact when a graph is serialized.
 */
using System;
using System.Data.EntityClient;
using System.Data.Objects;
using System.Data.Objects.DataClasses;
using System.Runtime.Serialization;
using System.ComponentModel;
using System.Xml.Serialization;


namespace Benchmark.Infrastructure.Data.MainModule.Model
{
    /// <summary>
    /// No Metadata Documentation available.
    /// </summary>
    [EdmEntityTypeAttribute(NamespaceName="Benchmark.Infrastructure.Data.MainModule.Model", Name="cDivisionJudge")]
    [Serializable()]
    [DataContractAttribute(IsReference=true)]
    public class cDivisionJudge : EntityObject
    {
        #region Factory Method
        
        /// <summary>
        /// Create a new cDivisionJudge object.
        /// </summary>
        /// <param name="divisionJudgeID">Initial value of the DivisionJudgeID property.</param>
        public static cDivisionJudge CreatecDivisionJudge(global::System.Int32 divisionJudgeID)
        {
            // Only the key is set, and every nullable column starts as null. The new object is not
            // attached to any context until a caller adds or attaches it.
            cDivisionJudge cdivisionjudge = new cDivisionJudge();
            cdivisionjudge.DivisionJudgeID = divisionJudgeID;
            return cdivisionjudge;
        }
        #endregion
        #region Primitive Properties
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=true, IsNullable=false)]
        [DataMemberAttribute()]
        public global::System.Int32 DivisionJudgeID
        {
            get
            {
                return _DivisionJudgeID;
            }
            set
            {
                // Only this setter compares first. Assigning the key its current value therefore
                // raises no notifications, and the key is not reported as changed.
                if (_DivisionJudgeID != value)
                {
                    // The changing call must come before the field is written and the changed call
                    // after it. The tracker can then pair the old and new values; reversing the
                    // order would report the new value as the original.
                    ReportPropertyChanging("DivisionJudgeID");
                    // For a non-nullable Int32 this hands the value back unchanged, so any int,
                    // including 0 or negatives, is stored.
                    _DivisionJudgeID = StructuralObject.SetValidValue(value);
                    ReportPropertyChanged("DivisionJudgeID");
                }
            }
        }
        /// <summary>
        /// The key is 0 when the object is built with new rather than through CreatecDivisionJudge.
        /// </summary>
        private global::System.Int32 _DivisionJudgeID;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> DivisionID
        {
            get
            {
                return _DivisionID;
            }
            set
            {
                // Unlike the key, this setter has no equality check. Assigning the current value,
                // for example 5 over 5, still raises both notifications.
                ReportPropertyChanging("DivisionID");
                _DivisionID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("DivisionID");
            }
        }
        /// <summary>
        /// Stays null until a caller or the materializer assigns it, which matches the
        /// IsNullable=true mapping.
        /// </summary>
        private Nullable<global::System.Int32> _DivisionID;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> JudgeID
        {
            get
            {
                return _JudgeID;
            }
            set
            {
                ReportPropertyChanging("JudgeID");
                _JudgeID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("JudgeID");
            }
        }
        private Nullable<global::System.Int32> _JudgeID;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Decimal> CaseLoadPercent
        {
            get
            {
                return _CaseLoadPercent;
            }
            set
            {
                ReportPropertyChanging("CaseLoadPercent");
                // No range is enforced here. A value such as 150 or -10 is stored as given; only
                // null versus a number is meaningful to this class.
                _CaseLoadPercent = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CaseLoadPercent");
            }
        }
        private Nullable<global::System.Decimal> _CaseLoadPercent;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Int16> EvenOdd
        {
            get
            {
                return _EvenOdd;
            }
            set
            {
                ReportPropertyChanging("EvenOdd");
                // Accepts any Int16 value or null. Nothing in this class limits it to particular
                // values.
                _EvenOdd = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("EvenOdd");
            }
        }
        private Nullable<global::System.Int16> _EvenOdd;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String AlphaValues
        {
            get
            {
                return _AlphaValues;
            }
            set
            {
                ReportPropertyChanging("AlphaValues");
                // The true argument marks the string as nullable, so null is accepted and stored
                // rather than rejected as a constraint violation.
                _AlphaValues = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("AlphaValues");
            }
        }
        private global::System.String _AlphaValues;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> NumberCharacters
        {
            get
            {
                return _NumberCharacters;
            }
            set
            {
                ReportPropertyChanging("NumberCharacters");
                // Accepts any int or null. The setter does not compare this value with
                // AlphaValues.
                _NumberCharacters = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("NumberCharacters");
            }
        }
        private Nullable<global::System.Int32> _NumberCharacters;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> AssignmentCounter
        {
            get
            {
                return _AssignmentCounter;
            }
            set
            {
                ReportPropertyChanging("AssignmentCounter");
                // The setter only stores what it is given. Nothing here increments it, so a caller
                // that wants to count must read it, treat null as needed, and assign the new
                // total.
                _AssignmentCounter = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("AssignmentCounter");
            }
        }
        private Nullable<global::System.Int32> _AssignmentCounter;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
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
                ReportPropertyChanging("CreateByUserID");
                // Audit column: whichever user ID the caller assigns is stored as is, with null
                // allowed.
                _CreateByUserID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CreateByUserID");
            }
        }
        private Nullable<global::System.Int32> _CreateByUserID;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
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
                ReportPropertyChanging("CreateDate");
                // No code here stamps the current time. It stays null unless a caller assigns it,
                // and the value is stored as given.
                _CreateDate = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CreateDate");
            }
        }
        private Nullable<global::System.DateTime> _CreateDate;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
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
                ReportPropertyChanging("ModifyByUserID");
                // Like CreateByUserID, it is filled only by an explicit assignment, never by the
                // setters of the other properties.
                _ModifyByUserID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ModifyByUserID");
            }
        }
        private Nullable<global::System.Int32> _ModifyByUserID;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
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
                ReportPropertyChanging("ModifyDate");
                // Editing another property does not update this date. Callers must set it
                // themselves if they want it to track changes.
                _ModifyDate = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ModifyDate");
            }
        }
        private Nullable<global::System.DateTime> _ModifyDate;
    
        #endregion
        #region Navigation Properties
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [XmlIgnoreAttribute()]
        [SoapIgnoreAttribute()]
        [DataMemberAttribute()]
        [EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblDivisionJudge_tblDivision", "tblDivision")]
        public cDivision Divison
        {
            get
            {
                // The relationship name and role must match the model's association exactly, or
                // the lookup fails at runtime. Value is the related cDivision held in the
                // reference, or null when none is present.
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cDivision>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblDivisionJudge_tblDivision", "tblDivision").Value;
            }
            // Writing Value rewires the relationship through the manager, and assigning null
            // removes the link. When both ends are tracked, the context records the change for
            // saving.
            set
            {
                ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cDivision>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblDivisionJudge_tblDivision", "tblDivision").Value = value;
            }
        }
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [BrowsableAttribute(false)]
        [DataMemberAttribute()]
        public EntityReference<cDivision> DivisonReference
        {
            get
            {
                // Returns the EntityReference object itself rather than its target, so callers can
                // work with the reference directly, for example to call Load or read its
                // EntityKey. This property carries the relationship in data-contract
                // serialization, while the entity property is skipped by XML and SOAP serializers.
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cDivision>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblDivisionJudge_tblDivision", "tblDivision");
            }
            set
            {
                // A null value is ignored and the existing reference is kept. A non-null one is
                // handed to InitializeRelatedReference, which binds it to this entity's
                // relationship manager.
                if ((value != null))
                {
                    ((IEntityWithRelationships)this).RelationshipManager.InitializeRelatedReference<cDivision>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblDivisionJudge_tblDivision", "tblDivision", value);
                }
            }
        }
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [XmlIgnoreAttribute()]
        [SoapIgnoreAttribute()]
        [DataMemberAttribute()]
        [EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblDivisionJudge_tblParty", "Party")]
        public cParty Party
        {
            get
            {
                // Uses the FK_tblDivisionJudge_tblParty association with the Party role and
                // returns the related cParty, or null when the reference holds none.
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cParty>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblDivisionJudge_tblParty", "Party").Value;
            }
            // As with Divison, assigning a cParty links this row to it, and assigning null clears
            // the link.
            set
            {
                ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cParty>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblDivisionJudge_tblParty", "Party").Value = value;
            }
        }
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [BrowsableAttribute(false)]
        [DataMemberAttribute()]
        public EntityReference<cParty> PartyReference
        {
            get
            {
                // Exposes the cParty reference for explicit loading or key access. It shares the
                // same manager entry as the Party property, so the two always agree.
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cParty>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblDivisionJudge_tblParty", "Party");
            }
            set
            {
                // Null is ignored here too, so setting PartyReference to null cannot detach the
                // party. Assign null to Party for that.
                if ((value != null))
                {
                    ((IEntityWithRelationships)this).RelationshipManager.InitializeRelatedReference<cParty>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblDivisionJudge_tblParty", "Party", value);
                }
            }
        }
        #endregion
    }
}
