/*
 * Maps one court-type-division row to an Entity Framework entity that links a court type, a case
 * type and a division, and holds settings plus creator and modifier IDs and dates. Each scalar
 * value lives in a private backing field. Its setter places the write between
 * ReportPropertyChanging and ReportPropertyChanged, so an attached object context's change tracker
 * can capture the old value and mark the property modified. Three navigation properties resolve
 * cCaseType, cCourtType and cDivision through the RelationshipManager. Each is keyed by a full
 * relationship name and a target role string. The static factory sets only the key.
 */
using System;
using System.ComponentModel;
using System.Data.Objects.DataClasses;
using System.Runtime.Serialization;
using System.Xml.Serialization;
namespace Benchmark.Infrastructure.Data.MainModule.Model
{
    /// <summary>
    /// Serializable permits binary serialization. DataContract with IsReference=true makes the data
    /// contract serializer write each object once and refer back to it, so the cycles created by
    /// navigation properties serialize without endless recursion. EdmEntityType ties the class to
    /// the same-named entity type in the conceptual model namespace.
    /// </summary>
    [Serializable()]
    [EdmEntityTypeAttribute(NamespaceName="Benchmark.Infrastructure.Data.MainModule.Model", Name="cCourtTypeDivision")]
    [DataContractAttribute(IsReference=true)]
    public class cCourtTypeDivision : EntityObject
    {
        /// <summary>
        /// Sets only the key, so every nullable scalar starts as null and every navigation
        /// reference starts empty. For example, CreatecCourtTypeDivision(5) gives an entity whose
        /// CourtTypeID, CaseTypeID and DivisionID are all null until the caller assigns them.
        /// </summary>
        public static cCourtTypeDivision CreatecCourtTypeDivision(int courtTypeDivisionID)
        {
            return new cCourtTypeDivision
            {    CourtTypeDivisionID = courtTypeDivisionID};
        }
    #region Primitive Properties
        /// <summary>
        /// Entity key: EntityKeyProperty=true makes this the identity the object context uses to
        /// find and attach the entity. IsNullable=false matches the plain int type, which is 0
        /// until assigned.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=true, IsNullable=false)]
        [DataMemberAttribute()]
        public int CourtTypeDivisionID
        {
            get
            {
                return _CourtTypeDivisionID;
            }
            set
            {
                // Only the key setter checks for equality first, so assigning the value it already
                // holds raises no notifications. The other setters report a change on every
                // assignment, even of an equal value.
                if (_CourtTypeDivisionID != value)
                {
                    // Changing is reported before the field is written, so the tracker can read
                    // the old value, and Changed after, so it can record the new one; new
                    // properties should keep this same three-step order.
                    ReportPropertyChanging("CourtTypeDivisionID");
                    _CourtTypeDivisionID = StructuralObject.SetValidValue(value);
                    ReportPropertyChanged("CourtTypeDivisionID");
                }
            }
        }
        private int _CourtTypeDivisionID;
        
