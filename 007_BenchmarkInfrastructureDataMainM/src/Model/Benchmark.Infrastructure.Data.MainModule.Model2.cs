/*
 * Models the reopening of a court case as an Entity Framework entity. It holds a key, the case
 * number reference, reopen and close dates, a reason and comment, disposition judge, code and
 * date, a category string, and audit fields. Every scalar is stored in a private field behind a
 * setter that brackets the write with partial Changing/Changed hooks and
 * ReportPropertyChanging/ReportPropertyChanged, so the ObjectContext and PropertyChanged listeners
 * learn of each assignment. The owning case is resolved through the RelationshipManager by the
 * CourtCase and CourtCaseReference properties, both keyed on the same association and role
 * strings.
 */
using System;
using System.ComponentModel;
using System.Data.Objects.DataClasses;
using System.Data.EntityClient;
using System.Data.Objects;
using System.Runtime.Serialization;
using System.Xml.Serialization;

namespace Benchmark.Infrastructure.Data.MainModule.Model
{
    [Serializable()]
    [EdmEntityTypeAttribute(NamespaceName="Benchmark.Infrastructure.Data.MainModule.Model", Name="cCaseReopen")]
    [DataContractAttribute(IsReference=true)]
    public partial class cCaseReopen : EntityObject
    {
        /// <summary>
        /// Creates an unattached entity with only the key assigned. All dates, codes and references
        /// remain null, and no case link is made until the CourtCase property or the framework sets
        /// one.
        /// </summary>
        public static cCaseReopen CreatecCaseReopen(global::System.Int32 caseReopenID)
        {
            cCaseReopen cCaseReopen = new cCaseReopen();
            cCaseReopen.CaseReopenID = caseReopenID;
            return cCaseReopen;
        }

        #region Primitive Properties
        /// <summary>
        /// This is the only key member and the only non-nullable value type among the scalars. The
        /// other members accept null.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=true, IsNullable=false)]
        [DataMemberAttribute()]
        public global::System.Int32 CaseReopenID
        {
            get
            {
                return _CaseReopenID;
            }
            set
            {
                // An equal key short-circuits the setter. Assigning 0 to a fresh instance, whose
                // field is already 0, raises nothing.
                if (_CaseReopenID != value)
                {
                    // The Changing hook receives the proposed key while the field still holds the
                    // previous value. Without a partial implementation, the call is removed at
                    // compile time.
                    OnCaseReopenIDChanging(value);
                    ReportPropertyChanging("CaseReopenID");
                    // SetValidValue returns the int unchanged. Placing the write between the two
                    // Report calls lets the tracker observe the value before and after it changes.
                    _CaseReopenID = StructuralObject.SetValidValue(value);
                    ReportPropertyChanged("CaseReopenID");
                    OnCaseReopenIDChanged();
                }
            }
        }
        /// <summary>
        /// A direct write to this field would skip the hooks and leave the change tracker unaware
        /// of the new key.
        /// </summary>
        private global::System.Int32 _CaseReopenID;
        partial void OnCaseReopenIDChanging(global::System.Int32 value);
        partial void OnCaseReopenIDChanged();

        /// <summary>
        /// CaseID is a plain nullable number alongside the CourtCase navigation below. This class
        /// never copies between the two.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> CaseID
        {
            get
            {
                return _CaseID;
            }
            set
            {
                // No equality guard here, so assigning the current CaseID again still fires both
                // hooks and both notifications.
                OnCaseIDChanging(value);
                ReportPropertyChanging("CaseID");
                _CaseID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CaseID");
                OnCaseIDChanged();
            }
        }
        private Nullable<global::System.Int32> _CaseID;
        partial void OnCaseIDChanging(global::System.Nullable<global::System.Int32> value);
        partial void OnCaseIDChanged();

