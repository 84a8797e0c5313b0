using System;
using System.Collections.Generic;
using System.Collections.Specialized;
using System.ComponentModel;
using System.Linq;
using System.Xml.Serialization;
using System.Diagnostics.CodeAnalysis;
using System.CodeDom.Compiler;
using FENRIZA.Domain.Core.Entities;
using System.Runtime.Serialization;

namespace Benchmark.Domain.MainModule.Entities
{
    [DataContract(IsReference = true)]
    [KnownType(typeof(cCase))]
    [KnownType(typeof(cParty))]
    [KnownType(typeof(cCasePartyAddress))]
    [GeneratedCodeAttribute("STE-EF", ".NET 4.0")]
    [ExcludeFromCodeCoverage]
    public class cCaseParty : Publisher, IObjectWithChangeTracker, INotifyPropertyChanged, IPublisher
    {
        #region Primitive Properties

        private g _globalClass = null;
        public g GlobalClass
        {
            get { return _globalClass; }
            set { _globalClass = value; }
        }

        public string TableName
        {
            get { return @"tblCaseParty"; }
        }


	    public int ID
		{
		    get
		    {
		        int result = 0;
		        Int32.TryParse(this.CasePartyID.ToString(), out result);
		        return result;
		    }
		}

        [DataMember]
        public int CasePartyID
        {
            get { return _casePartyID; }
            set
            {
                if (_casePartyID != value)
                {
                    PublishChanged("CasePartyID", _casePartyID, value);

                    if (ChangeTracker.ChangeTrackingEnabled && ChangeTracker.State != ObjectState.Added)
                    {
                        throw new InvalidOperationException("The property 'CasePartyID' is part of the object's key and cannot be changed. Changes to key properties can only be made when the object is not being tracked or is in the Added state.");
                    }
                    _casePartyID = value;
                    OnPropertyChanged("CasePartyID");
                }
            }
        }
        private int _casePartyID;

        [DataMember]
        public int? CaseID
        {
            get { return _caseID; }
            set
            {
                if (_caseID != value)
                {
                    PublishChanged("CaseID", _caseID, value);
                    ChangeTracker.RecordOriginalValue("CaseID", _caseID);
                    if (!IsDeserializing)
                    {
                        if (CourtCase != null && CourtCase.CaseID != value)
                        {
                            CourtCase = null;
                        }
                    }
                    _caseID = value;
                    OnPropertyChanged("CaseID");
                }
            }
        }
        private int? _caseID;

        [DataMember]
        public int? PartyID
        {
            get { return _partyID; }
            set
            {
                if (_partyID != value)
                {
                    PublishChanged("PartyID", _partyID, value);
                    ChangeTracker.RecordOriginalValue("PartyID", _partyID);
                    if (!IsDeserializing)
                    {
                        if (Party != null && Party.PartyID != value)
                        {
                            Party = null;
                        }
                    }
                    _partyID = value;
                    OnPropertyChanged("PartyID");
                }
            }
        }
        private int? _partyID;

        [DataMember]
        public string CasePartyTypeCode
        {
            get { return _casePartyTypeCode; }
            set
            {
                if (_casePartyTypeCode != value)
                {
                    PublishChanged("CasePartyTypeCode", _casePartyTypeCode, value);
                    ChangeTracker.RecordOriginalValue("CasePartyTypeCode", _casePartyTypeCode);
                    _casePartyTypeCode = value;
                    OnPropertyChanged("CasePartyTypeCode");
                }
            }
        }
        private string _casePartyTypeCode;

        [DataMember]
        public string CasePartySubTypeCode
        {
            get { return _casePartySubTypeCode; }
            set
            {
                if (_casePartySubTypeCode != value)
                {
                    PublishChanged("CasePartySubTypeCode", _casePartySubTypeCode, value);
                    ChangeTracker.RecordOriginalValue("CasePartySubTypeCode", _casePartySubTypeCode);
                    _casePartySubTypeCode = value;
                    OnPropertyChanged("CasePartySubTypeCode");
                }
            }
        }
        private string _casePartySubTypeCode;

        [DataMember]
        public int? PartySequence
        {
            get { return _partySequence; }
            set
            {
                if (_partySequence != value)
                {
                    PublishChanged("PartySequence", _partySequence, value);
                    ChangeTracker.RecordOriginalValue("PartySequence", _partySequence);
                    _partySequence = value;
                    OnPropertyChanged("PartySequence");
                }
            }
        }
        private int? _partySequence;

        [DataMember]
        public int? ParentCasePartyID
        {
            get { return _parentCasePartyID; }
            set
            {
                if (_parentCasePartyID != value)
                {
                    PublishChanged("ParentCasePartyID", _parentCasePartyID, value);
                    ChangeTracker.RecordOriginalValue("ParentCasePartyID", _parentCasePartyID);
                    _parentCasePartyID = value;
                    OnPropertyChanged("ParentCasePartyID");
                }
            }
        }
        private int? _parentCasePartyID;