        /// <summary>
        /// Nullable court type value; null is stored as a valid value. The setter writes only this
        /// field and reports the change, with no call to the RelationshipManager, so the CourtType
        /// navigation property below is read separately.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<int> CourtTypeID
        {
            get
            {
                return _CourtTypeID;
            }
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
        public Nullable<int> CaseTypeID
        {
            get
            {
                return _CaseTypeID;
            }
            set
            {
                ReportPropertyChanging("CaseTypeID");
                _CaseTypeID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CaseTypeID");
            }
        }
        private Nullable<int> _CaseTypeID;
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<int> DivisionID
        {
            get
            {
                return _DivisionID;
            }
            set
            {
                ReportPropertyChanging("DivisionID");
                _DivisionID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("DivisionID");
            }
        }
        private Nullable<int> _DivisionID;
        
        /// <summary>
        /// No range check here: values such as 150.5 or -1 are stored as given, and null is
        /// accepted.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<decimal> CaseLoadPercent
        {
            get
            {
                return _CaseLoadPercent;
            }
            set
            {
                ReportPropertyChanging("CaseLoadPercent");
                _CaseLoadPercent = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CaseLoadPercent");
            }
        }
        private Nullable<decimal> _CaseLoadPercent;
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<short> EvenOdd
        {
            get
            {
                return _EvenOdd;
            }
            set
            {
                ReportPropertyChanging("EvenOdd");
                _EvenOdd = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("EvenOdd");
            }
        }
        private Nullable<short> _EvenOdd;
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public string AlphaValues
        {
            get
            {
                return _AlphaValues;
            }
            set
            {
                ReportPropertyChanging("AlphaValues");
                // The second argument true tells SetValidValue that null is allowed, matching
                // IsNullable=true; passing false would make it throw on null. No length or content
                // check happens here.
                _AlphaValues = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("AlphaValues");
            }
        }
        private string _AlphaValues;
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<int> NumberCharacters
        {
            get
            {
                return _NumberCharacters;
            }
            set
            {
                ReportPropertyChanging("NumberCharacters");
                _NumberCharacters = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("NumberCharacters");
            }
        }
        private Nullable<int> _NumberCharacters;
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<short> MultiJudgeAssignMethod
        {
            get
            {
                return _MultiJudgeAssignMethod;
            }
            set
            {
                ReportPropertyChanging("MultiJudgeAssignMethod");
                _MultiJudgeAssignMethod = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("MultiJudgeAssignMethod");
            }
        }
        private Nullable<short> _MultiJudgeAssignMethod;
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<int> AssignmentCounter
        {
            get
            {
                return _AssignmentCounter;
            }
            set
            {
                // Plain stored value with no increment logic in this class; the count changes only
                // when a caller assigns a new value, and each assignment reports a change.
                ReportPropertyChanging("AssignmentCounter");
                _AssignmentCounter = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("AssignmentCounter");
            }
        }
        private Nullable<int> _AssignmentCounter;
        
        /// <summary>
        /// Nullable bool, so it has three states: true, false, and null for not set. Readers must
        /// handle null, e.g. with HasValue or GetValueOrDefault().
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<bool> CountOnFirstReopen
        {
            get
            {
                return _CountOnFirstReopen;
            }
            set
            {
                ReportPropertyChanging("CountOnFirstReopen");
                _CountOnFirstReopen = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CountOnFirstReopen");
            }
        }
        private Nullable<bool> _CountOnFirstReopen;
        
        /// <summary>
        /// Nothing in this class fills in the creator and modifier IDs or dates, so they stay null
        /// unless the caller assigns them.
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
    #endregion
    #region Navigation Properties
    
        /// <summary>
        /// XmlIgnore and SoapIgnore keep this navigation out of XML and SOAP serialization, while
        /// DataMember keeps it in data contract serialization. The relationship name and the role
        /// "CaseType" must match the model exactly, or the RelationshipManager cannot find the
        /// reference.
        /// </summary>
        [XmlIgnore()]
        [SoapIgnore()]
        [DataMemberAttribute()]
        [EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblCourtTypeDivision_tblCaseType", "CaseType")]
        public cCaseType CaseType
        {
            get
            {
                // Returns the reference's Value, which is null when no related cCaseType is
                // present in the reference; the setter writes through the same reference, so
                // assigning null unlinks the case type.
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cCaseType>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCourtTypeDivision_tblCaseType", "CaseType").Value;
            }
            set
            {
                ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cCaseType>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCourtTypeDivision_tblCaseType", "CaseType").Value = value;
            }
        }
        
        /// <summary>
        /// Exposes the EntityReference itself, e.g. to check IsLoaded or call Load before reading
        /// CaseType. Browsable(false) hides it from property grids.
        /// </summary>
        [BrowsableAttribute(false)]
        [DataMemberAttribute()]
        public EntityReference<cCaseType> CaseTypeReference
        {
            get
            {
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cCaseType>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCourtTypeDivision_tblCaseType", "CaseType");
            }
            set
            {
                // A null assignment is ignored. A non-null reference is passed to
                // InitializeRelatedReference, which attaches that existing EntityReference under
                // this relationship, as deserialization does; changing the linked case type goes
                // through CaseType instead.
                if ((value != null))
                {
                    ((IEntityWithRelationships)this).RelationshipManager.InitializeRelatedReference<cCaseType>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCourtTypeDivision_tblCaseType", "CaseType", value);
                }
            }
        }
    
        /// <summary>
        /// Same pattern as CaseType, for the cCourtType end of this entity's court-type
        /// relationship, with role "CourtType".
        /// </summary>
        [XmlIgnore()]
        [SoapIgnore()]
        [DataMemberAttribute()]
        [EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblCourtTypeDivision_tblCourtType", "CourtType")]
        public cCourtType CourtType
        {
            get
            {
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cCourtType>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCourtTypeDivision_tblCourtType", "CourtType").Value;
            }
            set
            {
                ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cCourtType>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCourtTypeDivision_tblCourtType", "CourtType").Value = value;
            }
        }

        [BrowsableAttribute(false)]
        [DataMemberAttribute()]
        public EntityReference<cCourtType> CourtTypeReference
        {
            get
            {
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cCourtType>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCourtTypeDivision_tblCourtType", "CourtType");
            }
            set
            {
                // Null is ignored here as in CaseTypeReference, so assigning null does not clear
                // the link.
                if ((value != null))
                {
                    ((IEntityWithRelationships)this).RelationshipManager.InitializeRelatedReference<cCourtType>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCourtTypeDivision_tblCourtType", "CourtType", value);
                }
            }
        }
    
        /// <summary>
        /// Navigation to cDivision through its own relationship; Value is null when no division is
        /// present in the reference.
        /// </summary>
        [XmlIgnore()]
        [SoapIgnore()]
        [DataMemberAttribute()]
        [EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblCourtTypeDivision_tblDivision", "Division")]
        public cDivision Division
        {
            get
            {
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cDivision>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCourtTypeDivision_tblDivision", "Division").Value;
            }
            set
            {
                ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cDivision>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCourtTypeDivision_tblDivision", "Division").Value = value;
            }
        }
        
        [BrowsableAttribute(false)]
        [DataMemberAttribute()]
        public EntityReference<cDivision> DivisionReference
        {
            get
            {
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cDivision>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCourtTypeDivision_tblDivision", "Division");
            }
            set
            {
                // Null is skipped here too, so only a non-null reference is ever initialized.
                if ((value != null))
                {
                    ((IEntityWithRelationships)this).RelationshipManager.InitializeRelatedReference<cDivision>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCourtTypeDivision_tblDivision", "Division", value);
                }
            }
        }

    #endregion

    }
}
