namespace Benchmark.Domain.MainModule.Entities
{
    using System;
    using System.ComponentModel;
    using System.Diagnostics.CodeAnalysis;
    using System.Runtime.Serialization;
    using System.CodeDom.Compiler;
    using FENRIZA.Domain.Core.Entities;
    using FENRIZA.Utilities;
    using System.Collections.Generic;
    
    [DataContract(IsReference=true), KnownType(typeof(cJailBooking))]
    [GeneratedCode("STE-EF", ".NET 4.0"), ExcludeFromCodeCoverage]
    public class cJailBookingCharge : Publisher, IObjectWithChangeTracker, INotifyPropertyChanged, IPublisher
    {
        g _globalClass;
        public  g GlobalClass {
            get { return _globalClass; }
            set { _globalClass = value; }
        }

        public string TableName {
            get { return "tblJailBookingCharge"; }
        }

        public int ID {
            get {
                Int32 result =0;
                Int32.TryParse(JailBookingChargeID.ToString(), out result);
                return result;
            }
        }

        #region Primitive Properties
    
        [DataMember()]
        public int JailBookingChargeID
        {
            get { return _jailBookingChargeID; }
            set
            {
                if (_jailBookingChargeID != value)
                {
                    PublishChanged("JailBookingChargeID", _jailBookingChargeID, value);
    
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        if (ChangeTracker.State != ObjectState.Added)
                        {
                            throw new InvalidOperationException("The property 'JailBookingChargeID' is part of the object's key and cannot be changed. Changes to key properties can only be made when the object is not being tracked or is in the Added state.");
                        }
                    }
                    
                    _jailBookingChargeID = value;
                    OnPropertyChanged("JailBookingChargeID");
                }
            }
        }
        private int _jailBookingChargeID;
    
        [DataMember()]
        public int JailBookingID
        {
            get { return _jailBookingID; }
            set
            {
                if (_jailBookingID != value)
                {
                    PublishChanged("JailBookingID", _jailBookingID, value);
                    ChangeTracker.RecordOriginalValue("JailBookingID", _jailBookingID);
                    if (!IsDeserializing)
                    {
                        if (JailBooking != null && JailBooking.JailBookingID != value)
                        {
                            JailBooking = null;
                        }
                    }
                    _jailBookingID = value;
                    OnPropertyChanged("JailBookingID");
                }
            }
        }
        private int _jailBookingID;
    
        [DataMember()]
        public string AgencyCaseNumber
        {
            get { return _agencyCaseNumber; }
            set
            {
                if (_agencyCaseNumber != value)
                {
                    PublishChanged("AgencyCaseNumber", _agencyCaseNumber, value);
                    ChangeTracker.RecordOriginalValue("AgencyCaseNumber", _agencyCaseNumber);
                    _agencyCaseNumber = value;
                    OnPropertyChanged("AgencyCaseNumber");
                }
            }
        }
        private string _agencyCaseNumber;
    
        [DataMember()]
        public Nullable<System.DateTime> ArrestDate
        {
            get { return _arrestDate; }
            set
            {
                if (_arrestDate != value)
                {
                    PublishChanged("ArrestDate", _arrestDate, value);
                    ChangeTracker.RecordOriginalValue("ArrestDate", _arrestDate);
                    _arrestDate = value;
                    OnPropertyChanged("ArrestDate");
                }
            }
        }
        private Nullable<System.DateTime> _arrestDate;
    
        [DataMember()]
        public string ArrestingAgency
        {
            get { return _arrestingAgency; }
            set
            {
                if (_arrestingAgency != value)
                {
                    PublishChanged("ArrestingAgency", _arrestingAgency, value);
                    ChangeTracker.RecordOriginalValue("ArrestingAgency", _arrestingAgency);
                    _arrestingAgency = value;
                    OnPropertyChanged("ArrestingAgency");
                }
            }
        }
        private string _arrestingAgency;
    
        [DataMember()]
        public string ArrestingOfficer
        {
            get { return _arrestingOfficer; }
            set
            {
                if (_arrestingOfficer != value)
                {
                    PublishChanged("ArrestingOfficer", _arrestingOfficer, value);
                    ChangeTracker.RecordOriginalValue("ArrestingOfficer", _arrestingOfficer);
                    _arrestingOfficer = value;
                    OnPropertyChanged("ArrestingOfficer");
                }
            }
        }
        private string _arrestingOfficer;
    