        [DataMember]
        public string DispositionCode
        {
            get { return _dispositionCode; }
            set
            {
                if (_dispositionCode != value)
                {
                    PublishChanged("DispositionCode", _dispositionCode, value);
                    ChangeTracker.RecordOriginalValue("DispositionCode", _dispositionCode);
                    _dispositionCode = value;
                    OnPropertyChanged("DispositionCode");
                }
            }
        }
        private string _dispositionCode;

        [DataMember]
        public DateTime? DispositionDate
        {
            get { return _dispositionDate; }
            set
            {
                if (_dispositionDate != value)
                {
                    PublishChanged("DispositionDate", _dispositionDate, value);
                    ChangeTracker.RecordOriginalValue("DispositionDate", _dispositionDate);
                    _dispositionDate = value;
                    OnPropertyChanged("DispositionDate");
                }
            }
        }
        private DateTime? _dispositionDate;

        [DataMember]
        public DateTime? DeactivateDate
        {
            get { return _deactivateDate; }
            set
            {
                if (_deactivateDate != value)
                {
                    PublishChanged("DeactivateDate", _deactivateDate, value);
                    ChangeTracker.RecordOriginalValue("DeactivateDate", _deactivateDate);
                    _deactivateDate = value;
                    OnPropertyChanged("DeactivateDate");
                }
            }
        }
        private DateTime? _deactivateDate;

        [DataMember]
        public int? DispositionJudgeID
        {
            get { return _dispositionJudgeID; }
            set
            {
                if (_dispositionJudgeID != value)
                {
                    PublishChanged("DispositionJudgeID", _dispositionJudgeID, value);
                    ChangeTracker.RecordOriginalValue("DispositionJudgeID", _dispositionJudgeID);
                    _dispositionJudgeID = value;
                    OnPropertyChanged("DispositionJudgeID");
                }
            }
        }
        private int? _dispositionJudgeID;

        [DataMember]
        public decimal? JudgementAmount
        {
            get { return _judgementAmount; }
            set
            {
                if (_judgementAmount != value)
                {
                    PublishChanged("JudgementAmount", _judgementAmount, value);
                    ChangeTracker.RecordOriginalValue("JudgementAmount", _judgementAmount);
                    _judgementAmount = value;
                    OnPropertyChanged("JudgementAmount");
                }
            }
        }
        private decimal? _judgementAmount;

        [DataMember]
        public DateTime? ForeclosureSaleDate
        {
            get { return _foreclosureSaleDate; }
            set
            {
                if (_foreclosureSaleDate != value)
                {
                    PublishChanged("ForeclosureSaleDate", _foreclosureSaleDate, value);
                    ChangeTracker.RecordOriginalValue("ForeclosureSaleDate", _foreclosureSaleDate);
                    _foreclosureSaleDate = value;
                    OnPropertyChanged("ForeclosureSaleDate");
                }
            }
        }
        private DateTime? _foreclosureSaleDate;

        [DataMember]
        public decimal? ForeclosureSaleAmount
        {
            get { return _foreclosureSaleAmount; }
            set
            {
                if (_foreclosureSaleAmount != value)
                {
                    PublishChanged("ForeclosureSaleAmount", _foreclosureSaleAmount, value);
                    ChangeTracker.RecordOriginalValue("ForeclosureSaleAmount", _foreclosureSaleAmount);
                    _foreclosureSaleAmount = value;
                    OnPropertyChanged("ForeclosureSaleAmount");
                }
            }
        }
        private decimal? _foreclosureSaleAmount;

        [DataMember]
        public DateTime? TitleIssueDate
        {
            get { return _titleIssueDate; }
            set
            {
                if (_titleIssueDate != value)
                {
                    PublishChanged("TitleIssueDate", _titleIssueDate, value);
                    ChangeTracker.RecordOriginalValue("TitleIssueDate", _titleIssueDate);
                    _titleIssueDate = value;
                    OnPropertyChanged("TitleIssueDate");
                }
            }
        }
        private DateTime? _titleIssueDate;

        [DataMember]
        public decimal? DocStamps
        {
            get { return _docStamps; }
            set
            {
                if (_docStamps != value)
                {
                    PublishChanged("DocStamps", _docStamps, value);
                    ChangeTracker.RecordOriginalValue("DocStamps", _docStamps);
                    _docStamps = value;
                    OnPropertyChanged("DocStamps");
                }
            }
        }
        private decimal? _docStamps;

        [DataMember]
        public DateTime? ClaimDate
        {
            get { return _claimDate; }
            set
            {
                if (_claimDate != value)
                {
                    PublishChanged("ClaimDate", _claimDate, value);
                    ChangeTracker.RecordOriginalValue("ClaimDate", _claimDate);
                    _claimDate = value;
                    OnPropertyChanged("ClaimDate");
                }
            }
        }
        private DateTime? _claimDate;

        [DataMember]
        public decimal? ClaimAmount
        {
            get { return _claimAmount; }
            set
            {
                if (_claimAmount != value)
                {
                    PublishChanged("ClaimAmount", _claimAmount, value);
                    ChangeTracker.RecordOriginalValue("ClaimAmount", _claimAmount);
                    _claimAmount = value;
                    OnPropertyChanged("ClaimAmount");
                }
            }
        }
        private decimal? _claimAmount;

