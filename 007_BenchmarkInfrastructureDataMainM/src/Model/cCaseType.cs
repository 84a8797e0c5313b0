#pragma warning disable 1591

using System;
using System.ComponentModel;
using System.Data.Objects.DataClasses;
using System.Runtime.Serialization;
using System.Xml.Serialization;

namespace Benchmark.Infrastructure.Data.MainModule.Model
{
    #region Entities
    
    /// <summary>
    /// No Metadata Documentation available.
    /// </summary>
    [EdmEntityTypeAttribute(NamespaceName="Benchmark.Infrastructure.Data.MainModule.Model", Name="cCaseType")]
    [Serializable()]
    [DataContractAttribute(IsReference=true)]
    public partial class cCaseType : EntityObject
    {
        #region Factory Method
    
        /// <summary>
        /// Create a new cCaseType object.
        /// </summary>
        /// <param name="caseTypeID">Initial value of the CaseTypeID property.</param>
        public static cCaseType CreatecCaseType(global::System.Int32 caseTypeID)
        {
            // CreatecCaseType sets only the key. Every other scalar stays null, since all of them
            // are marked IsNullable=true, and every relationship starts empty. For example,
            // CreatecCaseType(5) returns an object with CaseTypeID 5 and CaseTypeCode null. The
            // new object is not attached to any context here, so nothing tracks it until the
            // caller adds it to one.
            cCaseType cCaseType = new cCaseType();
            // Assigning through the property rather than the field runs the key setter's equality
            // guard. Because _CaseTypeID starts at 0, CreatecCaseType(0) skips the hooks and
            // notices entirely, while CreatecCaseType(7) runs each of them once.
            cCaseType.CaseTypeID = caseTypeID;
            return cCaseType;
        }

        #endregion

