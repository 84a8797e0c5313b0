namespace Benchmark.Infrastructure.Data.MainModule.Model
{
    using System;
    using System.ComponentModel;
    using System.Data.Objects;
    using System.Data.Objects.DataClasses;
    using System.Xml.Serialization;
    using System.Runtime.Serialization;

    /// <summary>
    /// No Metadata Documentation available.
    /// </summary>
    [EdmEntityTypeAttribute(NamespaceName="Benchmark.Infrastructure.Data.MainModule.Model", Name="cCasePartyType")]
    [Serializable()]
    [DataContract(IsReference=true)]
    public partial class cCasePartyType : EntityObject
    {
        #region Factory Method
    
        /// <summary>
        /// Create a new cCasePartyType object.
        /// </summary>
        /// <param name="casePartyTypeID">Initial value of the CasePartyTypeID property.</param>
        public static cCasePartyType CreatecCasePartyType(global::System.Int32 casePartyTypeID)
        {
            cCasePartyType cCasePartyType = new cCasePartyType();
            cCasePartyType.CasePartyTypeID = casePartyTypeID;
            return cCasePartyType;
        }

        #endregion
        #region Primitive Properties
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=true, IsNullable=false)]
        [DataMember()]
        public global::System.Int32 CasePartyTypeID
        {
            get
            {
                return _CasePartyTypeID;
            }
            set
            {
                if (_CasePartyTypeID != value)
                {
                    OnCasePartyTypeIDChanging(value);
                    ReportPropertyChanging("CasePartyTypeID");
                    _CasePartyTypeID = StructuralObject.SetValidValue(value);
                    ReportPropertyChanged("CasePartyTypeID");
                    OnCasePartyTypeIDChanged();
                }
            }
        }
        private global::System.Int32 _CasePartyTypeID;
        partial void OnCasePartyTypeIDChanging(global::System.Int32 value);
        partial void OnCasePartyTypeIDChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMember()]
        public Nullable<global::System.Int32> CourtTypeID
        {
            get
            {
                return _CourtTypeID;
            }
            set
            {
                OnCourtTypeIDChanging(value);
                ReportPropertyChanging("CourtTypeID");
                _CourtTypeID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CourtTypeID");
                OnCourtTypeIDChanged();
            }
        }
        private Nullable<global::System.Int32> _CourtTypeID;
        partial void OnCourtTypeIDChanging(Nullable<global::System.Int32> value);
        partial void OnCourtTypeIDChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMember()]
        public Nullable<global::System.Int32> CaseTypeID
        {
            get
            {
                return _CaseTypeID;
            }
            set
            {
                OnCaseTypeIDChanging(value);
                ReportPropertyChanging("CaseTypeID");
                _CaseTypeID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CaseTypeID");
                OnCaseTypeIDChanged();
            }
        }
        private Nullable<global::System.Int32> _CaseTypeID;
        partial void OnCaseTypeIDChanging(Nullable<global::System.Int32> value);
        partial void OnCaseTypeIDChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMember()]
        public global::System.String CasePartyTypeCode
        {
            get
            {
                return _CasePartyTypeCode;
            }
            set
            {
                OnCasePartyTypeCodeChanging(value);
                ReportPropertyChanging("CasePartyTypeCode");
                _CasePartyTypeCode = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("CasePartyTypeCode");
                OnCasePartyTypeCodeChanged();
            }
        }
        private global::System.String _CasePartyTypeCode;
        partial void OnCasePartyTypeCodeChanging(global::System.String value);
        partial void OnCasePartyTypeCodeChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMember()]
        public global::System.String Description
        {
            get
            {
                return _Description;
            }
            set
            {
                OnDescriptionChanging(value);
                ReportPropertyChanging("Description");
                _Description = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("Description");
                OnDescriptionChanged();
            }
        }
        private global::System.String _Description;
        partial void OnDescriptionChanging(global::System.String value);
        partial void OnDescriptionChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMember()]
        public Nullable<global::System.Int32> PresentationOrder
        {
            get
            {
                return _PresentationOrder;
            }
            set
            {
                OnPresentationOrderChanging(value);
                ReportPropertyChanging("PresentationOrder");
                _PresentationOrder = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("PresentationOrder");
                OnPresentationOrderChanged();
            }
        }
        private Nullable<global::System.Int32> _PresentationOrder;
        partial void OnPresentationOrderChanging(Nullable<global::System.Int32> value);
        partial void OnPresentationOrderChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMember()]
        public Nullable<global::System.Boolean> AllowDisposition
        {
            get
            {
                return _AllowDisposition;
            }
            set
            {
                OnAllowDispositionChanging(value);
                ReportPropertyChanging("AllowDisposition");
                _AllowDisposition = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("AllowDisposition");
                OnAllowDispositionChanged();
            }
        }
        private Nullable<global::System.Boolean> _AllowDisposition;
        partial void OnAllowDispositionChanging(Nullable<global::System.Boolean> value);
        partial void OnAllowDispositionChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMember()]
        public Nullable<global::System.Boolean> DisposeRelatedParties
        {
            get
            {
                return _DisposeRelatedParties;
            }
            set
            {
                OnDisposeRelatedPartiesChanging(value);
                ReportPropertyChanging("DisposeRelatedParties");
                _DisposeRelatedParties = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("DisposeRelatedParties");
                OnDisposeRelatedPartiesChanged();
            }
        }
        private Nullable<global::System.Boolean> _DisposeRelatedParties;
        partial void OnDisposeRelatedPartiesChanging(Nullable<global::System.Boolean> value);
        partial void OnDisposeRelatedPartiesChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMember()]
        public Nullable<global::System.Int16> SpecialUseCode
        {
            get
            {
                return _SpecialUseCode;
            }
            set
            {
                OnSpecialUseCodeChanging(value);
                ReportPropertyChanging("SpecialUseCode");
                _SpecialUseCode = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("SpecialUseCode");
                OnSpecialUseCodeChanged();
            }
        }
        private Nullable<global::System.Int16> _SpecialUseCode;
        partial void OnSpecialUseCodeChanging(Nullable<global::System.Int16> value);
        partial void OnSpecialUseCodeChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMember()]
        public Nullable<global::System.Boolean> AllowAttorney
        {
            get
            {
                return _AllowAttorney;
            }
            set
            {
                OnAllowAttorneyChanging(value);
                ReportPropertyChanging("AllowAttorney");
                _AllowAttorney = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("AllowAttorney");
                OnAllowAttorneyChanged();
            }
        }
        private Nullable<global::System.Boolean> _AllowAttorney;
        partial void OnAllowAttorneyChanging(Nullable<global::System.Boolean> value);
        partial void OnAllowAttorneyChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMember()]
        public Nullable<global::System.Boolean> Required
        {
            get
            {
                return _Required;
            }
            set
            {
                OnRequiredChanging(value);
                ReportPropertyChanging("Required");
                _Required = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("Required");
                OnRequiredChanged();
            }
        }
        private Nullable<global::System.Boolean> _Required;
        partial void OnRequiredChanging(Nullable<global::System.Boolean> value);
        partial void OnRequiredChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMember()]
        public Nullable<global::System.Boolean> FilingParty
        {
            get
            {
                return _FilingParty;
            }
            set
            {
                OnFilingPartyChanging(value);
                ReportPropertyChanging("FilingParty");
                _FilingParty = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("FilingParty");
                OnFilingPartyChanged();
            }
        }
        private Nullable<global::System.Boolean> _FilingParty;
        partial void OnFilingPartyChanging(Nullable<global::System.Boolean> value);
        partial void OnFilingPartyChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMember()]
        public Nullable<global::System.Boolean> RespondingParty
        {
            get
            {
                return _RespondingParty;
            }
            set
            {
                OnRespondingPartyChanging(value);
                ReportPropertyChanging("RespondingParty");
                _RespondingParty = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("RespondingParty");
                OnRespondingPartyChanged();
            }
        }
        private Nullable<global::System.Boolean> _RespondingParty;
        partial void OnRespondingPartyChanging(Nullable<global::System.Boolean> value);
        partial void OnRespondingPartyChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMember()]
        public Nullable<global::System.Boolean> AvailableInNewCase
        {
            get
            {
                return _AvailableInNewCase;
            }
            set
            {
                OnAvailableInNewCaseChanging(value);
                ReportPropertyChanging("AvailableInNewCase");
                _AvailableInNewCase = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("AvailableInNewCase");
                OnAvailableInNewCaseChanged();
            }
        }
        private Nullable<global::System.Boolean> _AvailableInNewCase;
        partial void OnAvailableInNewCaseChanging(Nullable<global::System.Boolean> value);
        partial void OnAvailableInNewCaseChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMember()]
        public Nullable<global::System.Boolean> SearchByPartyType
        {
            get
            {
                return _SearchByPartyType;
            }
            set
            {
                OnSearchByPartyTypeChanging(value);
                ReportPropertyChanging("SearchByPartyType");
                _SearchByPartyType = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("SearchByPartyType");
                OnSearchByPartyTypeChanged();
            }
        }
        private Nullable<global::System.Boolean> _SearchByPartyType;
        partial void OnSearchByPartyTypeChanging(Nullable<global::System.Boolean> value);
        partial void OnSearchByPartyTypeChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMember()]
        public Nullable<global::System.Boolean> ExcludeFromSearchResultsOnWeb
        {
            get
            {
                return _ExcludeFromSearchResultsOnWeb;
            }
            set
            {
                OnExcludeFromSearchResultsOnWebChanging(value);
                ReportPropertyChanging("ExcludeFromSearchResultsOnWeb");
                _ExcludeFromSearchResultsOnWeb = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ExcludeFromSearchResultsOnWeb");
                OnExcludeFromSearchResultsOnWebChanged();
            }
        }
        private Nullable<global::System.Boolean> _ExcludeFromSearchResultsOnWeb;
        partial void OnExcludeFromSearchResultsOnWebChanging(Nullable<global::System.Boolean> value);
        partial void OnExcludeFromSearchResultsOnWebChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMember()]
        public Nullable<global::System.Int16> DefaultTransactionParty
        {
            get
            {
                return _DefaultTransactionParty;
            }
            set
            {
                OnDefaultTransactionPartyChanging(value);
                ReportPropertyChanging("DefaultTransactionParty");
                _DefaultTransactionParty = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("DefaultTransactionParty");
                OnDefaultTransactionPartyChanged();
            }
        }
        private Nullable<global::System.Int16> _DefaultTransactionParty;
        partial void OnDefaultTransactionPartyChanging(Nullable<global::System.Int16> value);
        partial void OnDefaultTransactionPartyChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMember()]
        public Nullable<global::System.Int16> DefaultTransactionOnBehalfOfParty
        {
            get
            {
                return _DefaultTransactionOnBehalfOfParty;
            }
            set
            {
                OnDefaultTransactionOnBehalfOfPartyChanging(value);
                ReportPropertyChanging("DefaultTransactionOnBehalfOfParty");
                _DefaultTransactionOnBehalfOfParty = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("DefaultTransactionOnBehalfOfParty");
                OnDefaultTransactionOnBehalfOfPartyChanged();
            }
        }
        private Nullable<global::System.Int16> _DefaultTransactionOnBehalfOfParty;
        partial void OnDefaultTransactionOnBehalfOfPartyChanging(Nullable<global::System.Int16> value);
        partial void OnDefaultTransactionOnBehalfOfPartyChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMember()]
        public global::System.String CCISPartyType
        {
            get
            {
                return _CCISPartyType;
            }
            set
            {
                OnCCISPartyTypeChanging(value);
                ReportPropertyChanging("CCISPartyType");
                _CCISPartyType = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("CCISPartyType");
                OnCCISPartyTypeChanged();
            }
        }
        private global::System.String _CCISPartyType;
        partial void OnCCISPartyTypeChanging(global::System.String value);
        partial void OnCCISPartyTypeChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMember()]
        public Nullable<global::System.Boolean> ShowDOD_General
        {
            get
            {
                return _ShowDOD_General;
            }
            set
            {
                OnShowDOD_GeneralChanging(value);
                ReportPropertyChanging("ShowDOD_General");
                _ShowDOD_General = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ShowDOD_General");
                OnShowDOD_GeneralChanged();
            }
        }
        private Nullable<global::System.Boolean> _ShowDOD_General;
        partial void OnShowDOD_GeneralChanging(Nullable<global::System.Boolean> value);
        partial void OnShowDOD_GeneralChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMember()]
        public Nullable<global::System.Boolean> ShowGender_General
        {
            get
            {
                return _ShowGender_General;
            }
            set
            {
                OnShowGender_GeneralChanging(value);
                ReportPropertyChanging("ShowGender_General");
                _ShowGender_General = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ShowGender_General");
                OnShowGender_GeneralChanged();
            }
        }
        private Nullable<global::System.Boolean> _ShowGender_General;
        partial void OnShowGender_GeneralChanging(Nullable<global::System.Boolean> value);
        partial void OnShowGender_GeneralChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMember()]
        public Nullable<global::System.Boolean> ShowDOB_General
        {
            get
            {
                return _ShowDOB_General;
            }
            set
            {
                OnShowDOB_GeneralChanging(value);
                ReportPropertyChanging("ShowDOB_General");
                _ShowDOB_General = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ShowDOB_General");
                OnShowDOB_GeneralChanged();
            }
        }
        private Nullable<global::System.Boolean> _ShowDOB_General;
        partial void OnShowDOB_GeneralChanging(Nullable<global::System.Boolean> value);
        partial void OnShowDOB_GeneralChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMember()]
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
        [DataMember()]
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
        [DataMember()]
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
        [DataMember()]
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
        [DataMember()]
        public Nullable<global::System.Boolean> AllowPartySeal
        {
            get
            {
                return _AllowPartySeal;
            }
            set
            {
                OnAllowPartySealChanging(value);
                ReportPropertyChanging("AllowPartySeal");
                _AllowPartySeal = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("AllowPartySeal");
                OnAllowPartySealChanged();
            }
        }
        private Nullable<global::System.Boolean> _AllowPartySeal;
        partial void OnAllowPartySealChanging(Nullable<global::System.Boolean> value);
        partial void OnAllowPartySealChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMember()]
        public Nullable<global::System.Boolean> AllowPartyExpunge
        {
            get
            {
                return _AllowPartyExpunge;
            }
            set
            {
                OnAllowPartyExpungeChanging(value);
                ReportPropertyChanging("AllowPartyExpunge");
                _AllowPartyExpunge = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("AllowPartyExpunge");
                OnAllowPartyExpungeChanged();
            }
        }
        private Nullable<global::System.Boolean> _AllowPartyExpunge;
        partial void OnAllowPartyExpungeChanging(Nullable<global::System.Boolean> value);
        partial void OnAllowPartyExpungeChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMember()]
        public Nullable<global::System.Boolean> AllowPartyHistory
        {
            get
            {
                return _AllowPartyHistory;
            }
            set
            {
                OnAllowPartyHistoryChanging(value);
                ReportPropertyChanging("AllowPartyHistory");
                _AllowPartyHistory = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("AllowPartyHistory");
                OnAllowPartyHistoryChanged();
            }
        }
        private Nullable<global::System.Boolean> _AllowPartyHistory;
        partial void OnAllowPartyHistoryChanging(Nullable<global::System.Boolean> value);
        partial void OnAllowPartyHistoryChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMember()]
        public Nullable<global::System.Boolean> AllowRestitution
        {
            get
            {
                return _AllowRestitution;
            }
            set
            {
                OnAllowRestitutionChanging(value);
                ReportPropertyChanging("AllowRestitution");
                _AllowRestitution = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("AllowRestitution");
                OnAllowRestitutionChanged();
            }
        }
        private Nullable<global::System.Boolean> _AllowRestitution;
        partial void OnAllowRestitutionChanging(Nullable<global::System.Boolean> value);
        partial void OnAllowRestitutionChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMember()]
        public Nullable<global::System.Boolean> AllowConfidentialParty
        {
            get
            {
                return _AllowConfidentialParty;
            }
            set
            {
                OnAllowConfidentialPartyChanging(value);
                ReportPropertyChanging("AllowConfidentialParty");
                _AllowConfidentialParty = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("AllowConfidentialParty");
                OnAllowConfidentialPartyChanged();
            }
        }
        private Nullable<global::System.Boolean> _AllowConfidentialParty;
        partial void OnAllowConfidentialPartyChanging(Nullable<global::System.Boolean> value);
        partial void OnAllowConfidentialPartyChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMember()]
        public Nullable<global::System.Boolean> ShowActiveProcessAlert
        {
            get
            {
                return _ShowActiveProcessAlert;
            }
            set
            {
                OnShowActiveProcessAlertChanging(value);
                ReportPropertyChanging("ShowActiveProcessAlert");
                _ShowActiveProcessAlert = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ShowActiveProcessAlert");
                OnShowActiveProcessAlertChanged();
            }
        }
        private Nullable<global::System.Boolean> _ShowActiveProcessAlert;
        partial void OnShowActiveProcessAlertChanging(Nullable<global::System.Boolean> value);
        partial void OnShowActiveProcessAlertChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMember()]
        public Nullable<global::System.Boolean> ShowCasePartyAttributes
        {
            get
            {
                return _ShowCasePartyAttributes;
            }
            set
            {
                OnShowCasePartyAttributesChanging(value);
                ReportPropertyChanging("ShowCasePartyAttributes");
                _ShowCasePartyAttributes = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ShowCasePartyAttributes");
                OnShowCasePartyAttributesChanged();
            }
        }
        private Nullable<global::System.Boolean> _ShowCasePartyAttributes;
        partial void OnShowCasePartyAttributesChanging(Nullable<global::System.Boolean> value);
        partial void OnShowCasePartyAttributesChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMember()]
        public Nullable<global::System.Boolean> AllowPrimaryPartyType
        {
            get
            {
                return _AllowPrimaryPartyType;
            }
            set
            {
                OnAllowPrimaryPartyTypeChanging(value);
                ReportPropertyChanging("AllowPrimaryPartyType");
                _AllowPrimaryPartyType = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("AllowPrimaryPartyType");
                OnAllowPrimaryPartyTypeChanged();
            }
        }
        private Nullable<global::System.Boolean> _AllowPrimaryPartyType;
        partial void OnAllowPrimaryPartyTypeChanging(Nullable<global::System.Boolean> value);
        partial void OnAllowPrimaryPartyTypeChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMember()]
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
        [DataMember()]
        public Nullable<global::System.Boolean> AllowChangeParty
        {
            get
            {
                return _AllowChangeParty;
            }
            set
            {
                OnAllowChangePartyChanging(value);
                ReportPropertyChanging("AllowChangeParty");
                _AllowChangeParty = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("AllowChangeParty");
                OnAllowChangePartyChanged();
            }
        }
        private Nullable<global::System.Boolean> _AllowChangeParty;
        partial void OnAllowChangePartyChanging(Nullable<global::System.Boolean> value);
        partial void OnAllowChangePartyChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMember()]
        public Nullable<global::System.Boolean> AllowERecord
        {
            get
            {
                return _AllowERecord;
            }
            set
            {
                OnAllowERecordChanging(value);
                ReportPropertyChanging("AllowERecord");
                _AllowERecord = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("AllowERecord");
                OnAllowERecordChanged();
            }
        }
        private Nullable<global::System.Boolean> _AllowERecord;
        partial void OnAllowERecordChanging(Nullable<global::System.Boolean> value);
        partial void OnAllowERecordChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMember()]
        public Nullable<global::System.Boolean> AllowDeactivate
        {
            get
            {
                return _AllowDeactivate;
            }
            set
            {
                OnAllowDeactivateChanging(value);
                ReportPropertyChanging("AllowDeactivate");
                _AllowDeactivate = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("AllowDeactivate");
                OnAllowDeactivateChanged();
            }
        }
        private Nullable<global::System.Boolean> _AllowDeactivate;
        partial void OnAllowDeactivateChanging(Nullable<global::System.Boolean> value);
        partial void OnAllowDeactivateChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMember()]
        public Nullable<global::System.Boolean> AllowWebAdd
        {
            get
            {
                return _AllowWebAdd;
            }
            set
            {
                OnAllowWebAddChanging(value);
                ReportPropertyChanging("AllowWebAdd");
                _AllowWebAdd = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("AllowWebAdd");
                OnAllowWebAddChanged();
            }
        }
        private Nullable<global::System.Boolean> _AllowWebAdd;
        partial void OnAllowWebAddChanging(Nullable<global::System.Boolean> value);
        partial void OnAllowWebAddChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMember()]
        public global::System.String ViewOnWebRightName
        {
            get
            {
                return _ViewOnWebRightName;
            }
            set
            {
                OnViewOnWebRightNameChanging(value);
                ReportPropertyChanging("ViewOnWebRightName");
                _ViewOnWebRightName = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("ViewOnWebRightName");
                OnViewOnWebRightNameChanged();
            }
        }
        private global::System.String _ViewOnWebRightName;
        partial void OnViewOnWebRightNameChanging(global::System.String value);
        partial void OnViewOnWebRightNameChanged();

        #endregion

    
        #region Navigation Properties
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [XmlIgnoreAttribute()]
        [SoapIgnoreAttribute()]
        [DataMember()]
        [EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblCasePartyType_tblCaseType", "CaseType")]
        public cCaseType CaseType
        {
            get
            {
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cCaseType>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCasePartyType_tblCaseType", "CaseType").Value;
            }
            set
            {
                ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cCaseType>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCasePartyType_tblCaseType", "CaseType").Value = value;
            }
        }
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [BrowsableAttribute(false)]
        [DataMember()]
        public EntityReference<cCaseType> CaseTypeReference
        {
            get
            {
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cCaseType>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCasePartyType_tblCaseType", "CaseType");
            }
            set
            {
                if ((value != null))
                {
                    ((IEntityWithRelationships)this).RelationshipManager.InitializeRelatedReference<cCaseType>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCasePartyType_tblCaseType", "CaseType", value);
                }
            }
        }
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [XmlIgnoreAttribute()]
        [SoapIgnoreAttribute()]
        [DataMember()]
        [EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblCasePartyType_tblCourtType", "CourtType")]
        public cCourtType CourtType
        {
            get
            {
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cCourtType>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCasePartyType_tblCourtType", "CourtType").Value;
            }
            set
            {
                ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cCourtType>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCasePartyType_tblCourtType", "CourtType").Value = value;
            }
        }
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [BrowsableAttribute(false)]
        [DataMember()]
        public EntityReference<cCourtType> CourtTypeReference
        {
            get
            {
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cCourtType>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCasePartyType_tblCourtType", "CourtType");
            }
            set
            {
                if ((value != null))
                {
                    ((IEntityWithRelationships)this).RelationshipManager.InitializeRelatedReference<cCourtType>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCasePartyType_tblCourtType", "CourtType", value);
                }
            }
        }

        #endregion

    }
}