        [DataMember]
        public bool? ClaimObjected
        {
            get { return _claimObjected; }
            set
            {
                if (_claimObjected != value)
                {
                    PublishChanged("ClaimObjected", _claimObjected, value);
                    ChangeTracker.RecordOriginalValue("ClaimObjected", _claimObjected);
                    _claimObjected = value;
                    OnPropertyChanged("ClaimObjected");
                }
            }
        }
        private bool? _claimObjected;

        [DataMember]
        public string ClaimType
        {
            get { return _claimType; }
            set
            {
                if (_claimType != value)
                {
                    PublishChanged("ClaimType", _claimType, value);
                    ChangeTracker.RecordOriginalValue("ClaimType", _claimType);
                    _claimType = value;
                    OnPropertyChanged("ClaimType");
                }
            }
        }
        private string _claimType;

        [DataMember]
        public DateTime? AnswerDate
        {
            get { return _answerDate; }
            set
            {
                if (_answerDate != value)
                {
                    PublishChanged("AnswerDate", _answerDate, value);
                    ChangeTracker.RecordOriginalValue("AnswerDate", _answerDate);
                    _answerDate = value;
                    OnPropertyChanged("AnswerDate");
                }
            }
        }
        private DateTime? _answerDate;

        [DataMember]
        public int? CreateByUserID
        {
            get { return _createByUserID; }
            set
            {
                if (_createByUserID != value)
                {
                    PublishChanged("CreateByUserID", _createByUserID, value);
                    ChangeTracker.RecordOriginalValue("CreateByUserID", _createByUserID);
                    _createByUserID = value;
                    OnPropertyChanged("CreateByUserID");
                }
            }
        }
        private int? _createByUserID;

        [DataMember]
        public DateTime? CreateDate
        {
            get { return (_createDate == null ? DateTime.Now : _createDate); }
            set
            {
                if (_createDate != value)
                {
                    PublishChanged("CreateDate", _createDate, value);
                    ChangeTracker.RecordOriginalValue("CreateDate", _createDate);
                    _createDate = value;
                    OnPropertyChanged("CreateDate");
                }
            }
        }
        private DateTime? _createDate;

        [DataMember]
        public int? ModifyByUserID
        {
            get { return _modifyByUserID; }
            set
            {
                if (_modifyByUserID != value)
                {
                    PublishChanged("ModifyByUserID", _modifyByUserID, value);
                    ChangeTracker.RecordOriginalValue("ModifyByUserID", _modifyByUserID);
                    _modifyByUserID = value;
                    OnPropertyChanged("ModifyByUserID");
                }
            }
        }
        private int? _modifyByUserID;

        [DataMember]
        public DateTime? ModifyDate
        {
            get { return (_modifyDate == null ? DateTime.Now : _modifyDate); }
            set
            {
                if (_modifyDate != value)
                {
                    PublishChanged("ModifyDate", _modifyDate, value);
                    ChangeTracker.RecordOriginalValue("ModifyDate", _modifyDate);
                    _modifyDate = value;
                    OnPropertyChanged("ModifyDate");
                }
            }
        }
        private DateTime? _modifyDate;

        [DataMember]
        public DateTime? DrivingPrivilegesRevokedDate
        {
            get { return _drivingPrivilegesRevokedDate; }
            set
            {
                if (_drivingPrivilegesRevokedDate != value)
                {
                    PublishChanged("DrivingPrivilegesRevokedDate", _drivingPrivilegesRevokedDate, value);
                    ChangeTracker.RecordOriginalValue("DrivingPrivilegesRevokedDate", _drivingPrivilegesRevokedDate);
                    _drivingPrivilegesRevokedDate = value;
                    OnPropertyChanged("DrivingPrivilegesRevokedDate");
                }
            }
        }
        private DateTime? _drivingPrivilegesRevokedDate;

        [DataMember]
        public DateTime? VotingPrivilegesRevokedDate
        {
            get { return _votingPrivilegesRevokedDate; }
            set
            {
                if (_votingPrivilegesRevokedDate != value)
                {
                    PublishChanged("VotingPrivilegesRevokedDate", _votingPrivilegesRevokedDate, value);
                    ChangeTracker.RecordOriginalValue("VotingPrivilegesRevokedDate", _votingPrivilegesRevokedDate);
                    _votingPrivilegesRevokedDate = value;
                    OnPropertyChanged("VotingPrivilegesRevokedDate");
                }
            }
        }
        private DateTime? _votingPrivilegesRevokedDate;

        [DataMember]
        public DateTime? DrivingPrivilegesRestoredDate
        {
            get { return _drivingPrivilegesRestoredDate; }
            set
            {
                if (_drivingPrivilegesRestoredDate != value)
                {
                    PublishChanged("DrivingPrivilegesRestoredDate", _drivingPrivilegesRestoredDate, value);
                    ChangeTracker.RecordOriginalValue("DrivingPrivilegesRestoredDate", _drivingPrivilegesRestoredDate);
                    _drivingPrivilegesRestoredDate = value;
                    OnPropertyChanged("DrivingPrivilegesRestoredDate");
                }
            }
        }
        private DateTime? _drivingPrivilegesRestoredDate;