        #region Primitive Properties


        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=true, IsNullable=false)]
        [DataMemberAttribute()]
        public global::System.Int32 CaseTypeID
        {
            get
            {
                return _CaseTypeID;
            }
            set
            {
                // The equality guard matters for the key. Entity Framework refuses to change a key
                // property on an entity it already tracks as unchanged, so assigning the current
                // value again must not reach ReportPropertyChanging. With the guard, setting 12 on
                // an entity whose key is already 12 does nothing at all.
                if (_CaseTypeID != value)
                {
                    // A partial OnCaseTypeIDChanging implementation sees the incoming value while
                    // the old one is still stored. If it throws, the setter stops before any
                    // change is reported or written. If no other part of the class implements it,
                    // the call does nothing.
                    OnCaseTypeIDChanging(value);
                    // ReportPropertyChanging must come before the write so the change tracker can
                    // record the still-current value as the original. The name string must match a
                    // mapped property of this type exactly, and that match is only checked at run
                    // time.
                    ReportPropertyChanging("CaseTypeID");
                    // For a non-nullable Int32, SetValidValue returns the value unchanged. The
                    // call keeps this setter in the same shape as the others.
                    _CaseTypeID = StructuralObject.SetValidValue(value);
                    // After the write, ReportPropertyChanged marks the property as modified in the
                    // entity's state entry and raises PropertyChanged for any bound listeners.
                    ReportPropertyChanged("CaseTypeID");
                    // OnCaseTypeIDChanged runs last, when both the field and the tracker hold the
                    // new value, so an implementation can read CaseTypeID and get the updated key.
                    OnCaseTypeIDChanged();
                }
            }
        }
        /// <summary>
        /// Backing field for the key. Its default of 0 is why a first assignment of 0 is skipped by
        /// the setter's guard.
        /// </summary>
        private global::System.Int32 _CaseTypeID;
        /// <summary>
        /// Declaring these hooks as partial lets another part of this class add validation or side
        /// effects without editing the setter above.
        /// </summary>
        partial void OnCaseTypeIDChanging(global::System.Int32 value);
        partial void OnCaseTypeIDChanged();

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String CaseTypeCode
        {
            get
            {
                return _CaseTypeCode;
            }
            set
            {
                // Unlike the key setter, this one has no equality check. Every assignment, even of
                // the string already stored, runs both hooks and both change notices.
                OnCaseTypeCodeChanging(value);
                ReportPropertyChanging("CaseTypeCode");
                // The second argument, true, tells SetValidValue that null is allowed, which
                // matches IsNullable=true on the attribute; with false, a null would raise a
                // ConstraintException. SetValidValue checks only for null, not for length or
                // content, and an empty string passes through as is.
                _CaseTypeCode = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("CaseTypeCode");
                // Because there is no equality guard, a Changed implementation that assigns this
                // same property again would re-enter the setter and never return.
                OnCaseTypeCodeChanged();
            }
        }
        /// <summary>
        /// Null until assigned, both for objects built by CreatecCaseType and for rows whose column
        /// holds null.
        /// </summary>
        private global::System.String _CaseTypeCode;
        /// <summary>
        /// The Changing hook receives the raw incoming value before SetValidValue sees it, so a
        /// null reaches an implementation unchanged.
        /// </summary>
        partial void OnCaseTypeCodeChanging(global::System.String value);
        partial void OnCaseTypeCodeChanged();

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String CaseTypeDescription
        {
            get
            {
                return _CaseTypeDescription;
            }
            set
            {
                OnCaseTypeDescriptionChanging(value);
                ReportPropertyChanging("CaseTypeDescription");
                // Follows the same nullable-string rule as CaseTypeCode, so null, empty and text
                // of any length are all stored as given.
                _CaseTypeDescription = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("CaseTypeDescription");
                OnCaseTypeDescriptionChanged();
            }
        }
        private global::System.String _CaseTypeDescription;
        partial void OnCaseTypeDescriptionChanging(global::System.String value);
        partial void OnCaseTypeDescriptionChanged();

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.Int32> CourtTypeID
        {
            get
            {
                // CourtTypeID is a plain scalar with its own setter path. It is separate from the
                // CourtType navigation property further down, which goes through the
                // RelationshipManager instead.
                return _CourtTypeID;
            }
            set
            {
                OnCourtTypeIDChanging(value);
                ReportPropertyChanging("CourtTypeID");
                // For a Nullable<Int32>, SetValidValue returns the value as is. Null clears the
                // column, and any integer, including 0 or a negative number, is stored unchanged.
                _CourtTypeID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CourtTypeID");
                OnCourtTypeIDChanged();
            }
        }
        private Nullable<global::System.Int32> _CourtTypeID;
        /// <summary>
        /// The hook parameter is a Nullable&lt;Int32&gt;, so an implementation must handle HasValue
        /// being false before it reads Value.
        /// </summary>
        partial void OnCourtTypeIDChanging(Nullable<global::System.Int32> value);
        partial void OnCourtTypeIDChanged();

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String LastLetter
        {
            get
            {
                return _LastLetter;
            }
            set
            {
                OnLastLetterChanging(value);
                ReportPropertyChanging("LastLetter");
                // SetValidValue places no length limit here, so a string of any length, not just a
                // single character, is accepted and stored.
                _LastLetter = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("LastLetter");
                OnLastLetterChanged();
            }
        }
        private global::System.String _LastLetter;
        partial void OnLastLetterChanging(global::System.String value);
        partial void OnLastLetterChanged();

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.Boolean> HideOnWeb
        {
            get
            {
                return _HideOnWeb;
            }
            set
            {
                OnHideOnWebChanging(value);
                ReportPropertyChanging("HideOnWeb");
                // A Nullable<bool> keeps three states: true, false and null. Code that reads
                // HideOnWeb must decide what null means; for example, GetValueOrDefault() turns
                // null into false.
                _HideOnWeb = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("HideOnWeb");
                OnHideOnWebChanged();
            }
        }
        private Nullable<global::System.Boolean> _HideOnWeb;
        partial void OnHideOnWebChanging(Nullable<global::System.Boolean> value);
        partial void OnHideOnWebChanged();

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.Boolean> ManualAssignCaseNumber
        {
            get
            {
                return _ManualAssignCaseNumber;
            }
            set
            {
                OnManualAssignCaseNumberChanging(value);
                ReportPropertyChanging("ManualAssignCaseNumber");
                _ManualAssignCaseNumber = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ManualAssignCaseNumber");
                OnManualAssignCaseNumberChanged();
            }
        }
        private Nullable<global::System.Boolean> _ManualAssignCaseNumber;
        partial void OnManualAssignCaseNumberChanging(Nullable<global::System.Boolean> value);
        partial void OnManualAssignCaseNumberChanged();

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.Int16> AssignJudgeMethod
        {
            get
            {
                return _AssignJudgeMethod;
            }
            set
            {
                OnAssignJudgeMethodChanging(value);
                ReportPropertyChanging("AssignJudgeMethod");
                // Int16 holds values from -32768 to 32767, so a caller holding an int must cast.
                // For example, an unchecked cast of 40000 wraps to -25536 before the value ever
                // reaches this setter, and it is stored that way.
                _AssignJudgeMethod = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("AssignJudgeMethod");
                OnAssignJudgeMethodChanged();
            }
        }
        private Nullable<global::System.Int16> _AssignJudgeMethod;
        /// <summary>
        /// Both hooks carry the short type, so an implementation compares against Int16 values, not
        /// int.
        /// </summary>
        partial void OnAssignJudgeMethodChanging(Nullable<global::System.Int16> value);
        partial void OnAssignJudgeMethodChanged();

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.Int32> OverrideDivisionID
        {
            get
            {
                return _OverrideDivisionID;
            }
            set
            {
                OnOverrideDivisionIDChanging(value);
                ReportPropertyChanging("OverrideDivisionID");
                // Stored as a bare nullable integer. Nothing in this setter checks it against
                // CourtTypeDivisions or loads any related row.
                _OverrideDivisionID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("OverrideDivisionID");
                OnOverrideDivisionIDChanged();
            }
        }
        private Nullable<global::System.Int32> _OverrideDivisionID;
        partial void OnOverrideDivisionIDChanging(Nullable<global::System.Int32> value);
        partial void OnOverrideDivisionIDChanged();

        /// <summary>
        /// No Metadata Documentation available.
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

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String SRSCategoryReopen
        {
            get
            {
                return _SRSCategoryReopen;
            }
            set
            {
                OnSRSCategoryReopenChanging(value);
                ReportPropertyChanging("SRSCategoryReopen");
                _SRSCategoryReopen = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("SRSCategoryReopen");
                OnSRSCategoryReopenChanged();
            }
        }
        private global::System.String _SRSCategoryReopen;
        partial void OnSRSCategoryReopenChanging(global::System.String value);
        partial void OnSRSCategoryReopenChanged();

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String CCOCCategory
        {
            get
            {
                return _CCOCCategory;
            }
            set
            {
                OnCCOCCategoryChanging(value);
                ReportPropertyChanging("CCOCCategory");
                _CCOCCategory = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("CCOCCategory");
                OnCCOCCategoryChanged();
            }
        }
        private global::System.String _CCOCCategory;
        partial void OnCCOCCategoryChanging(global::System.String value);
        partial void OnCCOCCategoryChanged();

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.Boolean> Active
        {
            get
            {
                return _Active;
            }
            set
            {
                OnActiveChanging(value);
                ReportPropertyChanging("Active");
                // With C# lifted operators, Active == true is false both when the value is false
                // and when it is null. A filter on this flag therefore treats unset rows like
                // inactive ones unless it tests for null on its own.
                _Active = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("Active");
                OnActiveChanged();
            }
        }
        private Nullable<global::System.Boolean> _Active;
        partial void OnActiveChanging(Nullable<global::System.Boolean> value);
        partial void OnActiveChanged();

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.Boolean> AllowDisposeCaseBeforeParties
        {
            get
            {
                return _AllowDisposeCaseBeforeParties;
            }
            set
            {
                OnAllowDisposeCaseBeforePartiesChanging(value);
                ReportPropertyChanging("AllowDisposeCaseBeforeParties");
                _AllowDisposeCaseBeforeParties = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("AllowDisposeCaseBeforeParties");
                OnAllowDisposeCaseBeforePartiesChanged();
            }
        }
        private Nullable<global::System.Boolean> _AllowDisposeCaseBeforeParties;
        partial void OnAllowDisposeCaseBeforePartiesChanging(Nullable<global::System.Boolean> value);
        partial void OnAllowDisposeCaseBeforePartiesChanged();

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.Boolean> AllowEFile
        {
            get
            {
                return _AllowEFile;
            }
            set
            {
                OnAllowEFileChanging(value);
                ReportPropertyChanging("AllowEFile");
                // Like the other flag properties, this stores null, false and true as three
                // distinct values and applies no default.
                _AllowEFile = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("AllowEFile");
                OnAllowEFileChanged();
            }
        }
        private Nullable<global::System.Boolean> _AllowEFile;
        partial void OnAllowEFileChanging(Nullable<global::System.Boolean> value);
        partial void OnAllowEFileChanged();

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String CaseNumberFormat
        {
            get
            {
                return _CaseNumberFormat;
            }
            set
            {
                OnCaseNumberFormatChanging(value);
                ReportPropertyChanging("CaseNumberFormat");
                // The format text is stored exactly as given. Nothing in this class parses it,
                // validates it or applies it to case numbers.
                _CaseNumberFormat = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("CaseNumberFormat");
                OnCaseNumberFormatChanged();
            }
        }
        private global::System.String _CaseNumberFormat;
        partial void OnCaseNumberFormatChanging(global::System.String value);
        partial void OnCaseNumberFormatChanged();

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String UniformCaseNumberFormat
        {
            get
            {
                return _UniformCaseNumberFormat;
            }
            set
            {
                OnUniformCaseNumberFormatChanging(value);
                ReportPropertyChanging("UniformCaseNumberFormat");
                _UniformCaseNumberFormat = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("UniformCaseNumberFormat");
                OnUniformCaseNumberFormatChanged();
            }
        }
        private global::System.String _UniformCaseNumberFormat;
        partial void OnUniformCaseNumberFormatChanging(global::System.String value);
        partial void OnUniformCaseNumberFormatChanged();

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String AutoAssignJudgeGroup
        {
            get
            {
                return _AutoAssignJudgeGroup;
            }
            set
            {
                OnAutoAssignJudgeGroupChanging(value);
                ReportPropertyChanging("AutoAssignJudgeGroup");
                _AutoAssignJudgeGroup = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("AutoAssignJudgeGroup");
                OnAutoAssignJudgeGroupChanged();
            }
        }
        private global::System.String _AutoAssignJudgeGroup;
        partial void OnAutoAssignJudgeGroupChanging(global::System.String value);
        partial void OnAutoAssignJudgeGroupChanged();

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String CCISCode
        {
            get
            {
                return _CCISCode;
            }
            set
            {
                OnCCISCodeChanging(value);
                ReportPropertyChanging("CCISCode");
                _CCISCode = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("CCISCode");
                OnCCISCodeChanged();
            }
        }
        private global::System.String _CCISCode;
        partial void OnCCISCodeChanging(global::System.String value);
        partial void OnCCISCodeChanged();

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String CCISSpecialReportCategory
        {
            get
            {
                return _CCISSpecialReportCategory;
            }
            set
            {
                OnCCISSpecialReportCategoryChanging(value);
                ReportPropertyChanging("CCISSpecialReportCategory");
                _CCISSpecialReportCategory = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("CCISSpecialReportCategory");
                OnCCISSpecialReportCategoryChanged();
            }
        }
        private global::System.String _CCISSpecialReportCategory;
        partial void OnCCISSpecialReportCategoryChanging(global::System.String value);
        partial void OnCCISSpecialReportCategoryChanged();

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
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
                // Nothing in this class fills CreateByUserID or CreateDate automatically. Both
                // stay null unless a caller or a partial hook sets them.
                _CreateByUserID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CreateByUserID");
                OnCreateByUserIDChanged();
            }
        }
        private Nullable<global::System.Int32> _CreateByUserID;
        partial void OnCreateByUserIDChanging(Nullable<global::System.Int32> value);
        partial void OnCreateByUserIDChanged();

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
                OnCreateDateChanging(value);
                ReportPropertyChanging("CreateDate");
                // SetValidValue returns DateTime values unchanged, including their Kind. Whatever
                // time-zone convention the caller uses is what gets stored.
                _CreateDate = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CreateDate");
                OnCreateDateChanged();
            }
        }
        private Nullable<global::System.DateTime> _CreateDate;
        partial void OnCreateDateChanging(Nullable<global::System.DateTime> value);
        partial void OnCreateDateChanged();

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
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
                // ModifyByUserID and ModifyDate change only when assigned directly. Editing any
                // other property of this entity does not update them.
                _ModifyByUserID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ModifyByUserID");
                OnModifyByUserIDChanged();
            }
        }
        private Nullable<global::System.Int32> _ModifyByUserID;
        partial void OnModifyByUserIDChanging(Nullable<global::System.Int32> value);
        partial void OnModifyByUserIDChanged();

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
                OnModifyDateChanging(value);
                ReportPropertyChanging("ModifyDate");
                _ModifyDate = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ModifyDate");
                OnModifyDateChanged();
            }
        }
        private Nullable<global::System.DateTime> _ModifyDate;
        partial void OnModifyDateChanging(Nullable<global::System.DateTime> value);
        partial void OnModifyDateChanged();

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.Boolean> AlwaysShowImages
        {
            get
            {
                return _AlwaysShowImages;
            }
            set
            {
                OnAlwaysShowImagesChanging(value);
                ReportPropertyChanging("AlwaysShowImages");
                _AlwaysShowImages = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("AlwaysShowImages");
                OnAlwaysShowImagesChanged();
            }
        }
        private Nullable<global::System.Boolean> _AlwaysShowImages;
        partial void OnAlwaysShowImagesChanging(Nullable<global::System.Boolean> value);
        partial void OnAlwaysShowImagesChanged();

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.Boolean> AutoAssignJudgeOnReopen
        {
            get
            {
                return _AutoAssignJudgeOnReopen;
            }
            set
            {
                OnAutoAssignJudgeOnReopenChanging(value);
                ReportPropertyChanging("AutoAssignJudgeOnReopen");
                _AutoAssignJudgeOnReopen = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("AutoAssignJudgeOnReopen");
                OnAutoAssignJudgeOnReopenChanged();
            }
        }
        private Nullable<global::System.Boolean> _AutoAssignJudgeOnReopen;
        partial void OnAutoAssignJudgeOnReopenChanging(Nullable<global::System.Boolean> value);
        partial void OnAutoAssignJudgeOnReopenChanged();

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.Int32> CountyBranchID
        {
            get
            {
                return _CountyBranchID;
            }
            set
            {
                OnCountyBranchIDChanging(value);
                ReportPropertyChanging("CountyBranchID");
                // A plain nullable integer with no navigation property on this class. Setting it
                // neither loads nor checks any related row.
                _CountyBranchID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CountyBranchID");
                OnCountyBranchIDChanged();
            }
        }
        private Nullable<global::System.Int32> _CountyBranchID;
        partial void OnCountyBranchIDChanging(Nullable<global::System.Int32> value);
        partial void OnCountyBranchIDChanged();

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.Boolean> VORRequired
        {
            get
            {
                return _VORRequired;
            }
            set
            {
                OnVORRequiredChanging(value);
                ReportPropertyChanging("VORRequired");
                _VORRequired = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("VORRequired");
                OnVORRequiredChanged();
            }
        }
        private Nullable<global::System.Boolean> _VORRequired;
        partial void OnVORRequiredChanging(Nullable<global::System.Boolean> value);
        partial void OnVORRequiredChanged();

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.Boolean> DontSendToRedaction
        {
            get
            {
                return _DontSendToRedaction;
            }
            set
            {
                OnDontSendToRedactionChanging(value);
                ReportPropertyChanging("DontSendToRedaction");
                _DontSendToRedaction = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("DontSendToRedaction");
                OnDontSendToRedactionChanged();
            }
        }
        private Nullable<global::System.Boolean> _DontSendToRedaction;
        partial void OnDontSendToRedactionChanging(Nullable<global::System.Boolean> value);
        partial void OnDontSendToRedactionChanged();

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String CaseStyleFormat
        {
            get
            {
                return _CaseStyleFormat;
            }
            set
            {
                OnCaseStyleFormatChanging(value);
                ReportPropertyChanging("CaseStyleFormat");
                _CaseStyleFormat = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("CaseStyleFormat");
                OnCaseStyleFormatChanged();
            }
        }
        private global::System.String _CaseStyleFormat;
        partial void OnCaseStyleFormatChanging(global::System.String value);
        partial void OnCaseStyleFormatChanged();

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.Int32> CCISCaseMatrixType
        {
            get
            {
                return _CCISCaseMatrixType;
            }
            set
            {
                OnCCISCaseMatrixTypeChanging(value);
                ReportPropertyChanging("CCISCaseMatrixType");
                _CCISCaseMatrixType = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CCISCaseMatrixType");
                OnCCISCaseMatrixTypeChanged();
            }
        }
        private Nullable<global::System.Int32> _CCISCaseMatrixType;
        partial void OnCCISCaseMatrixTypeChanging(Nullable<global::System.Int32> value);
        partial void OnCCISCaseMatrixTypeChanged();

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.Boolean> OCROnly
        {
            get
            {
                return _OCROnly;
            }
            set
            {
                OnOCROnlyChanging(value);
                ReportPropertyChanging("OCROnly");
                _OCROnly = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("OCROnly");
                OnOCROnlyChanged();
            }
        }
        private Nullable<global::System.Boolean> _OCROnly;
        partial void OnOCROnlyChanging(Nullable<global::System.Boolean> value);
        partial void OnOCROnlyChanged();

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String FLACCategory
        {
            get
            {
                return _FLACCategory;
            }
            set
            {
                OnFLACCategoryChanging(value);
                ReportPropertyChanging("FLACCategory");
                _FLACCategory = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("FLACCategory");
                OnFLACCategoryChanged();
            }
        }
        private global::System.String _FLACCategory;
        partial void OnFLACCategoryChanging(global::System.String value);
        partial void OnFLACCategoryChanged();

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String CCOCSubType
        {
            get
            {
                return _CCOCSubType;
            }
            set
            {
                OnCCOCSubTypeChanging(value);
                ReportPropertyChanging("CCOCSubType");
                // Stored independently of CCOCCategory; nothing in either setter keeps the two
                // values consistent.
                _CCOCSubType = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("CCOCSubType");
                OnCCOCSubTypeChanged();
            }
        }
        private global::System.String _CCOCSubType;
        partial void OnCCOCSubTypeChanging(global::System.String value);
        partial void OnCCOCSubTypeChanged();

        #endregion

    
        #region Navigation Properties
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [XmlIgnoreAttribute()]
        [SoapIgnoreAttribute()]
        [DataMemberAttribute()]
        [EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblCase_tblCaseType", "CourtCase")]
        public EntityCollection<cCase> CourtCases
        {
            get
            {
                // Returns the cCase collection on the CourtCase role of FK_tblCase_tblCaseType.
                // The RelationshipManager creates this collection on first request and returns the
                // same one afterwards. For an attached entity, it holds only the rows that have
                // been loaded or added, and calling Load() on it fetches the rest. XmlIgnore and
                // SoapIgnore keep XmlSerializer from following this property. DataMember keeps it
                // for DataContractSerializer, where IsReference=true on the class writes a
                // back-pointing case type as a reference instead of repeating it.
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedCollection<cCase>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCase_tblCaseType", "CourtCase");
            }
            set
            {
                // A null assignment is ignored rather than clearing the relationship. A non-null
                // collection goes to InitializeRelatedCollection, which adopts it as this end.
                // This is the route DataContract deserialization takes, because it sets DataMember
                // properties through their setters.
                if ((value != null))
                {
                    ((IEntityWithRelationships)this).RelationshipManager.InitializeRelatedCollection<cCase>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCase_tblCaseType", "CourtCase", value);
                }
            }
        }
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [XmlIgnoreAttribute()]
        [SoapIgnoreAttribute()]
        [DataMemberAttribute()]
        [EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblCaseType_tblCourtType", "tblCourtType")]
        public cCourtType CourtType
        {
            get
            {
                // Value is null whenever no related court type is loaded or attached, not only
                // when none exists. On an attached entity, call CourtTypeReference.Load() first
                // when the court type may not be in memory yet.
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cCourtType>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseType_tblCourtType", "tblCourtType").Value;
            }
            // Assigning Value sets or replaces the single related court type, and assigning null
            // removes the relationship from this end. The setter uses the same association and
            // role strings as the getter, so both work on the same end.
            set
            {
                ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cCourtType>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseType_tblCourtType", "tblCourtType").Value = value;
            }
        }
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [BrowsableAttribute(false)]
        [DataMemberAttribute()]
        public EntityReference<cCourtType> CourtTypeReference
        {
            get
            {
                // Exposes the EntityReference itself, so callers can call Load(), check IsLoaded
                // or read EntityKey without going through Value. Browsable(false) hides it in
                // designers and property grids, but DataMember still includes it in serialization.
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cCourtType>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseType_tblCourtType", "tblCourtType");
            }
            set
            {
                // Follows the same null rule as CourtCases: null is ignored, and a non-null
                // reference is adopted through InitializeRelatedReference, the route DataContract
                // deserialization takes.
                if ((value != null))
                {
                    ((IEntityWithRelationships)this).RelationshipManager.InitializeRelatedReference<cCourtType>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseType_tblCourtType", "tblCourtType", value);
                }
            }
        }
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [XmlIgnoreAttribute()]
        [SoapIgnoreAttribute()]
        [DataMemberAttribute()]
        [EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblCasePartyType_tblCaseType", "tblCasePartyType")]
        public EntityCollection<cCasePartyType> CasePartyTypes
        {
            get
            {
                // Works like CourtCases, but for case party types under
                // FK_tblCasePartyType_tblCaseType. Adding to this collection on an attached entity
                // records a new relationship entry in the context.
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedCollection<cCasePartyType>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCasePartyType_tblCaseType", "tblCasePartyType");
            }
            set
            {
                if ((value != null))
                {
                    ((IEntityWithRelationships)this).RelationshipManager.InitializeRelatedCollection<cCasePartyType>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCasePartyType_tblCaseType", "tblCasePartyType", value);
                }
            }
        }
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [XmlIgnoreAttribute()]
        [SoapIgnoreAttribute()]
        [DataMemberAttribute()]
        [EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblCourtTypeDivision_tblCaseType", "tblCourtTypeDivision")]
        public EntityCollection<cCourtTypeDivision> CourtTypeDivisions
        {
            get
            {
                // Collection for FK_tblCourtTypeDivision_tblCaseType. Each RelationshipManager
                // call names the association as the model namespace plus the association name, and
                // the role string must match the third argument of the navigation attribute. A
                // mismatch in either shows up only at run time.
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedCollection<cCourtTypeDivision>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCourtTypeDivision_tblCaseType", "tblCourtTypeDivision");
            }
            set
            {
                // Same null-skipping rule as the other collection setters: only a non-null
                // collection is handed to InitializeRelatedCollection.
                if ((value != null))
                {
                    ((IEntityWithRelationships)this).RelationshipManager.InitializeRelatedCollection<cCourtTypeDivision>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCourtTypeDivision_tblCaseType", "tblCourtTypeDivision", value);
                }
            }
        }

        #endregion

    }

    #endregion

}
