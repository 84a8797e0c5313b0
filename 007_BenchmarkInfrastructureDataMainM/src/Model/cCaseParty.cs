/*
 * Maps one record onto an Entity Framework EntityObject: sixty scalar columns, single references
 * to one cCase and one cParty, and a collection of cCasePartyAddress objects. Every scalar setter
 * runs the same five steps in order: a partial Changing hook, ReportPropertyChanging so the change
 * tracker can capture the old value, the field write through StructuralObject.SetValidValue,
 * ReportPropertyChanged, and a partial Changed hook. Only the key setter skips unchanged values.
 * The navigation properties keep no fields of their own. They read and write through the inherited
 * RelationshipManager, using association and role strings that must match the model's names
 * exactly.
 */
namespace Benchmark.Infrastructure.Data.MainModule.Model {
    using System;
    using System.ComponentModel;
    using System.Data.Objects.DataClasses;
    using System.Runtime.Serialization;
    using System.Xml.Serialization;
    
    
    /// <summary>
    /// No Metadata Documentation available.
    /// </summary>
    [DataContractAttribute(IsReference=true)]
    [EdmEntityTypeAttribute(NamespaceName="Benchmark.Infrastructure.Data.MainModule.Model", Name="cCaseParty")]
    [Serializable()]
    public partial class cCaseParty : EntityObject {
        #region Factory Method
        