        [DataMember]
        public DateTime? VotingPrivilegesRestoredDate
        {
            get { return _votingPrivilegesRestoredDate; }
            set
            {
                if (_votingPrivilegesRestoredDate != value)
                {
                    PublishChanged("VotingPrivilegesRestoredDate", _votingPrivilegesRestoredDate, value);
                    ChangeTracker.RecordOriginalValue("VotingPrivilegesRestoredDate", _votingPrivilegesRestoredDate);
                    _votingPrivilegesRestoredDate = value;
                    OnPropertyChanged("VotingPrivilegesRestoredDate");
                }
            }
        }
        private DateTime? _votingPrivilegesRestoredDate;

        [DataMember]
        public int? ExaminingDoctorPartyID
        {
            get { return _examiningDoctorPartyID; }
            set
            {
                if (_examiningDoctorPartyID != value)
                {
                    PublishChanged("ExaminingDoctorPartyID", _examiningDoctorPartyID, value);
                    ChangeTracker.RecordOriginalValue("ExaminingDoctorPartyID", _examiningDoctorPartyID);
                    _examiningDoctorPartyID = value;
                    OnPropertyChanged("ExaminingDoctorPartyID");
                }
            }
        }
        private int? _examiningDoctorPartyID;

        [DataMember]
        public DateTime? ExaminingDoctorAssignedDate
        {
            get { return _examiningDoctorAssignedDate; }
            set
            {
                if (_examiningDoctorAssignedDate != value)
                {
                    PublishChanged("ExaminingDoctorAssignedDate", _examiningDoctorAssignedDate, value);
                    ChangeTracker.RecordOriginalValue("ExaminingDoctorAssignedDate", _examiningDoctorAssignedDate);
                    _examiningDoctorAssignedDate = value;
                    OnPropertyChanged("ExaminingDoctorAssignedDate");
                }
            }
        }
        private DateTime? _examiningDoctorAssignedDate;

        [DataMember]
        public int? ExaminingPsychiatristPartyID
        {
            get { return _examiningPsychiatristPartyID; }
            set
            {
                if (_examiningPsychiatristPartyID != value)
                {
                    PublishChanged("ExaminingPsychiatristPartyID", _examiningPsychiatristPartyID, value);
                    ChangeTracker.RecordOriginalValue("ExaminingPsychiatristPartyID", _examiningPsychiatristPartyID);
                    _examiningPsychiatristPartyID = value;
                    OnPropertyChanged("ExaminingPsychiatristPartyID");
                }
            }
        }
        private int? _examiningPsychiatristPartyID;

        [DataMember]
        public DateTime? ExaminingPsychiatristAssignedDate
        {
            get { return _examiningPsychiatristAssignedDate; }
            set
            {
                if (_examiningPsychiatristAssignedDate != value)
                {
                    PublishChanged("ExaminingPsychiatristAssignedDate", _examiningPsychiatristAssignedDate, value);
                    ChangeTracker.RecordOriginalValue("ExaminingPsychiatristAssignedDate", _examiningPsychiatristAssignedDate);
                    _examiningPsychiatristAssignedDate = value;
                    OnPropertyChanged("ExaminingPsychiatristAssignedDate");
                }
            }
        }
        private DateTime? _examiningPsychiatristAssignedDate;

        [DataMember]
        public int? ExaminingNeutralPartyPartyID
        {
            get { return _examiningNeutralPartyPartyID; }
            set
            {
                if (_examiningNeutralPartyPartyID != value)
                {
                    PublishChanged("ExaminingNeutralPartyPartyID", _examiningNeutralPartyPartyID, value);
                    ChangeTracker.RecordOriginalValue("ExaminingNeutralPartyPartyID", _examiningNeutralPartyPartyID);
                    _examiningNeutralPartyPartyID = value;
                    OnPropertyChanged("ExaminingNeutralPartyPartyID");
                }
            }
        }
        private int? _examiningNeutralPartyPartyID;

        [DataMember]
        public DateTime? ExaminingNuetralPartyAssignedDate
        {
            get { return _examiningNuetralPartyAssignedDate; }
            set
            {
                if (_examiningNuetralPartyAssignedDate != value)
                {
                    PublishChanged("ExaminingNuetralPartyAssignedDate", _examiningNuetralPartyAssignedDate, value);
                    ChangeTracker.RecordOriginalValue("ExaminingNuetralPartyAssignedDate", _examiningNuetralPartyAssignedDate);
                    _examiningNuetralPartyAssignedDate = value;
                    OnPropertyChanged("ExaminingNuetralPartyAssignedDate");
                }
            }
        }
        private DateTime? _examiningNuetralPartyAssignedDate;

        [DataMember]
        public int? OriginalPartyID
        {
            get { return _originalPartyID; }
            set
            {
                if (_originalPartyID != value)
                {
                    PublishChanged("OriginalPartyID", _originalPartyID, value);
                    ChangeTracker.RecordOriginalValue("OriginalPartyID", _originalPartyID);
                    _originalPartyID = value;
                    OnPropertyChanged("OriginalPartyID");
                }
            }
        }
        private int? _originalPartyID;

