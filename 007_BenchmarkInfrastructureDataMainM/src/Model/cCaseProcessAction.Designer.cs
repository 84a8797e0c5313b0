namespace Benchmark.Infrastructure.Data.MainModule.Model
{
    #region Entities

    /// <summary>
    /// No Metadata Documentation available.
    /// </summary>
    [global::System.Data.Objects.DataClasses.EdmEntityTypeAttribute(NamespaceName="Benchmark.Infrastructure.Data.MainModule.Model", Name="cCaseProcessAction")]
    [global::System.Runtime.Serialization.DataContractAttribute(IsReference=true)]
    [global::System.Serializable()]
    public partial class cCaseProcessAction : global::System.Data.Objects.DataClasses.EntityObject
    {
        #region Factory Method
        
        /// <summary>
        /// Create a new cCaseProcessAction object.
        /// </summary>
        /// <param name="caseProcessActionID">Initial value of the CaseProcessActionID property.</param>
        /// <param name="cCISSequenceNumber">Initial value of the CCISSequenceNumber property.</param>
        public static cCaseProcessAction CreatecCaseProcessAction(global::System.Int32 caseProcessActionID, global::System.Int32 cCISSequenceNumber)
        {
            cCaseProcessAction cCaseProcessAction = new cCaseProcessAction();
            cCaseProcessAction.CaseProcessActionID = caseProcessActionID;
            cCaseProcessAction.CCISSequenceNumber = cCISSequenceNumber;
            return cCaseProcessAction;
        }

        #endregion

        #region Primitive Properties
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=true, IsNullable=false)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Int32 CaseProcessActionID
        {
            get
            {
                return _CaseProcessActionID;
            }
            set
            {
                if (_CaseProcessActionID != value)
                {
                    OnCaseProcessActionIDChanging(value);
                    ReportPropertyChanging("CaseProcessActionID");
                    _CaseProcessActionID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                    ReportPropertyChanged("CaseProcessActionID");
                    OnCaseProcessActionIDChanged();
                }
            }
        }
        private global::System.Int32 _CaseProcessActionID;
        partial void OnCaseProcessActionIDChanging(global::System.Int32 value);
        partial void OnCaseProcessActionIDChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> CaseID
        {
            get
            {
                return _CaseID;
            }
            set
            {
                OnCaseIDChanging(value);
                ReportPropertyChanging("CaseID");
                _CaseID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CaseID");
                OnCaseIDChanged();
            }
        }
        private global::System.Nullable<global::System.Int32> _CaseID;
        partial void OnCaseIDChanging(global::System.Nullable<global::System.Int32> value);
        partial void OnCaseIDChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> ProcessActionTypeID
        {
            get
            {
                return _ProcessActionTypeID;
            }
            set
            {
                OnProcessActionTypeIDChanging(value);
                ReportPropertyChanging("ProcessActionTypeID");
                _ProcessActionTypeID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ProcessActionTypeID");
                OnProcessActionTypeIDChanged();
            }
        }
        private global::System.Nullable<global::System.Int32> _ProcessActionTypeID;
        partial void OnProcessActionTypeIDChanging(global::System.Nullable<global::System.Int32> value);
        partial void OnProcessActionTypeIDChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> CaseEventID
        {
            get
            {
                return _CaseEventID;
            }
            set
            {
                OnCaseEventIDChanging(value);
                ReportPropertyChanging("CaseEventID");
                _CaseEventID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CaseEventID");
                OnCaseEventIDChanged();
            }
        }
        private global::System.Nullable<global::System.Int32> _CaseEventID;
        partial void OnCaseEventIDChanging(global::System.Nullable<global::System.Int32> value);
        partial void OnCaseEventIDChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String ProcessActionReasonCode
        {
            get
            {
                return _ProcessActionReasonCode;
            }
            set
            {
                OnProcessActionReasonCodeChanging(value);
                ReportPropertyChanging("ProcessActionReasonCode");
                _ProcessActionReasonCode = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("ProcessActionReasonCode");
                OnProcessActionReasonCodeChanged();
            }
        }
        private global::System.String _ProcessActionReasonCode;
        partial void OnProcessActionReasonCodeChanging(global::System.String value);
        partial void OnProcessActionReasonCodeChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> OrderDate
        {
            get
            {
                return _OrderDate;
            }
            set
            {
                OnOrderDateChanging(value);
                ReportPropertyChanging("OrderDate");
                _OrderDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("OrderDate");
                OnOrderDateChanged();
            }
        }
        private global::System.Nullable<global::System.DateTime> _OrderDate;
        partial void OnOrderDateChanging(global::System.Nullable<global::System.DateTime> value);
        partial void OnOrderDateChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> IssueDate
        {
            get
            {
                return _IssueDate;
            }
            set
            {
                OnIssueDateChanging(value);
                ReportPropertyChanging("IssueDate");
                _IssueDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("IssueDate");
                OnIssueDateChanged();
            }
        }
        private global::System.Nullable<global::System.DateTime> _IssueDate;
        partial void OnIssueDateChanging(global::System.Nullable<global::System.DateTime> value);
        partial void OnIssueDateChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> ExecuteDate
        {
            get
            {
                return _ExecuteDate;
            }
            set
            {
                OnExecuteDateChanging(value);
                ReportPropertyChanging("ExecuteDate");
                _ExecuteDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ExecuteDate");
                OnExecuteDateChanged();
            }
        }
        private global::System.Nullable<global::System.DateTime> _ExecuteDate;
        partial void OnExecuteDateChanging(global::System.Nullable<global::System.DateTime> value);
        partial void OnExecuteDateChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String ExecuteStatusCode
        {
            get
            {
                return _ExecuteStatusCode;
            }
            set
            {
                OnExecuteStatusCodeChanging(value);
                ReportPropertyChanging("ExecuteStatusCode");
                _ExecuteStatusCode = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("ExecuteStatusCode");
                OnExecuteStatusCodeChanged();
            }
        }
        private global::System.String _ExecuteStatusCode;
        partial void OnExecuteStatusCodeChanging(global::System.String value);
        partial void OnExecuteStatusCodeChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> ExecuteAgencyPartyID
        {
            get
            {
                return _ExecuteAgencyPartyID;
            }
            set
            {
                OnExecuteAgencyPartyIDChanging(value);
                ReportPropertyChanging("ExecuteAgencyPartyID");
                _ExecuteAgencyPartyID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ExecuteAgencyPartyID");
                OnExecuteAgencyPartyIDChanged();
            }
        }
        private global::System.Nullable<global::System.Int32> _ExecuteAgencyPartyID;
        partial void OnExecuteAgencyPartyIDChanging(global::System.Nullable<global::System.Int32> value);
        partial void OnExecuteAgencyPartyIDChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> ExecuteOfficerPartyID
        {
            get
            {
                return _ExecuteOfficerPartyID;
            }
            set
            {
                OnExecuteOfficerPartyIDChanging(value);
                ReportPropertyChanging("ExecuteOfficerPartyID");
                _ExecuteOfficerPartyID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ExecuteOfficerPartyID");
                OnExecuteOfficerPartyIDChanged();
            }
        }
        private global::System.Nullable<global::System.Int32> _ExecuteOfficerPartyID;
        partial void OnExecuteOfficerPartyIDChanging(global::System.Nullable<global::System.Int32> value);
        partial void OnExecuteOfficerPartyIDChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> ArrestPartyAgencyID
        {
            get
            {
                return _ArrestPartyAgencyID;
            }
            set
            {
                OnArrestPartyAgencyIDChanging(value);
                ReportPropertyChanging("ArrestPartyAgencyID");
                _ArrestPartyAgencyID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ArrestPartyAgencyID");
                OnArrestPartyAgencyIDChanged();
            }
        }
        private global::System.Nullable<global::System.Int32> _ArrestPartyAgencyID;
        partial void OnArrestPartyAgencyIDChanging(global::System.Nullable<global::System.Int32> value);
        partial void OnArrestPartyAgencyIDChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String Method
        {
            get
            {
                return _Method;
            }
            set
            {
                OnMethodChanging(value);
                ReportPropertyChanging("Method");
                _Method = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("Method");
                OnMethodChanged();
            }
        }
        private global::System.String _Method;
        partial void OnMethodChanging(global::System.String value);
        partial void OnMethodChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> PartyJudgeID
        {
            get
            {
                return _PartyJudgeID;
            }
            set
            {
                OnPartyJudgeIDChanging(value);
                ReportPropertyChanging("PartyJudgeID");
                _PartyJudgeID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("PartyJudgeID");
                OnPartyJudgeIDChanged();
            }
        }
        private global::System.Nullable<global::System.Int32> _PartyJudgeID;
        partial void OnPartyJudgeIDChanging(global::System.Nullable<global::System.Int32> value);
        partial void OnPartyJudgeIDChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String ReleaseOptions
        {
            get
            {
                return _ReleaseOptions;
            }
            set
            {
                OnReleaseOptionsChanging(value);
                ReportPropertyChanging("ReleaseOptions");
                _ReleaseOptions = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("ReleaseOptions");
                OnReleaseOptionsChanged();
            }
        }
        private global::System.String _ReleaseOptions;
        partial void OnReleaseOptionsChanging(global::System.String value);
        partial void OnReleaseOptionsChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String IssuanceNotes
        {
            get
            {
                return _IssuanceNotes;
            }
            set
            {
                OnIssuanceNotesChanging(value);
                ReportPropertyChanging("IssuanceNotes");
                _IssuanceNotes = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("IssuanceNotes");
                OnIssuanceNotesChanged();
            }
        }
        private global::System.String _IssuanceNotes;
        partial void OnIssuanceNotesChanging(global::System.String value);
        partial void OnIssuanceNotesChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Boolean> JudgeSignatureRequired
        {
            get
            {
                return _JudgeSignatureRequired;
            }
            set
            {
                OnJudgeSignatureRequiredChanging(value);
                ReportPropertyChanging("JudgeSignatureRequired");
                _JudgeSignatureRequired = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("JudgeSignatureRequired");
                OnJudgeSignatureRequiredChanged();
            }
        }
        private global::System.Nullable<global::System.Boolean> _JudgeSignatureRequired;
        partial void OnJudgeSignatureRequiredChanging(global::System.Nullable<global::System.Boolean> value);
        partial void OnJudgeSignatureRequiredChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String ArrestOBTSNumber
        {
            get
            {
                return _ArrestOBTSNumber;
            }
            set
            {
                OnArrestOBTSNumberChanging(value);
                ReportPropertyChanging("ArrestOBTSNumber");
                _ArrestOBTSNumber = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("ArrestOBTSNumber");
                OnArrestOBTSNumberChanged();
            }
        }
        private global::System.String _ArrestOBTSNumber;
        partial void OnArrestOBTSNumberChanging(global::System.String value);
        partial void OnArrestOBTSNumberChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String ArrestCaseNumber
        {
            get
            {
                return _ArrestCaseNumber;
            }
            set
            {
                OnArrestCaseNumberChanging(value);
                ReportPropertyChanging("ArrestCaseNumber");
                _ArrestCaseNumber = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("ArrestCaseNumber");
                OnArrestCaseNumberChanged();
            }
        }
        private global::System.String _ArrestCaseNumber;
        partial void OnArrestCaseNumberChanging(global::System.String value);
        partial void OnArrestCaseNumberChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> ArrestDate
        {
            get
            {
                return _ArrestDate;
            }
            set
            {
                OnArrestDateChanging(value);
                ReportPropertyChanging("ArrestDate");
                _ArrestDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ArrestDate");
                OnArrestDateChanged();
            }
        }
        private global::System.Nullable<global::System.DateTime> _ArrestDate;
        partial void OnArrestDateChanging(global::System.Nullable<global::System.DateTime> value);
        partial void OnArrestDateChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String ArrestReason
        {
            get
            {
                return _ArrestReason;
            }
            set
            {
                OnArrestReasonChanging(value);
                ReportPropertyChanging("ArrestReason");
                _ArrestReason = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("ArrestReason");
                OnArrestReasonChanged();
            }
        }
        private global::System.String _ArrestReason;
        partial void OnArrestReasonChanging(global::System.String value);
        partial void OnArrestReasonChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Decimal> SetBondAmount
        {
            get
            {
                return _SetBondAmount;
            }
            set
            {
                OnSetBondAmountChanging(value);
                ReportPropertyChanging("SetBondAmount");
                _SetBondAmount = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("SetBondAmount");
                OnSetBondAmountChanged();
            }
        }
        private global::System.Nullable<global::System.Decimal> _SetBondAmount;
        partial void OnSetBondAmountChanging(global::System.Nullable<global::System.Decimal> value);
        partial void OnSetBondAmountChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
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
                _WarrantNumber = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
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
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> IssuedToPartyID
        {
            get
            {
                return _IssuedToPartyID;
            }
            set
            {
                OnIssuedToPartyIDChanging(value);
                ReportPropertyChanging("IssuedToPartyID");
                _IssuedToPartyID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("IssuedToPartyID");
                OnIssuedToPartyIDChanged();
            }
        }
        private global::System.Nullable<global::System.Int32> _IssuedToPartyID;
        partial void OnIssuedToPartyIDChanging(global::System.Nullable<global::System.Int32> value);
        partial void OnIssuedToPartyIDChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> IssuedToPartyAddressID
        {
            get
            {
                return _IssuedToPartyAddressID;
            }
            set
            {
                OnIssuedToPartyAddressIDChanging(value);
                ReportPropertyChanging("IssuedToPartyAddressID");
                _IssuedToPartyAddressID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("IssuedToPartyAddressID");
                OnIssuedToPartyAddressIDChanged();
            }
        }
        private global::System.Nullable<global::System.Int32> _IssuedToPartyAddressID;
        partial void OnIssuedToPartyAddressIDChanging(global::System.Nullable<global::System.Int32> value);
        partial void OnIssuedToPartyAddressIDChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> RequestedByPartyID
        {
            get
            {
                return _RequestedByPartyID;
            }
            set
            {
                OnRequestedByPartyIDChanging(value);
                ReportPropertyChanging("RequestedByPartyID");
                _RequestedByPartyID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("RequestedByPartyID");
                OnRequestedByPartyIDChanged();
            }
        }
        private global::System.Nullable<global::System.Int32> _RequestedByPartyID;
        partial void OnRequestedByPartyIDChanging(global::System.Nullable<global::System.Int32> value);
        partial void OnRequestedByPartyIDChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> RequestedByAddressID
        {
            get
            {
                return _RequestedByAddressID;
            }
            set
            {
                OnRequestedByAddressIDChanging(value);
                ReportPropertyChanging("RequestedByAddressID");
                _RequestedByAddressID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("RequestedByAddressID");
                OnRequestedByAddressIDChanged();
            }
        }
        private global::System.Nullable<global::System.Int32> _RequestedByAddressID;
        partial void OnRequestedByAddressIDChanging(global::System.Nullable<global::System.Int32> value);
        partial void OnRequestedByAddressIDChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=false)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Int32 CCISSequenceNumber
        {
            get
            {
                return _CCISSequenceNumber;
            }
            set
            {
                OnCCISSequenceNumberChanging(value);
                ReportPropertyChanging("CCISSequenceNumber");
                _CCISSequenceNumber = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CCISSequenceNumber");
                OnCCISSequenceNumberChanged();
            }
        }
        private global::System.Int32 _CCISSequenceNumber;
        partial void OnCCISSequenceNumberChanging(global::System.Int32 value);
        partial void OnCCISSequenceNumberChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> OriginatingCaseID
        {
            get
            {
                return _OriginatingCaseID;
            }
            set
            {
                OnOriginatingCaseIDChanging(value);
                ReportPropertyChanging("OriginatingCaseID");
                _OriginatingCaseID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("OriginatingCaseID");
                OnOriginatingCaseIDChanged();
            }
        }
        private global::System.Nullable<global::System.Int32> _OriginatingCaseID;
        partial void OnOriginatingCaseIDChanging(global::System.Nullable<global::System.Int32> value);
        partial void OnOriginatingCaseIDChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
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
                _CreateByUserID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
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
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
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
                _CreateDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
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
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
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
                _ModifyByUserID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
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
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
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
                _ModifyDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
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
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> AcceptedDate
        {
            get
            {
                return _AcceptedDate;
            }
            set
            {
                OnAcceptedDateChanging(value);
                ReportPropertyChanging("AcceptedDate");
                _AcceptedDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("AcceptedDate");
                OnAcceptedDateChanged();
            }
        }
        private global::System.Nullable<global::System.DateTime> _AcceptedDate;
        partial void OnAcceptedDateChanging(global::System.Nullable<global::System.DateTime> value);
        partial void OnAcceptedDateChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> AcceptedByUserID
        {
            get
            {
                return _AcceptedByUserID;
            }
            set
            {
                OnAcceptedByUserIDChanging(value);
                ReportPropertyChanging("AcceptedByUserID");
                _AcceptedByUserID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("AcceptedByUserID");
                OnAcceptedByUserIDChanged();
            }
        }
        private global::System.Nullable<global::System.Int32> _AcceptedByUserID;
        partial void OnAcceptedByUserIDChanging(global::System.Nullable<global::System.Int32> value);
        partial void OnAcceptedByUserIDChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String BookingNumber
        {
            get
            {
                return _BookingNumber;
            }
            set
            {
                OnBookingNumberChanging(value);
                ReportPropertyChanging("BookingNumber");
                _BookingNumber = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("BookingNumber");
                OnBookingNumberChanged();
            }
        }
        private global::System.String _BookingNumber;
        partial void OnBookingNumberChanging(global::System.String value);
        partial void OnBookingNumberChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Boolean> VendorReceived
        {
            get
            {
                return _VendorReceived;
            }
            set
            {
                OnVendorReceivedChanging(value);
                ReportPropertyChanging("VendorReceived");
                _VendorReceived = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("VendorReceived");
                OnVendorReceivedChanged();
            }
        }
        private global::System.Nullable<global::System.Boolean> _VendorReceived;
        partial void OnVendorReceivedChanging(global::System.Nullable<global::System.Boolean> value);
        partial void OnVendorReceivedChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String LastSentStatusCode
        {
            get
            {
                return _LastSentStatusCode;
            }
            set
            {
                OnLastSentStatusCodeChanging(value);
                ReportPropertyChanging("LastSentStatusCode");
                _LastSentStatusCode = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("LastSentStatusCode");
                OnLastSentStatusCodeChanged();
            }
        }
        private global::System.String _LastSentStatusCode;
        partial void OnLastSentStatusCodeChanging(global::System.String value);
        partial void OnLastSentStatusCodeChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String VendorReferenceID
        {
            get
            {
                return _VendorReferenceID;
            }
            set
            {
                OnVendorReferenceIDChanging(value);
                ReportPropertyChanging("VendorReferenceID");
                _VendorReferenceID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("VendorReferenceID");
                OnVendorReferenceIDChanged();
            }
        }
        private global::System.String _VendorReferenceID;
        partial void OnVendorReferenceIDChanging(global::System.String value);
        partial void OnVendorReferenceIDChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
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
                _EndEffectiveDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("EndEffectiveDate");
                OnEndEffectiveDateChanged();
            }
        }
        private global::System.Nullable<global::System.DateTime> _EndEffectiveDate;
        partial void OnEndEffectiveDateChanging(global::System.Nullable<global::System.DateTime> value);
        partial void OnEndEffectiveDateChanged();

        #endregion

    
        #region Navigation Properties
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Xml.Serialization.XmlIgnoreAttribute()]
        [global::System.Xml.Serialization.SoapIgnoreAttribute()]
        [global::System.Data.Objects.DataClasses.EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblCaseProcessAction_tblCase", "CourtCase")]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::Benchmark.Infrastructure.Data.MainModule.Model.cCase CourtCase
        {
            get
            {
                return ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<global::Benchmark.Infrastructure.Data.MainModule.Model.cCase>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseProcessAction_tblCase", "CourtCase").Value;
            }
            set
            {
                ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<global::Benchmark.Infrastructure.Data.MainModule.Model.cCase>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseProcessAction_tblCase", "CourtCase").Value = value;
            }
        }
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.ComponentModel.Browsable(false)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Data.Objects.DataClasses.EntityReference<global::Benchmark.Infrastructure.Data.MainModule.Model.cCase> CourtCaseReference
        {
            get
            {
                return ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<global::Benchmark.Infrastructure.Data.MainModule.Model.cCase>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseProcessAction_tblCase", "CourtCase");
            }
            set
            {
                if ((value != null))
                {
                    ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.InitializeRelatedReference<global::Benchmark.Infrastructure.Data.MainModule.Model.cCase>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseProcessAction_tblCase", "CourtCase", value);
                }
            }
        }
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Xml.Serialization.XmlIgnoreAttribute()]
        [global::System.Xml.Serialization.SoapIgnoreAttribute()]
        [global::System.Data.Objects.DataClasses.EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblCaseProcessActionCaseCharge_tblCaseProcessAction", "tblCaseProcessActionCaseCharge")]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Data.Objects.DataClasses.EntityCollection<global::Benchmark.Infrastructure.Data.MainModule.Model.cCaseProcessActionCaseCharge> CaseProcessActionCaseCharges
        {
            get
            {
                return ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedCollection<global::Benchmark.Infrastructure.Data.MainModule.Model.cCaseProcessActionCaseCharge>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseProcessActionCaseCharge_tblCaseProcessAction", "tblCaseProcessActionCaseCharge");
            }
            set
            {
                if ((value != null))
                {
                    ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.InitializeRelatedCollection<global::Benchmark.Infrastructure.Data.MainModule.Model.cCaseProcessActionCaseCharge>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseProcessActionCaseCharge_tblCaseProcessAction", "tblCaseProcessActionCaseCharge", value);
                }
            }
        }
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Xml.Serialization.XmlIgnoreAttribute()]
        [global::System.Xml.Serialization.SoapIgnoreAttribute()]
        [global::System.Data.Objects.DataClasses.EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblWarrantRequestDetail_tblCaseProcessAction", "tblWarrantRequestDetail")]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Data.Objects.DataClasses.EntityCollection<global::Benchmark.Infrastructure.Data.MainModule.Model.cWarrantRequestDetail> tblWarrantRequestDetails
        {
            get
            {
                return ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedCollection<global::Benchmark.Infrastructure.Data.MainModule.Model.cWarrantRequestDetail>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblWarrantRequestDetail_tblCaseProcessAction", "tblWarrantRequestDetail");
            }
            set
            {
                if ((value != null))
                {
                    ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.InitializeRelatedCollection<global::Benchmark.Infrastructure.Data.MainModule.Model.cWarrantRequestDetail>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblWarrantRequestDetail_tblCaseProcessAction", "tblWarrantRequestDetail", value);
                }
            }
        }
        #endregion
    }

    #endregion

    
}