        [DataMember()]
        public string OffenseDescription
        {
            get { return _offenseDescription; }
            set
            {
                if (_offenseDescription != value)
                {
                    PublishChanged("OffenseDescription", _offenseDescription, value);
                    ChangeTracker.RecordOriginalValue("OffenseDescription", _offenseDescription);
                    _offenseDescription = value;
                    OnPropertyChanged("OffenseDescription");
                }
            }
        }
        private string _offenseDescription;
    
        [DataMember()]
        public string Statute
        {
            get { return _statute; }
            set
            {
                if (_statute != value)
                {
                    PublishChanged("Statute", _statute, value);
                    ChangeTracker.RecordOriginalValue("Statute", _statute);
                    _statute = value;
                    OnPropertyChanged("Statute");
                }
            }
        }
        private string _statute;
    
        [DataMember()]
        public string Weapons
        {
            get { return _weapons; }
            set
            {
                if (_weapons != value)
                {
                    PublishChanged("Weapons", _weapons, value);
                    ChangeTracker.RecordOriginalValue("Weapons", _weapons);
                    _weapons = value;
                    OnPropertyChanged("Weapons");
                }
            }
        }
        private string _weapons;
    
        [DataMember()]
        public string Drugs
        {
            get { return _drugs; }
            set
            {
                if (_drugs != value)
                {
                    PublishChanged("Drugs", _drugs, value);
                    ChangeTracker.RecordOriginalValue("Drugs", _drugs);
                    _drugs = value;
                    OnPropertyChanged("Drugs");
                }
            }
        }
        private string _drugs;
    
        [DataMember()]
        public Nullable<decimal> BondAmount
        {
            get { return _bondAmount; }
            set
            {
                if (_bondAmount != value)
                {
                    PublishChanged("BondAmount", _bondAmount, value);
                    ChangeTracker.RecordOriginalValue("BondAmount", _bondAmount);
                    _bondAmount = value;
                    OnPropertyChanged("BondAmount");
                }
            }
        }
        private Nullable<decimal> _bondAmount;
    
        [DataMember()]
        public string Obts
        {
            get { return _obts; }
            set
            {
                if (_obts != value)
                {
                    PublishChanged("Obts", _obts, value);
                    ChangeTracker.RecordOriginalValue("Obts", _obts);
                    _obts = value;
                    OnPropertyChanged("Obts");
                }
            }
        }
        private string _obts;
    
        [DataMember()]
        public string Comments
        {
            get { return _comments; }
            set
            {
                if (_comments != value)
                {
                    PublishChanged("Comments", _comments, value);
                    ChangeTracker.RecordOriginalValue("Comments", _comments);
                    _comments = value;
                    OnPropertyChanged("Comments");
                }
            }
        }
        private string _comments;
    
        [DataMember()]
        public string ArrestingOfficerBadge
        {
            get { return _arrestingOfficerBadge; }
            set
            {
                if (_arrestingOfficerBadge != value)
                {
                    PublishChanged("ArrestingOfficerBadge", _arrestingOfficerBadge, value);
                    ChangeTracker.RecordOriginalValue("ArrestingOfficerBadge", _arrestingOfficerBadge);
                    _arrestingOfficerBadge = value;
                    OnPropertyChanged("ArrestingOfficerBadge");
                }
            }
        }
        private string _arrestingOfficerBadge;
    
        [DataMember()]
        public string AssistingOfficer
        {
            get { return _assistingOfficer; }
            set
            {
                if (_assistingOfficer != value)
                {
                    PublishChanged("AssistingOfficer", _assistingOfficer, value);
                    ChangeTracker.RecordOriginalValue("AssistingOfficer", _assistingOfficer);
                    _assistingOfficer = value;
                    OnPropertyChanged("AssistingOfficer");
                }
            }
        }
        private string _assistingOfficer;
    
