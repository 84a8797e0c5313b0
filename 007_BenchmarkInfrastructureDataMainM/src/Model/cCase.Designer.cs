#pragma warning disable 1591

namespace Benchmark.Infrastructure.Data.MainModule.Model
{
    #region Entities
    /// <summary>
    /// No Metadata Documentation available.
    /// </summary>
    [global::System.Data.Objects.DataClasses.EdmEntityTypeAttribute(NamespaceName="Benchmark.Infrastructure.Data.MainModule.Model", Name="cCase")]
    [global::System.Runtime.Serialization.DataContractAttribute(IsReference=true)]
    [global::System.Serializable()]
    public class cCase : global::System.Data.Objects.DataClasses.EntityObject
    {
        #region Factory Method
    
        /// <summary>
        /// Create a new cCase object.
        /// </summary>
        /// <param name="caseID">Initial value of the CaseID property.</param>
        /// <param name="caseSequenceNumber">Initial value of the CaseSequenceNumber property.</param>
        /// <param name="caseCodeID">Initial value of the CaseCodeID property.</param>
        public static cCase CreatecCase(global::System.Int32 caseID, global::System.Int32 caseSequenceNumber, global::System.Int32 caseCodeID)
        {
            cCase ccCase = new cCase();
            ccCase.CaseID = caseID;
            ccCase.CaseSequenceNumber = caseSequenceNumber;
            ccCase.CaseCodeID = caseCodeID;
            return ccCase;
        }

