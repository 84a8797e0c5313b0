/*
 * Maps one case-task row into the Entity Framework object layer. Each scalar property keeps a
 * private backing field and brackets every write with change reports, so a context that tracks the
 * entity learns of each edit. Three navigation properties read and write the related case, docket
 * and party through the entity's relationship manager. The association and role strings in every
 * getter and setter must match the names in the attributes and the conceptual model, or the lookup
 * fails at run time. Data-contract attributes with reference preservation let the entity and its
 * related graph be serialized.
 */
namespace Benchmark.Infrastructure.Data.MainModule.Model
{
    #region Contexts
    
    using System;
    using System.ComponentModel;
    using System.Data.EntityClient;
    using System.Data.Objects;
    using System.Data.Objects.DataClasses;
    using System.Runtime.Serialization;
    using System.Xml.Serialization;

    /// <summary>
    /// The entity for a case task.
    /// </summary>
    [Serializable]
    [EdmEntityTypeAttribute(NamespaceName="Benchmark.Infrastructure.Data.MainModule.Model", Name="cCaseTask")]
    [DataContractAttribute(IsReference=true)]
    public class cCaseTask : EntityObject
    {
        #region Factory Method
    
        /// <summary>
        /// Create a new cCaseTask object.
        /// </summary>
        /// <param name="caseTaskID">Initial value of the CaseTaskID property.</param>
        public static cCaseTask CreatecCaseTask(int caseTaskID)
        {
            // Only the key is set here. Every other scalar starts as null and no relationship is
            // filled, so callers assign the rest afterwards. For example, CreatecCaseTask(5)
            // yields an entity whose CaseTaskID is 5 and whose CaseID, Complete and Amount are all
            // null. The initializer goes through the key setter, so even this first assignment
            // passes through the change reports.
            return new cCaseTask() { CaseTaskID = caseTaskID };
        }
        #endregion
        #region Primitive Properties
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=true, IsNullable=false)]
        [DataMemberAttribute()]
        public int CaseTaskID
        {
            // The model marks this as the entity key and non-nullable, so this value identifies
            // the row when a context tracks or attaches the entity.
            get
            {
                return _CaseTaskID;
            }
            set
            {
                // The equality guard skips both reports when the same key is written again. The
                // nullable setters below have no such guard and send both reports on every write,
                // even one that repeats the current value.
                if (_CaseTaskID != value)
                {
                    // Reporting before the field changes lets the change tracker capture the old
                    // value and raise PropertyChanging while the old value is still in place.
                    this.ReportPropertyChanging("CaseTaskID");
                    // For a non-nullable int, SetValidValue has nothing to check and returns the
                    // value unchanged. The call only keeps the same pattern as the other setters.
                    _CaseTaskID = StructuralObject.SetValidValue(value);
                    // This report must follow the write, so that the tracker and PropertyChanged
                    // listeners read the new value. Every setter pairs Changing and Changed around
                    // exactly one write.
                    this.ReportPropertyChanged("CaseTaskID");
                }
            }
        }
        /// <summary>
        /// Backing field read by the getter. Writing it directly would skip both reports, leaving a
        /// tracking context unaware of the new key.
        /// </summary>
        private int _CaseTaskID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<int> CaseID
        {
            get
            {
                return _CaseID;
            }
            set
            {
                // There is no equality check here. Assigning the current CaseID again still sends
                // both reports, unlike the key setter above.
                this.ReportPropertyChanging("CaseID");
                // Null is accepted, matching IsNullable=true in the attribute. SetValidValue
                // passes a Nullable<int> through unchanged.
                _CaseID = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("CaseID");
            }
        }
        private Nullable<int> _CaseID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public string SourceTableName
        {
            get
            {
                return _SourceTableName;
            }
            set
            {
                this.ReportPropertyChanging("SourceTableName");
                // The second argument declares the string nullable, so null is stored. With false,
                // SetValidValue would throw a ConstraintException on null. For example,
                // SourceTableName = null stores null and reports the change as usual.
                _SourceTableName = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("SourceTableName");
            }
        }
        private string _SourceTableName;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<int> SourceTableID
        {
            get
            {
                return _SourceTableID;
            }
            set
            {
                this.ReportPropertyChanging("SourceTableID");
                // Nothing in this class ties SourceTableID to SourceTableName. The two can be set
                // independently, in either order, and one can stay null while the other is set.
                _SourceTableID = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("SourceTableID");
            }
        }
        private Nullable<int> _SourceTableID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<int> TaskTypeID
        {
            get
            {
                return _TaskTypeID;
            }
            set
            {
                this.ReportPropertyChanging("TaskTypeID");
                // TaskTypeID and TaskType are separate fields. Setting one here never updates the
                // other, so callers keep them consistent themselves.
                _TaskTypeID = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("TaskTypeID");
            }
        }
        private Nullable<int> _TaskTypeID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public string TaskType
        {
            get
            {
                return _TaskType;
            }
            set
            {
                this.ReportPropertyChanging("TaskType");
                _TaskType = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("TaskType");
            }
        }
        private string _TaskType;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public string TaskDescription
        {
            get
            {
                return _TaskDescription;
            }
            set
            {
                this.ReportPropertyChanging("TaskDescription");
                // SetValidValue checks only nullability for strings. No length or content check
                // happens at this layer.
                _TaskDescription = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("TaskDescription");
            }
        }
        private string _TaskDescription;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.DateTime> StartDate
        {
            get
            {
                return _StartDate;
            }
            set
            {
                this.ReportPropertyChanging("StartDate");
                // No ordering between StartDate and DueDate is enforced here. A due date earlier
                // than the start date is stored as given.
                _StartDate = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("StartDate");
            }
        }
        private Nullable<global::System.DateTime> _StartDate;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.DateTime> DueDate
        {
            get
            {
                return _DueDate;
            }
            set
            {
                this.ReportPropertyChanging("DueDate");
                // Like StartDate, this date is passed through unchanged. Null means no due date
                // has been set.
                _DueDate = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("DueDate");
            }
        }
        private Nullable<global::System.DateTime> _DueDate;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<int> AssignedToPartyID
        {
            get
            {
                return _AssignedToPartyID;
            }
            set
            {
                this.ReportPropertyChanging("AssignedToPartyID");
                // This setter writes only its own field and sends its reports. It does not itself
                // touch the Party navigation property below.
                _AssignedToPartyID = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("AssignedToPartyID");
            }
        }
        private Nullable<int> _AssignedToPartyID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<int> CaseDocketID
        {
            get
            {
                return _CaseDocketID;
            }
            set
            {
                this.ReportPropertyChanging("CaseDocketID");
                _CaseDocketID = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("CaseDocketID");
            }
        }
        private Nullable<int> _CaseDocketID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<bool> Complete
        {
            get
            {
                return _Complete;
            }
            set
            {
                this.ReportPropertyChanging("Complete");
                // Complete is a three-state flag: null, true and false are distinct values. Code
                // reading it must handle null as well as false.
                _Complete = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("Complete");
            }
        }
        private Nullable<bool> _Complete;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<bool> Waived
        {
            get
            {
                return _Waived;
            }
            set
            {
                this.ReportPropertyChanging("Waived");
                // Waived is independent of Complete. Both flags can be true, both can be null, or
                // any other mix can occur, since neither setter looks at the other.
                _Waived = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("Waived");
            }
        }
        private Nullable<bool> _Waived;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.DateTime> CompleteDate
        {
            get
            {
                return _CompleteDate;
            }
            set
            {
                this.ReportPropertyChanging("CompleteDate");
                // Setting CompleteDate does not change Complete or CompleteByUserID. Each of the
                // three is written only through its own setter.
                _CompleteDate = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("CompleteDate");
            }
        }
        private Nullable<global::System.DateTime> _CompleteDate;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<decimal> Amount
        {
            get
            {
                return _Amount;
            }
            set
            {
                this.ReportPropertyChanging("Amount");
                // No range, sign or scale check happens here. SetValidValue passes the decimal, or
                // null, through unchanged.
                _Amount = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("Amount");
            }
        }
        private Nullable<decimal> _Amount;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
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
                this.ReportPropertyChanging("CreateByUserID");
                // Nothing in this class fills the audit values automatically. CreateByUserID and
                // CreateDate are set by callers like any other property.
                _CreateByUserID = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("CreateByUserID");
            }
        }
        private Nullable<int> _CreateByUserID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.DateTime> CreateDate
        {
            get
            {
                return _CreateDate;
            }
            set
            {
                this.ReportPropertyChanging("CreateDate");
                // A null CreateDate is accepted. No default time is assigned when the entity is
                // created by the factory method above.
                _CreateDate = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("CreateDate");
            }
        }
        private Nullable<global::System.DateTime> _CreateDate;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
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
                this.ReportPropertyChanging("ModifyByUserID");
                // ModifyByUserID and ModifyDate are not refreshed by the other setters. Changing a
                // different property leaves them as they were.
                _ModifyByUserID = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("ModifyByUserID");
            }
        }
        private Nullable<int> _ModifyByUserID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.DateTime> ModifyDate
        {
            get
            {
                return _ModifyDate;
            }
            set
            {
                this.ReportPropertyChanging("ModifyDate");
                // Same pass-through pattern as the other dates. Null is stored and reported like
                // any other value.
                _ModifyDate = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("ModifyDate");
            }
        }
        private Nullable<global::System.DateTime> _ModifyDate;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<int> CompleteByUserID
        {
            get
            {
                return _CompleteByUserID;
            }
            set
            {
                this.ReportPropertyChanging("CompleteByUserID");
                // CompleteByUserID is independent of Complete and CompleteDate. Any of the three
                // may be set while the others stay null.
                _CompleteByUserID = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("CompleteByUserID");
            }
        }
        private Nullable<int> _CompleteByUserID;

        #endregion

        #region Navigation Properties
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [XmlIgnoreAttribute()]
        [SoapIgnoreAttribute()]
        [DataMemberAttribute()]
        [EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblCaseTask_tblCase", "cCase")]
        public cCase CourtCase
        {
            get
            {
                // The two strings name the association and the target role. GetRelatedReference
                // returns the same reference object that CourtCaseReference exposes. Its Value is
                // whatever cCase the reference currently holds, or null when none is loaded or
                // attached.
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cCase>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseTask_tblCase", "cCase").Value;
            }
            // Assigning a cCase, or null, through Value changes the relationship itself rather
            // than a scalar field. A tracking context therefore records a relationship change for
            // this task.
            set
            {
                ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cCase>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseTask_tblCase", "cCase").Value = value;
            }
        }
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [BrowsableAttribute(false)]
        [DataMemberAttribute()]
        public EntityReference<cCase> CourtCaseReference
        {
            get
            {
                // This exposes the EntityReference itself, so callers can check IsLoaded or call
                // Load to fetch the case explicitly. Browsable(false) keeps it out of designer
                // property grids.
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cCase>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseTask_tblCase", "cCase");
            }
            set
            {
                // A null assignment is ignored, leaving the existing reference in place. A
                // non-null reference is handed to InitializeRelatedReference, which serializers
                // use to restore a reference that was deserialized along with the entity.
                if ((value != null))
                {
                    ((IEntityWithRelationships)this).RelationshipManager.InitializeRelatedReference<cCase>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseTask_tblCase", "cCase", value);
                }
            }
        }
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [XmlIgnoreAttribute()]
        [SoapIgnoreAttribute()]
        [DataMemberAttribute()]
        [EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblCaseTask_tblCaseDocket", "cCaseDocket")]
        public cCaseDocket CaseDocket
        {
            get
            {
                // Follows the same pattern as CourtCase, using the docket association. It yields
                // null until a cCaseDocket is loaded or attached.
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cCaseDocket>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseTask_tblCaseDocket", "cCaseDocket").Value;
            }
            // Writing Value replaces the docket relationship for this task. Assigning null removes
            // it.
            set
            {
                ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cCaseDocket>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseTask_tblCaseDocket", "cCaseDocket").Value = value;
            }
        }
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [BrowsableAttribute(false)]
        [DataMemberAttribute()]
        public EntityReference<cCaseDocket> CaseDocketReference
        {
            get
            {
                // Returns the reference object shared with CaseDocket, so loading through it fills
                // the value that CaseDocket reads.
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cCaseDocket>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseTask_tblCaseDocket", "cCaseDocket");
            }
            set
            {
                // Same null guard as CourtCaseReference: null is ignored and a deserialized
                // reference is installed.
                if ((value != null))
                {
                    ((IEntityWithRelationships)this).RelationshipManager.InitializeRelatedReference<cCaseDocket>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseTask_tblCaseDocket", "cCaseDocket", value);
                }
            }
        }

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [XmlIgnoreAttribute()]
        [SoapIgnoreAttribute()]
        [DataMemberAttribute()]
        [EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblCaseTask_tblParty", "cParty")]
        public cParty Party
        {
            get
            {
                // XmlIgnore and SoapIgnore stop the XML and SOAP serializers from walking into
                // cParty. DataMember still includes it for data-contract serialization, where
                // IsReference=true preserves shared objects.
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cParty>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseTask_tblParty", "cParty").Value;
            }
            // Writing Value changes the party relationship. It does not itself write
            // AssignedToPartyID.
            set
            {
                ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cParty>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseTask_tblParty", "cParty").Value = value;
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
                // Returns the reference shared with Party, so callers can Load the party
                // explicitly before reading Party.
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cParty>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseTask_tblParty", "cParty");
            }
            set
            {
                // Null is ignored here as well, so setting PartyReference to null never clears an
                // existing relationship.
                if ((value != null))
                {
                    ((IEntityWithRelationships)this).RelationshipManager.InitializeRelatedReference<cParty>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseTask_tblParty", "cParty", value);
                }
            }
        }

        #endregion
    
    }
    
    #endregion
    
}