        [DataMember()]
        public string AssistingOfficerBadge
        {
            get { return _assistingOfficerBadge; }
            set
            {
                if (_assistingOfficerBadge != value)
                {
                    PublishChanged("AssistingOfficerBadge", _assistingOfficerBadge, value);
                    ChangeTracker.RecordOriginalValue("AssistingOfficerBadge", _assistingOfficerBadge);
                    _assistingOfficerBadge = value;
                    OnPropertyChanged("AssistingOfficerBadge");
                }
            }
        }
        private string _assistingOfficerBadge;
    
        [DataMember()]
        public string FinalChargeStatuteNumber
        {
            get { return _finalChargeStatuteNumber; }
            set
            {
                if (_finalChargeStatuteNumber != value)
                {
                    PublishChanged("FinalChargeStatuteNumber", _finalChargeStatuteNumber, value);
                    ChangeTracker.RecordOriginalValue("FinalChargeStatuteNumber", _finalChargeStatuteNumber);
                    _finalChargeStatuteNumber = value;
                    OnPropertyChanged("FinalChargeStatuteNumber");
                }
            }
        }
        private string _finalChargeStatuteNumber;
    
        [DataMember()]
        public string FinalChargeStatuteDescription
        {
            get { return _finalChargeStatuteDescription; }
            set
            {
                if (_finalChargeStatuteDescription != value)
                {
                    PublishChanged("FinalChargeStatuteDescription", _finalChargeStatuteDescription, value);
                    ChangeTracker.RecordOriginalValue("FinalChargeStatuteDescription", _finalChargeStatuteDescription);
                    _finalChargeStatuteDescription = value;
                    OnPropertyChanged("FinalChargeStatuteDescription");
                }
            }
        }
        private string _finalChargeStatuteDescription;
    
        [DataMember()]
        public Nullable<System.DateTime> ArraignmentDate
        {
            get { return _arraignmentDate; }
            set
            {
                if (_arraignmentDate != value)
                {
                    PublishChanged("ArraignmentDate", _arraignmentDate, value);
                    ChangeTracker.RecordOriginalValue("ArraignmentDate", _arraignmentDate);
                    _arraignmentDate = value;
                    OnPropertyChanged("ArraignmentDate");
                }
            }
        }
        private Nullable<System.DateTime> _arraignmentDate;
    
        [DataMember()]
        public Nullable<System.DateTime> PreliminaryDate
        {
            get { return _preliminaryDate; }
            set
            {
                if (_preliminaryDate != value)
                {
                    PublishChanged("PreliminaryDate", _preliminaryDate, value);
                    ChangeTracker.RecordOriginalValue("PreliminaryDate", _preliminaryDate);
                    _preliminaryDate = value;
                    OnPropertyChanged("PreliminaryDate");
                }
            }
        }
        private Nullable<System.DateTime> _preliminaryDate;
    
        [DataMember()]
        public Nullable<System.DateTime> CourtDate
        {
            get { return _courtDate; }
            set
            {
                if (_courtDate != value)
                {
                    PublishChanged("CourtDate", _courtDate, value);
                    ChangeTracker.RecordOriginalValue("CourtDate", _courtDate);
                    _courtDate = value;
                    OnPropertyChanged("CourtDate");
                }
            }
        }
        private Nullable<System.DateTime> _courtDate;
    
        [DataMember()]
        public string HearingType
        {
            get { return _hearingType; }
            set
            {
                if (_hearingType != value)
                {
                    PublishChanged("HearingType", _hearingType, value);
                    ChangeTracker.RecordOriginalValue("HearingType", _hearingType);
                    _hearingType = value;
                    OnPropertyChanged("HearingType");
                }
            }
        }
        private string _hearingType;
    
        [DataMember()]
        public string Disposition
        {
            get { return _disposition; }
            set
            {
                if (_disposition != value)
                {
                    PublishChanged("Disposition", _disposition, value);
                    ChangeTracker.RecordOriginalValue("Disposition", _disposition);
                    _disposition = value;
                    OnPropertyChanged("Disposition");
                }
            }
        }
        private string _disposition;
    
        [DataMember()]
        public Nullable<System.DateTime> DispositionDate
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
        private Nullable<System.DateTime> _dispositionDate;
    
        [DataMember()]
        public string CourtSentence
        {
            get { return _courtSentence; }
            set
            {
                if (_courtSentence != value)
                {
                    PublishChanged("CourtSentence", _courtSentence, value);
                    ChangeTracker.RecordOriginalValue("CourtSentence", _courtSentence);
                    _courtSentence = value;
                    OnPropertyChanged("CourtSentence");
                }
            }
        }
        private string _courtSentence;
    
