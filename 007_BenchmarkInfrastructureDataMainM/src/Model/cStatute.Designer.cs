#pragma warning disable 1591

using System;
using System.ComponentModel;
using System.Data.Objects.DataClasses;
using System.Runtime.Serialization;
using System.Xml.Serialization;

namespace Benchmark.Infrastructure.Data.MainModule.Model
{
    #region Entities
    #region cStatute
    
    /// <summary>
    /// No Metadata Documentation available.
    /// </summary>
    [EdmEntityTypeAttribute(NamespaceName="Benchmark.Infrastructure.Data.MainModule.Model", Name="cStatute")]
    [Serializable()]
    [DataContractAttribute(IsReference=true)]
    public partial class cStatute : EntityObject
    {
        #region Factory Method
        
        /// <summary>
        /// Create a new cStatute object.
        /// </summary>
        /// <param name="statuteID">Initial value of the StatuteID property.</param>
        public static cStatute CreatecStatute(global::System.Int32 statuteID)
        {
            cStatute cstatute = new cStatute();
            cstatute.StatuteID = statuteID;
            return cstatute;
        }
        #endregion
        #region Primitive Properties
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=true, IsNullable=false)]
        [DataMemberAttribute()]
        public global::System.Int32 StatuteID
        {
            get
            {
                return _StatuteID;
            }
            set
            {
                if (_StatuteID != value)
                {
                    OnStatuteIDChanging(value);
                    ReportPropertyChanging("StatuteID");
                    _StatuteID = StructuralObject.SetValidValue(value);
                    ReportPropertyChanged("StatuteID");
                    OnStatuteIDChanged();
                }
            }
        }
        private global::System.Int32 _StatuteID;
        partial void OnStatuteIDChanging(global::System.Int32 value);
        partial void OnStatuteIDChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String UserDefinedCode
        {
            get
            {
                return _UserDefinedCode;
            }
            set
            {
                OnUserDefinedCodeChanging(value);
                ReportPropertyChanging("UserDefinedCode");
                _UserDefinedCode = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("UserDefinedCode");
                OnUserDefinedCodeChanged();
            }
        }
        private global::System.String _UserDefinedCode;
        partial void OnUserDefinedCodeChanging(global::System.String value);
        partial void OnUserDefinedCodeChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String StatuteNumber
        {
            get
            {
                return _StatuteNumber;
            }
            set
            {
                OnStatuteNumberChanging(value);
                ReportPropertyChanging("StatuteNumber");
                _StatuteNumber = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("StatuteNumber");
                OnStatuteNumberChanged();
            }
        }
        private global::System.String _StatuteNumber;
        partial void OnStatuteNumberChanging(global::System.String value);
        partial void OnStatuteNumberChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String StatuteShortDescription
        {
            get
            {
                return _StatuteShortDescription;
            }
            set
            {
                OnStatuteShortDescriptionChanging(value);
                ReportPropertyChanging("StatuteShortDescription");
                _StatuteShortDescription = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("StatuteShortDescription");
                OnStatuteShortDescriptionChanged();
            }
        }
        private global::System.String _StatuteShortDescription;
        partial void OnStatuteShortDescriptionChanging(global::System.String value);
        partial void OnStatuteShortDescriptionChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String StatuteLongDescription
        {
            get
            {
                return _StatuteLongDescription;
            }
            set
            {
                OnStatuteLongDescriptionChanging(value);
                ReportPropertyChanging("StatuteLongDescription");
                _StatuteLongDescription = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("StatuteLongDescription");
                OnStatuteLongDescriptionChanged();
            }
        }
        private global::System.String _StatuteLongDescription;
        partial void OnStatuteLongDescriptionChanging(global::System.String value);
        partial void OnStatuteLongDescriptionChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Boolean> Active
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
        private global::System.Nullable<global::System.Boolean> _Active;
        partial void OnActiveChanging(global::System.Nullable<global::System.Boolean> value);
        partial void OnActiveChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String ChargeLevel
        {
            get
            {
                return _ChargeLevel;
            }
            set
            {
                OnChargeLevelChanging(value);
                ReportPropertyChanging("ChargeLevel");
                _ChargeLevel = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("ChargeLevel");
                OnChargeLevelChanged();
            }
        }
        private global::System.String _ChargeLevel;
        partial void OnChargeLevelChanging(global::System.String value);
        partial void OnChargeLevelChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String ChargeDegree
        {
            get
            {
                return _ChargeDegree;
            }
            set
            {
                OnChargeDegreeChanging(value);
                ReportPropertyChanging("ChargeDegree");
                _ChargeDegree = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("ChargeDegree");
                OnChargeDegreeChanged();
            }
        }
        private global::System.String _ChargeDegree;
        partial void OnChargeDegreeChanging(global::System.String value);
        partial void OnChargeDegreeChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String GeneralOffenseCharacter
        {
            get
            {
                return _GeneralOffenseCharacter;
            }
            set
            {
                OnGeneralOffenseCharacterChanging(value);
                ReportPropertyChanging("GeneralOffenseCharacter");
                _GeneralOffenseCharacter = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("GeneralOffenseCharacter");
                OnGeneralOffenseCharacterChanged();
            }
        }
        private global::System.String _GeneralOffenseCharacter;
        partial void OnGeneralOffenseCharacterChanging(global::System.String value);
        partial void OnGeneralOffenseCharacterChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String Chapter
        {
            get
            {
                return _Chapter;
            }
            set
            {
                OnChapterChanging(value);
                ReportPropertyChanging("Chapter");
                _Chapter = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("Chapter");
                OnChapterChanged();
            }
        }
        private global::System.String _Chapter;
        partial void OnChapterChanging(global::System.String value);
        partial void OnChapterChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String Section
        {
            get
            {
                return _Section;
            }
            set
            {
                OnSectionChanging(value);
                ReportPropertyChanging("Section");
                _Section = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("Section");
                OnSectionChanged();
            }
        }
        private global::System.String _Section;
        partial void OnSectionChanging(global::System.String value);
        partial void OnSectionChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String Subsection
        {
            get
            {
                return _Subsection;
            }
            set
            {
                OnSubsectionChanging(value);
                ReportPropertyChanging("Subsection");
                _Subsection = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("Subsection");
                OnSubsectionChanged();
            }
        }
        private global::System.String _Subsection;
        partial void OnSubsectionChanging(global::System.String value);
        partial void OnSubsectionChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String OrdinanceNumber
        {
            get
            {
                return _OrdinanceNumber;
            }
            set
            {
                OnOrdinanceNumberChanging(value);
                ReportPropertyChanging("OrdinanceNumber");
                _OrdinanceNumber = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("OrdinanceNumber");
                OnOrdinanceNumberChanged();
            }
        }
        private global::System.String _OrdinanceNumber;
        partial void OnOrdinanceNumberChanging(global::System.String value);
        partial void OnOrdinanceNumberChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String StateCode
        {
            get
            {
                return _StateCode;
            }
            set
            {
                OnStateCodeChanging(value);
                ReportPropertyChanging("StateCode");
                _StateCode = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("StateCode");
                OnStateCodeChanged();
            }
        }
        private global::System.String _StateCode;
        partial void OnStateCodeChanging(global::System.String value);
        partial void OnStateCodeChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String OffenseActivity
        {
            get
            {
                return _OffenseActivity;
            }
            set
            {
                OnOffenseActivityChanging(value);
                ReportPropertyChanging("OffenseActivity");
                _OffenseActivity = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("OffenseActivity");
                OnOffenseActivityChanged();
            }
        }
        private global::System.String _OffenseActivity;
        partial void OnOffenseActivityChanging(global::System.String value);
        partial void OnOffenseActivityChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String ChargeCode
        {
            get
            {
                return _ChargeCode;
            }
            set
            {
                OnChargeCodeChanging(value);
                ReportPropertyChanging("ChargeCode");
                _ChargeCode = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("ChargeCode");
                OnChargeCodeChanged();
            }
        }
        private global::System.String _ChargeCode;
        partial void OnChargeCodeChanging(global::System.String value);
        partial void OnChargeCodeChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String ViolationCode
        {
            get
            {
                return _ViolationCode;
            }
            set
            {
                OnViolationCodeChanging(value);
                ReportPropertyChanging("ViolationCode");
                _ViolationCode = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("ViolationCode");
                OnViolationCodeChanged();
            }
        }
        private global::System.String _ViolationCode;
        partial void OnViolationCodeChanging(global::System.String value);
        partial void OnViolationCodeChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Boolean> StateStatute
        {
            get
            {
                return _StateStatute;
            }
            set
            {
                OnStateStatuteChanging(value);
                ReportPropertyChanging("StateStatute");
                _StateStatute = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("StateStatute");
                OnStateStatuteChanged();
            }
        }
        private global::System.Nullable<global::System.Boolean> _StateStatute;
        partial void OnStateStatuteChanging(global::System.Nullable<global::System.Boolean> value);
        partial void OnStateStatuteChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Boolean> CitationRequired
        {
            get
            {
                return _CitationRequired;
            }
            set
            {
                OnCitationRequiredChanging(value);
                ReportPropertyChanging("CitationRequired");
                _CitationRequired = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CitationRequired");
                OnCitationRequiredChanged();
            }
        }
        private global::System.Nullable<global::System.Boolean> _CitationRequired;
        partial void OnCitationRequiredChanging(global::System.Nullable<global::System.Boolean> value);
        partial void OnCitationRequiredChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> TemplateID
        {
            get
            {
                return _TemplateID;
            }
            set
            {
                OnTemplateIDChanging(value);
                ReportPropertyChanging("TemplateID");
                _TemplateID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("TemplateID");
                OnTemplateIDChanged();
            }
        }
        private global::System.Nullable<global::System.Int32> _TemplateID;
        partial void OnTemplateIDChanging(global::System.Nullable<global::System.Int32> value);
        partial void OnTemplateIDChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> DefaultCourtTypeID
        {
            get
            {
                return _DefaultCourtTypeID;
            }
            set
            {
                OnDefaultCourtTypeIDChanging(value);
                ReportPropertyChanging("DefaultCourtTypeID");
                _DefaultCourtTypeID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("DefaultCourtTypeID");
                OnDefaultCourtTypeIDChanged();
            }
        }
        private global::System.Nullable<global::System.Int32> _DefaultCourtTypeID;
        partial void OnDefaultCourtTypeIDChanging(global::System.Nullable<global::System.Int32> value);
        partial void OnDefaultCourtTypeIDChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> DefaultCaseTypeID
        {
            get
            {
                return _DefaultCaseTypeID;
            }
            set
            {
                OnDefaultCaseTypeIDChanging(value);
                ReportPropertyChanging("DefaultCaseTypeID");
                _DefaultCaseTypeID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("DefaultCaseTypeID");
                OnDefaultCaseTypeIDChanged();
            }
        }
        private global::System.Nullable<global::System.Int32> _DefaultCaseTypeID;
        partial void OnDefaultCaseTypeIDChanging(global::System.Nullable<global::System.Int32> value);
        partial void OnDefaultCaseTypeIDChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Decimal> MinFineAmount
        {
            get
            {
                return _MinFineAmount;
            }
            set
            {
                OnMinFineAmountChanging(value);
                ReportPropertyChanging("MinFineAmount");
                _MinFineAmount = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("MinFineAmount");
                OnMinFineAmountChanged();
            }
        }
        private global::System.Nullable<global::System.Decimal> _MinFineAmount;
        partial void OnMinFineAmountChanging(global::System.Nullable<global::System.Decimal> value);
        partial void OnMinFineAmountChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Decimal> MaxFineAmount
        {
            get
            {
                return _MaxFineAmount;
            }
            set
            {
                OnMaxFineAmountChanging(value);
                ReportPropertyChanging("MaxFineAmount");
                _MaxFineAmount = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("MaxFineAmount");
                OnMaxFineAmountChanged();
            }
        }
        private global::System.Nullable<global::System.Decimal> _MaxFineAmount;
        partial void OnMaxFineAmountChanging(global::System.Nullable<global::System.Decimal> value);
        partial void OnMaxFineAmountChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Decimal> DiscretionaryFineAmount
        {
            get
            {
                return _DiscretionaryFineAmount;
            }
            set
            {
                OnDiscretionaryFineAmountChanging(value);
                ReportPropertyChanging("DiscretionaryFineAmount");
                _DiscretionaryFineAmount = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("DiscretionaryFineAmount");
                OnDiscretionaryFineAmountChanged();
            }
        }
        private global::System.Nullable<global::System.Decimal> _DiscretionaryFineAmount;
        partial void OnDiscretionaryFineAmountChanging(global::System.Nullable<global::System.Decimal> value);
        partial void OnDiscretionaryFineAmountChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Decimal> MinCourtCost
        {
            get
            {
                return _MinCourtCost;
            }
            set
            {
                OnMinCourtCostChanging(value);
                ReportPropertyChanging("MinCourtCost");
                _MinCourtCost = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("MinCourtCost");
                OnMinCourtCostChanged();
            }
        }
        private global::System.Nullable<global::System.Decimal> _MinCourtCost;
        partial void OnMinCourtCostChanging(global::System.Nullable<global::System.Decimal> value);
        partial void OnMinCourtCostChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Decimal> MaxCourtCost
        {
            get
            {
                return _MaxCourtCost;
            }
            set
            {
                OnMaxCourtCostChanging(value);
                ReportPropertyChanging("MaxCourtCost");
                _MaxCourtCost = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("MaxCourtCost");
                OnMaxCourtCostChanged();
            }
        }
        private global::System.Nullable<global::System.Decimal> _MaxCourtCost;
        partial void OnMaxCourtCostChanging(global::System.Nullable<global::System.Decimal> value);
        partial void OnMaxCourtCostChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Decimal> ServiceFee
        {
            get
            {
                return _ServiceFee;
            }
            set
            {
                OnServiceFeeChanging(value);
                ReportPropertyChanging("ServiceFee");
                _ServiceFee = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ServiceFee");
                OnServiceFeeChanged();
            }
        }
        private global::System.Nullable<global::System.Decimal> _ServiceFee;
        partial void OnServiceFeeChanging(global::System.Nullable<global::System.Decimal> value);
        partial void OnServiceFeeChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String ProratedFineBasedOn
        {
            get
            {
                return _ProratedFineBasedOn;
            }
            set
            {
                OnProratedFineBasedOnChanging(value);
                ReportPropertyChanging("ProratedFineBasedOn");
                _ProratedFineBasedOn = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("ProratedFineBasedOn");
                OnProratedFineBasedOnChanged();
            }
        }
        private global::System.String _ProratedFineBasedOn;
        partial void OnProratedFineBasedOnChanging(global::System.String value);
        partial void OnProratedFineBasedOnChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String ProratedFineString
        {
            get
            {
                return _ProratedFineString;
            }
            set
            {
                OnProratedFineStringChanging(value);
                ReportPropertyChanging("ProratedFineString");
                _ProratedFineString = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("ProratedFineString");
                OnProratedFineStringChanged();
            }
        }
        private global::System.String _ProratedFineString;
        partial void OnProratedFineStringChanging(global::System.String value);
        partial void OnProratedFineStringChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Int16> FineRequirementType
        {
            get
            {
                return _FineRequirementType;
            }
            set
            {
                OnFineRequirementTypeChanging(value);
                ReportPropertyChanging("FineRequirementType");
                _FineRequirementType = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("FineRequirementType");
                OnFineRequirementTypeChanged();
            }
        }
        private global::System.Nullable<global::System.Int16> _FineRequirementType;
        partial void OnFineRequirementTypeChanging(global::System.Nullable<global::System.Int16> value);
        partial void OnFineRequirementTypeChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Boolean> AllowSchool
        {
            get
            {
                return _AllowSchool;
            }
            set
            {
                OnAllowSchoolChanging(value);
                ReportPropertyChanging("AllowSchool");
                _AllowSchool = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("AllowSchool");
                OnAllowSchoolChanged();
            }
        }
        private global::System.Nullable<global::System.Boolean> _AllowSchool;
        partial void OnAllowSchoolChanging(global::System.Nullable<global::System.Boolean> value);
        partial void OnAllowSchoolChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Decimal> SchoolFineDiscount
        {
            get
            {
                return _SchoolFineDiscount;
            }
            set
            {
                OnSchoolFineDiscountChanging(value);
                ReportPropertyChanging("SchoolFineDiscount");
                _SchoolFineDiscount = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("SchoolFineDiscount");
                OnSchoolFineDiscountChanged();
            }
        }
        private global::System.Nullable<global::System.Decimal> _SchoolFineDiscount;
        partial void OnSchoolFineDiscountChanging(global::System.Nullable<global::System.Decimal> value);
        partial void OnSchoolFineDiscountChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> CourtCostFeeID
        {
            get
            {
                return _CourtCostFeeID;
            }
            set
            {
                OnCourtCostFeeIDChanging(value);
                ReportPropertyChanging("CourtCostFeeID");
                _CourtCostFeeID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CourtCostFeeID");
                OnCourtCostFeeIDChanged();
            }
        }
        private global::System.Nullable<global::System.Int32> _CourtCostFeeID;
        partial void OnCourtCostFeeIDChanging(global::System.Nullable<global::System.Int32> value);
        partial void OnCourtCostFeeIDChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Int16> CaseEventRequired
        {
            get
            {
                return _CaseEventRequired;
            }
            set
            {
                OnCaseEventRequiredChanging(value);
                ReportPropertyChanging("CaseEventRequired");
                _CaseEventRequired = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CaseEventRequired");
                OnCaseEventRequiredChanged();
            }
        }
        private global::System.Nullable<global::System.Int16> _CaseEventRequired;
        partial void OnCaseEventRequiredChanging(global::System.Nullable<global::System.Int16> value);
        partial void OnCaseEventRequiredChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Boolean> SendToTCATS
        {
            get
            {
                return _SendToTCATS;
            }
            set
            {
                OnSendToTCATSChanging(value);
                ReportPropertyChanging("SendToTCATS");
                _SendToTCATS = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("SendToTCATS");
                OnSendToTCATSChanged();
            }
        }
        private global::System.Nullable<global::System.Boolean> _SendToTCATS;
        partial void OnSendToTCATSChanging(global::System.Nullable<global::System.Boolean> value);
        partial void OnSendToTCATSChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String ViolationGroup
        {
            get
            {
                return _ViolationGroup;
            }
            set
            {
                OnViolationGroupChanging(value);
                ReportPropertyChanging("ViolationGroup");
                _ViolationGroup = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("ViolationGroup");
                OnViolationGroupChanged();
            }
        }
        private global::System.String _ViolationGroup;
        partial void OnViolationGroupChanging(global::System.String value);
        partial void OnViolationGroupChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String ComplaintVerbiage
        {
            get
            {
                return _ComplaintVerbiage;
            }
            set
            {
                OnComplaintVerbiageChanging(value);
                ReportPropertyChanging("ComplaintVerbiage");
                _ComplaintVerbiage = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("ComplaintVerbiage");
                OnComplaintVerbiageChanged();
            }
        }
        private global::System.String _ComplaintVerbiage;
        partial void OnComplaintVerbiageChanging(global::System.String value);
        partial void OnComplaintVerbiageChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String AllowedOffenseActivity
        {
            get
            {
                return _AllowedOffenseActivity;
            }
            set
            {
                OnAllowedOffenseActivityChanging(value);
                ReportPropertyChanging("AllowedOffenseActivity");
                _AllowedOffenseActivity = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("AllowedOffenseActivity");
                OnAllowedOffenseActivityChanged();
            }
        }
        private global::System.String _AllowedOffenseActivity;
        partial void OnAllowedOffenseActivityChanging(global::System.String value);
        partial void OnAllowedOffenseActivityChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String AllowedDrugType
        {
            get
            {
                return _AllowedDrugType;
            }
            set
            {
                OnAllowedDrugTypeChanging(value);
                ReportPropertyChanging("AllowedDrugType");
                _AllowedDrugType = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("AllowedDrugType");
                OnAllowedDrugTypeChanged();
            }
        }
        private global::System.String _AllowedDrugType;
        partial void OnAllowedDrugTypeChanging(global::System.String value);
        partial void OnAllowedDrugTypeChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> MinAgeRequired
        {
            get
            {
                return _MinAgeRequired;
            }
            set
            {
                OnMinAgeRequiredChanging(value);
                ReportPropertyChanging("MinAgeRequired");
                _MinAgeRequired = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("MinAgeRequired");
                OnMinAgeRequiredChanged();
            }
        }
        private global::System.Nullable<global::System.Int32> _MinAgeRequired;
        partial void OnMinAgeRequiredChanging(global::System.Nullable<global::System.Int32> value);
        partial void OnMinAgeRequiredChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Decimal> MinBondAmount
        {
            get
            {
                return _MinBondAmount;
            }
            set
            {
                OnMinBondAmountChanging(value);
                ReportPropertyChanging("MinBondAmount");
                _MinBondAmount = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("MinBondAmount");
                OnMinBondAmountChanged();
            }
        }
        private global::System.Nullable<global::System.Decimal> _MinBondAmount;
        partial void OnMinBondAmountChanging(global::System.Nullable<global::System.Decimal> value);
        partial void OnMinBondAmountChanged();
        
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
                OnCreateByUserIDChanging(value);
                ReportPropertyChanging("CreateByUserID");
                _CreateByUserID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CreateByUserID");
                OnCreateByUserIDChanged();
            }
        }
        private global::System.Nullable<global::System.Int32> _CreateByUserID;
        partial void OnCreateByUserIDChanging(global::System.Nullable<global::System.Int32> value);
        partial void OnCreateByUserIDChanged();
        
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
                OnCreateDateChanging(value);
                ReportPropertyChanging("CreateDate");
                _CreateDate = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CreateDate");
                OnCreateDateChanged();
            }
        }
        private global::System.Nullable<global::System.DateTime> _CreateDate;
        partial void OnCreateDateChanging(global::System.Nullable<global::System.DateTime> value);
        partial void OnCreateDateChanged();
        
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
                OnModifyByUserIDChanging(value);
                ReportPropertyChanging("ModifyByUserID");
                _ModifyByUserID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ModifyByUserID");
                OnModifyByUserIDChanged();
            }
        }
        private global::System.Nullable<global::System.Int32> _ModifyByUserID;
        partial void OnModifyByUserIDChanging(global::System.Nullable<global::System.Int32> value);
        partial void OnModifyByUserIDChanged();
        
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
                OnModifyDateChanging(value);
                ReportPropertyChanging("ModifyDate");
                _ModifyDate = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ModifyDate");
                OnModifyDateChanged();
            }
        }
        private global::System.Nullable<global::System.DateTime> _ModifyDate;
        partial void OnModifyDateChanging(global::System.Nullable<global::System.DateTime> value);
        partial void OnModifyDateChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String DefaultBondReleaseOptions
        {
            get
            {
                return _DefaultBondReleaseOptions;
            }
            set
            {
                OnDefaultBondReleaseOptionsChanging(value);
                ReportPropertyChanging("DefaultBondReleaseOptions");
                _DefaultBondReleaseOptions = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("DefaultBondReleaseOptions");
                OnDefaultBondReleaseOptionsChanged();
            }
        }
        private global::System.String _DefaultBondReleaseOptions;
        partial void OnDefaultBondReleaseOptionsChanging(global::System.String value);
        partial void OnDefaultBondReleaseOptionsChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String FDLECode
        {
            get
            {
                return _FDLECode;
            }
            set
            {
                OnFDLECodeChanging(value);
                ReportPropertyChanging("FDLECode");
                _FDLECode = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("FDLECode");
                OnFDLECodeChanged();
            }
        }
        private global::System.String _FDLECode;
        partial void OnFDLECodeChanging(global::System.String value);
        partial void OnFDLECodeChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String MinConfinementLength
        {
            get
            {
                return _MinConfinementLength;
            }
            set
            {
                OnMinConfinementLengthChanging(value);
                ReportPropertyChanging("MinConfinementLength");
                _MinConfinementLength = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("MinConfinementLength");
                OnMinConfinementLengthChanged();
            }
        }
        private global::System.String _MinConfinementLength;
        partial void OnMinConfinementLengthChanging(global::System.String value);
        partial void OnMinConfinementLengthChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String MaxConfinementLength
        {
            get
            {
                return _MaxConfinementLength;
            }
            set
            {
                OnMaxConfinementLengthChanging(value);
                ReportPropertyChanging("MaxConfinementLength");
                _MaxConfinementLength = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("MaxConfinementLength");
                OnMaxConfinementLengthChanged();
            }
        }
        private global::System.String _MaxConfinementLength;
        partial void OnMaxConfinementLengthChanging(global::System.String value);
        partial void OnMaxConfinementLengthChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Boolean> DrugRelated
        {
            get
            {
                return _DrugRelated;
            }
            set
            {
                OnDrugRelatedChanging(value);
                ReportPropertyChanging("DrugRelated");
                _DrugRelated = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("DrugRelated");
                OnDrugRelatedChanged();
            }
        }
        private global::System.Nullable<global::System.Boolean> _DrugRelated;
        partial void OnDrugRelatedChanging(global::System.Nullable<global::System.Boolean> value);
        partial void OnDrugRelatedChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Boolean> WeaponsRelated
        {
            get
            {
                return _WeaponsRelated;
            }
            set
            {
                OnWeaponsRelatedChanging(value);
                ReportPropertyChanging("WeaponsRelated");
                _WeaponsRelated = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("WeaponsRelated");
                OnWeaponsRelatedChanged();
            }
        }
        private global::System.Nullable<global::System.Boolean> _WeaponsRelated;
        partial void OnWeaponsRelatedChanging(global::System.Nullable<global::System.Boolean> value);
        partial void OnWeaponsRelatedChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> FTAStatuteID
        {
            get
            {
                return _FTAStatuteID;
            }
            set
            {
                OnFTAStatuteIDChanging(value);
                ReportPropertyChanging("FTAStatuteID");
                _FTAStatuteID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("FTAStatuteID");
                OnFTAStatuteIDChanged();
            }
        }
        private global::System.Nullable<global::System.Int32> _FTAStatuteID;
        partial void OnFTAStatuteIDChanging(global::System.Nullable<global::System.Int32> value);
        partial void OnFTAStatuteIDChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Decimal> FTABondAmount
        {
            get
            {
                return _FTABondAmount;
            }
            set
            {
                OnFTABondAmountChanging(value);
                ReportPropertyChanging("FTABondAmount");
                _FTABondAmount = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("FTABondAmount");
                OnFTABondAmountChanged();
            }
        }
        private global::System.Nullable<global::System.Decimal> _FTABondAmount;
        partial void OnFTABondAmountChanging(global::System.Nullable<global::System.Decimal> value);
        partial void OnFTABondAmountChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Boolean> ExcludeFromBCCS
        {
            get
            {
                return _ExcludeFromBCCS;
            }
            set
            {
                OnExcludeFromBCCSChanging(value);
                ReportPropertyChanging("ExcludeFromBCCS");
                _ExcludeFromBCCS = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ExcludeFromBCCS");
                OnExcludeFromBCCSChanged();
            }
        }
        private global::System.Nullable<global::System.Boolean> _ExcludeFromBCCS;
        partial void OnExcludeFromBCCSChanging(global::System.Nullable<global::System.Boolean> value);
        partial void OnExcludeFromBCCSChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String TCATSViolationType
        {
            get
            {
                return _TCATSViolationType;
            }
            set
            {
                OnTCATSViolationTypeChanging(value);
                ReportPropertyChanging("TCATSViolationType");
                _TCATSViolationType = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("TCATSViolationType");
                OnTCATSViolationTypeChanged();
            }
        }
        private global::System.String _TCATSViolationType;
        partial void OnTCATSViolationTypeChanging(global::System.String value);
        partial void OnTCATSViolationTypeChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> StartEffectiveDate
        {
            get
            {
                return _StartEffectiveDate;
            }
            set
            {
                OnStartEffectiveDateChanging(value);
                ReportPropertyChanging("StartEffectiveDate");
                _StartEffectiveDate = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("StartEffectiveDate");
                OnStartEffectiveDateChanged();
            }
        }
        private global::System.Nullable<global::System.DateTime> _StartEffectiveDate;
        partial void OnStartEffectiveDateChanging(global::System.Nullable<global::System.DateTime> value);
        partial void OnStartEffectiveDateChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> EndEffectiveDate
        {
            get
            {
                return _EndEffectiveDate;
            }
            set
            {
                OnEndEffectiveDateChanging(value);
                ReportPropertyChanging("EndEffectiveDate");
                _EndEffectiveDate = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("EndEffectiveDate");
                OnEndEffectiveDateChanged();
            }
        }
        private global::System.Nullable<global::System.DateTime> _EndEffectiveDate;
        partial void OnEndEffectiveDateChanging(global::System.Nullable<global::System.DateTime> value);
        partial void OnEndEffectiveDateChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> MergeToStatuteID
        {
            get
            {
                return _MergeToStatuteID;
            }
            set
            {
                OnMergeToStatuteIDChanging(value);
                ReportPropertyChanging("MergeToStatuteID");
                _MergeToStatuteID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("MergeToStatuteID");
                OnMergeToStatuteIDChanged();
            }
        }
        private global::System.Nullable<global::System.Int32> _MergeToStatuteID;
        partial void OnMergeToStatuteIDChanging(global::System.Nullable<global::System.Int32> value);
        partial void OnMergeToStatuteIDChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> StatuteCategoryID
        {
            get
            {
                return _StatuteCategoryID;
            }
            set
            {
                OnStatuteCategoryIDChanging(value);
                ReportPropertyChanging("StatuteCategoryID");
                _StatuteCategoryID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("StatuteCategoryID");
                OnStatuteCategoryIDChanged();
            }
        }
        private global::System.Nullable<global::System.Int32> _StatuteCategoryID;
        partial void OnStatuteCategoryIDChanging(global::System.Nullable<global::System.Int32> value);
        partial void OnStatuteCategoryIDChanged();
        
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
        public global::System.Nullable<global::System.Int32> StatuteFineGroupID
        {
            get
            {
                return _StatuteFineGroupID;
            }
            set
            {
                OnStatuteFineGroupIDChanging(value);
                ReportPropertyChanging("StatuteFineGroupID");
                _StatuteFineGroupID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("StatuteFineGroupID");
                OnStatuteFineGroupIDChanged();
            }
        }
        private global::System.Nullable<global::System.Int32> _StatuteFineGroupID;
        partial void OnStatuteFineGroupIDChanging(global::System.Nullable<global::System.Int32> value);
        partial void OnStatuteFineGroupIDChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Boolean> RequireSpeeds
        {
            get
            {
                return _RequireSpeeds;
            }
            set
            {
                OnRequireSpeedsChanging(value);
                ReportPropertyChanging("RequireSpeeds");
                _RequireSpeeds = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("RequireSpeeds");
                OnRequireSpeedsChanged();
            }
        }
        private global::System.Nullable<global::System.Boolean> _RequireSpeeds;
        partial void OnRequireSpeedsChanging(global::System.Nullable<global::System.Boolean> value);
        partial void OnRequireSpeedsChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Decimal> AdditionalCourtCost
        {
            get
            {
                return _AdditionalCourtCost;
            }
            set
            {
                OnAdditionalCourtCostChanging(value);
                ReportPropertyChanging("AdditionalCourtCost");
                _AdditionalCourtCost = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("AdditionalCourtCost");
                OnAdditionalCourtCostChanged();
            }
        }
        private global::System.Nullable<global::System.Decimal> _AdditionalCourtCost;
        partial void OnAdditionalCourtCostChanging(global::System.Nullable<global::System.Decimal> value);
        partial void OnAdditionalCourtCostChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Decimal> JuvenileMinCourtCost
        {
            get
            {
                return _JuvenileMinCourtCost;
            }
            set
            {
                OnJuvenileMinCourtCostChanging(value);
                ReportPropertyChanging("JuvenileMinCourtCost");
                _JuvenileMinCourtCost = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("JuvenileMinCourtCost");
                OnJuvenileMinCourtCostChanged();
            }
        }
        private global::System.Nullable<global::System.Decimal> _JuvenileMinCourtCost;
        partial void OnJuvenileMinCourtCostChanging(global::System.Nullable<global::System.Decimal> value);
        partial void OnJuvenileMinCourtCostChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Decimal> JuvenileAdditionalCourtCost
        {
            get
            {
                return _JuvenileAdditionalCourtCost;
            }
            set
            {
                OnJuvenileAdditionalCourtCostChanging(value);
                ReportPropertyChanging("JuvenileAdditionalCourtCost");
                _JuvenileAdditionalCourtCost = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("JuvenileAdditionalCourtCost");
                OnJuvenileAdditionalCourtCostChanged();
            }
        }
        private global::System.Nullable<global::System.Decimal> _JuvenileAdditionalCourtCost;
        partial void OnJuvenileAdditionalCourtCostChanging(global::System.Nullable<global::System.Decimal> value);
        partial void OnJuvenileAdditionalCourtCostChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Decimal> CivilHearingMinCourtCost
        {
            get
            {
                return _CivilHearingMinCourtCost;
            }
            set
            {
                OnCivilHearingMinCourtCostChanging(value);
                ReportPropertyChanging("CivilHearingMinCourtCost");
                _CivilHearingMinCourtCost = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CivilHearingMinCourtCost");
                OnCivilHearingMinCourtCostChanged();
            }
        }
        private global::System.Nullable<global::System.Decimal> _CivilHearingMinCourtCost;
        partial void OnCivilHearingMinCourtCostChanging(global::System.Nullable<global::System.Decimal> value);
        partial void OnCivilHearingMinCourtCostChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> ChargePoints
        {
            get
            {
                return _ChargePoints;
            }
            set
            {
                OnChargePointsChanging(value);
                ReportPropertyChanging("ChargePoints");
                _ChargePoints = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ChargePoints");
                OnChargePointsChanged();
            }
        }
        private global::System.Nullable<global::System.Int32> _ChargePoints;
        partial void OnChargePointsChanging(global::System.Nullable<global::System.Int32> value);
        partial void OnChargePointsChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> DisallowSchoolOverageAmount
        {
            get
            {
                return _DisallowSchoolOverageAmount;
            }
            set
            {
                OnDisallowSchoolOverageAmountChanging(value);
                ReportPropertyChanging("DisallowSchoolOverageAmount");
                _DisallowSchoolOverageAmount = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("DisallowSchoolOverageAmount");
                OnDisallowSchoolOverageAmountChanged();
            }
        }
        private global::System.Nullable<global::System.Int32> _DisallowSchoolOverageAmount;
        partial void OnDisallowSchoolOverageAmountChanging(global::System.Nullable<global::System.Int32> value);
        partial void OnDisallowSchoolOverageAmountChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String CCISViolationType
        {
            get
            {
                return _CCISViolationType;
            }
            set
            {
                OnCCISViolationTypeChanging(value);
                ReportPropertyChanging("CCISViolationType");
                _CCISViolationType = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("CCISViolationType");
                OnCCISViolationTypeChanged();
            }
        }
        private global::System.String _CCISViolationType;
        partial void OnCCISViolationTypeChanging(global::System.String value);
        partial void OnCCISViolationTypeChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Boolean> VORRequired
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
        private global::System.Nullable<global::System.Boolean> _VORRequired;
        partial void OnVORRequiredChanging(global::System.Nullable<global::System.Boolean> value);
        partial void OnVORRequiredChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Decimal> JuvenileServiceFee
        {
            get
            {
                return _JuvenileServiceFee;
            }
            set
            {
                OnJuvenileServiceFeeChanging(value);
                ReportPropertyChanging("JuvenileServiceFee");
                _JuvenileServiceFee = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("JuvenileServiceFee");
                OnJuvenileServiceFeeChanged();
            }
        }
        private global::System.Nullable<global::System.Decimal> _JuvenileServiceFee;
        partial void OnJuvenileServiceFeeChanging(global::System.Nullable<global::System.Decimal> value);
        partial void OnJuvenileServiceFeeChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Decimal> ConstructionZoneModifier
        {
            get
            {
                return _ConstructionZoneModifier;
            }
            set
            {
                OnConstructionZoneModifierChanging(value);
                ReportPropertyChanging("ConstructionZoneModifier");
                _ConstructionZoneModifier = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ConstructionZoneModifier");
                OnConstructionZoneModifierChanged();
            }
        }
        private global::System.Nullable<global::System.Decimal> _ConstructionZoneModifier;
        partial void OnConstructionZoneModifierChanging(global::System.Nullable<global::System.Decimal> value);
        partial void OnConstructionZoneModifierChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Decimal> SchoolZoneModifier
        {
            get
            {
                return _SchoolZoneModifier;
            }
            set
            {
                OnSchoolZoneModifierChanging(value);
                ReportPropertyChanging("SchoolZoneModifier");
                _SchoolZoneModifier = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("SchoolZoneModifier");
                OnSchoolZoneModifierChanged();
            }
        }
        private global::System.Nullable<global::System.Decimal> _SchoolZoneModifier;
        partial void OnSchoolZoneModifierChanging(global::System.Nullable<global::System.Decimal> value);
        partial void OnSchoolZoneModifierChanged();
        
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
                _CCOCSubType = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("CCOCSubType");
                OnCCOCSubTypeChanged();
            }
        }
        private global::System.String _CCOCSubType;
        partial void OnCCOCSubTypeChanging(global::System.String value);
        partial void OnCCOCSubTypeChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> StatuteCategory2ID
        {
            get
            {
                return _StatuteCategory2ID;
            }
            set
            {
                OnStatuteCategory2IDChanging(value);
                ReportPropertyChanging("StatuteCategory2ID");
                _StatuteCategory2ID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("StatuteCategory2ID");
                OnStatuteCategory2IDChanged();
            }
        }
        private global::System.Nullable<global::System.Int32> _StatuteCategory2ID;
        partial void OnStatuteCategory2IDChanging(global::System.Nullable<global::System.Int32> value);
        partial void OnStatuteCategory2IDChanged();
        
        #endregion
        #region Navigation Properties
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [XmlIgnoreAttribute()]
        [SoapIgnoreAttribute()]
        [DataMemberAttribute()]
        [EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "StatuteCourtType", "CourtType")]
        public cCourtType CourtType
        {
            get
            {
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cCourtType>("Benchmark.Infrastructure.Data.MainModule.Model.StatuteCourtType", "CourtType").Value;
            }
            set
            {
                ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cCourtType>("Benchmark.Infrastructure.Data.MainModule.Model.StatuteCourtType", "CourtType").Value = value;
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
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cCourtType>("Benchmark.Infrastructure.Data.MainModule.Model.StatuteCourtType", "CourtType");
            }
            set
            {
                if ((value != null))
                {
                    ((IEntityWithRelationships)this).RelationshipManager.InitializeRelatedReference<cCourtType>("Benchmark.Infrastructure.Data.MainModule.Model.StatuteCourtType", "CourtType", value);
                }
            }
        }
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [XmlIgnoreAttribute()]
        [SoapIgnoreAttribute()]
        [DataMemberAttribute()]
        [EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "StatuteCaseType", "CaseType")]
        public cCaseType CaseType
        {
            get
            {
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cCaseType>("Benchmark.Infrastructure.Data.MainModule.Model.StatuteCaseType", "CaseType").Value;
            }
            set
            {
                ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cCaseType>("Benchmark.Infrastructure.Data.MainModule.Model.StatuteCaseType", "CaseType").Value = value;
            }
        }
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [BrowsableAttribute(false)]
        [DataMemberAttribute()]
        public EntityReference<cCaseType> CaseTypeReference
        {
            get
            {
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cCaseType>("Benchmark.Infrastructure.Data.MainModule.Model.StatuteCaseType", "CaseType");
            }
            set
            {
                if ((value != null))
                {
                    ((IEntityWithRelationships)this).RelationshipManager.InitializeRelatedReference<cCaseType>("Benchmark.Infrastructure.Data.MainModule.Model.StatuteCaseType", "CaseType", value);
                }
            }
        }

        #endregion
    }
    
    #endregion
    
    #endregion
    
}