        [DataMember]
        public short? PartySecurity
        {
            get { return _partySecurity; }
            set
            {
                if (_partySecurity != value)
                {
                    PublishChanged("PartySecurity", _partySecurity, value);
                    ChangeTracker.RecordOriginalValue("PartySecurity", _partySecurity);
                    _partySecurity = value;
                    OnPropertyChanged("PartySecurity");
                }
            }
        }
        private short? _partySecurity;

        [DataMember]
        public DateTime? AppointDate
        {
            get { return _appointDate; }
            set
            {
                if (_appointDate != value)
                {
                    PublishChanged("AppointDate", _appointDate, value);
                    ChangeTracker.RecordOriginalValue("AppointDate", _appointDate);
                    _appointDate = value;
                    OnPropertyChanged("AppointDate");
                }
            }
        }
        private DateTime? _appointDate;

        [DataMember]
        public string PartyAlertCode
        {
            get { return _partyAlertCode; }
            set
            {
                if (_partyAlertCode != value)
                {
                    PublishChanged("PartyAlertCode", _partyAlertCode, value);
                    ChangeTracker.RecordOriginalValue("PartyAlertCode", _partyAlertCode);
                    _partyAlertCode = value;
                    OnPropertyChanged("PartyAlertCode");
                }
            }
        }
        private string _partyAlertCode;

        [DataMember]
        public DateTime? ClaimObjectedDate
        {
            get { return _claimObjectedDate; }
            set
            {
                if (_claimObjectedDate != value)
                {
                    PublishChanged("ClaimObjectedDate", _claimObjectedDate, value);
                    ChangeTracker.RecordOriginalValue("ClaimObjectedDate", _claimObjectedDate);
                    _claimObjectedDate = value;
                    OnPropertyChanged("ClaimObjectedDate");
                }
            }
        }
        private DateTime? _claimObjectedDate;

        [DataMember]
        public string CountyOfResidence
        {
            get { return _countyOfResidence; }
            set
            {
                if (_countyOfResidence != value)
                {
                    PublishChanged("CountyOfResidence", _countyOfResidence, value);
                    ChangeTracker.RecordOriginalValue("CountyOfResidence", _countyOfResidence);
                    _countyOfResidence = value;
                    OnPropertyChanged("CountyOfResidence");
                }
            }
        }
        private string _countyOfResidence;

        [DataMember]
        public string StateOfResidence
        {
            get { return _stateOfResidence; }
            set
            {
                if (_stateOfResidence != value)
                {
                    PublishChanged("StateOfResidence", _stateOfResidence, value);
                    ChangeTracker.RecordOriginalValue("StateOfResidence", _stateOfResidence);
                    _stateOfResidence = value;
                    OnPropertyChanged("StateOfResidence");
                }
            }
        }
        private string _stateOfResidence;

        [DataMember]
        public string BirthPlace
        {
            get { return _birthPlace; }
            set
            {
                if (_birthPlace != value)
                {
                    PublishChanged("BirthPlace", _birthPlace, value);
                    ChangeTracker.RecordOriginalValue("BirthPlace", _birthPlace);
                    _birthPlace = value;
                    OnPropertyChanged("BirthPlace");
                }
            }
        }
        private string _birthPlace;

        [DataMember]
        public string MaidenSurname
        {
            get { return _maidenSurname; }
            set
            {
                if (_maidenSurname != value)
                {
                    PublishChanged("MaidenSurname", _maidenSurname, value);
                    ChangeTracker.RecordOriginalValue("MaidenSurname", _maidenSurname);
                    _maidenSurname = value;
                    OnPropertyChanged("MaidenSurname");
                }
            }
        }
        private string _maidenSurname;

        [DataMember]
        public DateTime? EffectiveDate_Marriage
        {
            get { return _effectiveDate_Marriage; }
            set
            {
                if (_effectiveDate_Marriage != value)
                {
                    PublishChanged("EffectiveDate_Marriage", _effectiveDate_Marriage, value);
                    ChangeTracker.RecordOriginalValue("EffectiveDate_Marriage", _effectiveDate_Marriage);
                    _effectiveDate_Marriage = value;
                    OnPropertyChanged("EffectiveDate_Marriage");
                }
            }
        }
        private DateTime? _effectiveDate_Marriage;

        [DataMember]
        public DateTime? ExpirationDate_Marriage
        {
            get { return _expirationDate_Marriage; }
            set
            {
                if (_expirationDate_Marriage != value)
                {
                    PublishChanged("ExpirationDate_Marriage", _expirationDate_Marriage, value);
                    ChangeTracker.RecordOriginalValue("ExpirationDate_Marriage", _expirationDate_Marriage);
                    _expirationDate_Marriage = value;
                    OnPropertyChanged("ExpirationDate_Marriage");
                }
            }
        }
        private DateTime? _expirationDate_Marriage;