        #endregion
        #region Primitive Properties
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=true, IsNullable=false)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Int32 CaseID
        {
            get
            {
                return _CaseID;
            }
            set
            {
                if (_CaseID != value)
                {
                    ReportPropertyChanging("CaseID");
                    _CaseID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                    ReportPropertyChanged("CaseID");
                }
            }
        }
        private global::System.Int32 _CaseID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String CaseNumber
        {
            get
            {
                return _CaseNumber;
            }
            set
            {
                ReportPropertyChanging("CaseNumber");
                _CaseNumber = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("CaseNumber");
            }
        }
        private global::System.String _CaseNumber;
    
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
                ReportPropertyChanging("BookingNumber");
                _BookingNumber = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("BookingNumber");
            }
        }
        private global::System.String _BookingNumber;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String UniformCaseNumber
        {
            get
            {
                return _UniformCaseNumber;
            }
            set
            {
                ReportPropertyChanging("UniformCaseNumber");
                _UniformCaseNumber = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("UniformCaseNumber");
            }
        }
        private global::System.String _UniformCaseNumber;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> FirstPlaintiffID
        {
            get
            {
                return _FirstPlaintiffID;
            }
            set
            {
                ReportPropertyChanging("FirstPlaintiffID");
                _FirstPlaintiffID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("FirstPlaintiffID");
            }
        }
        private global::System.Nullable<global::System.Int32> _FirstPlaintiffID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> PlaintiffAttorneyID
        {
            get
            {
                return _PlaintiffAttorneyID;
            }
            set
            {
                ReportPropertyChanging("PlaintiffAttorneyID");
                _PlaintiffAttorneyID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("PlaintiffAttorneyID");
            }
        }
        private global::System.Nullable<global::System.Int32> _PlaintiffAttorneyID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> FirstDefendantID
        {
            get
            {
                return _FirstDefendantID;
            }
            set
            {
                ReportPropertyChanging("FirstDefendantID");
                _FirstDefendantID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("FirstDefendantID");
            }
        }
        private global::System.Nullable<global::System.Int32> _FirstDefendantID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> DefendantAttorneyID
        {
            get
            {
                return _DefendantAttorneyID;
            }
            set
            {
                ReportPropertyChanging("DefendantAttorneyID");
                _DefendantAttorneyID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("DefendantAttorneyID");
            }
        }
        private global::System.Nullable<global::System.Int32> _DefendantAttorneyID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> DivisionID
        {
            get
            {
                return _DivisionID;
            }
            set
            {
                ReportPropertyChanging("DivisionID");
                _DivisionID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("DivisionID");
            }
        }
        private global::System.Nullable<global::System.Int32> _DivisionID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> JudgeID
        {
            get
            {
                return _JudgeID;
            }
            set
            {
                ReportPropertyChanging("JudgeID");
                _JudgeID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("JudgeID");
            }
        }
        private global::System.Nullable<global::System.Int32> _JudgeID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> CaseOpenDate
        {
            get
            {
                return _CaseOpenDate;
            }
            set
            {
                ReportPropertyChanging("CaseOpenDate");
                _CaseOpenDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CaseOpenDate");
            }
        }
        private global::System.Nullable<global::System.DateTime> _CaseOpenDate;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> CaseCloseDate
        {
            get
            {
                return _CaseCloseDate;
            }
            set
            {
                ReportPropertyChanging("CaseCloseDate");
                _CaseCloseDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CaseCloseDate");
            }
        }
        private global::System.Nullable<global::System.DateTime> _CaseCloseDate;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String Disposition
        {
            get
            {
                return _Disposition;
            }
            set
            {
                ReportPropertyChanging("Disposition");
                _Disposition = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("Disposition");
            }
        }
        private global::System.String _Disposition;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String SAOCaseNumber
        {
            get
            {
                return _SAOCaseNumber;
            }
            set
            {
                ReportPropertyChanging("SAOCaseNumber");
                _SAOCaseNumber = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("SAOCaseNumber");
            }
        }
        private global::System.String _SAOCaseNumber;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Int16> CaseSecurity
        {
            get
            {
                return _CaseSecurity;
            }
            set
            {
                ReportPropertyChanging("CaseSecurity");
                _CaseSecurity = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CaseSecurity");
            }
        }
        private global::System.Nullable<global::System.Int16> _CaseSecurity;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String CaseStatus
        {
            get
            {
                return _CaseStatus;
            }
            set
            {
                ReportPropertyChanging("CaseStatus");
                _CaseStatus = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("CaseStatus");
            }
        }
        private global::System.String _CaseStatus;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String ArrestingCaseNumber
        {
            get
            {
                return _ArrestingCaseNumber;
            }
            set
            {
                ReportPropertyChanging("ArrestingCaseNumber");
                _ArrestingCaseNumber = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("ArrestingCaseNumber");
            }
        }
        private global::System.String _ArrestingCaseNumber;
    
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
                ReportPropertyChanging("ArrestDate");
                _ArrestDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ArrestDate");
            }
        }
        private global::System.Nullable<global::System.DateTime> _ArrestDate;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> AgencyID
        {
            get
            {
                return _AgencyID;
            }
            set
            {
                ReportPropertyChanging("AgencyID");
                _AgencyID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("AgencyID");
            }
        }
        private global::System.Nullable<global::System.Int32> _AgencyID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> OfficerID
        {
            get
            {
                return _OfficerID;
            }
            set
            {
                ReportPropertyChanging("OfficerID");
                _OfficerID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("OfficerID");
            }
        }
        private global::System.Nullable<global::System.Int32> _OfficerID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> JurisdictionID
        {
            get
            {
                return _JurisdictionID;
            }
            set
            {
                ReportPropertyChanging("JurisdictionID");
                _JurisdictionID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("JurisdictionID");
            }
        }
        private global::System.Nullable<global::System.Int32> _JurisdictionID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> ArrestLocationID
        {
            get
            {
                return _ArrestLocationID;
            }
            set
            {
                ReportPropertyChanging("ArrestLocationID");
                _ArrestLocationID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ArrestLocationID");
            }
        }
        private global::System.Nullable<global::System.Int32> _ArrestLocationID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String JailNumber
        {
            get
            {
                return _JailNumber;
            }
            set
            {
                ReportPropertyChanging("JailNumber");
                _JailNumber = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("JailNumber");
            }
        }
        private global::System.String _JailNumber;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String PartyPassword
        {
            get
            {
                return _PartyPassword;
            }
            set
            {
                ReportPropertyChanging("PartyPassword");
                _PartyPassword = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("PartyPassword");
            }
        }
        private global::System.String _PartyPassword;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String MessageType
        {
            get
            {
                return _MessageType;
            }
            set
            {
                ReportPropertyChanging("MessageType");
                _MessageType = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("MessageType");
            }
        }
        private global::System.String _MessageType;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> CaseTypeID
        {
            get
            {
                return _CaseTypeID;
            }
            set
            {
                ReportPropertyChanging("CaseTypeID");
                _CaseTypeID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CaseTypeID");
            }
        }
        private global::System.Nullable<global::System.Int32> _CaseTypeID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> CountyBranchID
        {
            get
            {
                return _CountyBranchID;
            }
            set
            {
                ReportPropertyChanging("CountyBranchID");
                _CountyBranchID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CountyBranchID");
            }
        }
        private global::System.Nullable<global::System.Int32> _CountyBranchID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> CaseOpenYear
        {
            get
            {
                return _CaseOpenYear;
            }
            set
            {
                ReportPropertyChanging("CaseOpenYear");
                _CaseOpenYear = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CaseOpenYear");
            }
        }
        private global::System.Nullable<global::System.Int32> _CaseOpenYear;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=false)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Int32 CaseSequenceNumber
        {
            get
            {
                return _CaseSequenceNumber;
            }
            set
            {
                ReportPropertyChanging("CaseSequenceNumber");
                _CaseSequenceNumber = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CaseSequenceNumber");
            }
        }
        private global::System.Int32 _CaseSequenceNumber;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String DefendantIdentifier
        {
            get
            {
                return _DefendantIdentifier;
            }
            set
            {
                ReportPropertyChanging("DefendantIdentifier");
                _DefendantIdentifier = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("DefendantIdentifier");
            }
        }
        private global::System.String _DefendantIdentifier;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> CapiasDate
        {
            get
            {
                return _CapiasDate;
            }
            set
            {
                ReportPropertyChanging("CapiasDate");
                _CapiasDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CapiasDate");
            }
        }
        private global::System.Nullable<global::System.DateTime> _CapiasDate;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> RearrestDate
        {
            get
            {
                return _RearrestDate;
            }
            set
            {
                ReportPropertyChanging("RearrestDate");
                _RearrestDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("RearrestDate");
            }
        }
        private global::System.Nullable<global::System.DateTime> _RearrestDate;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> TrialType
        {
            get
            {
                return _TrialType;
            }
            set
            {
                ReportPropertyChanging("TrialType");
                _TrialType = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("TrialType");
            }
        }
        private global::System.Nullable<global::System.Int32> _TrialType;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Boolean> ActiveProbation
        {
            get
            {
                return _ActiveProbation;
            }
            set
            {
                ReportPropertyChanging("ActiveProbation");
                _ActiveProbation = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ActiveProbation");
            }
        }
        private global::System.Nullable<global::System.Boolean> _ActiveProbation;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> ProbationStartDate
        {
            get
            {
                return _ProbationStartDate;
            }
            set
            {
                ReportPropertyChanging("ProbationStartDate");
                _ProbationStartDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ProbationStartDate");
            }
        }
        private global::System.Nullable<global::System.DateTime> _ProbationStartDate;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> ProbationEndDate
        {
            get
            {
                return _ProbationEndDate;
            }
            set
            {
                ReportPropertyChanging("ProbationEndDate");
                _ProbationEndDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ProbationEndDate");
            }
        }
        private global::System.Nullable<global::System.DateTime> _ProbationEndDate;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Boolean> ActiveProcess
        {
            get
            {
                return _ActiveProcess;
            }
            set
            {
                ReportPropertyChanging("ActiveProcess");
                _ActiveProcess = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ActiveProcess");
            }
        }
        private global::System.Nullable<global::System.Boolean> _ActiveProcess;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String CustodyLocationCode
        {
            get
            {
                return _CustodyLocationCode;
            }
            set
            {
                ReportPropertyChanging("CustodyLocationCode");
                _CustodyLocationCode = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("CustodyLocationCode");
            }
        }
        private global::System.String _CustodyLocationCode;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> ReOpenDate
        {
            get
            {
                return _ReOpenDate;
            }
            set
            {
                ReportPropertyChanging("ReOpenDate");
                _ReOpenDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ReOpenDate");
            }
        }
        private global::System.Nullable<global::System.DateTime> _ReOpenDate;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String ReOpenReason
        {
            get
            {
                return _ReOpenReason;
            }
            set
            {
                ReportPropertyChanging("ReOpenReason");
                _ReOpenReason = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("ReOpenReason");
            }
        }
        private global::System.String _ReOpenReason;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> ReOpenCloseDate
        {
            get
            {
                return _ReOpenCloseDate;
            }
            set
            {
                ReportPropertyChanging("ReOpenCloseDate");
                _ReOpenCloseDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ReOpenCloseDate");
            }
        }
        private global::System.Nullable<global::System.DateTime> _ReOpenCloseDate;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Boolean> WaiveSpeedyTrial
        {
            get
            {
                return _WaiveSpeedyTrial;
            }
            set
            {
                ReportPropertyChanging("WaiveSpeedyTrial");
                _WaiveSpeedyTrial = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("WaiveSpeedyTrial");
            }
        }
        private global::System.Nullable<global::System.Boolean> _WaiveSpeedyTrial;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> SentToCollectionDate
        {
            get
            {
                return _SentToCollectionDate;
            }
            set
            {
                ReportPropertyChanging("SentToCollectionDate");
                _SentToCollectionDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("SentToCollectionDate");
            }
        }
        private global::System.Nullable<global::System.DateTime> _SentToCollectionDate;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Decimal> SentToCollectionAmount
        {
            get
            {
                return _SentToCollectionAmount;
            }
            set
            {
                ReportPropertyChanging("SentToCollectionAmount");
                _SentToCollectionAmount = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("SentToCollectionAmount");
            }
        }
        private global::System.Nullable<global::System.Decimal> _SentToCollectionAmount;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> PIACallDate
        {
            get
            {
                return _PIACallDate;
            }
            set
            {
                ReportPropertyChanging("PIACallDate");
                _PIACallDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("PIACallDate");
            }
        }
        private global::System.Nullable<global::System.DateTime> _PIACallDate;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> PIAFormsSentDate
        {
            get
            {
                return _PIAFormsSentDate;
            }
            set
            {
                ReportPropertyChanging("PIAFormsSentDate");
                _PIAFormsSentDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("PIAFormsSentDate");
            }
        }
        private global::System.Nullable<global::System.DateTime> _PIAFormsSentDate;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> TransferredToCaseID
        {
            get
            {
                return _TransferredToCaseID;
            }
            set
            {
                ReportPropertyChanging("TransferredToCaseID");
                _TransferredToCaseID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("TransferredToCaseID");
            }
        }
        private global::System.Nullable<global::System.Int32> _TransferredToCaseID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> TransferredDate
        {
            get
            {
                return _TransferredDate;
            }
            set
            {
                ReportPropertyChanging("TransferredDate");
                _TransferredDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("TransferredDate");
            }
        }
        private global::System.Nullable<global::System.DateTime> _TransferredDate;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String SchoolElection
        {
            get
            {
                return _SchoolElection;
            }
            set
            {
                ReportPropertyChanging("SchoolElection");
                _SchoolElection = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("SchoolElection");
            }
        }
        private global::System.String _SchoolElection;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String DispositionCode
        {
            get
            {
                return _DispositionCode;
            }
            set
            {
                ReportPropertyChanging("DispositionCode");
                _DispositionCode = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("DispositionCode");
            }
        }
        private global::System.String _DispositionCode;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> DispositionDate
        {
            get
            {
                return _DispositionDate;
            }
            set
            {
                ReportPropertyChanging("DispositionDate");
                _DispositionDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("DispositionDate");
            }
        }
        private global::System.Nullable<global::System.DateTime> _DispositionDate;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> DispositionJudgeID
        {
            get
            {
                return _DispositionJudgeID;
            }
            set
            {
                ReportPropertyChanging("DispositionJudgeID");
                _DispositionJudgeID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("DispositionJudgeID");
            }
        }
        private global::System.Nullable<global::System.Int32> _DispositionJudgeID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Decimal> ClaimAmount
        {
            get
            {
                return _ClaimAmount;
            }
            set
            {
                ReportPropertyChanging("ClaimAmount");
                _ClaimAmount = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ClaimAmount");
            }
        }
        private global::System.Nullable<global::System.Decimal> _ClaimAmount;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Decimal> JudgmentAmount
        {
            get
            {
                return _JudgmentAmount;
            }
            set
            {
                ReportPropertyChanging("JudgmentAmount");
                _JudgmentAmount = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("JudgmentAmount");
            }
        }
        private global::System.Nullable<global::System.Decimal> _JudgmentAmount;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> JudgmentDate
        {
            get
            {
                return _JudgmentDate;
            }
            set
            {
                ReportPropertyChanging("JudgmentDate");
                _JudgmentDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("JudgmentDate");
            }
        }
        private global::System.Nullable<global::System.DateTime> _JudgmentDate;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String JudgmentCode
        {
            get
            {
                return _JudgmentCode;
            }
            set
            {
                ReportPropertyChanging("JudgmentCode");
                _JudgmentCode = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("JudgmentCode");
            }
        }
        private global::System.String _JudgmentCode;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String JudgmentBookNumber
        {
            get
            {
                return _JudgmentBookNumber;
            }
            set
            {
                ReportPropertyChanging("JudgmentBookNumber");
                _JudgmentBookNumber = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("JudgmentBookNumber");
            }
        }
        private global::System.String _JudgmentBookNumber;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String JudgmentPageNumber
        {
            get
            {
                return _JudgmentPageNumber;
            }
            set
            {
                ReportPropertyChanging("JudgmentPageNumber");
                _JudgmentPageNumber = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("JudgmentPageNumber");
            }
        }
        private global::System.String _JudgmentPageNumber;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String JudgmentClerkFileNumber
        {
            get
            {
                return _JudgmentClerkFileNumber;
            }
            set
            {
                ReportPropertyChanging("JudgmentClerkFileNumber");
                _JudgmentClerkFileNumber = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("JudgmentClerkFileNumber");
            }
        }
        private global::System.String _JudgmentClerkFileNumber;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> TitleIssueDate
        {
            get
            {
                return _TitleIssueDate;
            }
            set
            {
                ReportPropertyChanging("TitleIssueDate");
                _TitleIssueDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("TitleIssueDate");
            }
        }
        private global::System.Nullable<global::System.DateTime> _TitleIssueDate;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> ForeclosureSaleDate
        {
            get
            {
                return _ForeclosureSaleDate;
            }
            set
            {
                ReportPropertyChanging("ForeclosureSaleDate");
                _ForeclosureSaleDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ForeclosureSaleDate");
            }
        }
        private global::System.Nullable<global::System.DateTime> _ForeclosureSaleDate;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Decimal> DocStamps
        {
            get
            {
                return _DocStamps;
            }
            set
            {
                ReportPropertyChanging("DocStamps");
                _DocStamps = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("DocStamps");
            }
        }
        private global::System.Nullable<global::System.Decimal> _DocStamps;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Boolean> SaleFeePaid
        {
            get
            {
                return _SaleFeePaid;
            }
            set
            {
                ReportPropertyChanging("SaleFeePaid");
                _SaleFeePaid = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("SaleFeePaid");
            }
        }
        private global::System.Nullable<global::System.Boolean> _SaleFeePaid;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Boolean> ProofOfPublication
        {
            get
            {
                return _ProofOfPublication;
            }
            set
            {
                ReportPropertyChanging("ProofOfPublication");
                _ProofOfPublication = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ProofOfPublication");
            }
        }
        private global::System.Nullable<global::System.Boolean> _ProofOfPublication;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Decimal> EstateAmount
        {
            get
            {
                return _EstateAmount;
            }
            set
            {
                ReportPropertyChanging("EstateAmount");
                _EstateAmount = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("EstateAmount");
            }
        }
        private global::System.Nullable<global::System.Decimal> _EstateAmount;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Boolean> Jury
        {
            get
            {
                return _Jury;
            }
            set
            {
                ReportPropertyChanging("Jury");
                _Jury = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("Jury");
            }
        }
        private global::System.Nullable<global::System.Boolean> _Jury;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Boolean> Contested
        {
            get
            {
                return _Contested;
            }
            set
            {
                ReportPropertyChanging("Contested");
                _Contested = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("Contested");
            }
        }
        private global::System.Nullable<global::System.Boolean> _Contested;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> LettersOfAdministrationDate
        {
            get
            {
                return _LettersOfAdministrationDate;
            }
            set
            {
                ReportPropertyChanging("LettersOfAdministrationDate");
                _LettersOfAdministrationDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("LettersOfAdministrationDate");
            }
        }
        private global::System.Nullable<global::System.DateTime> _LettersOfAdministrationDate;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Decimal> ServiceOfProcess
        {
            get
            {
                return _ServiceOfProcess;
            }
            set
            {
                ReportPropertyChanging("ServiceOfProcess");
                _ServiceOfProcess = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ServiceOfProcess");
            }
        }
        private global::System.Nullable<global::System.Decimal> _ServiceOfProcess;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Decimal> AttorneyFees
        {
            get
            {
                return _AttorneyFees;
            }
            set
            {
                ReportPropertyChanging("AttorneyFees");
                _AttorneyFees = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("AttorneyFees");
            }
        }
        private global::System.Nullable<global::System.Decimal> _AttorneyFees;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Decimal> Interest
        {
            get
            {
                return _Interest;
            }
            set
            {
                ReportPropertyChanging("Interest");
                _Interest = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("Interest");
            }
        }
        private global::System.Nullable<global::System.Decimal> _Interest;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String Remark
        {
            get
            {
                return _Remark;
            }
            set
            {
                ReportPropertyChanging("Remark");
                _Remark = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("Remark");
            }
        }
        private global::System.String _Remark;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> ConsolidatedToCaseID
        {
            get
            {
                return _ConsolidatedToCaseID;
            }
            set
            {
                ReportPropertyChanging("ConsolidatedToCaseID");
                _ConsolidatedToCaseID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ConsolidatedToCaseID");
            }
        }
        private global::System.Nullable<global::System.Int32> _ConsolidatedToCaseID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> ConsolidatedDate
        {
            get
            {
                return _ConsolidatedDate;
            }
            set
            {
                ReportPropertyChanging("ConsolidatedDate");
                _ConsolidatedDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ConsolidatedDate");
            }
        }
        private global::System.Nullable<global::System.DateTime> _ConsolidatedDate;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Boolean> NeedToDisburseFunds
        {
            get
            {
                return _NeedToDisburseFunds;
            }
            set
            {
                ReportPropertyChanging("NeedToDisburseFunds");
                _NeedToDisburseFunds = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("NeedToDisburseFunds");
            }
        }
        private global::System.Nullable<global::System.Boolean> _NeedToDisburseFunds;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> RetentionDate
        {
            get
            {
                return _RetentionDate;
            }
            set
            {
                ReportPropertyChanging("RetentionDate");
                _RetentionDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("RetentionDate");
            }
        }
        private global::System.Nullable<global::System.DateTime> _RetentionDate;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> PurgeID
        {
            get
            {
                return _PurgeID;
            }
            set
            {
                ReportPropertyChanging("PurgeID");
                _PurgeID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("PurgeID");
            }
        }
        private global::System.Nullable<global::System.Int32> _PurgeID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> PurgeDate
        {
            get
            {
                return _PurgeDate;
            }
            set
            {
                ReportPropertyChanging("PurgeDate");
                _PurgeDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("PurgeDate");
            }
        }
        private global::System.Nullable<global::System.DateTime> _PurgeDate;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Boolean> PurgeDocumentationComplete
        {
            get
            {
                return _PurgeDocumentationComplete;
            }
            set
            {
                ReportPropertyChanging("PurgeDocumentationComplete");
                _PurgeDocumentationComplete = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("PurgeDocumentationComplete");
            }
        }
        private global::System.Nullable<global::System.Boolean> _PurgeDocumentationComplete;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String MarriageWifeMaidenName
        {
            get
            {
                return _MarriageWifeMaidenName;
            }
            set
            {
                ReportPropertyChanging("MarriageWifeMaidenName");
                _MarriageWifeMaidenName = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("MarriageWifeMaidenName");
            }
        }
        private global::System.String _MarriageWifeMaidenName;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String MarriageCounty
        {
            get
            {
                return _MarriageCounty;
            }
            set
            {
                ReportPropertyChanging("MarriageCounty");
                _MarriageCounty = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("MarriageCounty");
            }
        }
        private global::System.String _MarriageCounty;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String MarriageStateCode
        {
            get
            {
                return _MarriageStateCode;
            }
            set
            {
                ReportPropertyChanging("MarriageStateCode");
                _MarriageStateCode = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("MarriageStateCode");
            }
        }
        private global::System.String _MarriageStateCode;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> MarriageDate
        {
            get
            {
                return _MarriageDate;
            }
            set
            {
                ReportPropertyChanging("MarriageDate");
                _MarriageDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("MarriageDate");
            }
        }
        private global::System.Nullable<global::System.DateTime> _MarriageDate;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> DissolutionNumLivingChildren
        {
            get
            {
                return _DissolutionNumLivingChildren;
            }
            set
            {
                ReportPropertyChanging("DissolutionNumLivingChildren");
                _DissolutionNumLivingChildren = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("DissolutionNumLivingChildren");
            }
        }
        private global::System.Nullable<global::System.Int32> _DissolutionNumLivingChildren;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> DissolutionNumChildrenUnder18
        {
            get
            {
                return _DissolutionNumChildrenUnder18;
            }
            set
            {
                ReportPropertyChanging("DissolutionNumChildrenUnder18");
                _DissolutionNumChildrenUnder18 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("DissolutionNumChildrenUnder18");
            }
        }
        private global::System.Nullable<global::System.Int32> _DissolutionNumChildrenUnder18;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String WifeCounty
        {
            get
            {
                return _WifeCounty;
            }
            set
            {
                ReportPropertyChanging("WifeCounty");
                _WifeCounty = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("WifeCounty");
            }
        }
        private global::System.String _WifeCounty;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String HusbandCounty
        {
            get
            {
                return _HusbandCounty;
            }
            set
            {
                ReportPropertyChanging("HusbandCounty");
                _HusbandCounty = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("HusbandCounty");
            }
        }
        private global::System.String _HusbandCounty;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> JudgeSignatureDate
        {
            get
            {
                return _JudgeSignatureDate;
            }
            set
            {
                ReportPropertyChanging("JudgeSignatureDate");
                _JudgeSignatureDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("JudgeSignatureDate");
            }
        }
        private global::System.Nullable<global::System.DateTime> _JudgeSignatureDate;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String CountryOfMarriage
        {
            get
            {
                return _CountryOfMarriage;
            }
            set
            {
                ReportPropertyChanging("CountryOfMarriage");
                _CountryOfMarriage = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("CountryOfMarriage");
            }
        }
        private global::System.String _CountryOfMarriage;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> ComplexCaseDate
        {
            get
            {
                return _ComplexCaseDate;
            }
            set
            {
                ReportPropertyChanging("ComplexCaseDate");
                _ComplexCaseDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ComplexCaseDate");
            }
        }
        private global::System.Nullable<global::System.DateTime> _ComplexCaseDate;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String AutoDispositionType
        {
            get
            {
                return _AutoDispositionType;
            }
            set
            {
                ReportPropertyChanging("AutoDispositionType");
                _AutoDispositionType = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("AutoDispositionType");
            }
        }
        private global::System.String _AutoDispositionType;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String GeneralNotes
        {
            get
            {
                return _GeneralNotes;
            }
            set
            {
                ReportPropertyChanging("GeneralNotes");
                _GeneralNotes = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("GeneralNotes");
            }
        }
        private global::System.String _GeneralNotes;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> CertificateIssueDate
        {
            get
            {
                return _CertificateIssueDate;
            }
            set
            {
                ReportPropertyChanging("CertificateIssueDate");
                _CertificateIssueDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CertificateIssueDate");
            }
        }
        private global::System.Nullable<global::System.DateTime> _CertificateIssueDate;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Boolean> CountyHeld
        {
            get
            {
                return _CountyHeld;
            }
            set
            {
                ReportPropertyChanging("CountyHeld");
                _CountyHeld = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CountyHeld");
            }
        }
        private global::System.Nullable<global::System.Boolean> _CountyHeld;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String ParcelID
        {
            get
            {
                return _ParcelID;
            }
            set
            {
                ReportPropertyChanging("ParcelID");
                _ParcelID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("ParcelID");
            }
        }
        private global::System.String _ParcelID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String LegalDescription
        {
            get
            {
                return _LegalDescription;
            }
            set
            {
                ReportPropertyChanging("LegalDescription");
                _LegalDescription = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("LegalDescription");
            }
        }
        private global::System.String _LegalDescription;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String StreetAddress
        {
            get
            {
                return _StreetAddress;
            }
            set
            {
                ReportPropertyChanging("StreetAddress");
                _StreetAddress = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("StreetAddress");
            }
        }
        private global::System.String _StreetAddress;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> VerdictDate
        {
            get
            {
                return _VerdictDate;
            }
            set
            {
                ReportPropertyChanging("VerdictDate");
                _VerdictDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("VerdictDate");
            }
        }
        private global::System.Nullable<global::System.DateTime> _VerdictDate;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Boolean> EstateTax
        {
            get
            {
                return _EstateTax;
            }
            set
            {
                ReportPropertyChanging("EstateTax");
                _EstateTax = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("EstateTax");
            }
        }
        private global::System.Nullable<global::System.Boolean> _EstateTax;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Boolean> Heirs
        {
            get
            {
                return _Heirs;
            }
            set
            {
                ReportPropertyChanging("Heirs");
                _Heirs = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("Heirs");
            }
        }
        private global::System.Nullable<global::System.Boolean> _Heirs;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> SwornByOfficerID
        {
            get
            {
                return _SwornByOfficerID;
            }
            set
            {
                ReportPropertyChanging("SwornByOfficerID");
                _SwornByOfficerID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("SwornByOfficerID");
            }
        }
        private global::System.Nullable<global::System.Int32> _SwornByOfficerID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> SwornByMagistrateID
        {
            get
            {
                return _SwornByMagistrateID;
            }
            set
            {
                ReportPropertyChanging("SwornByMagistrateID");
                _SwornByMagistrateID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("SwornByMagistrateID");
            }
        }
        private global::System.Nullable<global::System.Int32> _SwornByMagistrateID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> SwornByDate
        {
            get
            {
                return _SwornByDate;
            }
            set
            {
                ReportPropertyChanging("SwornByDate");
                _SwornByDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("SwornByDate");
            }
        }
        private global::System.Nullable<global::System.DateTime> _SwornByDate;
    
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
                ReportPropertyChanging("CreateByUserID");
                _CreateByUserID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CreateByUserID");
            }
        }
        private global::System.Nullable<global::System.Int32> _CreateByUserID;
    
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
                ReportPropertyChanging("CreateDate");
                _CreateDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CreateDate");
            }
        }
        private global::System.Nullable<global::System.DateTime> _CreateDate;
    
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
                ReportPropertyChanging("ModifyByUserID");
                _ModifyByUserID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ModifyByUserID");
            }
        }
        private global::System.Nullable<global::System.Int32> _ModifyByUserID;
    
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
                ReportPropertyChanging("ModifyDate");
                _ModifyDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ModifyDate");
            }
        }
        private global::System.Nullable<global::System.DateTime> _ModifyDate;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> SentToCollectionAgencyID
        {
            get
            {
                return _SentToCollectionAgencyID;
            }
            set
            {
                ReportPropertyChanging("SentToCollectionAgencyID");
                _SentToCollectionAgencyID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("SentToCollectionAgencyID");
            }
        }
        private global::System.Nullable<global::System.Int32> _SentToCollectionAgencyID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Boolean> SentToJACS
        {
            get
            {
                return _SentToJACS;
            }
            set
            {
                ReportPropertyChanging("SentToJACS");
                _SentToJACS = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("SentToJACS");
            }
        }
        private global::System.Nullable<global::System.Boolean> _SentToJACS;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Boolean> RedactionNeeded
        {
            get
            {
                return _RedactionNeeded;
            }
            set
            {
                ReportPropertyChanging("RedactionNeeded");
                _RedactionNeeded = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("RedactionNeeded");
            }
        }
        private global::System.Nullable<global::System.Boolean> _RedactionNeeded;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Decimal> ForeclosureSaleAmount
        {
            get
            {
                return _ForeclosureSaleAmount;
            }
            set
            {
                ReportPropertyChanging("ForeclosureSaleAmount");
                _ForeclosureSaleAmount = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ForeclosureSaleAmount");
            }
        }
        private global::System.Nullable<global::System.Decimal> _ForeclosureSaleAmount;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String LowerTribunalCaseNumber
        {
            get
            {
                return _LowerTribunalCaseNumber;
            }
            set
            {
                ReportPropertyChanging("LowerTribunalCaseNumber");
                _LowerTribunalCaseNumber = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("LowerTribunalCaseNumber");
            }
        }
        private global::System.String _LowerTribunalCaseNumber;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> BarcodeID
        {
            get
            {
                return _BarcodeID;
            }
            set
            {
                ReportPropertyChanging("BarcodeID");
                _BarcodeID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("BarcodeID");
            }
        }
        private global::System.Nullable<global::System.Int32> _BarcodeID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> CourtTypeID
        {
            get
            {
                return _CourtTypeID;
            }
            set
            {
                ReportPropertyChanging("CourtTypeID");
                _CourtTypeID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CourtTypeID");
            }
        }
        private global::System.Nullable<global::System.Int32> _CourtTypeID = 0;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=false)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Int32 CaseCodeID
        {
            get
            {
                return _CaseCodeID;
            }
            set
            {
                ReportPropertyChanging("CaseCodeID");
                _CaseCodeID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CaseCodeID");
            }
        }
        private global::System.Int32 _CaseCodeID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> JudgmentRecordDate
        {
            get
            {
                return _JudgmentRecordDate;
            }
            set
            {
                ReportPropertyChanging("JudgmentRecordDate");
                _JudgmentRecordDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("JudgmentRecordDate");
            }
        }
        private global::System.Nullable<global::System.DateTime> _JudgmentRecordDate;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Boolean> NeedToDisburseGarnishmentFunds
        {
            get
            {
                return _NeedToDisburseGarnishmentFunds;
            }
            set
            {
                ReportPropertyChanging("NeedToDisburseGarnishmentFunds");
                _NeedToDisburseGarnishmentFunds = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("NeedToDisburseGarnishmentFunds");
            }
        }
        private global::System.Nullable<global::System.Boolean> _NeedToDisburseGarnishmentFunds;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String ForeclosureStatus
        {
            get
            {
                return _ForeclosureStatus;
            }
            set
            {
                ReportPropertyChanging("ForeclosureStatus");
                _ForeclosureStatus = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("ForeclosureStatus");
            }
        }
        private global::System.String _ForeclosureStatus;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> ForeclosureStatusDate
        {
            get
            {
                return _ForeclosureStatusDate;
            }
            set
            {
                ReportPropertyChanging("ForeclosureStatusDate");
                _ForeclosureStatusDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ForeclosureStatusDate");
            }
        }
        private global::System.Nullable<global::System.DateTime> _ForeclosureStatusDate;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> ParentProbationCaseID
        {
            get
            {
                return _ParentProbationCaseID;
            }
            set
            {
                ReportPropertyChanging("ParentProbationCaseID");
                _ParentProbationCaseID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ParentProbationCaseID");
            }
        }
        private global::System.Nullable<global::System.Int32> _ParentProbationCaseID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String CaseStyle
        {
            get
            {
                return _CaseStyle;
            }
            set
            {
                ReportPropertyChanging("CaseStyle");
                _CaseStyle = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("CaseStyle");
            }
        }
        private global::System.String _CaseStyle;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Boolean> CaseStyleEdited
        {
            get
            {
                return _CaseStyleEdited;
            }
            set
            {
                ReportPropertyChanging("CaseStyleEdited");
                _CaseStyleEdited = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CaseStyleEdited");
            }
        }
        private global::System.Nullable<global::System.Boolean> _CaseStyleEdited;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String MarriageHusbandMaidenName
        {
            get
            {
                return _MarriageHusbandMaidenName;
            }
            set
            {
                ReportPropertyChanging("MarriageHusbandMaidenName");
                _MarriageHusbandMaidenName = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("MarriageHusbandMaidenName");
            }
        }
        private global::System.String _MarriageHusbandMaidenName;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Boolean> TotalCase
        {
            get
            {
                return _TotalCase;
            }
            set
            {
                ReportPropertyChanging("TotalCase");
                _TotalCase = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("TotalCase");
            }
        }
        private global::System.Nullable<global::System.Boolean> _TotalCase;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String StatusChangeReason
        {
            get
            {
                return _StatusChangeReason;
            }
            set
            {
                ReportPropertyChanging("StatusChangeReason");
                _StatusChangeReason = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("StatusChangeReason");
            }
        }
        private global::System.String _StatusChangeReason;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String StatusChangeComment
        {
            get
            {
                return _StatusChangeComment;
            }
            set
            {
                ReportPropertyChanging("StatusChangeComment");
                _StatusChangeComment = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("StatusChangeComment");
            }
        }
        private global::System.String _StatusChangeComment;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Boolean> ExcludeFromBCCS
        {
            get
            {
                return _ExcludeFromBCCS;
            }
            set
            {
                ReportPropertyChanging("ExcludeFromBCCS");
                _ExcludeFromBCCS = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ExcludeFromBCCS");
            }
        }
        private global::System.Nullable<global::System.Boolean> _ExcludeFromBCCS;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> CopiedFromCaseID
        {
            get
            {
                return _CopiedFromCaseID;
            }
            set
            {
                ReportPropertyChanging("CopiedFromCaseID");
                _CopiedFromCaseID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CopiedFromCaseID");
            }
        }
        private global::System.Nullable<global::System.Int32> _CopiedFromCaseID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> CopiedDate
        {
            get
            {
                return _CopiedDate;
            }
            set
            {
                ReportPropertyChanging("CopiedDate");
                _CopiedDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CopiedDate");
            }
        }
        private global::System.Nullable<global::System.DateTime> _CopiedDate;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String LicenseNumber
        {
            get
            {
                return _LicenseNumber;
            }
            set
            {
                ReportPropertyChanging("LicenseNumber");
                _LicenseNumber = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("LicenseNumber");
            }
        }
        private global::System.String _LicenseNumber;
    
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
                ReportPropertyChanging("IssueDate");
                _IssueDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("IssueDate");
            }
        }
        private global::System.Nullable<global::System.DateTime> _IssueDate;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> IssueByUserID
        {
            get
            {
                return _IssueByUserID;
            }
            set
            {
                ReportPropertyChanging("IssueByUserID");
                _IssueByUserID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("IssueByUserID");
            }
        }
        private global::System.Nullable<global::System.Int32> _IssueByUserID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String IssueConfirmationNumber
        {
            get
            {
                return _IssueConfirmationNumber;
            }
            set
            {
                ReportPropertyChanging("IssueConfirmationNumber");
                _IssueConfirmationNumber = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("IssueConfirmationNumber");
            }
        }
        private global::System.String _IssueConfirmationNumber;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> ExpirationDate
        {
            get
            {
                return _ExpirationDate;
            }
            set
            {
                ReportPropertyChanging("ExpirationDate");
                _ExpirationDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ExpirationDate");
            }
        }
        private global::System.Nullable<global::System.DateTime> _ExpirationDate;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> ReprintDate
        {
            get
            {
                return _ReprintDate;
            }
            set
            {
                ReportPropertyChanging("ReprintDate");
                _ReprintDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ReprintDate");
            }
        }
        private global::System.Nullable<global::System.DateTime> _ReprintDate;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> ReprintByUserID
        {
            get
            {
                return _ReprintByUserID;
            }
            set
            {
                ReportPropertyChanging("ReprintByUserID");
                _ReprintByUserID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ReprintByUserID");
            }
        }
        private global::System.Nullable<global::System.Int32> _ReprintByUserID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String ReprintConfirmationNumber
        {
            get
            {
                return _ReprintConfirmationNumber;
            }
            set
            {
                ReportPropertyChanging("ReprintConfirmationNumber");
                _ReprintConfirmationNumber = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("ReprintConfirmationNumber");
            }
        }
        private global::System.String _ReprintConfirmationNumber;

        #endregion
        #region Navigation Properties
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Xml.Serialization.XmlIgnoreAttribute()]
        [global::System.Xml.Serialization.SoapIgnoreAttribute()]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblPartyImage_tblCase", "tblPartyImage")]
        public global::System.Data.Objects.DataClasses.EntityCollection<cPartyImage> PartyImages
        {
            get
            {
                return ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedCollection<cPartyImage>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblPartyImage_tblCase", "tblPartyImage");
            }
            set
            {
                if ((value != null))
                {
                    ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.InitializeRelatedCollection<cPartyImage>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblPartyImage_tblCase", "tblPartyImage", value);
                }
            }
        }
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Xml.Serialization.XmlIgnoreAttribute()]
        [global::System.Xml.Serialization.SoapIgnoreAttribute()]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblCase_tblCaseType", "tblCaseType")]
        public cCaseType CaseType
        {
            get
            {
                return ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cCaseType>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCase_tblCaseType", "tblCaseType").Value;
            }
            set
            {
                ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cCaseType>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCase_tblCaseType", "tblCaseType").Value = value;
            }
        }
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.ComponentModel.BrowsableAttribute(false)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Data.Objects.DataClasses.EntityReference<cCaseType> CaseTypeReference
        {
            get
            {
                return ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cCaseType>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCase_tblCaseType", "tblCaseType");
            }
            set
            {
                if ((value != null))
                {
                    ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.InitializeRelatedReference<cCaseType>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCase_tblCaseType", "tblCaseType", value);
                }
            }
        }
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Xml.Serialization.XmlIgnoreAttribute()]
        [global::System.Xml.Serialization.SoapIgnoreAttribute()]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblCase_tblCourtType", "tblCourtType")]
        public cCourtType CourtType
        {
            get
            {
                return ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cCourtType>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCase_tblCourtType", "tblCourtType").Value;
            }
            set
            {
                ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cCourtType>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCase_tblCourtType", "tblCourtType").Value = value;
            }
        }
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.ComponentModel.BrowsableAttribute(false)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Data.Objects.DataClasses.EntityReference<cCourtType> CourtTypeReference
        {
            get
            {
                return ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cCourtType>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCase_tblCourtType", "tblCourtType");
            }
            set
            {
                if ((value != null))
                {
                    ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.InitializeRelatedReference<cCourtType>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCase_tblCourtType", "tblCourtType", value);
                }
            }
        }
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Xml.Serialization.XmlIgnoreAttribute()]
        [global::System.Xml.Serialization.SoapIgnoreAttribute()]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblCaseParty_tblCase", "tblCaseParty")]
        public global::System.Data.Objects.DataClasses.EntityCollection<cCaseParty> CaseParties
        {
            get
            {
                return ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedCollection<cCaseParty>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseParty_tblCase", "tblCaseParty");
            }
            set
            {
                if ((value != null))
                {
                    ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.InitializeRelatedCollection<cCaseParty>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseParty_tblCase", "tblCaseParty", value);
                }
            }
        }
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Xml.Serialization.XmlIgnoreAttribute()]
        [global::System.Xml.Serialization.SoapIgnoreAttribute()]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblCaseDocket_tblCase", "tblCaseDocket")]
        public global::System.Data.Objects.DataClasses.EntityCollection<cCaseDocket> CaseDockets
        {
            get
            {
                return ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedCollection<cCaseDocket>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseDocket_tblCase", "tblCaseDocket");
            }
            set
            {
                if ((value != null))
                {
                    ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.InitializeRelatedCollection<cCaseDocket>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseDocket_tblCase", "tblCaseDocket", value);
                }
            }
        }
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Xml.Serialization.XmlIgnoreAttribute()]
        [global::System.Xml.Serialization.SoapIgnoreAttribute()]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblCaseEvent_tblCase", "tblCaseEvent")]
        public global::System.Data.Objects.DataClasses.EntityCollection<cCaseEvent> CaseEvents
        {
            get
            {
                return ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedCollection<cCaseEvent>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseEvent_tblCase", "tblCaseEvent");
            }
            set
            {
                if ((value != null))
                {
                    ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.InitializeRelatedCollection<cCaseEvent>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseEvent_tblCase", "tblCaseEvent", value);
                }
            }
        }
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Xml.Serialization.XmlIgnoreAttribute()]
        [global::System.Xml.Serialization.SoapIgnoreAttribute()]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblCaseCharge_tblCase", "tblCaseCharge")]
        public global::System.Data.Objects.DataClasses.EntityCollection<cCaseCharge> CaseCharges
        {
            get
            {
                return ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedCollection<cCaseCharge>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseCharge_tblCase", "tblCaseCharge");
            }
            set
            {
                if ((value != null))
                {
                    ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.InitializeRelatedCollection<cCaseCharge>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseCharge_tblCase", "tblCaseCharge", value);
                }
            }
        }
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Xml.Serialization.XmlIgnoreAttribute()]
        [global::System.Xml.Serialization.SoapIgnoreAttribute()]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblCase_tblCountyBranch", "CountyBranch")]
        public cCountyBranch CountyBranch
        {
            get
            {
                return ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cCountyBranch>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCase_tblCountyBranch", "CountyBranch").Value;
            }
            set
            {
                ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cCountyBranch>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCase_tblCountyBranch", "CountyBranch").Value = value;
            }
        }
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.ComponentModel.BrowsableAttribute(false)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Data.Objects.DataClasses.EntityReference<cCountyBranch> CountyBranchReference
        {
            get
            {
                return ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cCountyBranch>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCase_tblCountyBranch", "CountyBranch");
            }
            set
            {
                if ((value != null))
                {
                    ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.InitializeRelatedReference<cCountyBranch>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCase_tblCountyBranch", "CountyBranch", value);
                }
            }
        }
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Xml.Serialization.XmlIgnoreAttribute()]
        [global::System.Xml.Serialization.SoapIgnoreAttribute()]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "CourtCase_FirstPlaintiff", "Party")]
        public cParty FirstPlaintiff
        {
            get
            {
                return ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cParty>("Benchmark.Infrastructure.Data.MainModule.Model.CourtCase_FirstPlaintiff", "Party").Value;
            }
            set
            {
                ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cParty>("Benchmark.Infrastructure.Data.MainModule.Model.CourtCase_FirstPlaintiff", "Party").Value = value;
            }
        }
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.ComponentModel.BrowsableAttribute(false)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Data.Objects.DataClasses.EntityReference<cParty> FirstPlaintiffReference
        {
            get
            {
                return ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cParty>("Benchmark.Infrastructure.Data.MainModule.Model.CourtCase_FirstPlaintiff", "Party");
            }
            set
            {
                if ((value != null))
                {
                    ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.InitializeRelatedReference<cParty>("Benchmark.Infrastructure.Data.MainModule.Model.CourtCase_FirstPlaintiff", "Party", value);
                }
            }
        }
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Xml.Serialization.XmlIgnoreAttribute()]
        [global::System.Xml.Serialization.SoapIgnoreAttribute()]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "CourtCase_FirstDefendant", "Party")]
        public cParty FirstDefendant
        {
            get
            {
                return ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cParty>("Benchmark.Infrastructure.Data.MainModule.Model.CourtCase_FirstDefendant", "Party").Value;
            }
            set
            {
                ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cParty>("Benchmark.Infrastructure.Data.MainModule.Model.CourtCase_FirstDefendant", "Party").Value = value;
            }
        }
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.ComponentModel.BrowsableAttribute(false)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Data.Objects.DataClasses.EntityReference<cParty> FirstDefendantReference
        {
            get
            {
                return ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cParty>("Benchmark.Infrastructure.Data.MainModule.Model.CourtCase_FirstDefendant", "Party");
            }
            set
            {
                if ((value != null))
                {
                    ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.InitializeRelatedReference<cParty>("Benchmark.Infrastructure.Data.MainModule.Model.CourtCase_FirstDefendant", "Party", value);
                }
            }
        }
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Xml.Serialization.XmlIgnoreAttribute()]
        [global::System.Xml.Serialization.SoapIgnoreAttribute()]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblCaseProcessAction_tblCase", "tblCaseProcessAction")]
        public global::System.Data.Objects.DataClasses.EntityCollection<cCaseProcessAction> CaseProcessActions
        {
            get
            {
                return ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedCollection<cCaseProcessAction>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseProcessAction_tblCase", "tblCaseProcessAction");
            }
            set
            {
                if ((value != null))
                {
                    ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.InitializeRelatedCollection<cCaseProcessAction>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseProcessAction_tblCase", "tblCaseProcessAction", value);
                }
            }
        }
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Xml.Serialization.XmlIgnoreAttribute()]
        [global::System.Xml.Serialization.SoapIgnoreAttribute()]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblCase_tblDivision", "tblDivision")]
        public cDivision Divison
        {
            get
            {
                return ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cDivision>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCase_tblDivision", "tblDivision").Value;
            }
            set
            {
                ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cDivision>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCase_tblDivision", "tblDivision").Value = value;
            }
        }
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.ComponentModel.BrowsableAttribute(false)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Data.Objects.DataClasses.EntityReference<cDivision> DivisonReference
        {
            get
            {
                return ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cDivision>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCase_tblDivision", "tblDivision");
            }
            set
            {
                if ((value != null))
                {
                    ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.InitializeRelatedReference<cDivision>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCase_tblDivision", "tblDivision", value);
                }
            }
        }
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Xml.Serialization.XmlIgnoreAttribute()]
        [global::System.Xml.Serialization.SoapIgnoreAttribute()]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblCaseRearrest_tblCase", "tblCaseRearrest")]
        public global::System.Data.Objects.DataClasses.EntityCollection<cCaseRearrest> CaseRearrests
        {
            get
            {
                return ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedCollection<cCaseRearrest>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseRearrest_tblCase", "tblCaseRearrest");
            }
            set
            {
                if ((value != null))
                {
                    ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.InitializeRelatedCollection<cCaseRearrest>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseRearrest_tblCase", "tblCaseRearrest", value);
                }
            }
        }
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Xml.Serialization.XmlIgnoreAttribute()]
        [global::System.Xml.Serialization.SoapIgnoreAttribute()]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblCaseReopen_tblCase", "tblCaseReopen")]
        public global::System.Data.Objects.DataClasses.EntityCollection<cCaseReopen> CaseReopens
        {
            get
            {
                return ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedCollection<cCaseReopen>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseReopen_tblCase", "tblCaseReopen");
            }
            set
            {
                if ((value != null))
                {
                    ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.InitializeRelatedCollection<cCaseReopen>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseReopen_tblCase", "tblCaseReopen", value);
                }
            }
        }
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Xml.Serialization.XmlIgnoreAttribute()]
        [global::System.Xml.Serialization.SoapIgnoreAttribute()]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblWarrantRequestDetail_tblCase", "tblWarrantRequestDetail")]
        public global::System.Data.Objects.DataClasses.EntityCollection<cWarrantRequestDetail> WarrantRequestDetails
        {
            get
            {
                return ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedCollection<cWarrantRequestDetail>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblWarrantRequestDetail_tblCase", "tblWarrantRequestDetail");
            }
            set
            {
                if ((value != null))
                {
                    ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.InitializeRelatedCollection<cWarrantRequestDetail>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblWarrantRequestDetail_tblCase", "tblWarrantRequestDetail", value);
                }
            }
        }
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Xml.Serialization.XmlIgnoreAttribute()]
        [global::System.Xml.Serialization.SoapIgnoreAttribute()]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblCaseTask_tblCase", "tblCaseTask")]
        public global::System.Data.Objects.DataClasses.EntityCollection<cCaseTask> CaseTasks
        {
            get
            {
                return ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedCollection<cCaseTask>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseTask_tblCase", "tblCaseTask");
            }
            set
            {
                if ((value != null))
                {
                    ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.InitializeRelatedCollection<cCaseTask>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseTask_tblCase", "tblCaseTask", value);
                }
            }
        }
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Xml.Serialization.XmlIgnoreAttribute()]
        [global::System.Xml.Serialization.SoapIgnoreAttribute()]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblCaseBond_tblCase", "tblCaseBond")]
        public global::System.Data.Objects.DataClasses.EntityCollection<cCaseBond> CaseBonds
        {
            get
            {
                return ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedCollection<cCaseBond>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseBond_tblCase", "tblCaseBond");
            }
            set
            {
                if ((value != null))
                {
                    ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.InitializeRelatedCollection<cCaseBond>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseBond_tblCase", "tblCaseBond", value);
                }
            }
        }
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Xml.Serialization.XmlIgnoreAttribute()]
        [global::System.Xml.Serialization.SoapIgnoreAttribute()]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblCitation_tblCase", "tblCitation")]
        public global::System.Data.Objects.DataClasses.EntityCollection<cCitation> Citations
        {
            get
            {
                return ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedCollection<cCitation>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCitation_tblCase", "tblCitation");
            }
            set
            {
                if ((value != null))
                {
                    ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.InitializeRelatedCollection<cCitation>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCitation_tblCase", "tblCitation", value);
                }
            }
        }
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Xml.Serialization.XmlIgnoreAttribute()]
        [global::System.Xml.Serialization.SoapIgnoreAttribute()]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblCaseNote_tblCase", "tblCaseNote")]
        public global::System.Data.Objects.DataClasses.EntityCollection<cCaseNote> CaseNotes
        {
            get
            {
                return ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedCollection<cCaseNote>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseNote_tblCase", "tblCaseNote");
            }
            set
            {
                if ((value != null))
                {
                    ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.InitializeRelatedCollection<cCaseNote>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseNote_tblCase", "tblCaseNote", value);
                }
            }
        }

        #endregion
    }
    
    #endregion
    
}

#pragma warning restore 1591