        /// <summary>
        /// Create a new cCaseParty object.
        /// </summary>
        /// <param name="casePartyID">Initial value of the CasePartyID property.</param>
        public static cCaseParty CreatecCaseParty(global::System.Int32 casePartyID) {
            // The parameterless constructor leaves every field at its default: null for each
            // Nullable and string field, and 0 for the key. For example, CreatecCaseParty(7)
            // yields CasePartyID 7 with every other property null.
            cCaseParty cCaseParty = new cCaseParty();
            // Going through the property rather than the field means the key setter's inequality
            // test applies. CreatecCaseParty(0) therefore finds the default 0 already in place and
            // raises no change notifications at all.
            cCaseParty.CasePartyID = casePartyID;
            // The object is returned detached; nothing here adds it to a context, so it is tracked
            // only once a caller adds or attaches it.
            return cCaseParty;
        }
        #endregion
        #region Primitive Properties
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=true, IsNullable=false)]
        [DataMemberAttribute()]
        public global::System.Int32 CasePartyID {
            // Returns the backing field directly, with no loading or conversion, so reads never
            // touch the change tracker.
            get {
                return _CasePartyID;
            }
            set {
                // The inequality test makes assigning the current key a no-op. With _CasePartyID
                // at 12, setting 12 runs no hooks and raises no events, while setting 13 runs the
                // full sequence. No other scalar setter in this class has this test.
                if (_CasePartyID != value) {
                    // The Changing hook runs before anything is reported, so an implementation in
                    // another part of this partial class can inspect or veto the incoming key
                    // before the tracker sees it.
                    OnCasePartyIDChanging(value);
                    // This call must precede the field write so the tracker can record the old key
                    // as the original value. For an entity the state manager tracks as unchanged
                    // or modified, Entity Framework refuses a key change at this point by
                    // throwing, so change keys only on detached or newly added objects.
                    ReportPropertyChanging("CasePartyID");
                    // For a non-nullable Int32, SetValidValue returns the value as given. Routing
                    // it through the helper keeps the key on the same write path as every other
                    // scalar.
                    _CasePartyID = StructuralObject.SetValidValue(value);
                    // Reported after the write, so listeners to PropertyChanged and the change
                    // tracker both see the new key when notified.
                    ReportPropertyChanged("CasePartyID");
                    // The Changed hook runs last, after the tracker and listeners have already
                    // seen the new value, so code placed there observes a consistent object.
                    OnCasePartyIDChanged();
                }
            }
        }
        /// <summary>
        /// Backing store for the entity key. The EdmScalarPropertyAttribute marks it
        /// EntityKeyProperty and not nullable, so 0, not null, is its unset state.
        /// </summary>
        private global::System.Int32 _CasePartyID;
        /// <summary>
        /// Partial hooks let another part of this partial class react to key changes. When no
        /// implementing declaration exists, the language drops the declarations and every call to
        /// them, so they cost nothing at run time.
        /// </summary>
        partial void OnCasePartyIDChanging(global::System.Int32 value);
        partial void OnCasePartyIDChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> CaseID {
            // Returns null when the column holds no value; callers should check HasValue before
            // reading Value to avoid an InvalidOperationException.
            get {
                return _CaseID;
            }
            set {
                // Unlike the key setter there is no equality test. Each assignment, even of the
                // current value, notifies the change tracker and raises PropertyChanging and
                // PropertyChanged, so a repeat assignment on an attached entity still goes through
                // the full reporting path.
                OnCaseIDChanging(value);
                ReportPropertyChanging("CaseID");
                // Null is accepted: the attribute declares IsNullable=true and SetValidValue
                // passes a Nullable<Int32> through unchanged, so assigning null clears the value
                // instead of failing.
                _CaseID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CaseID");
                OnCaseIDChanged();
            }
        }
        /// <summary>
        /// Starts as null on a new object and stays null until set or materialized from a query.
        /// </summary>
        private Nullable<global::System.Int32> _CaseID;
        /// <summary>
        /// Receives the incoming nullable value before the change is reported, so an implementation
        /// can compare it with the current _CaseID.
        /// </summary>
        partial void OnCaseIDChanging(Nullable<global::System.Int32> value);
        partial void OnCaseIDChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> PartyID {
            get {
                return _PartyID;
            }
            set {
                // Same sequence as CaseID: hook, report, write, report, hook, with no
                // short-circuit for an unchanged value.
                OnPartyIDChanging(value);
                ReportPropertyChanging("PartyID");
                // A Nullable<Int32> is stored exactly as given; 0 and null remain distinct, so
                // code that treats 0 as "no party" must check both.
                _PartyID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("PartyID");
                OnPartyIDChanged();
            }
        }
        /// <summary>
        /// Default null; the EdmScalarPropertyAttribute on the property allows null to persist as
        /// well.
        /// </summary>
        private Nullable<global::System.Int32> _PartyID;
        partial void OnPartyIDChanging(Nullable<global::System.Int32> value);
        partial void OnPartyIDChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String CasePartyTypeCode {
            get {
                return _CasePartyTypeCode;
            }
            set {
                // The Changing hook receives the raw string, including null or an empty string,
                // before any validation.
                OnCasePartyTypeCodeChanging(value);
                ReportPropertyChanging("CasePartyTypeCode");
                // The second argument true tells SetValidValue that null is allowed, matching
                // IsNullable=true. The string is stored as given, with no trimming or length check
                // here, so " AB " keeps its spaces and an empty string stays distinct from null.
                _CasePartyTypeCode = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("CasePartyTypeCode");
                OnCasePartyTypeCodeChanged();
            }
        }
        /// <summary>
        /// Holds a plain string reference; strings are immutable, so sharing it with the caller
        /// cannot alter the entity afterwards.
        /// </summary>
        private global::System.String _CasePartyTypeCode;
        partial void OnCasePartyTypeCodeChanging(global::System.String value);
        partial void OnCasePartyTypeCodeChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String CasePartySubTypeCode {
            get {
                return _CasePartySubTypeCode;
            }
            set {
                // Nothing in this class checks this code against CasePartyTypeCode; any pairing,
                // including a subtype with a null type, is accepted.
                OnCasePartySubTypeCodeChanging(value);
                ReportPropertyChanging("CasePartySubTypeCode");
                // As with the other strings here, the true argument permits null, and no trimming
                // or case change is applied.
                _CasePartySubTypeCode = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("CasePartySubTypeCode");
                OnCasePartySubTypeCodeChanged();
            }
        }
        private global::System.String _CasePartySubTypeCode;
        partial void OnCasePartySubTypeCodeChanging(global::System.String value);
        partial void OnCasePartySubTypeCodeChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> PartySequence {
            // Null means no value was set; it is not treated as 0 anywhere in this class.
            get {
                return _PartySequence;
            }
            set {
                OnPartySequenceChanging(value);
                ReportPropertyChanging("PartySequence");
                // Any Int32 is accepted, including negatives and duplicates across rows; this
                // class enforces no ordering or uniqueness of sequence numbers.
                _PartySequence = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("PartySequence");
                OnPartySequenceChanged();
            }
        }
        private Nullable<global::System.Int32> _PartySequence;
        partial void OnPartySequenceChanging(Nullable<global::System.Int32> value);
        partial void OnPartySequenceChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> ParentCasePartyID {
            get {
                // A plain nullable number. No navigation property in this class resolves it to
                // another object, so following it means a separate lookup by key.
                return _ParentCasePartyID;
            }
            set {
                OnParentCasePartyIDChanging(value);
                ReportPropertyChanging("ParentCasePartyID");
                // No check stops this value from equalling the row's own CasePartyID; a
                // self-reference such as 12 on record 12 is stored as given.
                _ParentCasePartyID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ParentCasePartyID");
                OnParentCasePartyIDChanged();
            }
        }
        private Nullable<global::System.Int32> _ParentCasePartyID;
        partial void OnParentCasePartyIDChanging(Nullable<global::System.Int32> value);
        partial void OnParentCasePartyIDChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String DispositionCode {
            get {
                // Returns the code string as last assigned or materialized, or null when none is
                // set.
                return _DispositionCode;
            }
            set {
                OnDispositionCodeChanging(value);
                ReportPropertyChanging("DispositionCode");
                // The true argument allows null; validation of allowed codes, if any, is not done
                // in this setter.
                _DispositionCode = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("DispositionCode");
                OnDispositionCodeChanged();
            }
        }
        private global::System.String _DispositionCode;
        partial void OnDispositionCodeChanging(global::System.String value);
        partial void OnDispositionCodeChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> DispositionDate {
            // DateTime? values are returned as stored; no time-zone conversion happens on read.
            get {
                return _DispositionDate;
            }
            set {
                OnDispositionDateChanging(value);
                ReportPropertyChanging("DispositionDate");
                // SetValidValue passes the DateTime? through without altering its Kind or time
                // component, so 2020-01-01 at 00:00 and at 13:45 are different values here.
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
        public global::System.Nullable<global::System.DateTime> DeactivateDate {
            get {
                // No rule in this class relates DeactivateDate to the other dates; any combination
                // is accepted, even one earlier than CreateDate.
                return _DeactivateDate;
            }
            set {
                OnDeactivateDateChanging(value);
                ReportPropertyChanging("DeactivateDate");
                // Null is allowed, so clearing the date is an ordinary assignment that is reported
                // like any other change.
                _DeactivateDate = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("DeactivateDate");
                OnDeactivateDateChanged();
            }
        }
        private Nullable<global::System.DateTime> _DeactivateDate;
        partial void OnDeactivateDateChanging(Nullable<global::System.DateTime> value);
        partial void OnDeactivateDateChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> DispositionJudgeID {
            get {
                // A nullable integer only; no navigation property here turns it into a related
                // object.
                return _DispositionJudgeID;
            }
            set {
                OnDispositionJudgeIDChanging(value);
                ReportPropertyChanging("DispositionJudgeID");
                // No range or existence check happens here; 0 or a negative number is stored like
                // any other value.
                _DispositionJudgeID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("DispositionJudgeID");
                OnDispositionJudgeIDChanged();
            }
        }
        private Nullable<global::System.Int32> _DispositionJudgeID;
        partial void OnDispositionJudgeIDChanging(Nullable<global::System.Int32> value);
        partial void OnDispositionJudgeIDChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Decimal> JudgementAmount {
            get {
                // Decimal keeps the exact scale given in memory: 1234.50m is returned as 1234.50,
                // not 1234.5.
                return _JudgementAmount;
            }
            set {
                OnJudgementAmountChanging(value);
                ReportPropertyChanging("JudgementAmount");
                // No rounding or sign check is applied, so negative amounts pass through this
                // setter unchanged.
                _JudgementAmount = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("JudgementAmount");
                OnJudgementAmountChanged();
            }
        }
        private Nullable<global::System.Decimal> _JudgementAmount;
        partial void OnJudgementAmountChanging(Nullable<global::System.Decimal> value);
        partial void OnJudgementAmountChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> ForeclosureSaleDate {
            get {
                // Independent of ForeclosureSaleAmount; either may be set while the other stays
                // null.
                return _ForeclosureSaleDate;
            }
            set {
                OnForeclosureSaleDateChanging(value);
                ReportPropertyChanging("ForeclosureSaleDate");
                // Stored without conversion; callers decide whether the time portion matters.
                _ForeclosureSaleDate = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ForeclosureSaleDate");
                OnForeclosureSaleDateChanged();
            }
        }
        private Nullable<global::System.DateTime> _ForeclosureSaleDate;
        partial void OnForeclosureSaleDateChanging(Nullable<global::System.DateTime> value);
        partial void OnForeclosureSaleDateChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Decimal> ForeclosureSaleAmount {
            get {
                // Returns null when no amount was recorded, which differs from an amount of 0m.
                return _ForeclosureSaleAmount;
            }
            set {
                OnForeclosureSaleAmountChanging(value);
                ReportPropertyChanging("ForeclosureSaleAmount");
                // The decimal passes through SetValidValue unchanged; precision limits, if any,
                // come from the storage column, not from this class.
                _ForeclosureSaleAmount = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ForeclosureSaleAmount");
                OnForeclosureSaleAmountChanged();
            }
        }
        private Nullable<global::System.Decimal> _ForeclosureSaleAmount;
        partial void OnForeclosureSaleAmountChanging(Nullable<global::System.Decimal> value);
        partial void OnForeclosureSaleAmountChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> TitleIssueDate {
            get {
                // Returns the raw stored date, or null.
                return _TitleIssueDate;
            }
            set {
                OnTitleIssueDateChanging(value);
                ReportPropertyChanging("TitleIssueDate");
                // Like the other date setters, this one reports the change even when the same date
                // is assigned again.
                _TitleIssueDate = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("TitleIssueDate");
                OnTitleIssueDateChanged();
            }
        }
        private Nullable<global::System.DateTime> _TitleIssueDate;
        partial void OnTitleIssueDateChanging(Nullable<global::System.DateTime> value);
        partial void OnTitleIssueDateChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Decimal> DocStamps {
            get {
                // A decimal amount kept with the scale supplied; 10m and 10.00m compare equal but
                // keep their separate scales.
                return _DocStamps;
            }
            set {
                OnDocStampsChanging(value);
                ReportPropertyChanging("DocStamps");
                // No range check; 0, negative and very large decimals are all accepted here.
                _DocStamps = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("DocStamps");
                OnDocStampsChanged();
            }
        }
        private Nullable<global::System.Decimal> _DocStamps;
        partial void OnDocStampsChanging(Nullable<global::System.Decimal> value);
        partial void OnDocStampsChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> ClaimDate {
            get {
                // Independent of ClaimAmount and ClaimObjectedDate; any of them may be null on its
                // own.
                return _ClaimDate;
            }
            set {
                OnClaimDateChanging(value);
                ReportPropertyChanging("ClaimDate");
                // The DateTime? is stored exactly as passed in.
                _ClaimDate = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ClaimDate");
                OnClaimDateChanged();
            }
        }
        private Nullable<global::System.DateTime> _ClaimDate;
        partial void OnClaimDateChanging(Nullable<global::System.DateTime> value);
        partial void OnClaimDateChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Decimal> ClaimAmount {
            get {
                // Null and 0m are different states; arithmetic on a null value yields null under
                // lifted operators rather than 0.
                return _ClaimAmount;
            }
            set {
                OnClaimAmountChanging(value);
                ReportPropertyChanging("ClaimAmount");
                // No rounding or sign rule is enforced in this setter.
                _ClaimAmount = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ClaimAmount");
                OnClaimAmountChanged();
            }
        }
        private Nullable<global::System.Decimal> _ClaimAmount;
        partial void OnClaimAmountChanging(Nullable<global::System.Decimal> value);
        partial void OnClaimAmountChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Boolean> ClaimObjected {
            get {
                // Three states: true, false and null. A test such as ClaimObjected == true treats
                // null the same as false, while GetValueOrDefault() returns false for null.
                return _ClaimObjected;
            }
            set {
                OnClaimObjectedChanging(value);
                ReportPropertyChanging("ClaimObjected");
                // A Nullable<Boolean> passes through SetValidValue unchanged, so null is kept
                // rather than coerced to false.
                _ClaimObjected = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ClaimObjected");
                OnClaimObjectedChanged();
            }
        }
        /// <summary>
        /// Defaults to null, the "not recorded" state, rather than to false.
        /// </summary>
        private Nullable<global::System.Boolean> _ClaimObjected;
        partial void OnClaimObjectedChanging(Nullable<global::System.Boolean> value);
        partial void OnClaimObjectedChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String ClaimType {
            get {
                // Returns the string or null; no default type is substituted.
                return _ClaimType;
            }
            set {
                OnClaimTypeChanging(value);
                ReportPropertyChanging("ClaimType");
                // The true argument permits null; the value is not checked against any list of
                // allowed types here.
                _ClaimType = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("ClaimType");
                OnClaimTypeChanged();
            }
        }
        private global::System.String _ClaimType;
        partial void OnClaimTypeChanging(global::System.String value);
        partial void OnClaimTypeChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> AnswerDate {
            get {
                // Returns null until an answer date is assigned or loaded.
                return _AnswerDate;
            }
            set {
                OnAnswerDateChanging(value);
                ReportPropertyChanging("AnswerDate");
                // Stored without conversion of Kind or time zone.
                _AnswerDate = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("AnswerDate");
                OnAnswerDateChanged();
            }
        }
        private Nullable<global::System.DateTime> _AnswerDate;
        partial void OnAnswerDateChanging(Nullable<global::System.DateTime> value);
        partial void OnAnswerDateChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> CreateByUserID {
            get {
                // No code in this class fills this automatically; whoever creates the record must
                // set it.
                return _CreateByUserID;
            }
            set {
                OnCreateByUserIDChanging(value);
                ReportPropertyChanging("CreateByUserID");
                // Any Int32 or null is accepted; this setter does not verify that the user exists.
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
        public global::System.Nullable<global::System.DateTime> CreateDate {
            get {
                // Not stamped by this class; remains null unless a caller or query sets it.
                return _CreateDate;
            }
            set {
                OnCreateDateChanging(value);
                ReportPropertyChanging("CreateDate");
                // The assigned DateTime? is kept as given, so local and UTC values are not
                // reconciled here.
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
        public global::System.Nullable<global::System.Int32> ModifyByUserID {
            get {
                // Like CreateByUserID, this value is only what a caller assigns; the setter does
                // not update it on other property changes.
                return _ModifyByUserID;
            }
            set {
                OnModifyByUserIDChanging(value);
                ReportPropertyChanging("ModifyByUserID");
                // Null is allowed, so a record can carry a ModifyDate without a ModifyByUserID or
                // the reverse.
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
        public global::System.Nullable<global::System.DateTime> ModifyDate {
            get {
                // Not refreshed by the other setters; changing any other property leaves this date
                // as it was.
                return _ModifyDate;
            }
            set {
                OnModifyDateChanging(value);
                ReportPropertyChanging("ModifyDate");
                // Stored as given; no comparison with CreateDate happens here.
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
        public global::System.Nullable<global::System.DateTime> DrivingPrivilegesRevokedDate {
            get {
                // Independent of DrivingPrivilegesRestoredDate; nothing here requires the restore
                // date to follow the revoke date.
                return _DrivingPrivilegesRevokedDate;
            }
            set {
                OnDrivingPrivilegesRevokedDateChanging(value);
                ReportPropertyChanging("DrivingPrivilegesRevokedDate");
                // DateTime? passes through unchanged, and null clears it.
                _DrivingPrivilegesRevokedDate = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("DrivingPrivilegesRevokedDate");
                OnDrivingPrivilegesRevokedDateChanged();
            }
        }
        private Nullable<global::System.DateTime> _DrivingPrivilegesRevokedDate;
        partial void OnDrivingPrivilegesRevokedDateChanging(Nullable<global::System.DateTime> value);
        partial void OnDrivingPrivilegesRevokedDateChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> VotingPrivilegesRevokedDate {
            get {
                // Returns the stored date or null.
                return _VotingPrivilegesRevokedDate;
            }
            set {
                OnVotingPrivilegesRevokedDateChanging(value);
                ReportPropertyChanging("VotingPrivilegesRevokedDate");
                // Reported on every assignment, so binding code sees each change, including
                // repeats of the same date.
                _VotingPrivilegesRevokedDate = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("VotingPrivilegesRevokedDate");
                OnVotingPrivilegesRevokedDateChanged();
            }
        }
        private Nullable<global::System.DateTime> _VotingPrivilegesRevokedDate;
        partial void OnVotingPrivilegesRevokedDateChanging(Nullable<global::System.DateTime> value);
        partial void OnVotingPrivilegesRevokedDateChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> DrivingPrivilegesRestoredDate {
            get {
                // A restore date may be set while the revoke date is null; the class applies no
                // pairing rule.
                return _DrivingPrivilegesRestoredDate;
            }
            set {
                OnDrivingPrivilegesRestoredDateChanging(value);
                ReportPropertyChanging("DrivingPrivilegesRestoredDate");
                // Stored exactly as assigned.
                _DrivingPrivilegesRestoredDate = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("DrivingPrivilegesRestoredDate");
                OnDrivingPrivilegesRestoredDateChanged();
            }
        }
        private Nullable<global::System.DateTime> _DrivingPrivilegesRestoredDate;
        partial void OnDrivingPrivilegesRestoredDateChanging(Nullable<global::System.DateTime> value);
        partial void OnDrivingPrivilegesRestoredDateChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> VotingPrivilegesRestoredDate {
            get {
                // Returns the stored date or null.
                return _VotingPrivilegesRestoredDate;
            }
            set {
                OnVotingPrivilegesRestoredDateChanging(value);
                ReportPropertyChanging("VotingPrivilegesRestoredDate");
                // Like the other date setters, this does no ordering check against
                // VotingPrivilegesRevokedDate.
                _VotingPrivilegesRestoredDate = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("VotingPrivilegesRestoredDate");
                OnVotingPrivilegesRestoredDateChanged();
            }
        }
        private Nullable<global::System.DateTime> _VotingPrivilegesRestoredDate;
        partial void OnVotingPrivilegesRestoredDateChanging(Nullable<global::System.DateTime> value);
        partial void OnVotingPrivilegesRestoredDateChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> ExaminingDoctorPartyID {
            get {
                // A bare nullable key value; no navigation property here loads the party it names.
                return _ExaminingDoctorPartyID;
            }
            set {
                OnExaminingDoctorPartyIDChanging(value);
                ReportPropertyChanging("ExaminingDoctorPartyID");
                // No existence check is made, so a number that matches no record is stored like
                // any other.
                _ExaminingDoctorPartyID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ExaminingDoctorPartyID");
                OnExaminingDoctorPartyIDChanged();
            }
        }
        private Nullable<global::System.Int32> _ExaminingDoctorPartyID;
        partial void OnExaminingDoctorPartyIDChanging(Nullable<global::System.Int32> value);
        partial void OnExaminingDoctorPartyIDChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> ExaminingDoctorAssignedDate {
            get {
                // Independent of ExaminingDoctorPartyID; a date may be present with a null party
                // ID.
                return _ExaminingDoctorAssignedDate;
            }
            set {
                OnExaminingDoctorAssignedDateChanging(value);
                ReportPropertyChanging("ExaminingDoctorAssignedDate");
                // Stored without conversion.
                _ExaminingDoctorAssignedDate = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ExaminingDoctorAssignedDate");
                OnExaminingDoctorAssignedDateChanged();
            }
        }
        private Nullable<global::System.DateTime> _ExaminingDoctorAssignedDate;
        partial void OnExaminingDoctorAssignedDateChanging(Nullable<global::System.DateTime> value);
        partial void OnExaminingDoctorAssignedDateChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> ExaminingPsychiatristPartyID {
            get {
                // A bare nullable key value, not resolved to an object by this class.
                return _ExaminingPsychiatristPartyID;
            }
            set {
                OnExaminingPsychiatristPartyIDChanging(value);
                ReportPropertyChanging("ExaminingPsychiatristPartyID");
                // Accepts any Int32 or null.
                _ExaminingPsychiatristPartyID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ExaminingPsychiatristPartyID");
                OnExaminingPsychiatristPartyIDChanged();
            }
        }
        private Nullable<global::System.Int32> _ExaminingPsychiatristPartyID;
        partial void OnExaminingPsychiatristPartyIDChanging(Nullable<global::System.Int32> value);
        partial void OnExaminingPsychiatristPartyIDChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> ExaminingPsychiatristAssignedDate {
            get {
                // Not tied to ExaminingPsychiatristPartyID by any rule in this class.
                return _ExaminingPsychiatristAssignedDate;
            }
            set {
                OnExaminingPsychiatristAssignedDateChanging(value);
                ReportPropertyChanging("ExaminingPsychiatristAssignedDate");
                // DateTime? is written through unchanged.
                _ExaminingPsychiatristAssignedDate = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ExaminingPsychiatristAssignedDate");
                OnExaminingPsychiatristAssignedDateChanged();
            }
        }
        private Nullable<global::System.DateTime> _ExaminingPsychiatristAssignedDate;
        partial void OnExaminingPsychiatristAssignedDateChanging(Nullable<global::System.DateTime> value);
        partial void OnExaminingPsychiatristAssignedDateChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> ExaminingNeutralPartyPartyID {
            get {
                // A nullable number only; no navigation property uses it.
                return _ExaminingNeutralPartyPartyID;
            }
            set {
                OnExaminingNeutralPartyPartyIDChanging(value);
                ReportPropertyChanging("ExaminingNeutralPartyPartyID");
                // Any Int32 or null is accepted.
                _ExaminingNeutralPartyPartyID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ExaminingNeutralPartyPartyID");
                OnExaminingNeutralPartyPartyIDChanged();
            }
        }
        private Nullable<global::System.Int32> _ExaminingNeutralPartyPartyID;
        partial void OnExaminingNeutralPartyPartyIDChanging(Nullable<global::System.Int32> value);
        partial void OnExaminingNeutralPartyPartyIDChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> ExaminingNuetralPartyAssignedDate {
            get {
                // The name differs in spelling from ExaminingNeutralPartyPartyID, and each
                // property's name string must match its own model property, so the two names
                // cannot be unified in this class alone.
                return _ExaminingNuetralPartyAssignedDate;
            }
            set {
                OnExaminingNuetralPartyAssignedDateChanging(value);
                // The string passed to ReportPropertyChanging must equal the property name
                // exactly; a mismatch makes the change tracker throw, so renaming needs the model
                // and this string changed together.
                ReportPropertyChanging("ExaminingNuetralPartyAssignedDate");
                _ExaminingNuetralPartyAssignedDate = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ExaminingNuetralPartyAssignedDate");
                OnExaminingNuetralPartyAssignedDateChanged();
            }
        }
        private Nullable<global::System.DateTime> _ExaminingNuetralPartyAssignedDate;
        partial void OnExaminingNuetralPartyAssignedDateChanging(Nullable<global::System.DateTime> value);
        partial void OnExaminingNuetralPartyAssignedDateChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> OriginalPartyID {
            get {
                // A plain nullable number; nothing here keeps it in step with PartyID.
                return _OriginalPartyID;
            }
            set {
                OnOriginalPartyIDChanging(value);
                ReportPropertyChanging("OriginalPartyID");
                // Stored as given, with no check against PartyID or CasePartyID.
                _OriginalPartyID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("OriginalPartyID");
                OnOriginalPartyIDChanged();
            }
        }
        private Nullable<global::System.Int32> _OriginalPartyID;
        partial void OnOriginalPartyIDChanging(Nullable<global::System.Int32> value);
        partial void OnOriginalPartyIDChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Int16> PartySecurity {
            get {
                // Int16 holds -32768 through 32767. Assigning from an int needs an explicit cast,
                // and in an unchecked context (short)40000 becomes -25536 before this setter ever
                // sees it.
                return _PartySecurity;
            }
            set {
                OnPartySecurityChanging(value);
                ReportPropertyChanging("PartySecurity");
                // SetValidValue passes the Nullable<Int16> through unchanged, so null and 0 remain
                // distinct.
                _PartySecurity = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("PartySecurity");
                OnPartySecurityChanged();
            }
        }
        /// <summary>
        /// Defaults to null rather than 0 on a new object.
        /// </summary>
        private Nullable<global::System.Int16> _PartySecurity;
        partial void OnPartySecurityChanging(Nullable<global::System.Int16> value);
        partial void OnPartySecurityChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> AppointDate {
            get {
                // Returns the stored date or null.
                return _AppointDate;
            }
            set {
                OnAppointDateChanging(value);
                ReportPropertyChanging("AppointDate");
                // Kept exactly as assigned, time portion included.
                _AppointDate = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("AppointDate");
                OnAppointDateChanged();
            }
        }
        private Nullable<global::System.DateTime> _AppointDate;
        partial void OnAppointDateChanging(Nullable<global::System.DateTime> value);
        partial void OnAppointDateChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String PartyAlertCode {
            get {
                // Returns the stored alert code, or null when none is set.
                return _PartyAlertCode;
            }
            set {
                OnPartyAlertCodeChanging(value);
                ReportPropertyChanging("PartyAlertCode");
                // The true argument permits null; no code list is consulted here.
                _PartyAlertCode = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("PartyAlertCode");
                OnPartyAlertCodeChanged();
            }
        }
        private global::System.String _PartyAlertCode;
        partial void OnPartyAlertCodeChanging(global::System.String value);
        partial void OnPartyAlertCodeChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> ClaimObjectedDate {
            get {
                // Independent of ClaimObjected: a date can exist while ClaimObjected is null or
                // false, since no rule here links them.
                return _ClaimObjectedDate;
            }
            set {
                OnClaimObjectedDateChanging(value);
                ReportPropertyChanging("ClaimObjectedDate");
                // The DateTime? is written through unchanged.
                _ClaimObjectedDate = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ClaimObjectedDate");
                OnClaimObjectedDateChanged();
            }
        }
        private Nullable<global::System.DateTime> _ClaimObjectedDate;
        partial void OnClaimObjectedDateChanging(Nullable<global::System.DateTime> value);
        partial void OnClaimObjectedDateChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String CountyOfResidence {
            get {
                // Free text as stored; no normalisation of case or spacing.
                return _CountyOfResidence;
            }
            set {
                OnCountyOfResidenceChanging(value);
                ReportPropertyChanging("CountyOfResidence");
                // Null is allowed; an empty string is kept distinct from null.
                _CountyOfResidence = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("CountyOfResidence");
                OnCountyOfResidenceChanged();
            }
        }
        private global::System.String _CountyOfResidence;
        partial void OnCountyOfResidenceChanging(global::System.String value);
        partial void OnCountyOfResidenceChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String StateOfResidence {
            get {
                // Returns the string exactly as last set.
                return _StateOfResidence;
            }
            set {
                OnStateOfResidenceChanging(value);
                ReportPropertyChanging("StateOfResidence");
                // No length or format check happens here, so any string, including a long or empty
                // one, is accepted.
                _StateOfResidence = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("StateOfResidence");
                OnStateOfResidenceChanged();
            }
        }
        private global::System.String _StateOfResidence;
        partial void OnStateOfResidenceChanging(global::System.String value);
        partial void OnStateOfResidenceChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String BirthPlace {
            get {
                // Returns the stored text or null.
                return _BirthPlace;
            }
            set {
                OnBirthPlaceChanging(value);
                ReportPropertyChanging("BirthPlace");
                // The true argument permits null; the text is not trimmed.
                _BirthPlace = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("BirthPlace");
                OnBirthPlaceChanged();
            }
        }
        private global::System.String _BirthPlace;
        partial void OnBirthPlaceChanging(global::System.String value);
        partial void OnBirthPlaceChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String MaidenSurname {
            get {
                // Returns the stored text or null.
                return _MaidenSurname;
            }
            set {
                OnMaidenSurnameChanging(value);
                ReportPropertyChanging("MaidenSurname");
                // Stored as given, with no case folding.
                _MaidenSurname = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("MaidenSurname");
                OnMaidenSurnameChanged();
            }
        }
        private global::System.String _MaidenSurname;
        partial void OnMaidenSurnameChanging(global::System.String value);
        partial void OnMaidenSurnameChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> EffectiveDate_Marriage {
            get {
                // The suffix is part of the model property name and must stay identical in the
                // name strings used below.
                return _EffectiveDate_Marriage;
            }
            set {
                OnEffectiveDate_MarriageChanging(value);
                ReportPropertyChanging("EffectiveDate_Marriage");
                // No rule here requires this date to precede ExpirationDate_Marriage.
                _EffectiveDate_Marriage = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("EffectiveDate_Marriage");
                OnEffectiveDate_MarriageChanged();
            }
        }
        private Nullable<global::System.DateTime> _EffectiveDate_Marriage;
        partial void OnEffectiveDate_MarriageChanging(Nullable<global::System.DateTime> value);
        partial void OnEffectiveDate_MarriageChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> ExpirationDate_Marriage {
            get {
                // Returns the stored date or null.
                return _ExpirationDate_Marriage;
            }
            set {
                OnExpirationDate_MarriageChanging(value);
                ReportPropertyChanging("ExpirationDate_Marriage");
                // Stored unchanged; null clears it.
                _ExpirationDate_Marriage = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ExpirationDate_Marriage");
                OnExpirationDate_MarriageChanged();
            }
        }
        private Nullable<global::System.DateTime> _ExpirationDate_Marriage;
        partial void OnExpirationDate_MarriageChanging(Nullable<global::System.DateTime> value);
        partial void OnExpirationDate_MarriageChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Boolean> PreviouslyMarried {
            get {
                // Three-state Boolean: null means unknown, which differs from false.
                return _PreviouslyMarried;
            }
            set {
                OnPreviouslyMarriedChanging(value);
                ReportPropertyChanging("PreviouslyMarried");
                // Null is kept as null; it is not converted to false.
                _PreviouslyMarried = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("PreviouslyMarried");
                OnPreviouslyMarriedChanged();
            }
        }
        private Nullable<global::System.Boolean> _PreviouslyMarried;
        partial void OnPreviouslyMarriedChanging(Nullable<global::System.Boolean> value);
        partial void OnPreviouslyMarriedChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> NumberOfThisMarriage {
            get {
                // Returns the stored count or null.
                return _NumberOfThisMarriage;
            }
            set {
                OnNumberOfThisMarriageChanging(value);
                ReportPropertyChanging("NumberOfThisMarriage");
                // Any Int32 is accepted, including 0 or negatives; no consistency check with
                // PreviouslyMarried is made.
                _NumberOfThisMarriage = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("NumberOfThisMarriage");
                OnNumberOfThisMarriageChanged();
            }
        }
        private Nullable<global::System.Int32> _NumberOfThisMarriage;
        partial void OnNumberOfThisMarriageChanging(Nullable<global::System.Int32> value);
        partial void OnNumberOfThisMarriageChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String LastMarriageEndedReason {
            get {
                // Returns the stored text or null.
                return _LastMarriageEndedReason;
            }
            set {
                OnLastMarriageEndedReasonChanging(value);
                ReportPropertyChanging("LastMarriageEndedReason");
                // Free text; the true argument permits null and nothing is trimmed.
                _LastMarriageEndedReason = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("LastMarriageEndedReason");
                OnLastMarriageEndedReasonChanged();
            }
        }
        private global::System.String _LastMarriageEndedReason;
        partial void OnLastMarriageEndedReasonChanging(global::System.String value);
        partial void OnLastMarriageEndedReasonChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> LastMarriageEndedDate {
            get {
                // Returns the stored date or null.
                return _LastMarriageEndedDate;
            }
            set {
                OnLastMarriageEndedDateChanging(value);
                ReportPropertyChanging("LastMarriageEndedDate");
                // No ordering check against EffectiveDate_Marriage or other dates.
                _LastMarriageEndedDate = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("LastMarriageEndedDate");
                OnLastMarriageEndedDateChanged();
            }
        }
        private Nullable<global::System.DateTime> _LastMarriageEndedDate;
        partial void OnLastMarriageEndedDateChanging(Nullable<global::System.DateTime> value);
        partial void OnLastMarriageEndedDateChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String LastMarriageEndedCaseNumber {
            get {
                // Kept as a string, so leading zeros or letters in a case number survive
                // unchanged.
                return _LastMarriageEndedCaseNumber;
            }
            set {
                OnLastMarriageEndedCaseNumberChanging(value);
                ReportPropertyChanging("LastMarriageEndedCaseNumber");
                // The true argument permits null; no format validation is done.
                _LastMarriageEndedCaseNumber = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("LastMarriageEndedCaseNumber");
                OnLastMarriageEndedCaseNumberChanged();
            }
        }
        private global::System.String _LastMarriageEndedCaseNumber;
        partial void OnLastMarriageEndedCaseNumberChanging(global::System.String value);
        partial void OnLastMarriageEndedCaseNumberChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String LastMarriageEndedSpouseName {
            get {
                // Returns the stored name or null.
                return _LastMarriageEndedSpouseName;
            }
            set {
                OnLastMarriageEndedSpouseNameChanging(value);
                ReportPropertyChanging("LastMarriageEndedSpouseName");
                // Stored as given, with no trimming or case change.
                _LastMarriageEndedSpouseName = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("LastMarriageEndedSpouseName");
                OnLastMarriageEndedSpouseNameChanged();
            }
        }
        private global::System.String _LastMarriageEndedSpouseName;
        partial void OnLastMarriageEndedSpouseNameChanging(global::System.String value);
        partial void OnLastMarriageEndedSpouseNameChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String LastMarriageEndedState {
            get {
                // Returns the stored text or null.
                return _LastMarriageEndedState;
            }
            set {
                OnLastMarriageEndedStateChanging(value);
                ReportPropertyChanging("LastMarriageEndedState");
                // No check against StateOfResidence or any code list.
                _LastMarriageEndedState = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("LastMarriageEndedState");
                OnLastMarriageEndedStateChanged();
            }
        }
        private global::System.String _LastMarriageEndedState;
        partial void OnLastMarriageEndedStateChanging(global::System.String value);
        partial void OnLastMarriageEndedStateChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String LastMarriageEndedCounty {
            get {
                // Returns the stored text or null.
                return _LastMarriageEndedCounty;
            }
            set {
                OnLastMarriageEndedCountyChanging(value);
                ReportPropertyChanging("LastMarriageEndedCounty");
                // The true argument permits null; the value is stored as given.
                _LastMarriageEndedCounty = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("LastMarriageEndedCounty");
                OnLastMarriageEndedCountyChanged();
            }
        }
        private global::System.String _LastMarriageEndedCounty;
        partial void OnLastMarriageEndedCountyChanging(global::System.String value);
        partial void OnLastMarriageEndedCountyChanged();

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String Passport_NIS_Number {
            get {
                // The underscores are part of the model property name and must match the strings
                // reported below.
                return _Passport_NIS_Number;
            }
            set {
                OnPassport_NIS_NumberChanging(value);
                ReportPropertyChanging("Passport_NIS_Number");
                // Kept as a string, so any leading zeros or separators survive; no format check is
                // applied.
                _Passport_NIS_Number = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("Passport_NIS_Number");
                OnPassport_NIS_NumberChanged();
            }
        }
        private global::System.String _Passport_NIS_Number;
        partial void OnPassport_NIS_NumberChanging(global::System.String value);
        partial void OnPassport_NIS_NumberChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String Occupation {
            get {
                // Returns the stored text or null.
                return _Occupation;
            }
            set {
                OnOccupationChanging(value);
                ReportPropertyChanging("Occupation");
                // Free text; null allowed and nothing normalised.
                _Occupation = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("Occupation");
                OnOccupationChanged();
            }
        }
        private global::System.String _Occupation;
        partial void OnOccupationChanging(global::System.String value);
        partial void OnOccupationChanged();

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String FatherName {
            get {
                // Returns the stored text or null.
                return _FatherName;
            }
            set {
                OnFatherNameChanging(value);
                ReportPropertyChanging("FatherName");
                // Stored as given; the true argument permits null.
                _FatherName = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("FatherName");
                OnFatherNameChanged();
            }
        }
        private global::System.String _FatherName;
        partial void OnFatherNameChanging(global::System.String value);
        partial void OnFatherNameChanged();
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String MotherMaidenName {
            get {
                // Returns the stored text or null.
                return _MotherMaidenName;
            }
            set {
                OnMotherMaidenNameChanging(value);
                ReportPropertyChanging("MotherMaidenName");
                // Stored as given, with no trimming or case change.
                _MotherMaidenName = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("MotherMaidenName");
                OnMotherMaidenNameChanged();
            }
        }
        private global::System.String _MotherMaidenName;
        partial void OnMotherMaidenNameChanging(global::System.String value);
        partial void OnMotherMaidenNameChanged();

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> MinorChildren {
            get {
                // Returns the stored count or null; null means not recorded rather than zero
                // children.
                return _MinorChildren;
            }
            set {
                OnMinorChildrenChanging(value);
                ReportPropertyChanging("MinorChildren");
                // Any Int32 is accepted, negatives included; no range check is made here.
                _MinorChildren = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("MinorChildren");
                OnMinorChildrenChanged();
            }
        }
        private Nullable<global::System.Int32> _MinorChildren;
        partial void OnMinorChildrenChanging(Nullable<global::System.Int32> value);
        partial void OnMinorChildrenChanged();

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> DisplayPartyNameID {
            get {
                // A nullable number only; no navigation property in this class resolves it.
                return _DisplayPartyNameID;
            }
            set {
                OnDisplayPartyNameIDChanging(value);
                ReportPropertyChanging("DisplayPartyNameID");
                // Stored as given, with no check that it refers to an existing record.
                _DisplayPartyNameID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("DisplayPartyNameID");
                OnDisplayPartyNameIDChanged();
            }
        }
        private Nullable<global::System.Int32> _DisplayPartyNameID;
        partial void OnDisplayPartyNameIDChanging(Nullable<global::System.Int32> value);
        partial void OnDisplayPartyNameIDChanged();
        
        #endregion
        #region Navigation Properties
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [XmlIgnoreAttribute()]
        [SoapIgnoreAttribute()]
        [DataMemberAttribute()]
        [EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblCaseParty_tblCase", "CourtCase")]
        public cCase CourtCase
        {
            // XmlIgnore and SoapIgnore keep XmlSerializer and SOAP formatting from walking into
            // the related case, while DataMember still includes it for the DataContractSerializer.
            // IsReference=true on the class lets that serializer handle cycles between related
            // objects.
            get
            {
                // Asks the relationship manager for the reference at association
                // FK_tblCaseParty_tblCase, role CourtCase, and returns its Value. The result is
                // null when no case is related in memory. The fully qualified association name and
                // the role must match the model, or the lookup throws at run time.
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cCase>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseParty_tblCase", "CourtCase").Value;
            }
            // Assigning a cCase sets this end of the relationship through the same
            // EntityReference, and assigning null removes the relationship. Setting this property
            // does not write CaseID in this class.
            set
            {
                ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cCase>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseParty_tblCase", "CourtCase").Value = value;
            }
        }
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [BrowsableAttribute(false)]
        [DataMemberAttribute()]
        public EntityReference<cCase> CourtCaseReference
        {
            // Exposes the EntityReference itself, giving access to Load, IsLoaded and EntityKey.
            // Setting EntityKey on it relates a case by key without loading the cCase object.
            get
            {
                // Returns the same EntityReference instance that CourtCase reads, so changes
                // through either property affect the same relationship.
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cCase>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseParty_tblCase", "CourtCase");
            }
            set
            {
                // A null assignment is ignored instead of clearing anything. A non-null reference
                // is installed with InitializeRelatedReference, the path deserialization uses to
                // restore a reference object; BrowsableAttribute(false) keeps it out of property
                // grids.
                if (value != null)
                {
                    ((IEntityWithRelationships)this).RelationshipManager.InitializeRelatedReference<cCase>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseParty_tblCase", "CourtCase", value);
                }
            }
        }
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [XmlIgnoreAttribute()]
        [SoapIgnoreAttribute()]
        [DataMemberAttribute()]
        [EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblCaseParty_tblParty", "Party")]
        public cParty Party
        {
            // Serialization attributes match CourtCase: omitted by XmlSerializer and SOAP,
            // included by the DataContractSerializer.
            get
            {
                // Looks up association FK_tblCaseParty_tblParty, role Party, and returns the
                // related cParty, or null when none is related in memory.
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cParty>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseParty_tblParty", "Party").Value;
            }
            // Replaces the related party, or removes the relationship when null is assigned.
            // PartyID is not written by this setter.
            set
            {
                ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cParty>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseParty_tblParty", "Party").Value = value;
            }
        }
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [BrowsableAttribute(false)]
        [DataMemberAttribute()]
        public EntityReference<cParty> PartyReference
        {
            // Returns the EntityReference behind Party so callers can Load it explicitly, test
            // IsLoaded, or relate a party by EntityKey alone.
            get
            {
                // Uses the same association and role strings as the Party getter; both must change
                // together if the model renames them.
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cParty>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseParty_tblParty", "Party");
            }
            set
            {
                // Null is ignored; a non-null reference object is installed through
                // InitializeRelatedReference, the route deserialization uses to restore the link.
                if (value != null)
                {
                    ((IEntityWithRelationships)this).RelationshipManager.InitializeRelatedReference<cParty>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseParty_tblParty", "Party", value);
                }
            }
        }
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [XmlIgnoreAttribute()]
        [SoapIgnoreAttribute()]
        [DataMemberAttribute()]
        [EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblCasePartyAddress_tblCaseParty", "tblCasePartyAddress")]
        public EntityCollection<cCasePartyAddress> CasePartyAddresses
        {
            // Holds the many side of association FK_tblCasePartyAddress_tblCaseParty. The target
            // role name is tblCasePartyAddress, which differs from the property name but must
            // match the model exactly.
            get
            {
                // GetRelatedCollection returns the existing EntityCollection or creates an empty
                // one, so callers can Add or enumerate without a null check. An empty collection
                // may still mean the addresses were never loaded, which IsLoaded distinguishes.
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedCollection<cCasePartyAddress>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCasePartyAddress_tblCaseParty", "tblCasePartyAddress");
            }
            set
            {
                // A null assignment leaves the current collection in place; a non-null collection
                // is installed through InitializeRelatedCollection, the path deserialization uses
                // to restore the addresses.
                if ((value != null))
                {
                    ((IEntityWithRelationships)this).RelationshipManager.InitializeRelatedCollection<cCasePartyAddress>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCasePartyAddress_tblCaseParty", "tblCasePartyAddress", value);
                }
            }
        }
        #endregion
    }
}