        [DataMember]
        public bool? PreviouslyMarried
        {
            get { return _previouslyMarried; }
            set
            {
                if (_previouslyMarried != value)
                {
                    PublishChanged("PreviouslyMarried", _previouslyMarried, value);
                    ChangeTracker.RecordOriginalValue("PreviouslyMarried", _previouslyMarried);
                    _previouslyMarried = value;
                    OnPropertyChanged("PreviouslyMarried");
                }
            }
        }
        private bool? _previouslyMarried;

        [DataMember]
        public int? NumberOfThisMarriage
        {
            get { return _numberOfThisMarriage; }
            set
            {
                if (_numberOfThisMarriage != value)
                {
                    PublishChanged("NumberOfThisMarriage", _numberOfThisMarriage, value);
                    ChangeTracker.RecordOriginalValue("NumberOfThisMarriage", _numberOfThisMarriage);
                    _numberOfThisMarriage = value;
                    OnPropertyChanged("NumberOfThisMarriage");
                }
            }
        }
        private int? _numberOfThisMarriage;

        [DataMember]
        public string LastMarriageEndedReason
        {
            get { return _lastMarriageEndedReason; }
            set
            {
                if (_lastMarriageEndedReason != value)
                {
                    PublishChanged("LastMarriageEndedReason", _lastMarriageEndedReason, value);
                    ChangeTracker.RecordOriginalValue("LastMarriageEndedReason", _lastMarriageEndedReason);
                    _lastMarriageEndedReason = value;
                    OnPropertyChanged("LastMarriageEndedReason");
                }
            }
        }
        private string _lastMarriageEndedReason;

        [DataMember]
        public DateTime? LastMarriageEndedDate
        {
            get { return _lastMarriageEndedDate; }
            set
            {
                if (_lastMarriageEndedDate != value)
                {
                    PublishChanged("LastMarriageEndedDate", _lastMarriageEndedDate, value);
                    ChangeTracker.RecordOriginalValue("LastMarriageEndedDate", _lastMarriageEndedDate);
                    _lastMarriageEndedDate = value;
                    OnPropertyChanged("LastMarriageEndedDate");
                }
            }
        }
        private DateTime? _lastMarriageEndedDate;

        [DataMember]
        public string LastMarriageEndedCaseNumber
        {
            get { return _lastMarriageEndedCaseNumber; }
            set
            {
                if (_lastMarriageEndedCaseNumber != value)
                {
                    PublishChanged("LastMarriageEndedCaseNumber", _lastMarriageEndedCaseNumber, value);
                    ChangeTracker.RecordOriginalValue("LastMarriageEndedCaseNumber", _lastMarriageEndedCaseNumber);
                    _lastMarriageEndedCaseNumber = value;
                    OnPropertyChanged("LastMarriageEndedCaseNumber");
                }
            }
        }
        private string _lastMarriageEndedCaseNumber;

        [DataMember]
        public string LastMarriageEndedSpouseName
        {
            get { return _lastMarriageEndedSpouseName; }
            set
            {
                if (_lastMarriageEndedSpouseName != value)
                {
                    PublishChanged("LastMarriageEndedSpouseName", _lastMarriageEndedSpouseName, value);
                    ChangeTracker.RecordOriginalValue("LastMarriageEndedSpouseName", _lastMarriageEndedSpouseName);
                    _lastMarriageEndedSpouseName = value;
                    OnPropertyChanged("LastMarriageEndedSpouseName");
                }
            }
        }
        private string _lastMarriageEndedSpouseName;

        [DataMember]
        public string LastMarriageEndedState
        {
            get { return _lastMarriageEndedState; }
            set
            {
                if (_lastMarriageEndedState != value)
                {
                    PublishChanged("LastMarriageEndedState", _lastMarriageEndedState, value);
                    ChangeTracker.RecordOriginalValue("LastMarriageEndedState", _lastMarriageEndedState);
                    _lastMarriageEndedState = value;
                    OnPropertyChanged("LastMarriageEndedState");
                }
            }
        }
        private string _lastMarriageEndedState;

        [DataMember]
        public string LastMarriageEndedCounty
        {
            get { return _lastMarriageEndedCounty; }
            set
            {
                if (_lastMarriageEndedCounty != value)
                {
                    PublishChanged("LastMarriageEndedCounty", _lastMarriageEndedCounty, value);
                    ChangeTracker.RecordOriginalValue("LastMarriageEndedCounty", _lastMarriageEndedCounty);
                    _lastMarriageEndedCounty = value;
                    OnPropertyChanged("LastMarriageEndedCounty");
                }
            }
        }
        private string _lastMarriageEndedCounty;

        [DataMember]
        public string Passport_NIS_Number
        {
            get { return _passport_NIS_Number; }
            set
            {
                if (_passport_NIS_Number != value)
                {
                    PublishChanged("Passport_NIS_Number", _passport_NIS_Number, value);
                    ChangeTracker.RecordOriginalValue("Passport_NIS_Number", _passport_NIS_Number);
                    _passport_NIS_Number = value;
                    OnPropertyChanged("Passport_NIS_Number");
                }
            }
        }
        private string _passport_NIS_Number;

