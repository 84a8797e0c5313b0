#pragma warning disable 1591

using System;

namespace Benchmark.Infrastructure.Data.MainModule.Model
{
    #region Entities
    
    /// <summary>
    /// No Metadata Documentation available.
    /// </summary>
    [global::System.Runtime.Serialization.DataContractAttribute(IsReference=true)]
    [global::System.Data.Objects.DataClasses.EdmEntityTypeAttribute(NamespaceName="Benchmark.Infrastructure.Data.MainModule.Model", Name="cCourtType")]
    [global::System.Serializable()]
    public partial class cCourtType : global::System.Data.Objects.DataClasses.EntityObject
    {
        #region Factory Method
        /// <summary>
        /// Create a new cCourtType object.
        /// </summary>
        /// <param name="courtTypeID">Initial value of CourtTypeID.</param>
        /// <param name="firstDefendantIdentifier">Initial value of FirstDefendantIdentifier.</param>
        public static cCourtType CreatecCourtType(global::System.Int32 courtTypeID, global::System.String firstDefendantIdentifier)
        {
            cCourtType cCourtType = new cCourtType();
            cCourtType.CourtTypeID = courtTypeID;
            cCourtType.FirstDefendantIdentifier = firstDefendantIdentifier;
            return cCourtType;
        }
        #endregion
        #region Primitive Properties
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=true, IsNullable=false)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Int32 CourtTypeID
        {
            get
            {
                return _CourtTypeID;
            }
            set
            {
                if (_CourtTypeID != value)
                {
                    OnCourtTypeIDChanging(value);
                    ReportPropertyChanging("CourtTypeID");
                    _CourtTypeID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                    ReportPropertyChanged("CourtTypeID");
                    OnCourtTypeIDChanged();
                }
            }
        }
        private global::System.Int32 _CourtTypeID;
        partial void OnCourtTypeIDChanging(global::System.Int32 value);
        partial void OnCourtTypeIDChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String CourtTypeCode
        {
            get
            {
                return _CourtTypeCode;
            }
            set
            {
                OnCourtTypeCodeChanging(value);
                ReportPropertyChanging("CourtTypeCode");
                _CourtTypeCode = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("CourtTypeCode");
                OnCourtTypeCodeChanged();
            }
        }
        private global::System.String _CourtTypeCode;
        partial void OnCourtTypeCodeChanging(global::System.String value);
        partial void OnCourtTypeCodeChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String CourtTypeDescription
        {
            get
            {
                return _CourtTypeDescription;
            }
            set
            {
                OnCourtTypeDescriptionChanging(value);
                ReportPropertyChanging("CourtTypeDescription");
                _CourtTypeDescription = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("CourtTypeDescription");
                OnCourtTypeDescriptionChanged();
            }
        }
        private global::System.String _CourtTypeDescription;
        partial void OnCourtTypeDescriptionChanging(global::System.String value);
        partial void OnCourtTypeDescriptionChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String UCNCourtType
        {
            get
            {
                return _UCNCourtType;
            }
            set
            {
                OnUCNCourtTypeChanging(value);
                ReportPropertyChanging("UCNCourtType");
                _UCNCourtType = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("UCNCourtType");
                OnUCNCourtTypeChanged();
            }
        }
        private global::System.String _UCNCourtType;
        partial void OnUCNCourtTypeChanging(global::System.String value);
        partial void OnUCNCourtTypeChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Int32> SequenceNumberID
        {
            get
            {
                return _SequenceNumberID;
            }
            set
            {
                OnSequenceNumberIDChanging(value);
                ReportPropertyChanging("SequenceNumberID");
                _SequenceNumberID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("SequenceNumberID");
                OnSequenceNumberIDChanged();
            }
        }
        private Nullable<global::System.Int32> _SequenceNumberID;
        partial void OnSequenceNumberIDChanging(Nullable<global::System.Int32> value);
        partial void OnSequenceNumberIDChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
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
                _CaseNumberFormat = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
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
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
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
                _UniformCaseNumberFormat = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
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
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Boolean> AutoAssignCaseNumber
        {
            get
            {
                return _AutoAssignCaseNumber;
            }
            set
            {
                OnAutoAssignCaseNumberChanging(value);
                ReportPropertyChanging("AutoAssignCaseNumber");
                _AutoAssignCaseNumber = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("AutoAssignCaseNumber");
                OnAutoAssignCaseNumberChanged();
            }
        }
        private Nullable<global::System.Boolean> _AutoAssignCaseNumber;
        partial void OnAutoAssignCaseNumberChanging(Nullable<global::System.Boolean> value);
        partial void OnAutoAssignCaseNumberChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Boolean> AutoAssignUniformCaseNumber
        {
            get
            {
                return _AutoAssignUniformCaseNumber;
            }
            set
            {
                OnAutoAssignUniformCaseNumberChanging(value);
                ReportPropertyChanging("AutoAssignUniformCaseNumber");
                _AutoAssignUniformCaseNumber = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("AutoAssignUniformCaseNumber");
                OnAutoAssignUniformCaseNumberChanged();
            }
        }
        private Nullable<global::System.Boolean> _AutoAssignUniformCaseNumber;
        partial void OnAutoAssignUniformCaseNumberChanging(Nullable<global::System.Boolean> value);
        partial void OnAutoAssignUniformCaseNumberChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Boolean> UseDefendantExtension
        {
            get
            {
                return _UseDefendantExtension;
            }
            set
            {
                OnUseDefendantExtensionChanging(value);
                ReportPropertyChanging("UseDefendantExtension");
                _UseDefendantExtension = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("UseDefendantExtension");
                OnUseDefendantExtensionChanged();
            }
        }
        private Nullable<global::System.Boolean> _UseDefendantExtension;
        partial void OnUseDefendantExtensionChanging(Nullable<global::System.Boolean> value);
        partial void OnUseDefendantExtensionChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Boolean> UseBranch
        {
            get
            {
                return _UseBranch;
            }
            set
            {
                OnUseBranchChanging(value);
                ReportPropertyChanging("UseBranch");
                _UseBranch = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("UseBranch");
                OnUseBranchChanged();
            }
        }
        private Nullable<global::System.Boolean> _UseBranch;
        partial void OnUseBranchChanging(Nullable<global::System.Boolean> value);
        partial void OnUseBranchChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String CourtDesignator
        {
            get
            {
                return _CourtDesignator;
            }
            set
            {
                OnCourtDesignatorChanging(value);
                ReportPropertyChanging("CourtDesignator");
                _CourtDesignator = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("CourtDesignator");
                OnCourtDesignatorChanged();
            }
        }
        private global::System.String _CourtDesignator;
        partial void OnCourtDesignatorChanging(global::System.String value);
        partial void OnCourtDesignatorChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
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
                _CaseStyleFormat = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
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
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Int32> DefaultPlaintiffCount
        {
            get
            {
                return _DefaultPlaintiffCount;
            }
            set
            {
                OnDefaultPlaintiffCountChanging(value);
                ReportPropertyChanging("DefaultPlaintiffCount");
                _DefaultPlaintiffCount = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("DefaultPlaintiffCount");
                OnDefaultPlaintiffCountChanged();
            }
        }
        private Nullable<global::System.Int32> _DefaultPlaintiffCount;
        partial void OnDefaultPlaintiffCountChanging(Nullable<global::System.Int32> value);
        partial void OnDefaultPlaintiffCountChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Int32> DefaultDefendantCount
        {
            get
            {
                return _DefaultDefendantCount;
            }
            set
            {
                OnDefaultDefendantCountChanging(value);
                ReportPropertyChanging("DefaultDefendantCount");
                _DefaultDefendantCount = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("DefaultDefendantCount");
                OnDefaultDefendantCountChanged();
            }
        }
        private Nullable<global::System.Int32> _DefaultDefendantCount;
        partial void OnDefaultDefendantCountChanging(Nullable<global::System.Int32> value);
        partial void OnDefaultDefendantCountChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Int32> MaxPlaintiffCount
        {
            get
            {
                return _MaxPlaintiffCount;
            }
            set
            {
                OnMaxPlaintiffCountChanging(value);
                ReportPropertyChanging("MaxPlaintiffCount");
                _MaxPlaintiffCount = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("MaxPlaintiffCount");
                OnMaxPlaintiffCountChanged();
            }
        }
        private Nullable<global::System.Int32> _MaxPlaintiffCount;
        partial void OnMaxPlaintiffCountChanging(Nullable<global::System.Int32> value);
        partial void OnMaxPlaintiffCountChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Int32> MaxDefendantCount
        {
            get
            {
                return _MaxDefendantCount;
            }
            set
            {
                OnMaxDefendantCountChanging(value);
                ReportPropertyChanging("MaxDefendantCount");
                _MaxDefendantCount = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("MaxDefendantCount");
                OnMaxDefendantCountChanged();
            }
        }
        private Nullable<global::System.Int32> _MaxDefendantCount;
        partial void OnMaxDefendantCountChanging(Nullable<global::System.Int32> value);
        partial void OnMaxDefendantCountChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Int32> DefaultPlaintiffPartyID
        {
            get
            {
                return _DefaultPlaintiffPartyID;
            }
            set
            {
                OnDefaultPlaintiffPartyIDChanging(value);
                ReportPropertyChanging("DefaultPlaintiffPartyID");
                _DefaultPlaintiffPartyID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("DefaultPlaintiffPartyID");
                OnDefaultPlaintiffPartyIDChanged();
            }
        }
        private Nullable<global::System.Int32> _DefaultPlaintiffPartyID;
        partial void OnDefaultPlaintiffPartyIDChanging(Nullable<global::System.Int32> value);
        partial void OnDefaultPlaintiffPartyIDChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Int32> DefaultJurisdictionID
        {
            get
            {
                return _DefaultJurisdictionID;
            }
            set
            {
                OnDefaultJurisdictionIDChanging(value);
                ReportPropertyChanging("DefaultJurisdictionID");
                _DefaultJurisdictionID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("DefaultJurisdictionID");
                OnDefaultJurisdictionIDChanged();
            }
        }
        private Nullable<global::System.Int32> _DefaultJurisdictionID;
        partial void OnDefaultJurisdictionIDChanging(Nullable<global::System.Int32> value);
        partial void OnDefaultJurisdictionIDChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Int32> DefaultAgencyID
        {
            get
            {
                return _DefaultAgencyID;
            }
            set
            {
                OnDefaultAgencyIDChanging(value);
                ReportPropertyChanging("DefaultAgencyID");
                _DefaultAgencyID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("DefaultAgencyID");
                OnDefaultAgencyIDChanged();
            }
        }
        private Nullable<global::System.Int32> _DefaultAgencyID;
        partial void OnDefaultAgencyIDChanging(Nullable<global::System.Int32> value);
        partial void OnDefaultAgencyIDChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Boolean> UseAgencyAsPlaintiff
        {
            get
            {
                return _UseAgencyAsPlaintiff;
            }
            set
            {
                OnUseAgencyAsPlaintiffChanging(value);
                ReportPropertyChanging("UseAgencyAsPlaintiff");
                _UseAgencyAsPlaintiff = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("UseAgencyAsPlaintiff");
                OnUseAgencyAsPlaintiffChanged();
            }
        }
        private Nullable<global::System.Boolean> _UseAgencyAsPlaintiff;
        partial void OnUseAgencyAsPlaintiffChanging(Nullable<global::System.Boolean> value);
        partial void OnUseAgencyAsPlaintiffChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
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
                _AssignJudgeMethod = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("AssignJudgeMethod");
                OnAssignJudgeMethodChanged();
            }
        }
        private Nullable<global::System.Int16> _AssignJudgeMethod;
        partial void OnAssignJudgeMethodChanging(Nullable<global::System.Int16> value);
        partial void OnAssignJudgeMethodChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Boolean> UseOpenCaseJudge
        {
            get
            {
                return _UseOpenCaseJudge;
            }
            set
            {
                OnUseOpenCaseJudgeChanging(value);
                ReportPropertyChanging("UseOpenCaseJudge");
                _UseOpenCaseJudge = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("UseOpenCaseJudge");
                OnUseOpenCaseJudgeChanged();
            }
        }
        private Nullable<global::System.Boolean> _UseOpenCaseJudge;
        partial void OnUseOpenCaseJudgeChanging(Nullable<global::System.Boolean> value);
        partial void OnUseOpenCaseJudgeChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String AutoAssignPlaintiffAttorneyGroup
        {
            get
            {
                return _AutoAssignPlaintiffAttorneyGroup;
            }
            set
            {
                OnAutoAssignPlaintiffAttorneyGroupChanging(value);
                ReportPropertyChanging("AutoAssignPlaintiffAttorneyGroup");
                _AutoAssignPlaintiffAttorneyGroup = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("AutoAssignPlaintiffAttorneyGroup");
                OnAutoAssignPlaintiffAttorneyGroupChanged();
            }
        }
        private global::System.String _AutoAssignPlaintiffAttorneyGroup;
        partial void OnAutoAssignPlaintiffAttorneyGroupChanging(global::System.String value);
        partial void OnAutoAssignPlaintiffAttorneyGroupChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String AutoAssignDefendantAttorneyGroup
        {
            get
            {
                return _AutoAssignDefendantAttorneyGroup;
            }
            set
            {
                OnAutoAssignDefendantAttorneyGroupChanging(value);
                ReportPropertyChanging("AutoAssignDefendantAttorneyGroup");
                _AutoAssignDefendantAttorneyGroup = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("AutoAssignDefendantAttorneyGroup");
                OnAutoAssignDefendantAttorneyGroupChanged();
            }
        }
        private global::System.String _AutoAssignDefendantAttorneyGroup;
        partial void OnAutoAssignDefendantAttorneyGroupChanging(global::System.String value);
        partial void OnAutoAssignDefendantAttorneyGroupChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Int32> TabColorArgb
        {
            get
            {
                return _TabColorArgb;
            }
            set
            {
                OnTabColorArgbChanging(value);
                ReportPropertyChanging("TabColorArgb");
                _TabColorArgb = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("TabColorArgb");
                OnTabColorArgbChanged();
            }
        }
        private Nullable<global::System.Int32> _TabColorArgb;
        partial void OnTabColorArgbChanging(Nullable<global::System.Int32> value);
        partial void OnTabColorArgbChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Int32> RestitutionCheckAccountID
        {
            get
            {
                return _RestitutionCheckAccountID;
            }
            set
            {
                OnRestitutionCheckAccountIDChanging(value);
                ReportPropertyChanging("RestitutionCheckAccountID");
                _RestitutionCheckAccountID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("RestitutionCheckAccountID");
                OnRestitutionCheckAccountIDChanged();
            }
        }
        private Nullable<global::System.Int32> _RestitutionCheckAccountID;
        partial void OnRestitutionCheckAccountIDChanging(Nullable<global::System.Int32> value);
        partial void OnRestitutionCheckAccountIDChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Int32> RegistryCheckAccountID
        {
            get
            {
                return _RegistryCheckAccountID;
            }
            set
            {
                OnRegistryCheckAccountIDChanging(value);
                ReportPropertyChanging("RegistryCheckAccountID");
                _RegistryCheckAccountID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("RegistryCheckAccountID");
                OnRegistryCheckAccountIDChanged();
            }
        }
        private Nullable<global::System.Int32> _RegistryCheckAccountID;
        partial void OnRegistryCheckAccountIDChanging(Nullable<global::System.Int32> value);
        partial void OnRegistryCheckAccountIDChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String eRecordUsername
        {
            get
            {
                return _eRecordUsername;
            }
            set
            {
                OneRecordUsernameChanging(value);
                ReportPropertyChanging("eRecordUsername");
                _eRecordUsername = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("eRecordUsername");
                OneRecordUsernameChanged();
            }
        }
        private global::System.String _eRecordUsername;
        partial void OneRecordUsernameChanging(global::System.String value);
        partial void OneRecordUsernameChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String eRecordPassword
        {
            get
            {
                return _eRecordPassword;
            }
            set
            {
                OneRecordPasswordChanging(value);
                ReportPropertyChanging("eRecordPassword");
                _eRecordPassword = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("eRecordPassword");
                OneRecordPasswordChanged();
            }
        }
        private global::System.String _eRecordPassword;
        partial void OneRecordPasswordChanging(global::System.String value);
        partial void OneRecordPasswordChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Boolean> eRecordAllowSingleParty
        {
            get
            {
                return _eRecordAllowSingleParty;
            }
            set
            {
                OnRecordAllowSinglePartyChanging(value);
                ReportPropertyChanging("eRecordAllowSingleParty");
                _eRecordAllowSingleParty = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("eRecordAllowSingleParty");
                OnRecordAllowSinglePartyChanged();
            }
        }
        private Nullable<global::System.Boolean> _eRecordAllowSingleParty;
        partial void OnRecordAllowSinglePartyChanging(Nullable<global::System.Boolean> value);
        partial void OnRecordAllowSinglePartyChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Boolean> AllowCodefendants
        {
            get
            {
                return _AllowCodefendants;
            }
            set
            {
                OnAllowCodefendantsChanging(value);
                ReportPropertyChanging("AllowCodefendants");
                _AllowCodefendants = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("AllowCodefendants");
                OnAllowCodefendantsChanged();
            }
        }
        private Nullable<global::System.Boolean> _AllowCodefendants;
        partial void OnAllowCodefendantsChanging(Nullable<global::System.Boolean> value);
        partial void OnAllowCodefendantsChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Boolean> ConsiderJuvenile
        {
            get
            {
                return _ConsiderJuvenile;
            }
            set
            {
                OnConsiderJuvenileChanging(value);
                ReportPropertyChanging("ConsiderJuvenile");
                _ConsiderJuvenile = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ConsiderJuvenile");
                OnConsiderJuvenileChanged();
            }
        }
        private Nullable<global::System.Boolean> _ConsiderJuvenile;
        partial void OnConsiderJuvenileChanging(Nullable<global::System.Boolean> value);
        partial void OnConsiderJuvenileChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Boolean> ConsiderJuvenileWindows
        {
            get
            {
                return _ConsiderJuvenileWindows;
            }
            set
            {
                OnConsiderJuvenileWindowsChanging(value);
                ReportPropertyChanging("ConsiderJuvenileWindows");
                _ConsiderJuvenileWindows = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ConsiderJuvenileWindows");
                OnConsiderJuvenileWindowsChanged();
            }
        }
        private Nullable<global::System.Boolean> _ConsiderJuvenileWindows;
        partial void OnConsiderJuvenileWindowsChanging(Nullable<global::System.Boolean> value);
        partial void OnConsiderJuvenileWindowsChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Boolean> FilterStatutes
        {
            get
            {
                return _FilterStatutes;
            }
            set
            {
                OnFilterStatutesChanging(value);
                ReportPropertyChanging("FilterStatutes");
                _FilterStatutes = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("FilterStatutes");
                OnFilterStatutesChanged();
            }
        }
        private Nullable<global::System.Boolean> _FilterStatutes;
        partial void OnFilterStatutesChanging(Nullable<global::System.Boolean> value);
        partial void OnFilterStatutesChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Boolean> WarningCourtTypeStatute
        {
            get
            {
                return _WarningCourtTypeStatute;
            }
            set
            {
                OnWarningCourtTypeStatuteChanging(value);
                ReportPropertyChanging("WarningCourtTypeStatute");
                _WarningCourtTypeStatute = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("WarningCourtTypeStatute");
                OnWarningCourtTypeStatuteChanged();
            }
        }
        private Nullable<global::System.Boolean> _WarningCourtTypeStatute;
        partial void OnWarningCourtTypeStatuteChanging(Nullable<global::System.Boolean> value);
        partial void OnWarningCourtTypeStatuteChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Boolean> AllowPaymentsPriorToDisposition
        {
            get
            {
                return _AllowPaymentsPriorToDisposition;
            }
            set
            {
                OnAllowPaymentsPriorToDispositionChanging(value);
                ReportPropertyChanging("AllowPaymentsPriorToDisposition");
                _AllowPaymentsPriorToDisposition = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("AllowPaymentsPriorToDisposition");
                OnAllowPaymentsPriorToDispositionChanged();
            }
        }
        private Nullable<global::System.Boolean> _AllowPaymentsPriorToDisposition;
        partial void OnAllowPaymentsPriorToDispositionChanging(Nullable<global::System.Boolean> value);
        partial void OnAllowPaymentsPriorToDispositionChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Boolean> AllowEditForConsolidatedCase
        {
            get
            {
                return _AllowEditForConsolidatedCase;
            }
            set
            {
                OnAllowEditForConsolidatedCaseChanging(value);
                ReportPropertyChanging("AllowEditForConsolidatedCase");
                _AllowEditForConsolidatedCase = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("AllowEditForConsolidatedCase");
                OnAllowEditForConsolidatedCaseChanged();
            }
        }
        private Nullable<global::System.Boolean> _AllowEditForConsolidatedCase;
        partial void OnAllowEditForConsolidatedCaseChanging(Nullable<global::System.Boolean> value);
        partial void OnAllowEditForConsolidatedCaseChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String DocketCodeGroup
        {
            get
            {
                return _DocketCodeGroup;
            }
            set
            {
                OnDocketCodeGroupChanging(value);
                ReportPropertyChanging("DocketCodeGroup");
                _DocketCodeGroup = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("DocketCodeGroup");
                OnDocketCodeGroupChanged();
            }
        }
        private global::System.String _DocketCodeGroup;
        partial void OnDocketCodeGroupChanging(global::System.String value);
        partial void OnDocketCodeGroupChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Boolean> AutoCashierCase
        {
            get
            {
                return _AutoCashierCase;
            }
            set
            {
                OnAutoCashierCaseChanging(value);
                ReportPropertyChanging("AutoCashierCase");
                _AutoCashierCase = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("AutoCashierCase");
                OnAutoCashierCaseChanged();
            }
        }
        private Nullable<global::System.Boolean> _AutoCashierCase;
        partial void OnAutoCashierCaseChanging(Nullable<global::System.Boolean> value);
        partial void OnAutoCashierCaseChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Boolean> AllowSchoolElection
        {
            get
            {
                return _AllowSchoolElection;
            }
            set
            {
                OnAllowSchoolElectionChanging(value);
                ReportPropertyChanging("AllowSchoolElection");
                _AllowSchoolElection = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("AllowSchoolElection");
                OnAllowSchoolElectionChanged();
            }
        }
        private Nullable<global::System.Boolean> _AllowSchoolElection;
        partial void OnAllowSchoolElectionChanging(Nullable<global::System.Boolean> value);
        partial void OnAllowSchoolElectionChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String Category
        {
            get
            {
                return _Category;
            }
            set
            {
                OnCategoryChanging(value);
                ReportPropertyChanging("Category");
                _Category = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("Category");
                OnCategoryChanged();
            }
        }
        private global::System.String _Category;
        partial void OnCategoryChanging(global::System.String value);
        partial void OnCategoryChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String CCISExportType
        {
            get
            {
                return _CCISExportType;
            }
            set
            {
                OnCCISExportTypeChanging(value);
                ReportPropertyChanging("CCISExportType");
                _CCISExportType = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("CCISExportType");
                OnCCISExportTypeChanged();
            }
        }
        private global::System.String _CCISExportType;
        partial void OnCCISExportTypeChanging(global::System.String value);
        partial void OnCCISExportTypeChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String CCISApplicationType
        {
            get
            {
                return _CCISApplicationType;
            }
            set
            {
                OnCCISApplicationTypeChanging(value);
                ReportPropertyChanging("CCISApplicationType");
                _CCISApplicationType = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("CCISApplicationType");
                OnCCISApplicationTypeChanged();
            }
        }
        private global::System.String _CCISApplicationType;
        partial void OnCCISApplicationTypeChanging(global::System.String value);
        partial void OnCCISApplicationTypeChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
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
                _AllowDisposeCaseBeforeParties = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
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
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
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
                _AllowEFile = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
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
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Boolean> ShowReferenceNumberOnDockets
        {
            get
            {
                return _ShowReferenceNumberOnDockets;
            }
            set
            {
                OnShowReferenceNumberOnDocketsChanging(value);
                ReportPropertyChanging("ShowReferenceNumberOnDockets");
                _ShowReferenceNumberOnDockets = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ShowReferenceNumberOnDockets");
                OnShowReferenceNumberOnDocketsChanged();
            }
        }
        private Nullable<global::System.Boolean> _ShowReferenceNumberOnDockets;
        partial void OnShowReferenceNumberOnDocketsChanging(Nullable<global::System.Boolean> value);
        partial void OnShowReferenceNumberOnDocketsChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Boolean> AssignReferenceNumbers
        {
            get
            {
                return _AssignReferenceNumbers;
            }
            set
            {
                OnAssignReferenceNumbersChanging(value);
                ReportPropertyChanging("AssignReferenceNumbers");
                _AssignReferenceNumbers = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("AssignReferenceNumbers");
                OnAssignReferenceNumbersChanged();
            }
        }
        private Nullable<global::System.Boolean> _AssignReferenceNumbers;
        partial void OnAssignReferenceNumbersChanging(Nullable<global::System.Boolean> value);
        partial void OnAssignReferenceNumbersChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Boolean> AutoPrintDocketLabel
        {
            get
            {
                return _AutoPrintDocketLabel;
            }
            set
            {
                OnAutoPrintDocketLabelChanging(value);
                ReportPropertyChanging("AutoPrintDocketLabel");
                _AutoPrintDocketLabel = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("AutoPrintDocketLabel");
                OnAutoPrintDocketLabelChanged();
            }
        }
        private Nullable<global::System.Boolean> _AutoPrintDocketLabel;
        partial void OnAutoPrintDocketLabelChanging(Nullable<global::System.Boolean> value);
        partial void OnAutoPrintDocketLabelChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Boolean> PromptForExpectedPageCount
        {
            get
            {
                return _PromptForExpectedPageCount;
            }
            set
            {
                OnPromptForExpectedPageCountChanging(value);
                ReportPropertyChanging("PromptForExpectedPageCount");
                _PromptForExpectedPageCount = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("PromptForExpectedPageCount");
                OnPromptForExpectedPageCountChanged();
            }
        }
        private Nullable<global::System.Boolean> _PromptForExpectedPageCount;
        partial void OnPromptForExpectedPageCountChanging(Nullable<global::System.Boolean> value);
        partial void OnPromptForExpectedPageCountChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Int32> DefaultStorageContainerID
        {
            get
            {
                return _DefaultStorageContainerID;
            }
            set
            {
                OnDefaultStorageContainerIDChanging(value);
                ReportPropertyChanging("DefaultStorageContainerID");
                _DefaultStorageContainerID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("DefaultStorageContainerID");
                OnDefaultStorageContainerIDChanged();
            }
        }
        private Nullable<global::System.Int32> _DefaultStorageContainerID;
        partial void OnDefaultStorageContainerIDChanging(Nullable<global::System.Int32> value);
        partial void OnDefaultStorageContainerIDChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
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
                _AutoAssignJudgeGroup = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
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
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Boolean> CreateStorageItem
        {
            get
            {
                return _CreateStorageItem;
            }
            set
            {
                OnCreateStorageItemChanging(value);
                ReportPropertyChanging("CreateStorageItem");
                _CreateStorageItem = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CreateStorageItem");
                OnCreateStorageItemChanged();
            }
        }
        private Nullable<global::System.Boolean> _CreateStorageItem;
        partial void OnCreateStorageItemChanging(Nullable<global::System.Boolean> value);
        partial void OnCreateStorageItemChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Boolean> NewMenuItem
        {
            get
            {
                return _NewMenuItem;
            }
            set
            {
                OnNewMenuItemChanging(value);
                ReportPropertyChanging("NewMenuItem");
                _NewMenuItem = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("NewMenuItem");
                OnNewMenuItemChanged();
            }
        }
        private Nullable<global::System.Boolean> _NewMenuItem;
        partial void OnNewMenuItemChanging(Nullable<global::System.Boolean> value);
        partial void OnNewMenuItemChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Boolean> CashierWarningFutureEvent
        {
            get
            {
                return _CashierWarningFutureEvent;
            }
            set
            {
                OnCashierWarningFutureEventChanging(value);
                ReportPropertyChanging("CashierWarningFutureEvent");
                _CashierWarningFutureEvent = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CashierWarningFutureEvent");
                OnCashierWarningFutureEventChanged();
            }
        }
        private Nullable<global::System.Boolean> _CashierWarningFutureEvent;
        partial void OnCashierWarningFutureEventChanging(Nullable<global::System.Boolean> value);
        partial void OnCashierWarningFutureEventChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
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
                _CreateByUserID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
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
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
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
                _CreateDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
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
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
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
                _ModifyByUserID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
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
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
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
                _ModifyDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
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
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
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
                _AlwaysShowImages = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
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
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Int32> PurgeSequenceID
        {
            get
            {
                return _PurgeSequenceID;
            }
            set
            {
                OnPurgeSequenceIDChanging(value);
                ReportPropertyChanging("PurgeSequenceID");
                _PurgeSequenceID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("PurgeSequenceID");
                OnPurgeSequenceIDChanged();
            }
        }
        private Nullable<global::System.Int32> _PurgeSequenceID;
        partial void OnPurgeSequenceIDChanging(Nullable<global::System.Int32> value);
        partial void OnPurgeSequenceIDChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String PurgeDispositionFormat
        {
            get
            {
                return _PurgeDispositionFormat;
            }
            set
            {
                OnPurgeDispositionFormatChanging(value);
                ReportPropertyChanging("PurgeDispositionFormat");
                _PurgeDispositionFormat = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("PurgeDispositionFormat");
                OnPurgeDispositionFormatChanged();
            }
        }
        private global::System.String _PurgeDispositionFormat;
        partial void OnPurgeDispositionFormatChanging(global::System.String value);
        partial void OnPurgeDispositionFormatChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Int32> PurgeStorageContainerID
        {
            get
            {
                return _PurgeStorageContainerID;
            }
            set
            {
                OnPurgeStorageContainerIDChanging(value);
                ReportPropertyChanging("PurgeStorageContainerID");
                _PurgeStorageContainerID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("PurgeStorageContainerID");
                OnPurgeStorageContainerIDChanged();
            }
        }
        private Nullable<global::System.Int32> _PurgeStorageContainerID;
        partial void OnPurgeStorageContainerIDChanging(Nullable<global::System.Int32> value);
        partial void OnPurgeStorageContainerIDChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Boolean> ValidateOBTS
        {
            get
            {
                return _ValidateOBTS;
            }
            set
            {
                OnValidateOBTSChanging(value);
                ReportPropertyChanging("ValidateOBTS");
                _ValidateOBTS = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ValidateOBTS");
                OnValidateOBTSChanged();
            }
        }
        private Nullable<global::System.Boolean> _ValidateOBTS;
        partial void OnValidateOBTSChanging(Nullable<global::System.Boolean> value);
        partial void OnValidateOBTSChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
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
                _AutoAssignJudgeOnReopen = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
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
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String DefaultInitialChargeStatus
        {
            get
            {
                return _DefaultInitialChargeStatus;
            }
            set
            {
                OnDefaultInitialChargeStatusChanging(value);
                ReportPropertyChanging("DefaultInitialChargeStatus");
                _DefaultInitialChargeStatus = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("DefaultInitialChargeStatus");
                OnDefaultInitialChargeStatusChanged();
            }
        }
        private global::System.String _DefaultInitialChargeStatus;
        partial void OnDefaultInitialChargeStatusChanging(global::System.String value);
        partial void OnDefaultInitialChargeStatusChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Boolean> AddSchoolEvent
        {
            get
            {
                return _AddSchoolEvent;
            }
            set
            {
                OnAddSchoolEventChanging(value);
                ReportPropertyChanging("AddSchoolEvent");
                _AddSchoolEvent = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("AddSchoolEvent");
                OnAddSchoolEventChanged();
            }
        }
        private Nullable<global::System.Boolean> _AddSchoolEvent;
        partial void OnAddSchoolEventChanging(Nullable<global::System.Boolean> value);
        partial void OnAddSchoolEventChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Boolean> ShowMugShotOnWeb
        {
            get
            {
                return _ShowMugShotOnWeb;
            }
            set
            {
                OnShowMugShotOnWebChanging(value);
                ReportPropertyChanging("ShowMugShotOnWeb");
                _ShowMugShotOnWeb = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ShowMugShotOnWeb");
                OnShowMugShotOnWebChanged();
            }
        }
        private Nullable<global::System.Boolean> _ShowMugShotOnWeb;
        partial void OnShowMugShotOnWebChanging(Nullable<global::System.Boolean> value);
        partial void OnShowMugShotOnWebChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String AllowDispsOnNullPros
        {
            get
            {
                return _AllowDispsOnNullPros;
            }
            set
            {
                OnAllowDispsOnNullProsChanging(value);
                ReportPropertyChanging("AllowDispsOnNullPros");
                _AllowDispsOnNullPros = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("AllowDispsOnNullPros");
                OnAllowDispsOnNullProsChanged();
            }
        }
        private global::System.String _AllowDispsOnNullPros;
        partial void OnAllowDispsOnNullProsChanging(global::System.String value);
        partial void OnAllowDispsOnNullProsChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Boolean> CloseCaseIfChargesDisposed
        {
            get
            {
                return _CloseCaseIfChargesDisposed;
            }
            set
            {
                OnCloseCaseIfChargesDisposedChanging(value);
                ReportPropertyChanging("CloseCaseIfChargesDisposed");
                _CloseCaseIfChargesDisposed = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CloseCaseIfChargesDisposed");
                OnCloseCaseIfChargesDisposedChanged();
            }
        }
        private Nullable<global::System.Boolean> _CloseCaseIfChargesDisposed;
        partial void OnCloseCaseIfChargesDisposedChanging(Nullable<global::System.Boolean> value);
        partial void OnCloseCaseIfChargesDisposedChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Boolean> AllowDispsOnCaseReOpenClose
        {
            get
            {
                return _AllowDispsOnCaseReOpenClose;
            }
            set
            {
                OnAllowDispsOnCaseReOpenCloseChanging(value);
                ReportPropertyChanging("AllowDispsOnCaseReOpenClose");
                _AllowDispsOnCaseReOpenClose = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("AllowDispsOnCaseReOpenClose");
                OnAllowDispsOnCaseReOpenCloseChanged();
            }
        }
        private Nullable<global::System.Boolean> _AllowDispsOnCaseReOpenClose;
        partial void OnAllowDispsOnCaseReOpenCloseChanging(Nullable<global::System.Boolean> value);
        partial void OnAllowDispsOnCaseReOpenCloseChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Boolean> AutoAssignCollectionAgency
        {
            get
            {
                return _AutoAssignCollectionAgency;
            }
            set
            {
                OnAutoAssignCollectionAgencyChanging(value);
                ReportPropertyChanging("AutoAssignCollectionAgency");
                _AutoAssignCollectionAgency = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("AutoAssignCollectionAgency");
                OnAutoAssignCollectionAgencyChanged();
            }
        }
        private Nullable<global::System.Boolean> _AutoAssignCollectionAgency;
        partial void OnAutoAssignCollectionAgencyChanging(Nullable<global::System.Boolean> value);
        partial void OnAutoAssignCollectionAgencyChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Boolean> RecalculateFeeDueDate
        {
            get
            {
                return _RecalculateFeeDueDate;
            }
            set
            {
                OnRecalculateFeeDueDateChanging(value);
                ReportPropertyChanging("RecalculateFeeDueDate");
                _RecalculateFeeDueDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("RecalculateFeeDueDate");
                OnRecalculateFeeDueDateChanged();
            }
        }
        private Nullable<global::System.Boolean> _RecalculateFeeDueDate;
        partial void OnRecalculateFeeDueDateChanging(Nullable<global::System.Boolean> value);
        partial void OnRecalculateFeeDueDateChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Boolean> UpdateOnArrestDateCaseOpenDate
        {
            get
            {
                return _UpdateOnArrestDateCaseOpenDate;
            }
            set
            {
                OnUpdateOnArrestDateCaseOpenDateChanging(value);
                ReportPropertyChanging("UpdateOnArrestDateCaseOpenDate");
                _UpdateOnArrestDateCaseOpenDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("UpdateOnArrestDateCaseOpenDate");
                OnUpdateOnArrestDateCaseOpenDateChanged();
            }
        }
        private Nullable<global::System.Boolean> _UpdateOnArrestDateCaseOpenDate;
        partial void OnUpdateOnArrestDateCaseOpenDateChanging(Nullable<global::System.Boolean> value);
        partial void OnUpdateOnArrestDateCaseOpenDateChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Boolean> ExcludeFromBCCS
        {
            get
            {
                return _ExcludeFromBCCS;
            }
            set
            {
                OnExcludeFromBCCSChanging(value);
                ReportPropertyChanging("ExcludeFromBCCS");
                _ExcludeFromBCCS = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ExcludeFromBCCS");
                OnExcludeFromBCCSChanged();
            }
        }
        private Nullable<global::System.Boolean> _ExcludeFromBCCS;
        partial void OnExcludeFromBCCSChanging(Nullable<global::System.Boolean> value);
        partial void OnExcludeFromBCCSChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Boolean> AutomaticallyAddAffadavitFeeWhenSchoolElected
        {
            get
            {
                return _AutomaticallyAddAffadavitFeeWhenSchoolElected;
            }
            set
            {
                OnAutomaticallyAddAffadavitFeeWhenSchoolElectedChanging(value);
                ReportPropertyChanging("AutomaticallyAddAffadavitFeeWhenSchoolElected");
                _AutomaticallyAddAffadavitFeeWhenSchoolElected = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("AutomaticallyAddAffadavitFeeWhenSchoolElected");
                OnAutomaticallyAddAffadavitFeeWhenSchoolElectedChanged();
            }
        }
        private Nullable<global::System.Boolean> _AutomaticallyAddAffadavitFeeWhenSchoolElected;
        partial void OnAutomaticallyAddAffadavitFeeWhenSchoolElectedChanging(Nullable<global::System.Boolean> value);
        partial void OnAutomaticallyAddAffadavitFeeWhenSchoolElectedChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Boolean> AllowCancelNewCase
        {
            get
            {
                return _AllowCancelNewCase;
            }
            set
            {
                OnAllowCancelNewCaseChanging(value);
                ReportPropertyChanging("AllowCancelNewCase");
                _AllowCancelNewCase = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("AllowCancelNewCase");
                OnAllowCancelNewCaseChanged();
            }
        }
        private Nullable<global::System.Boolean> _AllowCancelNewCase;
        partial void OnAllowCancelNewCaseChanging(Nullable<global::System.Boolean> value);
        partial void OnAllowCancelNewCaseChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Int32> GarnishmentCheckAccountID
        {
            get
            {
                return _GarnishmentCheckAccountID;
            }
            set
            {
                OnGarnishmentCheckAccountIDChanging(value);
                ReportPropertyChanging("GarnishmentCheckAccountID");
                _GarnishmentCheckAccountID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("GarnishmentCheckAccountID");
                OnGarnishmentCheckAccountIDChanged();
            }
        }
        private Nullable<global::System.Int32> _GarnishmentCheckAccountID;
        partial void OnGarnishmentCheckAccountIDChanging(Nullable<global::System.Int32> value);
        partial void OnGarnishmentCheckAccountIDChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Boolean> AllowSRSCategoryOnCaseReopen
        {
            get
            {
                return _AllowSRSCategoryOnCaseReopen;
            }
            set
            {
                OnAllowSRSCategoryOnCaseReopenChanging(value);
                ReportPropertyChanging("AllowSRSCategoryOnCaseReopen");
                _AllowSRSCategoryOnCaseReopen = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("AllowSRSCategoryOnCaseReopen");
                OnAllowSRSCategoryOnCaseReopenChanged();
            }
        }
        private Nullable<global::System.Boolean> _AllowSRSCategoryOnCaseReopen;
        partial void OnAllowSRSCategoryOnCaseReopenChanging(Nullable<global::System.Boolean> value);
        partial void OnAllowSRSCategoryOnCaseReopenChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Boolean> AllowEditForTransferredCase
        {
            get
            {
                return _AllowEditForTransferredCase;
            }
            set
            {
                OnAllowEditForTransferredCaseChanging(value);
                ReportPropertyChanging("AllowEditForTransferredCase");
                _AllowEditForTransferredCase = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("AllowEditForTransferredCase");
                OnAllowEditForTransferredCaseChanged();
            }
        }
        private Nullable<global::System.Boolean> _AllowEditForTransferredCase;
        partial void OnAllowEditForTransferredCaseChanging(Nullable<global::System.Boolean> value);
        partial void OnAllowEditForTransferredCaseChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Boolean> UseArrestNameAsDisplayName
        {
            get
            {
                return _UseArrestNameAsDisplayName;
            }
            set
            {
                OnUseArrestNameAsDisplayNameChanging(value);
                ReportPropertyChanging("UseArrestNameAsDisplayName");
                _UseArrestNameAsDisplayName = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("UseArrestNameAsDisplayName");
                OnUseArrestNameAsDisplayNameChanged();
            }
        }
        private Nullable<global::System.Boolean> _UseArrestNameAsDisplayName;
        partial void OnUseArrestNameAsDisplayNameChanging(Nullable<global::System.Boolean> value);
        partial void OnUseArrestNameAsDisplayNameChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Boolean> AddFeesAtDisposition
        {
            get
            {
                return _AddFeesAtDisposition;
            }
            set
            {
                OnAddFeesAtDispositionChanging(value);
                ReportPropertyChanging("AddFeesAtDisposition");
                _AddFeesAtDisposition = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("AddFeesAtDisposition");
                OnAddFeesAtDispositionChanged();
            }
        }
        private Nullable<global::System.Boolean> _AddFeesAtDisposition;
        partial void OnAddFeesAtDispositionChanging(Nullable<global::System.Boolean> value);
        partial void OnAddFeesAtDispositionChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String DefaultPaymentLocation
        {
            get
            {
                return _DefaultPaymentLocation;
            }
            set
            {
                OnDefaultPaymentLocationChanging(value);
                ReportPropertyChanging("DefaultPaymentLocation");
                _DefaultPaymentLocation = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("DefaultPaymentLocation");
                OnDefaultPaymentLocationChanged();
            }
        }
        private global::System.String _DefaultPaymentLocation;
        partial void OnDefaultPaymentLocationChanging(global::System.String value);
        partial void OnDefaultPaymentLocationChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=false)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String FirstDefendantIdentifier
        {
            get
            {
                return _FirstDefendantIdentifier;
            }
            set
            {
                OnFirstDefendantIdentifierChanging(value);
                ReportPropertyChanging("FirstDefendantIdentifier");
                _FirstDefendantIdentifier = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, false);
                ReportPropertyChanged("FirstDefendantIdentifier");
                OnFirstDefendantIdentifierChanged();
            }
        }
        private global::System.String _FirstDefendantIdentifier;
        partial void OnFirstDefendantIdentifierChanging(global::System.String value);
        partial void OnFirstDefendantIdentifierChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Boolean> PurgeDeleteImages
        {
            get
            {
                return _PurgeDeleteImages;
            }
            set
            {
                OnPurgeDeleteImagesChanging(value);
                ReportPropertyChanging("PurgeDeleteImages");
                _PurgeDeleteImages = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("PurgeDeleteImages");
                OnPurgeDeleteImagesChanged();
            }
        }
        private Nullable<global::System.Boolean> _PurgeDeleteImages;
        partial void OnPurgeDeleteImagesChanging(Nullable<global::System.Boolean> value);
        partial void OnPurgeDeleteImagesChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Boolean> BCCSAllowPartialPayment
        {
            get
            {
                return _BCCSAllowPartialPayment;
            }
            set
            {
                OnBCCSAllowPartialPaymentChanging(value);
                ReportPropertyChanging("BCCSAllowPartialPayment");
                _BCCSAllowPartialPayment = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("BCCSAllowPartialPayment");
                OnBCCSAllowPartialPaymentChanged();
            }
        }
        private Nullable<global::System.Boolean> _BCCSAllowPartialPayment;
        partial void OnBCCSAllowPartialPaymentChanging(Nullable<global::System.Boolean> value);
        partial void OnBCCSAllowPartialPaymentChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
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
                _DontSendToRedaction = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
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
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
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
                _CCISCaseMatrixType = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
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
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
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
                _OCROnly = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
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
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Boolean> AllowCloseCaseWithUndisposedCharges
        {
            get
            {
                return _AllowCloseCaseWithUndisposedCharges;
            }
            set
            {
                OnAllowCloseCaseWithUndisposedChargesChanging(value);
                ReportPropertyChanging("AllowCloseCaseWithUndisposedCharges");
                _AllowCloseCaseWithUndisposedCharges = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("AllowCloseCaseWithUndisposedCharges");
                OnAllowCloseCaseWithUndisposedChargesChanged();
            }
        }
        private Nullable<global::System.Boolean> _AllowCloseCaseWithUndisposedCharges;
        partial void OnAllowCloseCaseWithUndisposedChargesChanging(Nullable<global::System.Boolean> value);
        partial void OnAllowCloseCaseWithUndisposedChargesChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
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
                _CCOCSubType = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("CCOCSubType");
                OnCCOCSubTypeChanged();
            }
        }
        private global::System.String _CCOCSubType;
        partial void OnCCOCSubTypeChanging(global::System.String value);
        partial void OnCCOCSubTypeChanged();

        #endregion
    
        #region Relationships
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Xml.Serialization.XmlIgnoreAttribute()]
        [global::System.Xml.Serialization.SoapIgnoreAttribute()]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblCase_tblCourtType", "CourtCase")]
        public global::System.Data.Objects.DataClasses.EntityCollection<cCase> CourtCases
        {
            get
            {
                return ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedCollection<cCase>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCase_tblCourtType", "CourtCase");
            }
            set
            {
                if ((value != null))
                {
                    ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.InitializeRelatedCollection<cCase>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCase_tblCourtType", "CourtCase", value);
                }
            }
        }
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Xml.Serialization.XmlIgnoreAttribute()]
        [global::System.Xml.Serialization.SoapIgnoreAttribute()]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblCaseType_tblCourtType", "tblCaseType")]
        public global::System.Data.Objects.DataClasses.EntityCollection<cCaseType> CaseTypes
        {
            get
            {
                return ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedCollection<cCaseType>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseType_tblCourtType", "tblCaseType");
            }
            set
            {
                if ((value != null))
                {
                    ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.InitializeRelatedCollection<cCaseType>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseType_tblCourtType", "tblCaseType", value);
                }
            }
        }
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Xml.Serialization.XmlIgnoreAttribute()]
        [global::System.Xml.Serialization.SoapIgnoreAttribute()]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblCasePartyType_tblCourtType", "tblCasePartyType")]
        public global::System.Data.Objects.DataClasses.EntityCollection<cCasePartyType> CasePartyTypes
        {
            get
            {
                return ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedCollection<cCasePartyType>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCasePartyType_tblCourtType", "tblCasePartyType");
            }
            set
            {
                if ((value != null))
                {
                    ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.InitializeRelatedCollection<cCasePartyType>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCasePartyType_tblCourtType", "tblCasePartyType", value);
                }
            }
        }
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Xml.Serialization.XmlIgnoreAttribute()]
        [global::System.Xml.Serialization.SoapIgnoreAttribute()]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblCourtTypeEventType_tblCourtType", "tblCourtTypeEventType")]
        public global::System.Data.Objects.DataClasses.EntityCollection<cCourtTypeEventType> EventTypes
        {
            get
            {
                return ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedCollection<cCourtTypeEventType>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCourtTypeEventType_tblCourtType", "tblCourtTypeEventType");
            }
            set
            {
                if ((value != null))
                {
                    ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.InitializeRelatedCollection<cCourtTypeEventType>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCourtTypeEventType_tblCourtType", "tblCourtTypeEventType", value);
                }
            }
        }
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Xml.Serialization.XmlIgnoreAttribute()]
        [global::System.Xml.Serialization.SoapIgnoreAttribute()]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblCourtTypeDivision_tblCourtType", "tblCourtTypeDivision")]
        public global::System.Data.Objects.DataClasses.EntityCollection<cCourtTypeDivision> CourtTypeDivisions
        {
            get
            {
                return ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedCollection<cCourtTypeDivision>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCourtTypeDivision_tblCourtType", "tblCourtTypeDivision");
            }
            set
            {
                if ((value != null))
                {
                    ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.InitializeRelatedCollection<cCourtTypeDivision>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCourtTypeDivision_tblCourtType", "tblCourtTypeDivision", value);
                }
            }
        }
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Xml.Serialization.XmlIgnoreAttribute()]
        [global::System.Xml.Serialization.SoapIgnoreAttribute()]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblBondTypeBondStatus_tblCourtType", "tblBondTypeBondStatu")]
        public global::System.Data.Objects.DataClasses.EntityCollection<cBondTypeBondStatus> tblBondTypeBondStatus
        {
            get
            {
                return ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedCollection<cBondTypeBondStatus>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblBondTypeBondStatus_tblCourtType", "tblBondTypeBondStatu");
            }
            set
            {
                if ((value != null))
                {
                    ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.InitializeRelatedCollection<cBondTypeBondStatus>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblBondTypeBondStatus_tblCourtType", "tblBondTypeBondStatu", value);
                }
            }
        }

        #endregion
    
    }

    #endregion

    
}

#pragma warning restore 1591