        [DataMember()]
        public Nullable<System.DateTime> CourtSentenceDate
        {
            get { return _courtSentenceDate; }
            set
            {
                if (_courtSentenceDate != value)
                {
                    PublishChanged("CourtSentenceDate", _courtSentenceDate, value);
                    ChangeTracker.RecordOriginalValue("CourtSentenceDate", _courtSentenceDate);
                    _courtSentenceDate = value;
                    OnPropertyChanged("CourtSentenceDate");
                }
            }
        }
        private Nullable<System.DateTime> _courtSentenceDate;
    
        [DataMember()]
        public string CourtSentenceJudge
        {
            get { return _courtSentenceJudge; }
            set
            {
                if (_courtSentenceJudge != value)
                {
                    PublishChanged("CourtSentenceJudge", _courtSentenceJudge, value);
                    ChangeTracker.RecordOriginalValue("CourtSentenceJudge", _courtSentenceJudge);
                    _courtSentenceJudge = value;
                    OnPropertyChanged("CourtSentenceJudge");
                }
            }
        }
        private string _courtSentenceJudge;
    
        [DataMember()]
        public Nullable<bool> YouthfulOffenderDOB
        {
            get { return _youthfulOffenderDOB; }
            set
            {
                if (_youthfulOffenderDOB != value)
                {
                    PublishChanged("YouthfulOffenderDOB", _youthfulOffenderDOB, value);
                    ChangeTracker.RecordOriginalValue("YouthfulOffenderDOB", _youthfulOffenderDOB);
                    _youthfulOffenderDOB = value;
                    OnPropertyChanged("YouthfulOffenderDOB");
                }
            }
        }
        private Nullable<bool> _youthfulOffenderDOB;
    
        [DataMember()]
        public Nullable<bool> Concurrent
        {
            get { return _concurrent; }
            set
            {
                if (_concurrent != value)
                {
                    PublishChanged("Concurrent", _concurrent, value);
                    ChangeTracker.RecordOriginalValue("Concurrent", _concurrent);
                    _concurrent = value;
                    OnPropertyChanged("Concurrent");
                }
            }
        }
        private Nullable<bool> _concurrent;
    
        [DataMember()]
        public Nullable<bool> JailTime
        {
            get { return _jailTime; }
            set
            {
                if (_jailTime != value)
                {
                    PublishChanged("JailTime", _jailTime, value);
                    ChangeTracker.RecordOriginalValue("JailTime", _jailTime);
                    _jailTime = value;
                    OnPropertyChanged("JailTime");
                }
            }
        }
        private Nullable<bool> _jailTime;
    
        [DataMember()]
        public Nullable<bool> Probation
        {
            get { return _probation; }
            set
            {
                if (_probation != value)
                {
                    PublishChanged("Probation", _probation, value);
                    ChangeTracker.RecordOriginalValue("Probation", _probation);
                    _probation = value;
                    OnPropertyChanged("Probation");
                }
            }
        }
        private Nullable<bool> _probation;
    
        [DataMember()]
        public Nullable<int> SentenceLengthY
        {
            get { return _sentenceLengthY; }
            set
            {
                if (_sentenceLengthY != value)
                {
                    PublishChanged("SentenceLengthY", _sentenceLengthY, value);
                    ChangeTracker.RecordOriginalValue("SentenceLengthY", _sentenceLengthY);
                    _sentenceLengthY = value;
                    OnPropertyChanged("SentenceLengthY");
                }
            }
        }
        private Nullable<int> _sentenceLengthY;
    
        [DataMember()]
        public Nullable<int> SentenceLengthM
        {
            get { return _sentenceLengthM; }
            set
            {
                if (_sentenceLengthM != value)
                {
                    PublishChanged("SentenceLengthM", _sentenceLengthM, value);
                    ChangeTracker.RecordOriginalValue("SentenceLengthM", _sentenceLengthM);
                    _sentenceLengthM = value;
                    OnPropertyChanged("SentenceLengthM");
                }
            }
        }
        private Nullable<int> _sentenceLengthM;
    