        [DataMember]
        public string Occupation
        {
            get { return _occupation; }
            set
            {
                if (_occupation != value)
                {
                    PublishChanged("Occupation", _occupation, value);
                    ChangeTracker.RecordOriginalValue("Occupation", _occupation);
                    _occupation = value;
                    OnPropertyChanged("Occupation");
                }
            }
        }
        private string _occupation;

        [DataMember]
        public string FatherName
        {
            get { return _fatherName; }
            set
            {
                if (_fatherName != value)
                {
                    PublishChanged("FatherName", _fatherName, value);
                    ChangeTracker.RecordOriginalValue("FatherName", _fatherName);
                    _fatherName = value;
                    OnPropertyChanged("FatherName");
                }
            }
        }
        private string _fatherName;

        [DataMember]
        public string MotherMaidenName
        {
            get { return _motherMaidenName; }
            set
            {
                if (_motherMaidenName != value)
                {
                    PublishChanged("MotherMaidenName", _motherMaidenName, value);
                    ChangeTracker.RecordOriginalValue("MotherMaidenName", _motherMaidenName);
                    _motherMaidenName = value;
                    OnPropertyChanged("MotherMaidenName");
                }
            }
        }
        private string _motherMaidenName;

        [DataMember]
        public int? MinorChildren
        {
            get { return _minorChildren; }
            set
            {
                if (_minorChildren != value)
                {
                    PublishChanged("MinorChildren", _minorChildren, value);
                    ChangeTracker.RecordOriginalValue("MinorChildren", _minorChildren);
                    _minorChildren = value;
                    OnPropertyChanged("MinorChildren");
                }
            }
        }
        private int? _minorChildren;

        [DataMember]
        public int? DisplayPartyNameID
        {
            get { return _displayPartyNameID; }
            set
            {
                if (_displayPartyNameID != value)
                {
                    PublishChanged("DisplayPartyNameID", _displayPartyNameID, value);
                    ChangeTracker.RecordOriginalValue("DisplayPartyNameID", _displayPartyNameID);
                    _displayPartyNameID = value;
                    OnPropertyChanged("DisplayPartyNameID");
                }
            }
        }
        private int? _displayPartyNameID;

        #endregion

        #region Navigation Properties

        [DataMember]
        public cCase CourtCase
        {
            get { return _courtCase; }
            set
            {
                if (!ReferenceEquals(_courtCase, value))
                {
                    var previousValue = _courtCase;
                    _courtCase = value;
                    FixupCourtCase(previousValue);
                    OnNavigationPropertyChanged("CourtCase");
                }
            }
        }
        private cCase _courtCase;

        [DataMember]
        public cParty Party
        {
            get { return _party; }
            set
            {
                if (!ReferenceEquals(_party, value))
                {
                    var previousValue = _party;
                    _party = value;
                    FixupParty(previousValue);
                    OnNavigationPropertyChanged("Party");
                }
            }
        }
        private cParty _party;

        [DataMember]
        public TrackableCollection<cCasePartyAddress> CasePartyAddresses
        {
            get
            {
                if (_casePartyAddresses == null)
                {
                    _casePartyAddresses = new TrackableCollection<cCasePartyAddress>();
                    _casePartyAddresses.CollectionChanged += FixupCasePartyAddresses;
                }
                return _casePartyAddresses;
            }
            set
            {
                if (!ReferenceEquals(_casePartyAddresses, value))
                {
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        throw new InvalidOperationException("Cannot set the FixupChangeTrackingCollection when ChangeTracking is enabled");
                    }

                    if (_casePartyAddresses != null)
                    {
                        _casePartyAddresses.CollectionChanged -= FixupCasePartyAddresses;
                    }
                    _casePartyAddresses = value;
                    if (_casePartyAddresses != null)
                    {
                        _casePartyAddresses.CollectionChanged += FixupCasePartyAddresses;
                    }
                    OnNavigationPropertyChanged("CasePartyAddresses");
                }
            }
        }
        private TrackableCollection<cCasePartyAddress> _casePartyAddresses;

        #endregion

        #region ChangeTracking
    
        protected virtual void OnPropertyChanged(String propertyName)
        {
            if (ChangeTracker.State != ObjectState.Added && ChangeTracker.State != ObjectState.Deleted)
            {
                ChangeTracker.State = ObjectState.Modified;
            }
            if (_propertyChanged != null)
            {
                _propertyChanged(this, new PropertyChangedEventArgs(propertyName));
            }
        }
    
        protected virtual void OnNavigationPropertyChanged(String propertyName)
        {
            if (_propertyChanged != null)
            {
                _propertyChanged(this, new PropertyChangedEventArgs(propertyName));
            }
        }

        event PropertyChangedEventHandler INotifyPropertyChanged.PropertyChanged
        {
            add { _propertyChanged += value; }
            remove { _propertyChanged -= value; }
        }
        private event PropertyChangedEventHandler _propertyChanged;
        private ObjectChangeTracker _changeTracker;

