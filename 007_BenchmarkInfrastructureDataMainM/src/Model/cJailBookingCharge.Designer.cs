using System;
using System.ComponentModel;
using System.Data.EntityClient;
using System.Data.Objects;
using System.Data.Objects.DataClasses;
using System.Runtime.Serialization;
using System.Xml.Serialization;
namespace Benchmark.Infrastructure.Data.MainModule.Model
{
    /// <summary>
    /// No Metadata Documentation available.
    /// </summary>
    [EdmEntityTypeAttribute(NamespaceName="Benchmark.Infrastructure.Data.MainModule.Model", Name="cJailBookingCharge")]
    [Serializable()]
    [DataContractAttribute(IsReference=true)]
    public partial class cJailBookingCharge : EntityObject
    {
        #region Factory Method
    
        /// <summary>
        /// Create a new cJailBookingCharge object.
        /// </summary>
        /// <param name="jailBookingChargeID">Initial value of the JailBookingChargeID property.</param>
        /// <param name="jailBookingID">Initial value of the JailBookingID property.</param>
        public static cJailBookingCharge CreatecJailBookingCharge(global::System.Int32 jailBookingChargeID, global::System.Int32 jailBookingID)
        {
            cJailBookingCharge cJailBookingCharge = new cJailBookingCharge();
            cJailBookingCharge.JailBookingChargeID = jailBookingChargeID;
            cJailBookingCharge.JailBookingID = jailBookingID;
            return cJailBookingCharge;
        }