        [DataMember()]
        public Nullable<int> SentenceLengthD
        {
            get { return _sentenceLengthD; }
            set
            {
                if (_sentenceLengthD != value)
                {
                    PublishChanged("SentenceLengthD", _sentenceLengthD, value);
                    ChangeTracker.RecordOriginalValue("SentenceLengthD", _sentenceLengthD);
                    _sentenceLengthD = value;
                    OnPropertyChanged("SentenceLengthD");
                }
            }
        }
        private Nullable<int> _sentenceLengthD;
    
        [DataMember()]
        public Nullable<int> DaysHeldToDate
        {
            get { return _daysHeldToDate; }
            set
            {
                if (_daysHeldToDate != value)
                {
                    PublishChanged("DaysHeldToDate", _daysHeldToDate, value);
                    ChangeTracker.RecordOriginalValue("DaysHeldToDate", _daysHeldToDate);
                    _daysHeldToDate = value;
                    OnPropertyChanged("DaysHeldToDate");
                }
            }
        }
        private Nullable<int> _daysHeldToDate;
    
        [DataMember()]
        public Nullable<System.DateTime> StartedServing
        {
            get { return _startedServing; }
            set
            {
                if (_startedServing != value)
                {
                    PublishChanged("StartedServing", _startedServing, value);
                    ChangeTracker.RecordOriginalValue("StartedServing", _startedServing);
                    _startedServing = value;
                    OnPropertyChanged("StartedServing");
                }
            }
        }
        private Nullable<System.DateTime> _startedServing;
    
        [DataMember()]
        public Nullable<int> CreditDays
        {
            get { return _creditDays; }
            set
            {
                if (_creditDays != value)
                {
                    PublishChanged("CreditDays", _creditDays, value);
                    ChangeTracker.RecordOriginalValue("CreditDays", _creditDays);
                    _creditDays = value;
                    OnPropertyChanged("CreditDays");
                }
            }
        }
        private Nullable<int> _creditDays;
    
        [DataMember()]
        public Nullable<System.DateTime> ScheduledRelease
        {
            get { return _scheduledRelease; }
            set
            {
                if (_scheduledRelease != value)
                {
                    PublishChanged("ScheduledRelease", _scheduledRelease, value);
                    ChangeTracker.RecordOriginalValue("ScheduledRelease", _scheduledRelease);
                    _scheduledRelease = value;
                    OnPropertyChanged("ScheduledRelease");
                }
            }
        }
        private Nullable<System.DateTime> _scheduledRelease;
    
        [DataMember()]
        public string SentenceDescription
        {
            get { return _sentenceDescription; }
            set
            {
                if (_sentenceDescription != value)
                {
                    PublishChanged("SentenceDescription", _sentenceDescription, value);
                    ChangeTracker.RecordOriginalValue("SentenceDescription", _sentenceDescription);
                    _sentenceDescription = value;
                    OnPropertyChanged("SentenceDescription");
                }
            }
        }
        private string _sentenceDescription;
    
        [DataMember()]
        public Nullable<int> SendBackStatus
        {
            get { return _sendBackStatus; }
            set
            {
                if (_sendBackStatus != value)
                {
                    PublishChanged("SendBackStatus", _sendBackStatus, value);
                    ChangeTracker.RecordOriginalValue("SendBackStatus", _sendBackStatus);
                    _sendBackStatus = value;
                    OnPropertyChanged("SendBackStatus");
                }
            }
        }
        private Nullable<int> _sendBackStatus;
    
        [DataMember()]
        public Nullable<int> CreateByUserID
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
        private Nullable<int> _createByUserID;
    