        [DataMember]
        public ObjectChangeTracker ChangeTracker
        {
            get
            {
                if (_changeTracker == null)
                {
                    _changeTracker = new ObjectChangeTracker();
                    _changeTracker.ObjectStateChanging += HandleObjectStateChanging;
                }
                return _changeTracker;
            }
            set
            {
                if(_changeTracker != null)
                {
                    _changeTracker.ObjectStateChanging -= HandleObjectStateChanging;
                }
                _changeTracker = value;
                if(_changeTracker != null)
                {
                    _changeTracker.ObjectStateChanging += HandleObjectStateChanging;
                }
            }
        }

        private void HandleObjectStateChanging(object sender, ObjectStateChangingEventArgs e)
        {
            if (e.NewState == ObjectState.Deleted)
            {
                ClearNavigationProperties();
            }
        }

        protected bool IsDeserializing { get; private set; }

        [OnDeserializing()]
        public void OnDeserializingMethod(StreamingContext context)
        {
            IsDeserializing = true;
        }

        [OnDeserialized()]
        public void OnDeserializedMethod(StreamingContext context)
        {
            IsDeserializing = false;
            ChangeTracker.ChangeTrackingEnabled = true;
        }

        protected virtual void ClearNavigationProperties()
        {
            CourtCase = null;
            Party = null;
            CasePartyAddresses.Clear();
        }

        #endregion

        #region Association Fixup

        private void FixupCourtCase(cCase previousValue, bool skipKeys = false)
        {
            if (IsDeserializing)
            {
                return;
            }

            if (previousValue != null && previousValue.CaseParties.Contains(this))
            {
                previousValue.CaseParties.Remove(this);
            }

            if (CourtCase != null)
            {
                if (!CourtCase.CaseParties.Contains(this))
                {
                    CourtCase.CaseParties.Add(this);
                }

                CaseID = CourtCase.CaseID;
            }
            else if (!skipKeys)
            {
                CaseID = null;
            }

            if (ChangeTracker.ChangeTrackingEnabled)
            {
                if (ChangeTracker.OriginalValues.ContainsKey("CourtCase")
                    && (ChangeTracker.OriginalValues["CourtCase"] == CourtCase))
                {
                    ChangeTracker.OriginalValues.Remove("CourtCase");
                }
                else
                {
                    ChangeTracker.RecordOriginalValue("CourtCase", previousValue);
                }
                if (CourtCase != null && !CourtCase.ChangeTracker.ChangeTrackingEnabled)
                {
                    CourtCase.StartTracking();
                }
            }
        }

        private void FixupParty(cParty previousValue, bool skipKeys = false)
        {
            if (IsDeserializing)
            {
                return;
            }

            if (previousValue != null && previousValue.CaseParties.Contains(this))
            {
                previousValue.CaseParties.Remove(this);
            }

            if (Party != null)
            {
                if (!Party.CaseParties.Contains(this))
                {
                    Party.CaseParties.Add(this);
                }

                PartyID = Party.PartyID;
            }
            else if (!skipKeys)
            {
                PartyID = null;
            }

            if (ChangeTracker.ChangeTrackingEnabled)
            {
                if (ChangeTracker.OriginalValues.ContainsKey("Party")
                    && (ChangeTracker.OriginalValues["Party"] == Party))
                {
                    ChangeTracker.OriginalValues.Remove("Party");
                }
                else
                {
                    ChangeTracker.RecordOriginalValue("Party", previousValue);
                }
                if (Party != null && !Party.ChangeTracker.ChangeTrackingEnabled)
                {
                    Party.StartTracking();
                }
            }
        }

        private void FixupCasePartyAddresses(object sender, NotifyCollectionChangedEventArgs e)
        {
            if (IsDeserializing)
            {
                return;
            }

            if (e.NewItems != null)
            {
                foreach (cCasePartyAddress item in e.NewItems)
                {
                    item.CaseParty = this;
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        if (!item.ChangeTracker.ChangeTrackingEnabled)
                        {
                            item.StartTracking();
                        }
                        ChangeTracker.RecordAdditionToCollectionProperties("CasePartyAddresses", item);
                    }
                }
            }

            if (e.OldItems != null)
            {
                foreach (cCasePartyAddress item in e.OldItems)
                {
                    if (ReferenceEquals(item.CaseParty, this))
                    {
                        item.CaseParty = null;
                    }
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        ChangeTracker.RecordRemovalFromCollectionProperties("CasePartyAddresses", item);
                    }
                }
            }
        }

        public string DisplayName
        {
            get
            {
                String result = String.Empty;

                if (this.Party != null)
                    result = this.Party.DisplayName;

                return result;
            }
        }

        public String ParentTableName
        {
            get { return null; }
            set {}
        }

        public Int32? ParentTableID
        {
            get { return 0; }
            set {}
        }

        public cPartyAddress CasePartyAddress
        {
            get
            {
                cPartyAddress result = null;

                if (this.CasePartyAddresses?.Count > 0)
                    result = this.CasePartyAddresses.FirstOrDefault()?.PartyAddress;
                else
                    result = this.Party?.CurrentAddress;

                return result;
            }
        }

        #endregion
    }
}