        /// <summary>
        /// The reopen date and the close date below are independent nullable DateTimes. Nothing
        /// here compares them, so a close date earlier than the reopen date is accepted as
        /// assigned.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> ReopenDate
        {
            get
            {
                return _ReopenDate;
            }
            set
            {
                OnReopenDateChanging(value);
                ReportPropertyChanging("ReopenDate");
                _ReopenDate = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ReopenDate");
                OnReopenDateChanged();
            }
        }
        private Nullable<global::System.DateTime> _ReopenDate;
        partial void OnReopenDateChanging(global::System.Nullable<global::System.DateTime> value);
        partial void OnReopenDateChanged();

        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String ReopenReason
        {
            get
            {
                return _ReopenReason;
            }
            set
            {
                OnReopenReasonChanging(value);
                ReportPropertyChanging("ReopenReason");
                // true marks the string nullable, so a null reason is stored without error. There
                // is no length or content check.
                _ReopenReason = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("ReopenReason");
                OnReopenReasonChanged();
            }
        }
        private global::System.String _ReopenReason;
        partial void OnReopenReasonChanging(global::System.String value);
        partial void OnReopenReasonChanged();

        /// <summary>
        /// A null close date is stored as is, and setting it does not change any other member of
        /// the entity.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> ReopenCloseDate
        {
            get
            {
                return _ReopenCloseDate;
            }
            set
            {
                OnReopenCloseDateChanging(value);
                ReportPropertyChanging("ReopenCloseDate");
                _ReopenCloseDate = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ReopenCloseDate");
                OnReopenCloseDateChanged();
            }
        }
        private Nullable<global::System.DateTime> _ReopenCloseDate;
        partial void OnReopenCloseDateChanging(global::System.Nullable<global::System.DateTime> value);
        partial void OnReopenCloseDateChanged();