        [DataMember()]
        public Nullable<System.DateTime> CreateDate
        {
            get 
            {
                if (!_createDate.HasValue)
                {
                    return DateTime.Now;
                }
                return _createDate; 
            }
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
        private Nullable<System.DateTime> _createDate;
    
        [DataMember()]
        public Nullable<int> ModifyByUserID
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
        private Nullable<int> _modifyByUserID;
    
        [DataMember()]
        public Nullable<System.DateTime> ModifyDate
        {
            get
            {
                if (!_modifyDate.HasValue)
                {
                    return DateTime.Now;
                }
                return _modifyDate; 
            }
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
        private Nullable<System.DateTime> _modifyDate;
    
        [DataMember()]
        public string WarrantNumber
        {
            get { return _warrantNumber; }
            set
            {
                if (_warrantNumber != value)
                {
                    PublishChanged("WarrantNumber", _warrantNumber, value);
                    ChangeTracker.RecordOriginalValue("WarrantNumber", _warrantNumber);
                    _warrantNumber = value;
                    OnPropertyChanged("WarrantNumber");
                }
            }
        }
        private string _warrantNumber;
    
        [DataMember()]
        public string AgencyORINumber
        {
            get { return _agencyORINumber; }
            set
            {
                if (_agencyORINumber != value)
                {
                    PublishChanged("AgencyORINumber", _agencyORINumber, value);
                    ChangeTracker.RecordOriginalValue("AgencyORINumber", _agencyORINumber);
                    _agencyORINumber = value;
                    OnPropertyChanged("AgencyORINumber");
                }
            }
        }
        private string _agencyORINumber;
    
        [DataMember()]
        public Nullable<int> CaseID
        {
            get { return _caseID; }
            set
            {
                if (_caseID != value)
                {
                    PublishChanged("CaseID", _caseID, value);
                    ChangeTracker.RecordOriginalValue("CaseID", _caseID);
                    _caseID = value;
                    OnPropertyChanged("CaseID");
                }
            }
        }
        private Nullable<int> _caseID;
    
        [DataMember()]
        public string CaseNumber
        {
            get { return _caseNumber; }
            set
            {
                if (_caseNumber != value)
                {
                    PublishChanged("CaseNumber", _caseNumber, value);
                    ChangeTracker.RecordOriginalValue("CaseNumber", _caseNumber);
                    _caseNumber = value;
                    OnPropertyChanged("CaseNumber");
                }
            }
        }
        private string _caseNumber;
    
        [DataMember()]
        public Nullable<int> CaseChargeID
        {
            get { return _caseChargeID; }
            set
            {
                if (_caseChargeID != value)
                {
                    PublishChanged("CaseChargeID", _caseChargeID, value);
                    ChangeTracker.RecordOriginalValue("CaseChargeID", _caseChargeID);
                    _caseChargeID = value;
                    OnPropertyChanged("CaseChargeID");
                }
            }
        }
        private Nullable<int> _caseChargeID;
    
        [DataMember()]
        public string UpdateType
        {
            get { return _updateType; }
            set
            {
                if (_updateType != value)
                {
                    PublishChanged("UpdateType", _updateType, value);
                    ChangeTracker.RecordOriginalValue("UpdateType", _updateType);
                    _updateType = value;
                    OnPropertyChanged("UpdateType");
                }
            }
        }
        private string _updateType;
    
        [DataMember()]
        public Nullable<int> ReadyToProcess
        {
            get { return _readyToProcess; }
            set
            {
                if (_readyToProcess != value)
                {
                    PublishChanged("ReadyToProcess", _readyToProcess, value);
                    ChangeTracker.RecordOriginalValue("ReadyToProcess", _readyToProcess);
                    _readyToProcess = value;
                    OnPropertyChanged("ReadyToProcess");
                }
            }
        }
        private Nullable<int> _readyToProcess;
    
        [DataMember()]
        public string UnableToProcessReason
        {
            get { return _unableToProcessReason; }
            set
            {
                if (_unableToProcessReason != value)
                {
                    PublishChanged("UnableToProcessReason", _unableToProcessReason, value);
                    ChangeTracker.RecordOriginalValue("UnableToProcessReason", _unableToProcessReason);
                    _unableToProcessReason = value;
                    OnPropertyChanged("UnableToProcessReason");
                }
            }
        }
        private string _unableToProcessReason;
    
        [DataMember()]
        public string RefNumber
        {
            get { return _refNumber; }
            set
            {
                if (_refNumber != value)
                {
                    PublishChanged("RefNumber", _refNumber, value);
                    ChangeTracker.RecordOriginalValue("RefNumber", _refNumber);
                    _refNumber = value;
                    OnPropertyChanged("RefNumber");
                }
            }
        }
        private string _refNumber;

        #endregion

        #region Navigation Properties
    
        [DataMember()]
        public cJailBooking JailBooking
        {
            get { return _jailBooking; }
            set
            {
                if (!ReferenceEquals(_jailBooking, value))
                {
                    var previousValue = _jailBooking;
                    _jailBooking = value;
                    FixupJailBooking(previousValue);
                    OnNavigationPropertyChanged("JailBooking");
                }
            }
        }
        private cJailBooking _jailBooking;

        #endregion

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

        [DataMember()]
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
        private ObjectChangeTracker _changeTracker;

        private void HandleObjectStateChanging(object sender, ObjectStateChangingEventArgs e)
        {
            if (e.NewState == ObjectState.Deleted)
            {
                ClearNavigationProperties();
            }
        }

        protected bool IsDeserializing { get; private set; }
    
        [OnDeserializing]
        public void OnDeserializingMethod(StreamingContext context)
        {
            IsDeserializing = true;
        }

        [OnDeserialized]
        public void OnDeserializedMethod(StreamingContext context)
        {
            IsDeserializing = false;
            ChangeTracker.ChangeTrackingEnabled = true;
        }

        protected virtual void ClearNavigationProperties()
        {
            JailBooking = null;
        }

        private void FixupJailBooking(cJailBooking previousValue)
        {
            if (IsDeserializing)
            {
                return;
            }

            if (previousValue != null && previousValue.JailBookingCharges.Contains(this))
            {
                previousValue.JailBookingCharges.Remove(this);
            }

            if (JailBooking != null)
            {
                if (!JailBooking.JailBookingCharges.Contains(this))
                {
                    JailBooking.JailBookingCharges.Add(this);
                }
                JailBookingID = JailBooking.JailBookingID;
            }

            if (ChangeTracker.ChangeTrackingEnabled)
            {
                if (ChangeTracker.OriginalValues.ContainsKey("JailBooking")
                    && (ChangeTracker.OriginalValues["JailBooking"] == JailBooking))
                {
                    ChangeTracker.OriginalValues.Remove("JailBooking");
                }
                else
                {
                    ChangeTracker.RecordOriginalValue("JailBooking", previousValue);
                }
                if (JailBooking != null && !JailBooking.ChangeTracker.ChangeTrackingEnabled)
                {
                    JailBooking.StartTracking();
                }
            }
        }

        public static cJailBookingCharge NewJailBookingCharge()
        {
            return new cJailBookingCharge
    		{
                AgencyCaseNumber=string.Empty,
                ArrestDate=null,
                ArrestingAgency=string.Empty,
                ArrestingOfficer=string.Empty,
                OffenseDescription=string.Empty,
                Statute=string.Empty,
                Weapons=string.Empty,
                Drugs=string.Empty,
                BondAmount=0,
                Obts=string.Empty,
                Comments=string.Empty,
                ArrestingOfficerBadge=string.Empty,
                AssistingOfficer=string.Empty,
                AssistingOfficerBadge=string.Empty,
                FinalChargeStatuteNumber=string.Empty,
                FinalChargeStatuteDescription=string.Empty,
                ArraignmentDate=null,
                PreliminaryDate=null,
                CourtDate=null,
                HearingType=string.Empty,
                Disposition=string.Empty,
                DispositionDate=null,
                CourtSentence=string.Empty,
                CourtSentenceDate=null,
                CourtSentenceJudge=string.Empty,
                YouthfulOffenderDOB=false,
                Concurrent=false,
                JailTime=false,
                Probation=false,
                SentenceLengthY=0,
                SentenceLengthM=0,
                SentenceLengthD=0,
                DaysHeldToDate=0,
                StartedServing=null,
                CreditDays=0,
                ScheduledRelease=null,
                SentenceDescription=string.Empty,
                SendBackStatus=0,
                CreateByUserID=0,
                CreateDate=null,
                ModifyByUserID=0,
                ModifyDate=null,
                WarrantNumber=string.Empty,
                AgencyORINumber=string.Empty,
                CaseID=0,
                CaseNumber=string.Empty,
                CaseChargeID=0,
                UpdateType=string.Empty,
                ReadyToProcess=0,
                UnableToProcessReason=string.Empty,
                RefNumber=string.Empty,
    		};
        }

        public string ParentTableName
        {
            get { return null; }
            set { }
        }

        public Nullable<int> ParentTableID
        {
            get { return 0; }
            set { }
        }
    }
}