        #endregion
        #region Primitive Properties
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=true, IsNullable=false)]
        [DataMemberAttribute()]
        public global::System.Int32 JailBookingChargeID
        {
            get
            {
                return _JailBookingChargeID;
            }
            set
            {
                if (_JailBookingChargeID != value)
                {
                    OnJailBookingChargeIDChanging(value);
                    ReportPropertyChanging("JailBookingChargeID");
                    _JailBookingChargeID = StructuralObject.SetValidValue(value);
                    ReportPropertyChanged("JailBookingChargeID");
                    OnJailBookingChargeIDChanged();
                }
            }
        }
        private global::System.Int32 _JailBookingChargeID;
        partial void OnJailBookingChargeIDChanging(global::System.Int32 value);
        partial void OnJailBookingChargeIDChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=false)]
        [DataMemberAttribute()]
        public global::System.Int32 JailBookingID
        {
            get
            {
                return _JailBookingID;
            }
            set
            {
                OnJailBookingIDChanging(value);
                ReportPropertyChanging("JailBookingID");
                _JailBookingID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("JailBookingID");
                OnJailBookingIDChanged();
            }
        }
        private global::System.Int32 _JailBookingID;
        partial void OnJailBookingIDChanging(global::System.Int32 value);
        partial void OnJailBookingIDChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String AgencyCaseNumber
        {
            get
            {
                return _AgencyCaseNumber;
            }
            set
            {
                OnAgencyCaseNumberChanging(value);
                ReportPropertyChanging("AgencyCaseNumber");
                _AgencyCaseNumber = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("AgencyCaseNumber");
                OnAgencyCaseNumberChanged();
            }
        }
        private global::System.String _AgencyCaseNumber;
        partial void OnAgencyCaseNumberChanging(global::System.String value);
        partial void OnAgencyCaseNumberChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.DateTime> ArrestDate
        {
            get
            {
                return _ArrestDate;
            }
            set
            {
                OnArrestDateChanging(value);
                ReportPropertyChanging("ArrestDate");
                _ArrestDate = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ArrestDate");
                OnArrestDateChanged();
            }
        }
        private Nullable<global::System.DateTime> _ArrestDate;
        partial void OnArrestDateChanging(Nullable<global::System.DateTime> value);
        partial void OnArrestDateChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String ArrestingAgency
        {
            get
            {
                return _ArrestingAgency;
            }
            set
            {
                OnArrestingAgencyChanging(value);
                ReportPropertyChanging("ArrestingAgency");
                _ArrestingAgency = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("ArrestingAgency");
                OnArrestingAgencyChanged();
            }
        }
        private global::System.String _ArrestingAgency;
        partial void OnArrestingAgencyChanging(global::System.String value);
        partial void OnArrestingAgencyChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String ArrestingOfficer
        {
            get
            {
                return _ArrestingOfficer;
            }
            set
            {
                OnArrestingOfficerChanging(value);
                ReportPropertyChanging("ArrestingOfficer");
                _ArrestingOfficer = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("ArrestingOfficer");
                OnArrestingOfficerChanged();
            }
        }
        private global::System.String _ArrestingOfficer;
        partial void OnArrestingOfficerChanging(global::System.String value);
        partial void OnArrestingOfficerChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String OffenseDescription
        {
            get
            {
                return _OffenseDescription;
            }
            set
            {
                OnOffenseDescriptionChanging(value);
                ReportPropertyChanging("OffenseDescription");
                _OffenseDescription = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("OffenseDescription");
                OnOffenseDescriptionChanged();
            }
        }
        private global::System.String _OffenseDescription;
        partial void OnOffenseDescriptionChanging(global::System.String value);
        partial void OnOffenseDescriptionChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String Statute
        {
            get
            {
                return _Statute;
            }
            set
            {
                OnStatuteChanging(value);
                ReportPropertyChanging("Statute");
                _Statute = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("Statute");
                OnStatuteChanged();
            }
        }
        private global::System.String _Statute;
        partial void OnStatuteChanging(global::System.String value);
        partial void OnStatuteChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String Weapons
        {
            get
            {
                return _Weapons;
            }
            set
            {
                OnWeaponsChanging(value);
                ReportPropertyChanging("Weapons");
                _Weapons = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("Weapons");
                OnWeaponsChanged();
            }
        }
        private global::System.String _Weapons;
        partial void OnWeaponsChanging(global::System.String value);
        partial void OnWeaponsChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String Drugs
        {
            get
            {
                return _Drugs;
            }
            set
            {
                OnDrugsChanging(value);
                ReportPropertyChanging("Drugs");
                _Drugs = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("Drugs");
                OnDrugsChanged();
            }
        }
        private global::System.String _Drugs;
        partial void OnDrugsChanging(global::System.String value);
        partial void OnDrugsChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.Decimal> BondAmount
        {
            get
            {
                return _BondAmount;
            }
            set
            {
                OnBondAmountChanging(value);
                ReportPropertyChanging("BondAmount");
                _BondAmount = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("BondAmount");
                OnBondAmountChanged();
            }
        }
        private Nullable<global::System.Decimal> _BondAmount;
        partial void OnBondAmountChanging(Nullable<global::System.Decimal> value);
        partial void OnBondAmountChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String Obts
        {
            get
            {
                return _Obts;
            }
            set
            {
                OnObtsChanging(value);
                ReportPropertyChanging("Obts");
                _Obts = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("Obts");
                OnObtsChanged();
            }
        }
        private global::System.String _Obts;
        partial void OnObtsChanging(global::System.String value);
        partial void OnObtsChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String Comments
        {
            get
            {
                return _Comments;
            }
            set
            {
                OnCommentsChanging(value);
                ReportPropertyChanging("Comments");
                _Comments = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("Comments");
                OnCommentsChanged();
            }
        }
        private global::System.String _Comments;
        partial void OnCommentsChanging(global::System.String value);
        partial void OnCommentsChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String ArrestingOfficerBadge
        {
            get
            {
                return _ArrestingOfficerBadge;
            }
            set
            {
                OnArrestingOfficerBadgeChanging(value);
                ReportPropertyChanging("ArrestingOfficerBadge");
                _ArrestingOfficerBadge = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("ArrestingOfficerBadge");
                OnArrestingOfficerBadgeChanged();
            }
        }
        private global::System.String _ArrestingOfficerBadge;
        partial void OnArrestingOfficerBadgeChanging(global::System.String value);
        partial void OnArrestingOfficerBadgeChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String AssistingOfficer
        {
            get
            {
                return _AssistingOfficer;
            }
            set
            {
                OnAssistingOfficerChanging(value);
                ReportPropertyChanging("AssistingOfficer");
                _AssistingOfficer = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("AssistingOfficer");
                OnAssistingOfficerChanged();
            }
        }
        private global::System.String _AssistingOfficer;
        partial void OnAssistingOfficerChanging(global::System.String value);
        partial void OnAssistingOfficerChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String AssistingOfficerBadge
        {
            get
            {
                return _AssistingOfficerBadge;
            }
            set
            {
                OnAssistingOfficerBadgeChanging(value);
                ReportPropertyChanging("AssistingOfficerBadge");
                _AssistingOfficerBadge = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("AssistingOfficerBadge");
                OnAssistingOfficerBadgeChanged();
            }
        }
        private global::System.String _AssistingOfficerBadge;
        partial void OnAssistingOfficerBadgeChanging(global::System.String value);
        partial void OnAssistingOfficerBadgeChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String FinalChargeStatuteNumber
        {
            get
            {
                return _FinalChargeStatuteNumber;
            }
            set
            {
                OnFinalChargeStatuteNumberChanging(value);
                ReportPropertyChanging("FinalChargeStatuteNumber");
                _FinalChargeStatuteNumber = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("FinalChargeStatuteNumber");
                OnFinalChargeStatuteNumberChanged();
            }
        }
        private global::System.String _FinalChargeStatuteNumber;
        partial void OnFinalChargeStatuteNumberChanging(global::System.String value);
        partial void OnFinalChargeStatuteNumberChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String FinalChargeStatuteDescription
        {
            get
            {
                return _FinalChargeStatuteDescription;
            }
            set
            {
                OnFinalChargeStatuteDescriptionChanging(value);
                ReportPropertyChanging("FinalChargeStatuteDescription");
                _FinalChargeStatuteDescription = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("FinalChargeStatuteDescription");
                OnFinalChargeStatuteDescriptionChanged();
            }
        }
        private global::System.String _FinalChargeStatuteDescription;
        partial void OnFinalChargeStatuteDescriptionChanging(global::System.String value);
        partial void OnFinalChargeStatuteDescriptionChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.DateTime> ArraignmentDate
        {
            get
            {
                return _ArraignmentDate;
            }
            set
            {
                OnArraignmentDateChanging(value);
                ReportPropertyChanging("ArraignmentDate");
                _ArraignmentDate = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ArraignmentDate");
                OnArraignmentDateChanged();
            }
        }
        private Nullable<global::System.DateTime> _ArraignmentDate;
        partial void OnArraignmentDateChanging(Nullable<global::System.DateTime> value);
        partial void OnArraignmentDateChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.DateTime> PreliminaryDate
        {
            get
            {
                return _PreliminaryDate;
            }
            set
            {
                OnPreliminaryDateChanging(value);
                ReportPropertyChanging("PreliminaryDate");
                _PreliminaryDate = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("PreliminaryDate");
                OnPreliminaryDateChanged();
            }
        }
        private Nullable<global::System.DateTime> _PreliminaryDate;
        partial void OnPreliminaryDateChanging(Nullable<global::System.DateTime> value);
        partial void OnPreliminaryDateChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.DateTime> CourtDate
        {
            get
            {
                return _CourtDate;
            }
            set
            {
                OnCourtDateChanging(value);
                ReportPropertyChanging("CourtDate");
                _CourtDate = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CourtDate");
                OnCourtDateChanged();
            }
        }
        private Nullable<global::System.DateTime> _CourtDate;
        partial void OnCourtDateChanging(Nullable<global::System.DateTime> value);
        partial void OnCourtDateChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String HearingType
        {
            get
            {
                return _HearingType;
            }
            set
            {
                OnHearingTypeChanging(value);
                ReportPropertyChanging("HearingType");
                _HearingType = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("HearingType");
                OnHearingTypeChanged();
            }
        }
        private global::System.String _HearingType;
        partial void OnHearingTypeChanging(global::System.String value);
        partial void OnHearingTypeChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String Disposition
        {
            get
            {
                return _Disposition;
            }
            set
            {
                OnDispositionChanging(value);
                ReportPropertyChanging("Disposition");
                _Disposition = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("Disposition");
                OnDispositionChanged();
            }
        }
        private global::System.String _Disposition;
        partial void OnDispositionChanging(global::System.String value);
        partial void OnDispositionChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.DateTime> DispositionDate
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
        partial void OnDispositionDateChanging(Nullable<global::System.DateTime> value);
        partial void OnDispositionDateChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String CourtSentence
        {
            get
            {
                return _CourtSentence;
            }
            set
            {
                OnCourtSentenceChanging(value);
                ReportPropertyChanging("CourtSentence");
                _CourtSentence = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("CourtSentence");
                OnCourtSentenceChanged();
            }
        }
        private global::System.String _CourtSentence;
        partial void OnCourtSentenceChanging(global::System.String value);
        partial void OnCourtSentenceChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.DateTime> CourtSentenceDate
        {
            get
            {
                return _CourtSentenceDate;
            }
            set
            {
                OnCourtSentenceDateChanging(value);
                ReportPropertyChanging("CourtSentenceDate");
                _CourtSentenceDate = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CourtSentenceDate");
                OnCourtSentenceDateChanged();
            }
        }
        private Nullable<global::System.DateTime> _CourtSentenceDate;
        partial void OnCourtSentenceDateChanging(Nullable<global::System.DateTime> value);
        partial void OnCourtSentenceDateChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String CourtSentenceJudge
        {
            get
            {
                return _CourtSentenceJudge;
            }
            set
            {
                OnCourtSentenceJudgeChanging(value);
                ReportPropertyChanging("CourtSentenceJudge");
                _CourtSentenceJudge = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("CourtSentenceJudge");
                OnCourtSentenceJudgeChanged();
            }
        }
        private global::System.String _CourtSentenceJudge;
        partial void OnCourtSentenceJudgeChanging(global::System.String value);
        partial void OnCourtSentenceJudgeChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.Boolean> YouthfulOffenderDOB
        {
            get
            {
                return _YouthfulOffenderDOB;
            }
            set
            {
                OnYouthfulOffenderDOBChanging(value);
                ReportPropertyChanging("YouthfulOffenderDOB");
                _YouthfulOffenderDOB = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("YouthfulOffenderDOB");
                OnYouthfulOffenderDOBChanged();
            }
        }
        private Nullable<global::System.Boolean> _YouthfulOffenderDOB;
        partial void OnYouthfulOffenderDOBChanging(Nullable<global::System.Boolean> value);
        partial void OnYouthfulOffenderDOBChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.Boolean> Concurrent
        {
            get
            {
                return _Concurrent;
            }
            set
            {
                OnConcurrentChanging(value);
                ReportPropertyChanging("Concurrent");
                _Concurrent = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("Concurrent");
                OnConcurrentChanged();
            }
        }
        private Nullable<global::System.Boolean> _Concurrent;
        partial void OnConcurrentChanging(Nullable<global::System.Boolean> value);
        partial void OnConcurrentChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.Boolean> JailTime
        {
            get
            {
                return _JailTime;
            }
            set
            {
                OnJailTimeChanging(value);
                ReportPropertyChanging("JailTime");
                _JailTime = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("JailTime");
                OnJailTimeChanged();
            }
        }
        private Nullable<global::System.Boolean> _JailTime;
        partial void OnJailTimeChanging(Nullable<global::System.Boolean> value);
        partial void OnJailTimeChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.Boolean> Probation
        {
            get
            {
                return _Probation;
            }
            set
            {
                OnProbationChanging(value);
                ReportPropertyChanging("Probation");
                _Probation = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("Probation");
                OnProbationChanged();
            }
        }
        private Nullable<global::System.Boolean> _Probation;
        partial void OnProbationChanging(Nullable<global::System.Boolean> value);
        partial void OnProbationChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.Int32> SentenceLengthY
        {
            get
            {
                return _SentenceLengthY;
            }
            set
            {
                OnSentenceLengthYChanging(value);
                ReportPropertyChanging("SentenceLengthY");
                _SentenceLengthY = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("SentenceLengthY");
                OnSentenceLengthYChanged();
            }
        }
        private Nullable<global::System.Int32> _SentenceLengthY;
        partial void OnSentenceLengthYChanging(Nullable<global::System.Int32> value);
        partial void OnSentenceLengthYChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.Int32> SentenceLengthM
        {
            get
            {
                return _SentenceLengthM;
            }
            set
            {
                OnSentenceLengthMChanging(value);
                ReportPropertyChanging("SentenceLengthM");
                _SentenceLengthM = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("SentenceLengthM");
                OnSentenceLengthMChanged();
            }
        }
        private Nullable<global::System.Int32> _SentenceLengthM;
        partial void OnSentenceLengthMChanging(Nullable<global::System.Int32> value);
        partial void OnSentenceLengthMChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.Int32> SentenceLengthD
        {
            get
            {
                return _SentenceLengthD;
            }
            set
            {
                OnSentenceLengthDChanging(value);
                ReportPropertyChanging("SentenceLengthD");
                _SentenceLengthD = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("SentenceLengthD");
                OnSentenceLengthDChanged();
            }
        }
        private Nullable<global::System.Int32> _SentenceLengthD;
        partial void OnSentenceLengthDChanging(Nullable<global::System.Int32> value);
        partial void OnSentenceLengthDChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.Int32> DaysHeldToDate
        {
            get
            {
                return _DaysHeldToDate;
            }
            set
            {
                OnDaysHeldToDateChanging(value);
                ReportPropertyChanging("DaysHeldToDate");
                _DaysHeldToDate = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("DaysHeldToDate");
                OnDaysHeldToDateChanged();
            }
        }
        private Nullable<global::System.Int32> _DaysHeldToDate;
        partial void OnDaysHeldToDateChanging(Nullable<global::System.Int32> value);
        partial void OnDaysHeldToDateChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.DateTime> StartedServing
        {
            get
            {
                return _StartedServing;
            }
            set
            {
                OnStartedServingChanging(value);
                ReportPropertyChanging("StartedServing");
                _StartedServing = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("StartedServing");
                OnStartedServingChanged();
            }
        }
        private Nullable<global::System.DateTime> _StartedServing;
        partial void OnStartedServingChanging(Nullable<global::System.DateTime> value);
        partial void OnStartedServingChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.Int32> CreditDays
        {
            get
            {
                return _CreditDays;
            }
            set
            {
                OnCreditDaysChanging(value);
                ReportPropertyChanging("CreditDays");
                _CreditDays = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CreditDays");
                OnCreditDaysChanged();
            }
        }
        private Nullable<global::System.Int32> _CreditDays;
        partial void OnCreditDaysChanging(Nullable<global::System.Int32> value);
        partial void OnCreditDaysChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.DateTime> ScheduledRelease
        {
            get
            {
                return _ScheduledRelease;
            }
            set
            {
                OnScheduledReleaseChanging(value);
                ReportPropertyChanging("ScheduledRelease");
                _ScheduledRelease = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ScheduledRelease");
                OnScheduledReleaseChanged();
            }
        }
        private Nullable<global::System.DateTime> _ScheduledRelease;
        partial void OnScheduledReleaseChanging(Nullable<global::System.DateTime> value);
        partial void OnScheduledReleaseChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String SentenceDescription
        {
            get
            {
                return _SentenceDescription;
            }
            set
            {
                OnSentenceDescriptionChanging(value);
                ReportPropertyChanging("SentenceDescription");
                _SentenceDescription = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("SentenceDescription");
                OnSentenceDescriptionChanged();
            }
        }
        private global::System.String _SentenceDescription;
        partial void OnSentenceDescriptionChanging(global::System.String value);
        partial void OnSentenceDescriptionChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.Int32> SendBackStatus
        {
            get
            {
                return _SendBackStatus;
            }
            set
            {
                OnSendBackStatusChanging(value);
                ReportPropertyChanging("SendBackStatus");
                _SendBackStatus = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("SendBackStatus");
                OnSendBackStatusChanged();
            }
        }
        private Nullable<global::System.Int32> _SendBackStatus;
        partial void OnSendBackStatusChanging(Nullable<global::System.Int32> value);
        partial void OnSendBackStatusChanged();
    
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
        public global::System.String WarrantNumber
        {
            get
            {
                return _WarrantNumber;
            }
            set
            {
                OnWarrantNumberChanging(value);
                ReportPropertyChanging("WarrantNumber");
                _WarrantNumber = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("WarrantNumber");
                OnWarrantNumberChanged();
            }
        }
        private global::System.String _WarrantNumber;
        partial void OnWarrantNumberChanging(global::System.String value);
        partial void OnWarrantNumberChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String AgencyORINumber
        {
            get
            {
                return _AgencyORINumber;
            }
            set
            {
                OnAgencyORINumberChanging(value);
                ReportPropertyChanging("AgencyORINumber");
                _AgencyORINumber = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("AgencyORINumber");
                OnAgencyORINumberChanged();
            }
        }
        private global::System.String _AgencyORINumber;
        partial void OnAgencyORINumberChanging(global::System.String value);
        partial void OnAgencyORINumberChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.Int32> CaseID
        {
            get
            {
                return _CaseID;
            }
            set
            {
                OnCaseIDChanging(value);
                ReportPropertyChanging("CaseID");
                _CaseID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CaseID");
                OnCaseIDChanged();
            }
        }
        private Nullable<global::System.Int32> _CaseID;
        partial void OnCaseIDChanging(Nullable<global::System.Int32> value);
        partial void OnCaseIDChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String CaseNumber
        {
            get
            {
                return _CaseNumber;
            }
            set
            {
                OnCaseNumberChanging(value);
                ReportPropertyChanging("CaseNumber");
                _CaseNumber = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("CaseNumber");
                OnCaseNumberChanged();
            }
        }
        private global::System.String _CaseNumber;
        partial void OnCaseNumberChanging(global::System.String value);
        partial void OnCaseNumberChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.Int32> CaseChargeID
        {
            get
            {
                return _CaseChargeID;
            }
            set
            {
                OnCaseChargeIDChanging(value);
                ReportPropertyChanging("CaseChargeID");
                _CaseChargeID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CaseChargeID");
                OnCaseChargeIDChanged();
            }
        }
        private Nullable<global::System.Int32> _CaseChargeID;
        partial void OnCaseChargeIDChanging(Nullable<global::System.Int32> value);
        partial void OnCaseChargeIDChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String UpdateType
        {
            get
            {
                return _UpdateType;
            }
            set
            {
                OnUpdateTypeChanging(value);
                ReportPropertyChanging("UpdateType");
                _UpdateType = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("UpdateType");
                OnUpdateTypeChanged();
            }
        }
        private global::System.String _UpdateType;
        partial void OnUpdateTypeChanging(global::System.String value);
        partial void OnUpdateTypeChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.Int32> ReadyToProcess
        {
            get
            {
                return _ReadyToProcess;
            }
            set
            {
                OnReadyToProcessChanging(value);
                ReportPropertyChanging("ReadyToProcess");
                _ReadyToProcess = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ReadyToProcess");
                OnReadyToProcessChanged();
            }
        }
        private Nullable<global::System.Int32> _ReadyToProcess;
        partial void OnReadyToProcessChanging(Nullable<global::System.Int32> value);
        partial void OnReadyToProcessChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String UnableToProcessReason
        {
            get
            {
                return _UnableToProcessReason;
            }
            set
            {
                OnUnableToProcessReasonChanging(value);
                ReportPropertyChanging("UnableToProcessReason");
                _UnableToProcessReason = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("UnableToProcessReason");
                OnUnableToProcessReasonChanged();
            }
        }
        private global::System.String _UnableToProcessReason;
        partial void OnUnableToProcessReasonChanging(global::System.String value);
        partial void OnUnableToProcessReasonChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String RefNumber
        {
            get
            {
                return _RefNumber;
            }
            set
            {
                OnRefNumberChanging(value);
                ReportPropertyChanging("RefNumber");
                _RefNumber = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("RefNumber");
                OnRefNumberChanged();
            }
        }
        private global::System.String _RefNumber;
        partial void OnRefNumberChanging(global::System.String value);
        partial void OnRefNumberChanged();

        #endregion
    
        #region Navigation Properties
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [XmlIgnoreAttribute()]
        [SoapIgnoreAttribute()]
        [DataMemberAttribute()]
        [EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblJailBookingCharge_tblJailBooking", "tblJailBooking")]
        public cJailBooking JailBooking
        {
            get
            {
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cJailBooking>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblJailBookingCharge_tblJailBooking", "tblJailBooking").Value;
            }
            set
            {
                ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cJailBooking>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblJailBookingCharge_tblJailBooking", "tblJailBooking").Value = value;
            }
        }
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [BrowsableAttribute(false)]
        [DataMemberAttribute()]
        public EntityReference<cJailBooking> JailBookingReference
        {
            get
            {
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cJailBooking>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblJailBookingCharge_tblJailBooking", "tblJailBooking");
            }
            set
            {
                if ((value != null))
                {
                    ((IEntityWithRelationships)this).RelationshipManager.InitializeRelatedReference<cJailBooking>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblJailBookingCharge_tblJailBooking", "tblJailBooking", value);
                }
            }
        }

        #endregion
    }
}
#pragma warning restore 1591