        /// <summary>
        /// The audit members start here. Their setters only store what they are given, so the user
        /// IDs and dates must be filled in by whoever saves the record.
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
                OnCreateByUserIDChanging(value);
                ReportPropertyChanging("CreateByUserID");
                _CreateByUserID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CreateByUserID");
                OnCreateByUserIDChanged();
            }
        }
        private Nullable<global::System.Int32> _CreateByUserID;
        partial void OnCreateByUserIDChanging(global::System.Nullable<global::System.Int32> value);
        partial void OnCreateByUserIDChanged();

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
                OnCreateDateChanging(value);
                ReportPropertyChanging("CreateDate");
                _CreateDate = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CreateDate");
                OnCreateDateChanged();
            }
        }
        private Nullable<global::System.DateTime> _CreateDate;
        partial void OnCreateDateChanging(global::System.Nullable<global::System.DateTime> value);
        partial void OnCreateDateChanged();

        /// <summary>
        /// ModifyByUserID and ModifyDate are not linked to each other. Each can be set or left null
        /// on its own, and each raises its own change notification.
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
                OnModifyByUserIDChanging(value);
                ReportPropertyChanging("ModifyByUserID");
                _ModifyByUserID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ModifyByUserID");
                OnModifyByUserIDChanged();
            }
        }
        private Nullable<global::System.Int32> _ModifyByUserID;
        partial void OnModifyByUserIDChanging(global::System.Nullable<global::System.Int32> value);
        partial void OnModifyByUserIDChanged();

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
                OnModifyDateChanging(value);
                ReportPropertyChanging("ModifyDate");
                _ModifyDate = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ModifyDate");
                OnModifyDateChanged();
            }
        }
        private Nullable<global::System.DateTime> _ModifyDate;
        partial void OnModifyDateChanging(global::System.Nullable<global::System.DateTime> value);
        partial void OnModifyDateChanged();

        /// <summary>
        /// The disposition judge is a nullable int reference kept only by value. No navigation to a
        /// judge entity is declared in this class.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> DispositionJudgeID
        {
            get
            {
                return _DispositionJudgeID;
            }
            set
            {
                OnDispositionJudgeIDChanging(value);
                ReportPropertyChanging("DispositionJudgeID");
                _DispositionJudgeID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("DispositionJudgeID");
                OnDispositionJudgeIDChanged();
            }
        }
        private Nullable<global::System.Int32> _DispositionJudgeID;
        partial void OnDispositionJudgeIDChanging(global::System.Nullable<global::System.Int32> value);
        partial void OnDispositionJudgeIDChanged();

        /// <summary>
        /// The comment is another nullable string. Because the setter has no equality check,
        /// writing identical text again still reports a change.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String ReopenComment
        {
            get
            {
                return _ReopenComment;
            }
            set
            {
                OnReopenCommentChanging(value);
                ReportPropertyChanging("ReopenComment");
                _ReopenComment = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("ReopenComment");
                OnReopenCommentChanged();
            }
        }
        private global::System.String _ReopenComment;
        partial void OnReopenCommentChanging(global::System.String value);
        partial void OnReopenCommentChanged();

        /// <summary>
        /// The disposition code is stored as free text with null allowed. It is not checked against
        /// the disposition date or the judge.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String DispositionCode
        {
            get
            {
                return _DispositionCode;
            }
            set
            {
                OnDispositionCodeChanging(value);
                ReportPropertyChanging("DispositionCode");
                _DispositionCode = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("DispositionCode");
                OnDispositionCodeChanged();
            }
        }
        private global::System.String _DispositionCode;
        partial void OnDispositionCodeChanging(global::System.String value);
        partial void OnDispositionCodeChanged();

        /// <summary>
        /// The disposition date follows the same nullable DateTime pattern. It can be set without a
        /// code or a judge, since no setter checks the others.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> DispositionDate
        {
            get
            {
                return _DispositionDate;
            }
            set
            {
                OnDispositionDateChanging(value);
                ReportPropertyChanging("DispositionDate");
                _DispositionDate = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("DispositionDate");
                OnDispositionDateChanged();
            }
        }
        private Nullable<global::System.DateTime> _DispositionDate;
        partial void OnDispositionDateChanging(global::System.Nullable<global::System.DateTime> value);
        partial void OnDispositionDateChanged();

        /// <summary>
        /// SRSCategory is a nullable string passed through the same SetValidValue overload, with no
        /// format rule applied.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String SRSCategory
        {
            get
            {
                return _SRSCategory;
            }
            set
            {
                OnSRSCategoryChanging(value);
                ReportPropertyChanging("SRSCategory");
                _SRSCategory = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("SRSCategory");
                OnSRSCategoryChanged();
            }
        }
        private global::System.String _SRSCategory;
        partial void OnSRSCategoryChanging(global::System.String value);
        partial void OnSRSCategoryChanged();

        #endregion

        #region Navigation Properties
        
        /// <summary>
        /// Navigates to the owning cCase in association FK_tblCaseReopen_tblCase. The role is also
        /// called CourtCase, as in other entities, but the association name keeps the two links
        /// apart. XML and SOAP skip it; data-contract serialization includes it.
        /// </summary>
        [XmlIgnoreAttribute()]
        [SoapIgnoreAttribute()]
        [DataMemberAttribute()]
        [EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblCaseReopen_tblCase", "CourtCase")]
        public cCase CourtCase
        {
            get
            {
                // The relationship string is namespace + "." + association, which gives
                // "Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseReopen_tblCase".
                // Paired with the role "CourtCase", it must be identical in all four places in
                // this region.
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cCase>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseReopen_tblCase", "CourtCase").Value;
            }
            // The related case is replaced through the shared EntityReference. The CaseID scalar
            // is left untouched by this code.
            set
            {
                ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cCase>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseReopen_tblCase", "CourtCase").Value = value;
            }
        }
        
        /// <summary>
        /// Gives direct access to the EntityReference for loading or inspecting the link.
        /// Browsable(false) hides it from property grids.
        /// </summary>
        [BrowsableAttribute(false)]
        [DataMemberAttribute()]
        public EntityReference<cCase> CourtCaseReference
        {
            get
            {
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cCase>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseReopen_tblCase", "CourtCase");
            }
            set
            {
                // A null value is ignored, keeping the current reference. A non-null one is handed
                // to InitializeRelatedReference with the same names the getter resolves.
                if ((value != null))
                {
                    ((IEntityWithRelationships)this).RelationshipManager.InitializeRelatedReference<cCase>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseReopen_tblCase", "CourtCase", value);
                }
            }
        }

        #endregion

    }
}
