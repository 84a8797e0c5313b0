using System;
using System.Collections.Specialized;
using System.Collections.Generic;
using System.Linq;
using System.Xml.Serialization;
using System.ServiceModel;
using System.Runtime.Serialization;
using FENRIZA.Domain.Core.Entities;
using Oasis.LegalXml.CourtFiling.v40;
using Benchmark.Domain.MainModule;
using System.ComponentModel;
using System.Diagnostics.CodeAnalysis;
using System.CodeDom.Compiler;

namespace Benchmark.Domain.MainModule.Entities
{
    [KnownType(typeof(cPartyImage))]
    [KnownType(typeof(cCaseType))]
    [KnownType(typeof(cCourtType))]
    [KnownType(typeof(cCaseParty))]
    [KnownType(typeof(cCaseDocket))]
    [KnownType(typeof(cCaseEvent))]
    [KnownType(typeof(cCaseCharge))]
    [KnownType(typeof(cCountyBranch))]
    [KnownType(typeof(cParty))]
    [KnownType(typeof(cCaseProcessAction))]
    [KnownType(typeof(cDivision))]
    [KnownType(typeof(cCaseRearrest))]
    [KnownType(typeof(cCaseReopen))]
    [KnownType(typeof(cWarrantRequestDetail))]
    [KnownType(typeof(cCaseTask))]
    [KnownType(typeof(cCaseBond))]
    [KnownType(typeof(cCitation))]
    [KnownType(typeof(cCaseNote))]
    [DataContract(IsReference = true)]
    [ExcludeFromCodeCoverage]
    [GeneratedCodeAttribute("STE-EF", ".NET 4.0")]
    public class cCase : Publisher, IObjectWithChangeTracker, INotifyPropertyChanged, IPublisher
    {
        #region Primitive Properties

        private g _globalClass;
        public g GlobalClass
        {
            get { return _globalClass; }
            set { _globalClass = value; }
        }

        //The name of the table mapped by this entity.
        public string TableName { get { return "tblCase"; } }

        public int ID
        {
            get
            {
                int ret = 0;
                int.TryParse(this.CaseID.ToString(), out ret);
                return ret;
            }
        }
        [DataMember]
        public int CaseID
        {
            get { return _caseID; }
            set
            {
                if (_caseID != value)
                {
                    PublishChanged(@"CaseID", _caseID, value);
                    if (ChangeTracker.ChangeTrackingEnabled && ChangeTracker.State != ObjectState.Added)
                    {
                        throw new InvalidOperationException("The property 'CaseID' is part of the object's key and cannot be changed. Changes to key properties can only be made when the object is not being tracked or is in the Added state.");
                    }
                    _caseID = value;
                    OnPropertyChanged("CaseID");
                }
            }
        }
        private int _caseID;
    
        [DataMember]
        public string CaseNumber
        {
            get { return _caseNumber; }
            set
            {
                if (_caseNumber != value)
                {
                    PublishChanged(@"CaseNumber", _caseNumber, value);
                    ChangeTracker.RecordOriginalValue("CaseNumber", _caseNumber);
                    _caseNumber = value;
                    OnPropertyChanged("CaseNumber");
                }
            }
        }
        private string _caseNumber;
    
        [DataMember]
        public string BookingNumber
        {
            get { return _bookingNumber; }
            set
            {
                if (_bookingNumber != value)
                {
                    PublishChanged(@"BookingNumber", _bookingNumber, value);
                    ChangeTracker.RecordOriginalValue("BookingNumber", _bookingNumber);
                    _bookingNumber = value;
                    OnPropertyChanged("BookingNumber");
                }
            }
        }
        private string _bookingNumber;
    
        [DataMember]
        public string UniformCaseNumber
        {
            get { return _uniformCaseNumber; }
            set
            {
                if (_uniformCaseNumber != value)
                {
                    PublishChanged(@"UniformCaseNumber", _uniformCaseNumber, value);
                    ChangeTracker.RecordOriginalValue("UniformCaseNumber", _uniformCaseNumber);
                    _uniformCaseNumber = value;
                    OnPropertyChanged("UniformCaseNumber");
                }
            }
        }
        private string _uniformCaseNumber;
    
        [DataMember]
        public Nullable<int> FirstPlaintiffID
        {
            get { return _firstPlaintiffID; }
            set
            {
                if (_firstPlaintiffID != value)
                {
                    PublishChanged(@"FirstPlaintiffID", _firstPlaintiffID, value);
                    ChangeTracker.RecordOriginalValue("FirstPlaintiffID", _firstPlaintiffID);
                    if (!IsDeserializing)
                    {
                        if (this.FirstPlaintiff != null && this.FirstPlaintiff.PartyID != value)
                        {
                            this.FirstPlaintiff = null;
                        }
                    }
                    _firstPlaintiffID = value;
                    OnPropertyChanged("FirstPlaintiffID");
                }
            }
        }
        private Nullable<int> _firstPlaintiffID;
    
        [DataMember]
        public Nullable<int> PlaintiffAttorneyID
        {
            get { return _plaintiffAttorneyID; }
            set
            {
                if (_plaintiffAttorneyID != value)
                {
                    PublishChanged(@"PlaintiffAttorneyID", _plaintiffAttorneyID, value);
                    ChangeTracker.RecordOriginalValue("PlaintiffAttorneyID", _plaintiffAttorneyID);
                    _plaintiffAttorneyID = value;
                    OnPropertyChanged("PlaintiffAttorneyID");
                }
            }
        }
        private Nullable<int> _plaintiffAttorneyID;
    
        [DataMember]
        public Nullable<int> FirstDefendantID
        {
            get { return _firstDefendantID; }
            set
            {
                if (_firstDefendantID != value)
                {
                    PublishChanged(@"FirstDefendantID", _firstDefendantID, value);
                    ChangeTracker.RecordOriginalValue("FirstDefendantID", _firstDefendantID);
                    if (!IsDeserializing)
                    {
                        if (this.FirstDefendant != null && this.FirstDefendant.PartyID != value)
                        {
                            this.FirstDefendant = null;
                        }
                    }
                    _firstDefendantID = value;
                    OnPropertyChanged("FirstDefendantID");
                }
            }
        }
        private Nullable<int> _firstDefendantID;
    
        [DataMember]
        public Nullable<int> DefendantAttorneyID
        {
            get { return _defendantAttorneyID; }
            set
            {
                if (_defendantAttorneyID != value)
                {
                    PublishChanged(@"DefendantAttorneyID", _defendantAttorneyID, value);
                    ChangeTracker.RecordOriginalValue("DefendantAttorneyID", _defendantAttorneyID);
                    _defendantAttorneyID = value;
                    OnPropertyChanged("DefendantAttorneyID");
                }
            }
        }
        private Nullable<int> _defendantAttorneyID;
    
        [DataMember]
        public Nullable<int> DivisionID
        {
            get { return _divisionID; }
            set
            {
                if (_divisionID != value)
                {
                    PublishChanged(@"DivisionID", _divisionID, value);
                    ChangeTracker.RecordOriginalValue("DivisionID", _divisionID);
                    if (!IsDeserializing)
                    {
                        if (this.Divison != null && this.Divison.DivisionID != value)
                        {
                            this.Divison = null;
                        }
                    }
                    _divisionID = value;
                    OnPropertyChanged("DivisionID");
                }
            }
        }
        private Nullable<int> _divisionID;
    
        [DataMember]
        public Nullable<int> JudgeID
        {
            get { return _judgeID; }
            set
            {
                if (_judgeID != value)
                {
                    PublishChanged(@"JudgeID", _judgeID, value);
                    ChangeTracker.RecordOriginalValue("JudgeID", _judgeID);
                    _judgeID = value;
                    OnPropertyChanged("JudgeID");
                }
            }
        }
        private Nullable<int> _judgeID;
    
        [DataMember]
        public Nullable<System.DateTime> CaseOpenDate
        {
            get { return _caseOpenDate; }
            set
            {
                if (_caseOpenDate != value)
                {
                    PublishChanged(@"CaseOpenDate", _caseOpenDate, value);
                    ChangeTracker.RecordOriginalValue("CaseOpenDate", _caseOpenDate);
                    _caseOpenDate = value;
                    OnPropertyChanged("CaseOpenDate");
                }
            }
        }
        private Nullable<System.DateTime> _caseOpenDate;
    
        [DataMember]
        public Nullable<System.DateTime> CaseCloseDate
        {
            get { return _caseCloseDate; }
            set
            {
                if (_caseCloseDate != value)
                {
                    PublishChanged(@"CaseCloseDate", _caseCloseDate, value);
                    ChangeTracker.RecordOriginalValue("CaseCloseDate", _caseCloseDate);
                    _caseCloseDate = value;
                    OnPropertyChanged("CaseCloseDate");
                }
            }
        }
        private Nullable<System.DateTime> _caseCloseDate;
    
        [DataMember]
        public string Disposition
        {
            get { return _disposition; }
            set
            {
                if (_disposition != value)
                {
                    PublishChanged(@"Disposition", _disposition, value);
                    ChangeTracker.RecordOriginalValue("Disposition", _disposition);
                    _disposition = value;
                    OnPropertyChanged("Disposition");
                }
            }
        }
        private string _disposition;
    
        [DataMember]
        public string SAOCaseNumber
        {
            get { return _sAOCaseNumber; }
            set
            {
                if (_sAOCaseNumber != value)
                {
                    PublishChanged(@"SAOCaseNumber", _sAOCaseNumber, value);
                    ChangeTracker.RecordOriginalValue("SAOCaseNumber", _sAOCaseNumber);
                    _sAOCaseNumber = value;
                    OnPropertyChanged("SAOCaseNumber");
                }
            }
        }
        private string _sAOCaseNumber;
    
        [DataMember]
        public Nullable<short> CaseSecurity
        {
            get { return _caseSecurity; }
            set
            {
                if (_caseSecurity != value)
                {
                    PublishChanged(@"CaseSecurity", _caseSecurity, value);
                    ChangeTracker.RecordOriginalValue("CaseSecurity", _caseSecurity);
                    _caseSecurity = value;
                    OnPropertyChanged("CaseSecurity");
                }
            }
        }
        private Nullable<short> _caseSecurity;
    
        [DataMember]
        public string CaseStatus
        {
            get { return _caseStatus; }
            set
            {
                if (_caseStatus != value)
                {
                    PublishChanged(@"CaseStatus", _caseStatus, value);
                    ChangeTracker.RecordOriginalValue("CaseStatus", _caseStatus);
                    _caseStatus = value;
                    OnPropertyChanged("CaseStatus");
                }
            }
        }
        private string _caseStatus;
    
        [DataMember]
        public string ArrestingCaseNumber
        {
            get { return _arrestingCaseNumber; }
            set
            {
                if (_arrestingCaseNumber != value)
                {
                    PublishChanged(@"ArrestingCaseNumber", _arrestingCaseNumber, value);
                    ChangeTracker.RecordOriginalValue("ArrestingCaseNumber", _arrestingCaseNumber);
                    _arrestingCaseNumber = value;
                    OnPropertyChanged("ArrestingCaseNumber");
                }
            }
        }
        private string _arrestingCaseNumber;
    
        [DataMember]
        public Nullable<System.DateTime> ArrestDate
        {
            get { return _arrestDate; }
            set
            {
                if (_arrestDate != value)
                {
                    PublishChanged(@"ArrestDate", _arrestDate, value);
                    ChangeTracker.RecordOriginalValue("ArrestDate", _arrestDate);
                    _arrestDate = value;
                    OnPropertyChanged("ArrestDate");
                }
            }
        }
        private Nullable<System.DateTime> _arrestDate;
    
        [DataMember]
        public Nullable<int> AgencyID
        {
            get { return _agencyID; }
            set
            {
                if (_agencyID != value)
                {
                    PublishChanged(@"AgencyID", _agencyID, value);
                    ChangeTracker.RecordOriginalValue("AgencyID", _agencyID);
                    _agencyID = value;
                    OnPropertyChanged("AgencyID");
                }
            }
        }
        private Nullable<int> _agencyID;
    
        [DataMember]
        public Nullable<int> OfficerID
        {
            get { return _officerID; }
            set
            {
                if (_officerID != value)
                {
                    PublishChanged(@"OfficerID", _officerID, value);
                    ChangeTracker.RecordOriginalValue("OfficerID", _officerID);
                    _officerID = value;
                    OnPropertyChanged("OfficerID");
                }
            }
        }
        private Nullable<int> _officerID;
    
        [DataMember]
        public Nullable<int> JurisdictionID
        {
            get { return _jurisdictionID; }
            set
            {
                if (_jurisdictionID != value)
                {
                    PublishChanged(@"JurisdictionID", _jurisdictionID, value);
                    ChangeTracker.RecordOriginalValue("JurisdictionID", _jurisdictionID);
                    _jurisdictionID = value;
                    OnPropertyChanged("JurisdictionID");
                }
            }
        }
        private Nullable<int> _jurisdictionID;
    
        [DataMember]
        public Nullable<int> ArrestLocationID
        {
            get { return _arrestLocationID; }
            set
            {
                if (_arrestLocationID != value)
                {
                    PublishChanged(@"ArrestLocationID", _arrestLocationID, value);
                    ChangeTracker.RecordOriginalValue("ArrestLocationID", _arrestLocationID);
                    _arrestLocationID = value;
                    OnPropertyChanged("ArrestLocationID");
                }
            }
        }
        private Nullable<int> _arrestLocationID;
    
        [DataMember]
        public string JailNumber
        {
            get { return _jailNumber; }
            set
            {
                if (_jailNumber != value)
                {
                    PublishChanged(@"JailNumber", _jailNumber, value);
                    ChangeTracker.RecordOriginalValue("JailNumber", _jailNumber);
                    _jailNumber = value;
                    OnPropertyChanged("JailNumber");
                }
            }
        }
        private string _jailNumber;
    
        [DataMember]
        public string PartyPassword
        {
            get { return _partyPassword; }
            set
            {
                if (_partyPassword != value)
                {
                    PublishChanged(@"PartyPassword", _partyPassword, value);
                    ChangeTracker.RecordOriginalValue("PartyPassword", _partyPassword);
                    _partyPassword = value;
                    OnPropertyChanged("PartyPassword");
                }
            }
        }
        private string _partyPassword;
    
        [DataMember]
        public string MessageType
        {
            get { return _messageType; }
            set
            {
                if (_messageType != value)
                {
                    PublishChanged(@"MessageType", _messageType, value);
                    ChangeTracker.RecordOriginalValue("MessageType", _messageType);
                    _messageType = value;
                    OnPropertyChanged("MessageType");
                }
            }
        }
        private string _messageType;
    
        [DataMember]
        public Nullable<int> CourtTypeID
        {
            get { return _courtTypeID; }
            set
            {
                if (_courtTypeID != value)
                {
                    PublishChanged(@"CourtTypeID", _courtTypeID, value);
                    ChangeTracker.RecordOriginalValue("CourtTypeID", _courtTypeID);
                    if (!IsDeserializing)
                    {
                        if (this.CourtType != null && this.CourtType.CourtTypeID != value)
                        {
                            this.CourtType = null;
                        }
                    }
                    _courtTypeID = value;
                    OnPropertyChanged("CourtTypeID");
                }
            }
        }
        private Nullable<int> _courtTypeID = 0;
    
        [DataMember]
        public Nullable<int> CaseTypeID
        {
            get { return _caseTypeID; }
            set
            {
                if (_caseTypeID != value)
                {
                    PublishChanged(@"CaseTypeID", _caseTypeID, value);
                    ChangeTracker.RecordOriginalValue("CaseTypeID", _caseTypeID);
                    if (!IsDeserializing)
                    {
                        if (this.CaseType != null && this.CaseType.CaseTypeID != value)
                        {
                            this.CaseType = null;
                        }
                    }
                    _caseTypeID = value;
                    OnPropertyChanged("CaseTypeID");
                }
            }
        }
        private Nullable<int> _caseTypeID;
    
        [DataMember]
        public Nullable<int> CountyBranchID
        {
            get { return _countyBranchID; }
            set
            {
                if (_countyBranchID != value)
                {
                    PublishChanged(@"CountyBranchID", _countyBranchID, value);
                    ChangeTracker.RecordOriginalValue("CountyBranchID", _countyBranchID);
                    if (!IsDeserializing)
                    {
                        if (this.CountyBranch != null && this.CountyBranch.CountyBranchID != value)
                        {
                            this.CountyBranch = null;
                        }
                    }
                    _countyBranchID = value;
                    OnPropertyChanged("CountyBranchID");
                }
            }
        }
        private Nullable<int> _countyBranchID;
    
        [DataMember]
        public Nullable<int> CaseOpenYear
        {
            get { return _caseOpenYear; }
            set
            {
                if (_caseOpenYear != value)
                {
                    PublishChanged(@"CaseOpenYear", _caseOpenYear, value);
                    ChangeTracker.RecordOriginalValue("CaseOpenYear", _caseOpenYear);
                    _caseOpenYear = value;
                    OnPropertyChanged("CaseOpenYear");
                }
            }
        }
        private Nullable<int> _caseOpenYear;
    
        [DataMember]
        public int CaseSequenceNumber
        {
            get { return _caseSequenceNumber; }
            set
            {
                if (_caseSequenceNumber != value)
                {
                    PublishChanged(@"CaseSequenceNumber", _caseSequenceNumber, value);
                    ChangeTracker.RecordOriginalValue("CaseSequenceNumber", _caseSequenceNumber);
                    _caseSequenceNumber = value;
                    OnPropertyChanged("CaseSequenceNumber");
                }
            }
        }
        private int _caseSequenceNumber;
    
        [DataMember]
        public string DefendantIdentifier
        {
            get { return _defendantIdentifier; }
            set
            {
                if (_defendantIdentifier != value)
                {
                    PublishChanged(@"DefendantIdentifier", _defendantIdentifier, value);
                    ChangeTracker.RecordOriginalValue("DefendantIdentifier", _defendantIdentifier);
                    _defendantIdentifier = value;
                    OnPropertyChanged("DefendantIdentifier");
                }
            }
        }
        private string _defendantIdentifier;
    
        [DataMember]
        public Nullable<System.DateTime> CapiasDate
        {
            get { return _capiasDate; }
            set
            {
                if (_capiasDate != value)
                {
                    PublishChanged(@"CapiasDate", _capiasDate, value);
                    ChangeTracker.RecordOriginalValue("CapiasDate", _capiasDate);
                    _capiasDate = value;
                    OnPropertyChanged("CapiasDate");
                }
            }
        }
        private Nullable<System.DateTime> _capiasDate;
    
        [DataMember]
        public Nullable<System.DateTime> RearrestDate
        {
            get { return _rearrestDate; }
            set
            {
                if (_rearrestDate != value)
                {
                    PublishChanged(@"RearrestDate", _rearrestDate, value);
                    ChangeTracker.RecordOriginalValue("RearrestDate", _rearrestDate);
                    _rearrestDate = value;
                    OnPropertyChanged("RearrestDate");
                }
            }
        }
        private Nullable<System.DateTime> _rearrestDate;
    
        [DataMember]
        public Nullable<int> TrialType
        {
            get { return _trialType; }
            set
            {
                if (_trialType != value)
                {
                    PublishChanged(@"TrialType", _trialType, value);
                    ChangeTracker.RecordOriginalValue("TrialType", _trialType);
                    _trialType = value;
                    OnPropertyChanged("TrialType");
                }
            }
        }
        private Nullable<int> _trialType;
    
        [DataMember]
        public Nullable<bool> ActiveProbation
        {
            get { return _activeProbation; }
            set
            {
                if (_activeProbation != value)
                {
                    PublishChanged(@"ActiveProbation", _activeProbation, value);
                    ChangeTracker.RecordOriginalValue("ActiveProbation", _activeProbation);
                    _activeProbation = value;
                    OnPropertyChanged("ActiveProbation");
                }
            }
        }
        private Nullable<bool> _activeProbation;
    
        [DataMember]
        public Nullable<System.DateTime> ProbationStartDate
        {
            get { return _probationStartDate; }
            set
            {
                if (_probationStartDate != value)
                {
                    PublishChanged(@"ProbationStartDate", _probationStartDate, value);
                    ChangeTracker.RecordOriginalValue("ProbationStartDate", _probationStartDate);
                    _probationStartDate = value;
                    OnPropertyChanged("ProbationStartDate");
                }
            }
        }
        private Nullable<System.DateTime> _probationStartDate;
    
        [DataMember]
        public Nullable<System.DateTime> ProbationEndDate
        {
            get { return _probationEndDate; }
            set
            {
                if (_probationEndDate != value)
                {
                    PublishChanged(@"ProbationEndDate", _probationEndDate, value);
                    ChangeTracker.RecordOriginalValue("ProbationEndDate", _probationEndDate);
                    _probationEndDate = value;
                    OnPropertyChanged("ProbationEndDate");
                }
            }
        }
        private Nullable<System.DateTime> _probationEndDate;
    
        [DataMember]
        public Nullable<bool> ActiveProcess
        {
            get { return _activeProcess; }
            set
            {
                if (_activeProcess != value)
                {
                    PublishChanged(@"ActiveProcess", _activeProcess, value);
                    ChangeTracker.RecordOriginalValue("ActiveProcess", _activeProcess);
                    _activeProcess = value;
                    OnPropertyChanged("ActiveProcess");
                }
            }
        }
        private Nullable<bool> _activeProcess;
    
        [DataMember]
        public string CustodyLocationCode
        {
            get { return _custodyLocationCode; }
            set
            {
                if (_custodyLocationCode != value)
                {
                    PublishChanged(@"CustodyLocationCode", _custodyLocationCode, value);
                    ChangeTracker.RecordOriginalValue("CustodyLocationCode", _custodyLocationCode);
                    _custodyLocationCode = value;
                    OnPropertyChanged("CustodyLocationCode");
                }
            }
        }
        private string _custodyLocationCode;
    
        [DataMember]
        public Nullable<System.DateTime> ReOpenDate
        {
            get { return _reOpenDate; }
            set
            {
                if (_reOpenDate != value)
                {
                    PublishChanged(@"ReOpenDate", _reOpenDate, value);
                    ChangeTracker.RecordOriginalValue("ReOpenDate", _reOpenDate);
                    _reOpenDate = value;
                    OnPropertyChanged("ReOpenDate");
                }
            }
        }
        private Nullable<System.DateTime> _reOpenDate;
    
        [DataMember]
        public string ReOpenReason
        {
            get { return _reOpenReason; }
            set
            {
                if (_reOpenReason != value)
                {
                    PublishChanged(@"ReOpenReason", _reOpenReason, value);
                    ChangeTracker.RecordOriginalValue("ReOpenReason", _reOpenReason);
                    _reOpenReason = value;
                    OnPropertyChanged("ReOpenReason");
                }
            }
        }
        private string _reOpenReason;
    
        [DataMember]
        public Nullable<System.DateTime> ReOpenCloseDate
        {
            get { return _reOpenCloseDate; }
            set
            {
                if (_reOpenCloseDate != value)
                {
                    PublishChanged(@"ReOpenCloseDate", _reOpenCloseDate, value);
                    ChangeTracker.RecordOriginalValue("ReOpenCloseDate", _reOpenCloseDate);
                    _reOpenCloseDate = value;
                    OnPropertyChanged("ReOpenCloseDate");
                }
            }
        }
        private Nullable<System.DateTime> _reOpenCloseDate;
    
        [DataMember]
        public Nullable<bool> WaiveSpeedyTrial
        {
            get { return _waiveSpeedyTrial; }
            set
            {
                if (_waiveSpeedyTrial != value)
                {
                    PublishChanged(@"WaiveSpeedyTrial", _waiveSpeedyTrial, value);
                    ChangeTracker.RecordOriginalValue("WaiveSpeedyTrial", _waiveSpeedyTrial);
                    _waiveSpeedyTrial = value;
                    OnPropertyChanged("WaiveSpeedyTrial");
                }
            }
        }
        private Nullable<bool> _waiveSpeedyTrial;
    
        [DataMember]
        public Nullable<System.DateTime> SentToCollectionDate
        {
            get { return _sentToCollectionDate; }
            set
            {
                if (_sentToCollectionDate != value)
                {
                    PublishChanged(@"SentToCollectionDate", _sentToCollectionDate, value);
                    ChangeTracker.RecordOriginalValue("SentToCollectionDate", _sentToCollectionDate);
                    _sentToCollectionDate = value;
                    OnPropertyChanged("SentToCollectionDate");
                }
            }
        }
        private Nullable<System.DateTime> _sentToCollectionDate;
    
        [DataMember]
        public Nullable<decimal> SentToCollectionAmount
        {
            get { return _sentToCollectionAmount; }
            set
            {
                if (_sentToCollectionAmount != value)
                {
                    PublishChanged(@"SentToCollectionAmount", _sentToCollectionAmount, value);
                    ChangeTracker.RecordOriginalValue("SentToCollectionAmount", _sentToCollectionAmount);
                    _sentToCollectionAmount = value;
                    OnPropertyChanged("SentToCollectionAmount");
                }
            }
        }
        private Nullable<decimal> _sentToCollectionAmount;
    
        [DataMember]
        public Nullable<System.DateTime> PIACallDate
        {
            get { return _pIACallDate; }
            set
            {
                if (_pIACallDate != value)
                {
                    PublishChanged(@"PIACallDate", _pIACallDate, value);
                    ChangeTracker.RecordOriginalValue("PIACallDate", _pIACallDate);
                    _pIACallDate = value;
                    OnPropertyChanged("PIACallDate");
                }
            }
        }
        private Nullable<System.DateTime> _pIACallDate;
    
        [DataMember]
        public Nullable<System.DateTime> PIAFormsSentDate
        {
            get { return _pIAFormsSentDate; }
            set
            {
                if (_pIAFormsSentDate != value)
                {
                    PublishChanged(@"PIAFormsSentDate", _pIAFormsSentDate, value);
                    ChangeTracker.RecordOriginalValue("PIAFormsSentDate", _pIAFormsSentDate);
                    _pIAFormsSentDate = value;
                    OnPropertyChanged("PIAFormsSentDate");
                }
            }
        }
        private Nullable<System.DateTime> _pIAFormsSentDate;
    
        [DataMember]
        public Nullable<int> TransferredToCaseID
        {
            get { return _transferredToCaseID; }
            set
            {
                if (_transferredToCaseID != value)
                {
                    PublishChanged(@"TransferredToCaseID", _transferredToCaseID, value);
                    ChangeTracker.RecordOriginalValue("TransferredToCaseID", _transferredToCaseID);
                    _transferredToCaseID = value;
                    OnPropertyChanged("TransferredToCaseID");
                }
            }
        }
        private Nullable<int> _transferredToCaseID;
    
        [DataMember]
        public Nullable<System.DateTime> TransferredDate
        {
            get { return _transferredDate; }
            set
            {
                if (_transferredDate != value)
                {
                    PublishChanged(@"TransferredDate", _transferredDate, value);
                    ChangeTracker.RecordOriginalValue("TransferredDate", _transferredDate);
                    _transferredDate = value;
                    OnPropertyChanged("TransferredDate");
                }
            }
        }
        private Nullable<System.DateTime> _transferredDate;
    
        [DataMember]
        public string SchoolElection
        {
            get { return _schoolElection; }
            set
            {
                if (_schoolElection != value)
                {
                    PublishChanged(@"SchoolElection", _schoolElection, value);
                    ChangeTracker.RecordOriginalValue("SchoolElection", _schoolElection);
                    _schoolElection = value;
                    OnPropertyChanged("SchoolElection");
                }
            }
        }
        private string _schoolElection;
    
        [DataMember]
        public string DispositionCode
        {
            get { return _dispositionCode; }
            set
            {
                if (_dispositionCode != value)
                {
                    PublishChanged(@"DispositionCode", _dispositionCode, value);
                    ChangeTracker.RecordOriginalValue("DispositionCode", _dispositionCode);
                    _dispositionCode = value;
                    OnPropertyChanged("DispositionCode");
                }
            }
        }
        private string _dispositionCode;
    
        [DataMember]
        public Nullable<System.DateTime> DispositionDate
        {
            get { return _dispositionDate; }
            set
            {
                if (_dispositionDate != value)
                {
                    PublishChanged(@"DispositionDate", _dispositionDate, value);
                    ChangeTracker.RecordOriginalValue("DispositionDate", _dispositionDate);
                    _dispositionDate = value;
                    OnPropertyChanged("DispositionDate");
                }
            }
        }
        private Nullable<System.DateTime> _dispositionDate;
    
        [DataMember]
        public Nullable<int> DispositionJudgeID
        {
            get { return _dispositionJudgeID; }
            set
            {
                if (_dispositionJudgeID != value)
                {
                    PublishChanged(@"DispositionJudgeID", _dispositionJudgeID, value);
                    ChangeTracker.RecordOriginalValue("DispositionJudgeID", _dispositionJudgeID);
                    _dispositionJudgeID = value;
                    OnPropertyChanged("DispositionJudgeID");
                }
            }
        }
        private Nullable<int> _dispositionJudgeID;
    
        [DataMember]
        public Nullable<decimal> ClaimAmount
        {
            get { return _claimAmount; }
            set
            {
                if (_claimAmount != value)
                {
                    PublishChanged(@"ClaimAmount", _claimAmount, value);
                    ChangeTracker.RecordOriginalValue("ClaimAmount", _claimAmount);
                    _claimAmount = value;
                    OnPropertyChanged("ClaimAmount");
                }
            }
        }
        private Nullable<decimal> _claimAmount;
    
        [DataMember]
        public Nullable<decimal> JudgmentAmount
        {
            get { return _judgmentAmount; }
            set
            {
                if (_judgmentAmount != value)
                {
                    PublishChanged(@"JudgmentAmount", _judgmentAmount, value);
                    ChangeTracker.RecordOriginalValue("JudgmentAmount", _judgmentAmount);
                    _judgmentAmount = value;
                    OnPropertyChanged("JudgmentAmount");
                }
            }
        }
        private Nullable<decimal> _judgmentAmount;
    
        [DataMember]
        public Nullable<System.DateTime> JudgmentDate
        {
            get { return _judgmentDate; }
            set
            {
                if (_judgmentDate != value)
                {
                    PublishChanged(@"JudgmentDate", _judgmentDate, value);
                    ChangeTracker.RecordOriginalValue("JudgmentDate", _judgmentDate);
                    _judgmentDate = value;
                    OnPropertyChanged("JudgmentDate");
                }
            }
        }
        private Nullable<System.DateTime> _judgmentDate;
    
        [DataMember]
        public string JudgmentCode
        {
            get { return _judgmentCode; }
            set
            {
                if (_judgmentCode != value)
                {
                    PublishChanged(@"JudgmentCode", _judgmentCode, value);
                    ChangeTracker.RecordOriginalValue("JudgmentCode", _judgmentCode);
                    _judgmentCode = value;
                    OnPropertyChanged("JudgmentCode");
                }
            }
        }
        private string _judgmentCode;
    
        [DataMember]
        public string JudgmentBookNumber
        {
            get { return _judgmentBookNumber; }
            set
            {
                if (_judgmentBookNumber != value)
                {
                    PublishChanged(@"JudgmentBookNumber", _judgmentBookNumber, value);
                    ChangeTracker.RecordOriginalValue("JudgmentBookNumber", _judgmentBookNumber);
                    _judgmentBookNumber = value;
                    OnPropertyChanged("JudgmentBookNumber");
                }
            }
        }
        private string _judgmentBookNumber;
    
        [DataMember]
        public string JudgmentPageNumber
        {
            get { return _judgmentPageNumber; }
            set
            {
                if (_judgmentPageNumber != value)
                {
                    PublishChanged(@"JudgmentPageNumber", _judgmentPageNumber, value);
                    ChangeTracker.RecordOriginalValue("JudgmentPageNumber", _judgmentPageNumber);
                    _judgmentPageNumber = value;
                    OnPropertyChanged("JudgmentPageNumber");
                }
            }
        }
        private string _judgmentPageNumber;
    
        [DataMember]
        public string JudgmentClerkFileNumber
        {
            get { return _judgmentClerkFileNumber; }
            set
            {
                if (_judgmentClerkFileNumber != value)
                {
                    PublishChanged(@"JudgmentClerkFileNumber", _judgmentClerkFileNumber, value);
                    ChangeTracker.RecordOriginalValue("JudgmentClerkFileNumber", _judgmentClerkFileNumber);
                    _judgmentClerkFileNumber = value;
                    OnPropertyChanged("JudgmentClerkFileNumber");
                }
            }
        }
        private string _judgmentClerkFileNumber;
    
        [DataMember]
        public Nullable<System.DateTime> TitleIssueDate
        {
            get { return _titleIssueDate; }
            set
            {
                if (_titleIssueDate != value)
                {
                    PublishChanged(@"TitleIssueDate", _titleIssueDate, value);
                    ChangeTracker.RecordOriginalValue("TitleIssueDate", _titleIssueDate);
                    _titleIssueDate = value;
                    OnPropertyChanged("TitleIssueDate");
                }
            }
        }
        private Nullable<System.DateTime> _titleIssueDate;
    
        [DataMember]
        public Nullable<System.DateTime> ForeclosureSaleDate
        {
            get { return _foreclosureSaleDate; }
            set
            {
                if (_foreclosureSaleDate != value)
                {
                    PublishChanged(@"ForeclosureSaleDate", _foreclosureSaleDate, value);
                    ChangeTracker.RecordOriginalValue("ForeclosureSaleDate", _foreclosureSaleDate);
                    _foreclosureSaleDate = value;
                    OnPropertyChanged("ForeclosureSaleDate");
                }
            }
        }
        private Nullable<System.DateTime> _foreclosureSaleDate;
    
        [DataMember]
        public Nullable<decimal> DocStamps
        {
            get { return _docStamps; }
            set
            {
                if (_docStamps != value)
                {
                    PublishChanged(@"DocStamps", _docStamps, value);
                    ChangeTracker.RecordOriginalValue("DocStamps", _docStamps);
                    _docStamps = value;
                    OnPropertyChanged("DocStamps");
                }
            }
        }
        private Nullable<decimal> _docStamps;
    
        [DataMember]
        public Nullable<bool> SaleFeePaid
        {
            get { return _saleFeePaid; }
            set
            {
                if (_saleFeePaid != value)
                {
                    PublishChanged(@"SaleFeePaid", _saleFeePaid, value);
                    ChangeTracker.RecordOriginalValue("SaleFeePaid", _saleFeePaid);
                    _saleFeePaid = value;
                    OnPropertyChanged("SaleFeePaid");
                }
            }
        }
        private Nullable<bool> _saleFeePaid;
    
        [DataMember]
        public Nullable<bool> ProofOfPublication
        {
            get { return _proofOfPublication; }
            set
            {
                if (_proofOfPublication != value)
                {
                    PublishChanged(@"ProofOfPublication", _proofOfPublication, value);
                    ChangeTracker.RecordOriginalValue("ProofOfPublication", _proofOfPublication);
                    _proofOfPublication = value;
                    OnPropertyChanged("ProofOfPublication");
                }
            }
        }
        private Nullable<bool> _proofOfPublication;
    
        [DataMember]
        public Nullable<decimal> EstateAmount
        {
            get { return _estateAmount; }
            set
            {
                if (_estateAmount != value)
                {
                    PublishChanged(@"EstateAmount", _estateAmount, value);
                    ChangeTracker.RecordOriginalValue("EstateAmount", _estateAmount);
                    _estateAmount = value;
                    OnPropertyChanged("EstateAmount");
                }
            }
        }
        private Nullable<decimal> _estateAmount;
    
        [DataMember]
        public Nullable<bool> Jury
        {
            get { return _jury; }
            set
            {
                if (_jury != value)
                {
                    PublishChanged(@"Jury", _jury, value);
                    ChangeTracker.RecordOriginalValue("Jury", _jury);
                    _jury = value;
                    OnPropertyChanged("Jury");
                }
            }
        }
        private Nullable<bool> _jury;
    
        [DataMember]
        public Nullable<bool> Contested
        {
            get { return _contested; }
            set
            {
                if (_contested != value)
                {
                    PublishChanged(@"Contested", _contested, value);
                    ChangeTracker.RecordOriginalValue("Contested", _contested);
                    _contested = value;
                    OnPropertyChanged("Contested");
                }
            }
        }
        private Nullable<bool> _contested;
    
        [DataMember]
        public Nullable<System.DateTime> LettersOfAdministrationDate
        {
            get { return _lettersOfAdministrationDate; }
            set
            {
                if (_lettersOfAdministrationDate != value)
                {
                    PublishChanged(@"LettersOfAdministrationDate", _lettersOfAdministrationDate, value);
                    ChangeTracker.RecordOriginalValue("LettersOfAdministrationDate", _lettersOfAdministrationDate);
                    _lettersOfAdministrationDate = value;
                    OnPropertyChanged("LettersOfAdministrationDate");
                }
            }
        }
        private Nullable<System.DateTime> _lettersOfAdministrationDate;
    
        [DataMember]
        public Nullable<decimal> ServiceOfProcess
        {
            get { return _serviceOfProcess; }
            set
            {
                if (_serviceOfProcess != value)
                {
                    PublishChanged(@"ServiceOfProcess", _serviceOfProcess, value);
                    ChangeTracker.RecordOriginalValue("ServiceOfProcess", _serviceOfProcess);
                    _serviceOfProcess = value;
                    OnPropertyChanged("ServiceOfProcess");
                }
            }
        }
        private Nullable<decimal> _serviceOfProcess;
    
        [DataMember]
        public Nullable<decimal> AttorneyFees
        {
            get { return _attorneyFees; }
            set
            {
                if (_attorneyFees != value)
                {
                    PublishChanged(@"AttorneyFees", _attorneyFees, value);
                    ChangeTracker.RecordOriginalValue("AttorneyFees", _attorneyFees);
                    _attorneyFees = value;
                    OnPropertyChanged("AttorneyFees");
                }
            }
        }
        private Nullable<decimal> _attorneyFees;
    
        [DataMember]
        public Nullable<decimal> Interest
        {
            get { return _interest; }
            set
            {
                if (_interest != value)
                {
                    PublishChanged(@"Interest", _interest, value);
                    ChangeTracker.RecordOriginalValue("Interest", _interest);
                    _interest = value;
                    OnPropertyChanged("Interest");
                }
            }
        }
        private Nullable<decimal> _interest;
    
        [DataMember]
        public string Remark
        {
            get { return _remark; }
            set
            {
                if (_remark != value)
                {
                    PublishChanged(@"Remark", _remark, value);
                    ChangeTracker.RecordOriginalValue("Remark", _remark);
                    _remark = value;
                    OnPropertyChanged("Remark");
                }
            }
        }
        private string _remark;
    
        [DataMember]
        public Nullable<int> ConsolidatedToCaseID
        {
            get { return _consolidatedToCaseID; }
            set
            {
                if (_consolidatedToCaseID != value)
                {
                    PublishChanged(@"ConsolidatedToCaseID", _consolidatedToCaseID, value);
                    ChangeTracker.RecordOriginalValue("ConsolidatedToCaseID", _consolidatedToCaseID);
                    _consolidatedToCaseID = value;
                    OnPropertyChanged("ConsolidatedToCaseID");
                }
            }
        }
        private Nullable<int> _consolidatedToCaseID;
    
        [DataMember]
        public Nullable<System.DateTime> ConsolidatedDate
        {
            get { return _consolidatedDate; }
            set
            {
                if (_consolidatedDate != value)
                {
                    PublishChanged(@"ConsolidatedDate", _consolidatedDate, value);
                    ChangeTracker.RecordOriginalValue("ConsolidatedDate", _consolidatedDate);
                    _consolidatedDate = value;
                    OnPropertyChanged("ConsolidatedDate");
                }
            }
        }
        private Nullable<System.DateTime> _consolidatedDate;
    
        [DataMember]
        public Nullable<bool> NeedToDisburseFunds
        {
            get { return _needToDisburseFunds; }
            set
            {
                if (_needToDisburseFunds != value)
                {
                    PublishChanged(@"NeedToDisburseFunds", _needToDisburseFunds, value);
                    ChangeTracker.RecordOriginalValue("NeedToDisburseFunds", _needToDisburseFunds);
                    _needToDisburseFunds = value;
                    OnPropertyChanged("NeedToDisburseFunds");
                }
            }
        }
        private Nullable<bool> _needToDisburseFunds;
    
        [DataMember]
        public Nullable<System.DateTime> RetentionDate
        {
            get { return _retentionDate; }
            set
            {
                if (_retentionDate != value)
                {
                    PublishChanged(@"RetentionDate", _retentionDate, value);
                    ChangeTracker.RecordOriginalValue("RetentionDate", _retentionDate);
                    _retentionDate = value;
                    OnPropertyChanged("RetentionDate");
                }
            }
        }
        private Nullable<System.DateTime> _retentionDate;
    
        [DataMember]
        public Nullable<int> PurgeID
        {
            get { return _purgeID; }
            set
            {
                if (_purgeID != value)
                {
                    PublishChanged(@"PurgeID", _purgeID, value);
                    ChangeTracker.RecordOriginalValue("PurgeID", _purgeID);
                    _purgeID = value;
                    OnPropertyChanged("PurgeID");
                }
            }
        }
        private Nullable<int> _purgeID;
    
        [DataMember]
        public Nullable<System.DateTime> PurgeDate
        {
            get { return _purgeDate; }
            set
            {
                if (_purgeDate != value)
                {
                    PublishChanged(@"PurgeDate", _purgeDate, value);
                    ChangeTracker.RecordOriginalValue("PurgeDate", _purgeDate);
                    _purgeDate = value;
                    OnPropertyChanged("PurgeDate");
                }
            }
        }
        private Nullable<System.DateTime> _purgeDate;
    
        [DataMember]
        public Nullable<bool> PurgeDocumentationComplete
        {
            get { return _purgeDocumentationComplete; }
            set
            {
                if (_purgeDocumentationComplete != value)
                {
                    PublishChanged(@"PurgeDocumentationComplete", _purgeDocumentationComplete, value);
                    ChangeTracker.RecordOriginalValue("PurgeDocumentationComplete", _purgeDocumentationComplete);
                    _purgeDocumentationComplete = value;
                    OnPropertyChanged("PurgeDocumentationComplete");
                }
            }
        }
        private Nullable<bool> _purgeDocumentationComplete;
    
        [DataMember]
        public string MarriageWifeMaidenName
        {
            get { return _marriageWifeMaidenName; }
            set
            {
                if (_marriageWifeMaidenName != value)
                {
                    PublishChanged(@"MarriageWifeMaidenName", _marriageWifeMaidenName, value);
                    ChangeTracker.RecordOriginalValue("MarriageWifeMaidenName", _marriageWifeMaidenName);
                    _marriageWifeMaidenName = value;
                    OnPropertyChanged("MarriageWifeMaidenName");
                }
            }
        }
        private string _marriageWifeMaidenName;
    
        [DataMember]
        public string MarriageCounty
        {
            get { return _marriageCounty; }
            set
            {
                if (_marriageCounty != value)
                {
                    PublishChanged(@"MarriageCounty", _marriageCounty, value);
                    ChangeTracker.RecordOriginalValue("MarriageCounty", _marriageCounty);
                    _marriageCounty = value;
                    OnPropertyChanged("MarriageCounty");
                }
            }
        }
        private string _marriageCounty;
    
        [DataMember]
        public string MarriageStateCode
        {
            get { return _marriageStateCode; }
            set
            {
                if (_marriageStateCode != value)
                {
                    PublishChanged(@"MarriageStateCode", _marriageStateCode, value);
                    ChangeTracker.RecordOriginalValue("MarriageStateCode", _marriageStateCode);
                    _marriageStateCode = value;
                    OnPropertyChanged("MarriageStateCode");
                }
            }
        }
        private string _marriageStateCode;
    
        [DataMember]
        public Nullable<System.DateTime> MarriageDate
        {
            get { return _marriageDate; }
            set
            {
                if (_marriageDate != value)
                {
                    PublishChanged(@"MarriageDate", _marriageDate, value);
                    ChangeTracker.RecordOriginalValue("MarriageDate", _marriageDate);
                    _marriageDate = value;
                    OnPropertyChanged("MarriageDate");
                }
            }
        }
        private Nullable<System.DateTime> _marriageDate;
    
        [DataMember]
        public Nullable<int> DissolutionNumLivingChildren
        {
            get { return _dissolutionNumLivingChildren; }
            set
            {
                if (_dissolutionNumLivingChildren != value)
                {
                    PublishChanged(@"DissolutionNumLivingChildren", _dissolutionNumLivingChildren, value);
                    ChangeTracker.RecordOriginalValue("DissolutionNumLivingChildren", _dissolutionNumLivingChildren);
                    _dissolutionNumLivingChildren = value;
                    OnPropertyChanged("DissolutionNumLivingChildren");
                }
            }
        }
        private Nullable<int> _dissolutionNumLivingChildren;
    
        [DataMember]
        public Nullable<int> DissolutionNumChildrenUnder18
        {
            get { return _dissolutionNumChildrenUnder18; }
            set
            {
                if (_dissolutionNumChildrenUnder18 != value)
                {
                    PublishChanged(@"DissolutionNumChildrenUnder18", _dissolutionNumChildrenUnder18, value);
                    ChangeTracker.RecordOriginalValue("DissolutionNumChildrenUnder18", _dissolutionNumChildrenUnder18);
                    _dissolutionNumChildrenUnder18 = value;
                    OnPropertyChanged("DissolutionNumChildrenUnder18");
                }
            }
        }
        private Nullable<int> _dissolutionNumChildrenUnder18;
    
        [DataMember]
        public string WifeCounty
        {
            get { return _wifeCounty; }
            set
            {
                if (_wifeCounty != value)
                {
                    PublishChanged(@"WifeCounty", _wifeCounty, value);
                    ChangeTracker.RecordOriginalValue("WifeCounty", _wifeCounty);
                    _wifeCounty = value;
                    OnPropertyChanged("WifeCounty");
                }
            }
        }
        private string _wifeCounty;
    
        [DataMember]
        public string HusbandCounty
        {
            get { return _husbandCounty; }
            set
            {
                if (_husbandCounty != value)
                {
                    PublishChanged(@"HusbandCounty", _husbandCounty, value);
                    ChangeTracker.RecordOriginalValue("HusbandCounty", _husbandCounty);
                    _husbandCounty = value;
                    OnPropertyChanged("HusbandCounty");
                }
            }
        }
        private string _husbandCounty;
    
        [DataMember]
        public Nullable<System.DateTime> JudgeSignatureDate
        {
            get { return _judgeSignatureDate; }
            set
            {
                if (_judgeSignatureDate != value)
                {
                    PublishChanged(@"JudgeSignatureDate", _judgeSignatureDate, value);
                    ChangeTracker.RecordOriginalValue("JudgeSignatureDate", _judgeSignatureDate);
                    _judgeSignatureDate = value;
                    OnPropertyChanged("JudgeSignatureDate");
                }
            }
        }
        private Nullable<System.DateTime> _judgeSignatureDate;
    
        [DataMember]
        public string CountryOfMarriage
        {
            get { return _countryOfMarriage; }
            set
            {
                if (_countryOfMarriage != value)
                {
                    PublishChanged(@"CountryOfMarriage", _countryOfMarriage, value);
                    ChangeTracker.RecordOriginalValue("CountryOfMarriage", _countryOfMarriage);
                    _countryOfMarriage = value;
                    OnPropertyChanged("CountryOfMarriage");
                }
            }
        }
        private string _countryOfMarriage;
    
        [DataMember]
        public Nullable<System.DateTime> ComplexCaseDate
        {
            get { return _complexCaseDate; }
            set
            {
                if (_complexCaseDate != value)
                {
                    PublishChanged(@"ComplexCaseDate", _complexCaseDate, value);
                    ChangeTracker.RecordOriginalValue("ComplexCaseDate", _complexCaseDate);
                    _complexCaseDate = value;
                    OnPropertyChanged("ComplexCaseDate");
                }
            }
        }
        private Nullable<System.DateTime> _complexCaseDate;
    
        [DataMember]
        public string AutoDispositionType
        {
            get { return _autoDispositionType; }
            set
            {
                if (_autoDispositionType != value)
                {
                    PublishChanged(@"AutoDispositionType", _autoDispositionType, value);
                    ChangeTracker.RecordOriginalValue("AutoDispositionType", _autoDispositionType);
                    _autoDispositionType = value;
                    OnPropertyChanged("AutoDispositionType");
                }
            }
        }
        private string _autoDispositionType;
    
        [DataMember]
        public string GeneralNotes
        {
            get { return _generalNotes; }
            set
            {
                if (_generalNotes != value)
                {
                    PublishChanged(@"GeneralNotes", _generalNotes, value);
                    ChangeTracker.RecordOriginalValue("GeneralNotes", _generalNotes);
                    _generalNotes = value;
                    OnPropertyChanged("GeneralNotes");
                }
            }
        }
        private string _generalNotes;
    
        [DataMember]
        public Nullable<System.DateTime> CertificateIssueDate
        {
            get { return _certificateIssueDate; }
            set
            {
                if (_certificateIssueDate != value)
                {
                    PublishChanged(@"CertificateIssueDate", _certificateIssueDate, value);
                    ChangeTracker.RecordOriginalValue("CertificateIssueDate", _certificateIssueDate);
                    _certificateIssueDate = value;
                    OnPropertyChanged("CertificateIssueDate");
                }
            }
        }
        private Nullable<System.DateTime> _certificateIssueDate;
    
        [DataMember]
        public Nullable<bool> CountyHeld
        {
            get { return _countyHeld; }
            set
            {
                if (_countyHeld != value)
                {
                    PublishChanged(@"CountyHeld", _countyHeld, value);
                    ChangeTracker.RecordOriginalValue("CountyHeld", _countyHeld);
                    _countyHeld = value;
                    OnPropertyChanged("CountyHeld");
                }
            }
        }
        private Nullable<bool> _countyHeld;
    
        [DataMember]
        public string ParcelID
        {
            get { return _parcelID; }
            set
            {
                if (_parcelID != value)
                {
                    PublishChanged(@"ParcelID", _parcelID, value);
                    ChangeTracker.RecordOriginalValue("ParcelID", _parcelID);
                    _parcelID = value;
                    OnPropertyChanged("ParcelID");
                }
            }
        }
        private string _parcelID;
    
        [DataMember]
        public string LegalDescription
        {
            get { return _legalDescription; }
            set
            {
                if (_legalDescription != value)
                {
                    PublishChanged(@"LegalDescription", _legalDescription, value);
                    ChangeTracker.RecordOriginalValue("LegalDescription", _legalDescription);
                    _legalDescription = value;
                    OnPropertyChanged("LegalDescription");
                }
            }
        }
        private string _legalDescription;
    
        [DataMember]
        public string StreetAddress
        {
            get { return _streetAddress; }
            set
            {
                if (_streetAddress != value)
                {
                    PublishChanged(@"StreetAddress", _streetAddress, value);
                    ChangeTracker.RecordOriginalValue("StreetAddress", _streetAddress);
                    _streetAddress = value;
                    OnPropertyChanged("StreetAddress");
                }
            }
        }
        private string _streetAddress;
    
        [DataMember]
        public Nullable<System.DateTime> VerdictDate
        {
            get { return _verdictDate; }
            set
            {
                if (_verdictDate != value)
                {
                    PublishChanged(@"VerdictDate", _verdictDate, value);
                    ChangeTracker.RecordOriginalValue("VerdictDate", _verdictDate);
                    _verdictDate = value;
                    OnPropertyChanged("VerdictDate");
                }
            }
        }
        private Nullable<System.DateTime> _verdictDate;
    
        [DataMember]
        public Nullable<bool> EstateTax
        {
            get { return _estateTax; }
            set
            {
                if (_estateTax != value)
                {
                    PublishChanged(@"EstateTax", _estateTax, value);
                    ChangeTracker.RecordOriginalValue("EstateTax", _estateTax);
                    _estateTax = value;
                    OnPropertyChanged("EstateTax");
                }
            }
        }
        private Nullable<bool> _estateTax;
    
        [DataMember]
        public Nullable<bool> Heirs
        {
            get { return _heirs; }
            set
            {
                if (_heirs != value)
                {
                    PublishChanged(@"Heirs", _heirs, value);
                    ChangeTracker.RecordOriginalValue("Heirs", _heirs);
                    _heirs = value;
                    OnPropertyChanged("Heirs");
                }
            }
        }
        private Nullable<bool> _heirs;
    
        [DataMember]
        public Nullable<int> SwornByOfficerID
        {
            get { return _swornByOfficerID; }
            set
            {
                if (_swornByOfficerID != value)
                {
                    PublishChanged(@"SwornByOfficerID", _swornByOfficerID, value);
                    ChangeTracker.RecordOriginalValue("SwornByOfficerID", _swornByOfficerID);
                    _swornByOfficerID = value;
                    OnPropertyChanged("SwornByOfficerID");
                }
            }
        }
        private Nullable<int> _swornByOfficerID;
    
        [DataMember]
        public Nullable<int> SwornByMagistrateID
        {
            get { return _swornByMagistrateID; }
            set
            {
                if (_swornByMagistrateID != value)
                {
                    PublishChanged(@"SwornByMagistrateID", _swornByMagistrateID, value);
                    ChangeTracker.RecordOriginalValue("SwornByMagistrateID", _swornByMagistrateID);
                    _swornByMagistrateID = value;
                    OnPropertyChanged("SwornByMagistrateID");
                }
            }
        }
        private Nullable<int> _swornByMagistrateID;
    
        [DataMember]
        public Nullable<System.DateTime> SwornByDate
        {
            get { return _swornByDate; }
            set
            {
                if (_swornByDate != value)
                {
                    PublishChanged(@"SwornByDate", _swornByDate, value);
                    ChangeTracker.RecordOriginalValue("SwornByDate", _swornByDate);
                    _swornByDate = value;
                    OnPropertyChanged("SwornByDate");
                }
            }
        }
        private Nullable<System.DateTime> _swornByDate;
    
        [DataMember]
        public Nullable<int> CreateByUserID
        {
            get { return _createByUserID; }
            set
            {
                if (_createByUserID != value)
                {
                    PublishChanged(@"CreateByUserID", _createByUserID, value);
                    ChangeTracker.RecordOriginalValue("CreateByUserID", _createByUserID);
                    _createByUserID = value;
                    OnPropertyChanged("CreateByUserID");
                }
            }
        }
        private Nullable<int> _createByUserID;
    
        [DataMember]
        public Nullable<System.DateTime> CreateDate
        {
            get { return _createDate == null ? DateTime.Now : _createDate; }
            set
            {
                if (_createDate != value)
                {
                    PublishChanged(@"CreateDate", _createDate, value);
                    ChangeTracker.RecordOriginalValue("CreateDate", _createDate);
                    _createDate = value;
                    OnPropertyChanged("CreateDate");
                }
            }
        }
        private Nullable<System.DateTime> _createDate;
    
        [DataMember]
        public Nullable<int> ModifyByUserID
        {
            get { return _modifyByUserID; }
            set
            {
                if (_modifyByUserID != value)
                {
                    PublishChanged(@"ModifyByUserID", _modifyByUserID, value);
                    ChangeTracker.RecordOriginalValue("ModifyByUserID", _modifyByUserID);
                    _modifyByUserID = value;
                    OnPropertyChanged("ModifyByUserID");
                }
            }
        }
        private Nullable<int> _modifyByUserID;
    
        [DataMember]
        public Nullable<System.DateTime> ModifyDate
        {
            get { return _modifyDate == null ? DateTime.Now : _modifyDate; }
            set
            {
                if (_modifyDate != value)
                {
                    PublishChanged(@"ModifyDate", _modifyDate, value);
                    ChangeTracker.RecordOriginalValue("ModifyDate", _modifyDate);
                    _modifyDate = value;
                    OnPropertyChanged("ModifyDate");
                }
            }
        }
        private Nullable<System.DateTime> _modifyDate;
    
        [DataMember]
        public Nullable<int> SentToCollectionAgencyID
        {
            get { return _sentToCollectionAgencyID; }
            set
            {
                if (_sentToCollectionAgencyID != value)
                {
                    PublishChanged(@"SentToCollectionAgencyID", _sentToCollectionAgencyID, value);
                    ChangeTracker.RecordOriginalValue("SentToCollectionAgencyID", _sentToCollectionAgencyID);
                    _sentToCollectionAgencyID = value;
                    OnPropertyChanged("SentToCollectionAgencyID");
                }
            }
        }
        private Nullable<int> _sentToCollectionAgencyID;
    
        [DataMember]
        public Nullable<bool> SentToJACS
        {
            get { return _sentToJACS; }
            set
            {
                if (_sentToJACS != value)
                {
                    PublishChanged(@"SentToJACS", _sentToJACS, value);
                    ChangeTracker.RecordOriginalValue("SentToJACS", _sentToJACS);
                    _sentToJACS = value;
                    OnPropertyChanged("SentToJACS");
                }
            }
        }
        private Nullable<bool> _sentToJACS;
    
        [DataMember]
        public Nullable<bool> RedactionNeeded
        {
            get { return _redactionNeeded; }
            set
            {
                if (_redactionNeeded != value)
                {
                    PublishChanged(@"RedactionNeeded", _redactionNeeded, value);
                    ChangeTracker.RecordOriginalValue("RedactionNeeded", _redactionNeeded);
                    _redactionNeeded = value;
                    OnPropertyChanged("RedactionNeeded");
                }
            }
        }
        private Nullable<bool> _redactionNeeded;
    
        [DataMember]
        public Nullable<decimal> ForeclosureSaleAmount
        {
            get { return _foreclosureSaleAmount; }
            set
            {
                if (_foreclosureSaleAmount != value)
                {
                    PublishChanged(@"ForeclosureSaleAmount", _foreclosureSaleAmount, value);
                    ChangeTracker.RecordOriginalValue("ForeclosureSaleAmount", _foreclosureSaleAmount);
                    _foreclosureSaleAmount = value;
                    OnPropertyChanged("ForeclosureSaleAmount");
                }
            }
        }
        private Nullable<decimal> _foreclosureSaleAmount;
    
        [DataMember]
        public string LowerTribunalCaseNumber
        {
            get { return _lowerTribunalCaseNumber; }
            set
            {
                if (_lowerTribunalCaseNumber != value)
                {
                    PublishChanged(@"LowerTribunalCaseNumber", _lowerTribunalCaseNumber, value);
                    ChangeTracker.RecordOriginalValue("LowerTribunalCaseNumber", _lowerTribunalCaseNumber);
                    _lowerTribunalCaseNumber = value;
                    OnPropertyChanged("LowerTribunalCaseNumber");
                }
            }
        }
        private string _lowerTribunalCaseNumber;

        [DataMember]
        public Nullable<int> BarcodeID
        {
            get { return _barcodeID; }
            set
            {
                if (_barcodeID != value)
                {
                    PublishChanged(@"BarcodeID", _barcodeID, value);
                    ChangeTracker.RecordOriginalValue("BarcodeID", _barcodeID);
                    _barcodeID = value;
                    OnPropertyChanged("BarcodeID");
                }
            }
        }
        private Nullable<int> _barcodeID;
    
        [DataMember]
        public int CaseCodeID
        {
            get { return _caseCodeID; }
            set
            {
                if (_caseCodeID != value)
                {
                    PublishChanged(@"CaseCodeID", _caseCodeID, value);
                    ChangeTracker.RecordOriginalValue("CaseCodeID", _caseCodeID);
                    _caseCodeID = value;
                    OnPropertyChanged("CaseCodeID");
                }
            }
        }
        private int _caseCodeID;
    
        [DataMember]
        public Nullable<System.DateTime> JudgmentRecordDate
        {
            get { return _judgmentRecordDate; }
            set
            {
                if (_judgmentRecordDate != value)
                {
                    PublishChanged(@"JudgmentRecordDate", _judgmentRecordDate, value);
                    ChangeTracker.RecordOriginalValue("JudgmentRecordDate", _judgmentRecordDate);
                    _judgmentRecordDate = value;
                    OnPropertyChanged("JudgmentRecordDate");
                }
            }
        }
        private Nullable<System.DateTime> _judgmentRecordDate;
    
        [DataMember]
        public Nullable<bool> NeedToDisburseGarnishmentFunds
        {
            get { return _needToDisburseGarnishmentFunds; }
            set
            {
                if (_needToDisburseGarnishmentFunds != value)
                {
                    PublishChanged(@"NeedToDisburseGarnishmentFunds", _needToDisburseGarnishmentFunds, value);
                    ChangeTracker.RecordOriginalValue("NeedToDisburseGarnishmentFunds", _needToDisburseGarnishmentFunds);
                    _needToDisburseGarnishmentFunds = value;
                    OnPropertyChanged("NeedToDisburseGarnishmentFunds");
                }
            }
        }
        private Nullable<bool> _needToDisburseGarnishmentFunds;
    
        [DataMember]
        public string ForeclosureStatus
        {
            get { return _foreclosureStatus; }
            set
            {
                if (_foreclosureStatus != value)
                {
                    PublishChanged(@"ForeclosureStatus", _foreclosureStatus, value);
                    ChangeTracker.RecordOriginalValue("ForeclosureStatus", _foreclosureStatus);
                    _foreclosureStatus = value;
                    OnPropertyChanged("ForeclosureStatus");
                }
            }
        }
        private string _foreclosureStatus;
    
        [DataMember]
        public Nullable<System.DateTime> ForeclosureStatusDate
        {
            get { return _foreclosureStatusDate; }
            set
            {
                if (_foreclosureStatusDate != value)
                {
                    PublishChanged(@"ForeclosureStatusDate", _foreclosureStatusDate, value);
                    ChangeTracker.RecordOriginalValue("ForeclosureStatusDate", _foreclosureStatusDate);
                    _foreclosureStatusDate = value;
                    OnPropertyChanged("ForeclosureStatusDate");
                }
            }
        }
        private Nullable<System.DateTime> _foreclosureStatusDate;
    
        [DataMember]
        public Nullable<int> ParentProbationCaseID
        {
            get { return _parentProbationCaseID; }
            set
            {
                if (_parentProbationCaseID != value)
                {
                    PublishChanged(@"ParentProbationCaseID", _parentProbationCaseID, value);
                    ChangeTracker.RecordOriginalValue("ParentProbationCaseID", _parentProbationCaseID);
                    _parentProbationCaseID = value;
                    OnPropertyChanged("ParentProbationCaseID");
                }
            }
        }
        private Nullable<int> _parentProbationCaseID;
    
        [DataMember]
        public string CaseStyle
        {
            get { return _caseStyle; }
            set
            {
                if (_caseStyle != value)
                {
                    PublishChanged(@"CaseStyle", _caseStyle, value);
                    ChangeTracker.RecordOriginalValue("CaseStyle", _caseStyle);
                    _caseStyle = value;
                    OnPropertyChanged("CaseStyle");
                }
            }
        }
        private string _caseStyle;
    
        [DataMember]
        public Nullable<bool> CaseStyleEdited
        {
            get { return _caseStyleEdited; }
            set
            {
                if (_caseStyleEdited != value)
                {
                    PublishChanged(@"CaseStyleEdited", _caseStyleEdited, value);
                    ChangeTracker.RecordOriginalValue("CaseStyleEdited", _caseStyleEdited);
                    _caseStyleEdited = value;
                    OnPropertyChanged("CaseStyleEdited");
                }
            }
        }
        private Nullable<bool> _caseStyleEdited;
    
        [DataMember]
        public string MarriageHusbandMaidenName
        {
            get { return _marriageHusbandMaidenName; }
            set
            {
                if (_marriageHusbandMaidenName != value)
                {
                    PublishChanged(@"MarriageHusbandMaidenName", _marriageHusbandMaidenName, value);
                    ChangeTracker.RecordOriginalValue("MarriageHusbandMaidenName", _marriageHusbandMaidenName);
                    _marriageHusbandMaidenName = value;
                    OnPropertyChanged("MarriageHusbandMaidenName");
                }
            }
        }
        private string _marriageHusbandMaidenName;
    
        [DataMember]
        public Nullable<bool> TotalCase
        {
            get { return _totalCase; }
            set
            {
                if (_totalCase != value)
                {
                    PublishChanged(@"TotalCase", _totalCase, value);
                    ChangeTracker.RecordOriginalValue("TotalCase", _totalCase);
                    _totalCase = value;
                    OnPropertyChanged("TotalCase");
                }
            }
        }
        private Nullable<bool> _totalCase;
    
        [DataMember]
        public string StatusChangeReason
        {
            get { return _statusChangeReason; }
            set
            {
                if (_statusChangeReason != value)
                {
                    PublishChanged(@"StatusChangeReason", _statusChangeReason, value);
                    ChangeTracker.RecordOriginalValue("StatusChangeReason", _statusChangeReason);
                    _statusChangeReason = value;
                    OnPropertyChanged("StatusChangeReason");
                }
            }
        }
        private string _statusChangeReason;
    
        [DataMember]
        public string StatusChangeComment
        {
            get { return _statusChangeComment; }
            set
            {
                if (_statusChangeComment != value)
                {
                    PublishChanged(@"StatusChangeComment", _statusChangeComment, value);
                    ChangeTracker.RecordOriginalValue("StatusChangeComment", _statusChangeComment);
                    _statusChangeComment = value;
                    OnPropertyChanged("StatusChangeComment");
                }
            }
        }
        private string _statusChangeComment;
    
        [DataMember]
        public Nullable<bool> ExcludeFromBCCS
        {
            get { return _excludeFromBCCS; }
            set
            {
                if (_excludeFromBCCS != value)
                {
                    PublishChanged(@"ExcludeFromBCCS", _excludeFromBCCS, value);
                    ChangeTracker.RecordOriginalValue("ExcludeFromBCCS", _excludeFromBCCS);
                    _excludeFromBCCS = value;
                    OnPropertyChanged("ExcludeFromBCCS");
                }
            }
        }
        private Nullable<bool> _excludeFromBCCS;
    
        [DataMember]
        public Nullable<int> CopiedFromCaseID
        {
            get { return _copiedFromCaseID; }
            set
            {
                if (_copiedFromCaseID != value)
                {
                    PublishChanged(@"CopiedFromCaseID", _copiedFromCaseID, value);
                    ChangeTracker.RecordOriginalValue("CopiedFromCaseID", _copiedFromCaseID);
                    _copiedFromCaseID = value;
                    OnPropertyChanged("CopiedFromCaseID");
                }
            }
        }
        private Nullable<int> _copiedFromCaseID;
    
        [DataMember]
        public Nullable<System.DateTime> CopiedDate
        {
            get { return _copiedDate; }
            set
            {
                if (_copiedDate != value)
                {
                    PublishChanged(@"CopiedDate", _copiedDate, value);
                    ChangeTracker.RecordOriginalValue("CopiedDate", _copiedDate);
                    _copiedDate = value;
                    OnPropertyChanged("CopiedDate");
                }
            }
        }
        private Nullable<System.DateTime> _copiedDate;
    
        [DataMember]
        public string LicenseNumber
        {
            get { return _licenseNumber; }
            set
            {
                if (_licenseNumber != value)
                {
                    PublishChanged(@"LicenseNumber", _licenseNumber, value);
                    ChangeTracker.RecordOriginalValue("LicenseNumber", _licenseNumber);
                    _licenseNumber = value;
                    OnPropertyChanged("LicenseNumber");
                }
            }
        }
        private string _licenseNumber;
    
        [DataMember]
        public Nullable<System.DateTime> IssueDate
        {
            get { return _issueDate; }
            set
            {
                if (_issueDate != value)
                {
                    PublishChanged(@"IssueDate", _issueDate, value);
                    ChangeTracker.RecordOriginalValue("IssueDate", _issueDate);
                    _issueDate = value;
                    OnPropertyChanged("IssueDate");
                }
            }
        }
        private Nullable<System.DateTime> _issueDate;
    
        [DataMember]
        public Nullable<int> IssueByUserID
        {
            get { return _issueByUserID; }
            set
            {
                if (_issueByUserID != value)
                {
                    PublishChanged(@"IssueByUserID", _issueByUserID, value);
                    ChangeTracker.RecordOriginalValue("IssueByUserID", _issueByUserID);
                    _issueByUserID = value;
                    OnPropertyChanged("IssueByUserID");
                }
            }
        }
        private Nullable<int> _issueByUserID;
    
        [DataMember]
        public string IssueConfirmationNumber
        {
            get { return _issueConfirmationNumber; }
            set
            {
                if (_issueConfirmationNumber != value)
                {
                    PublishChanged(@"IssueConfirmationNumber", _issueConfirmationNumber, value);
                    ChangeTracker.RecordOriginalValue("IssueConfirmationNumber", _issueConfirmationNumber);
                    _issueConfirmationNumber = value;
                    OnPropertyChanged("IssueConfirmationNumber");
                }
            }
        }
        private string _issueConfirmationNumber;
    
        [DataMember]
        public Nullable<System.DateTime> ExpirationDate
        {
            get { return _expirationDate; }
            set
            {
                if (_expirationDate != value)
                {
                    PublishChanged(@"ExpirationDate", _expirationDate, value);
                    ChangeTracker.RecordOriginalValue("ExpirationDate", _expirationDate);
                    _expirationDate = value;
                    OnPropertyChanged("ExpirationDate");
                }
            }
        }
        private Nullable<System.DateTime> _expirationDate;
    
        [DataMember]
        public Nullable<System.DateTime> ReprintDate
        {
            get { return _reprintDate; }
            set
            {
                if (_reprintDate != value)
                {
                    PublishChanged(@"ReprintDate", _reprintDate, value);
                    ChangeTracker.RecordOriginalValue("ReprintDate", _reprintDate);
                    _reprintDate = value;
                    OnPropertyChanged("ReprintDate");
                }
            }
        }
        private Nullable<System.DateTime> _reprintDate;
    
        [DataMember]
        public Nullable<int> ReprintByUserID
        {
            get { return _reprintByUserID; }
            set
            {
                if (_reprintByUserID != value)
                {
                    PublishChanged(@"ReprintByUserID", _reprintByUserID, value);
                    ChangeTracker.RecordOriginalValue("ReprintByUserID", _reprintByUserID);
                    _reprintByUserID = value;
                    OnPropertyChanged("ReprintByUserID");
                }
            }
        }
        private Nullable<int> _reprintByUserID;
    
        [DataMember]
        public string ReprintConfirmationNumber
        {
            get { return _reprintConfirmationNumber; }
            set
            {
                if (_reprintConfirmationNumber != value)
                {
                    PublishChanged(@"ReprintConfirmationNumber", _reprintConfirmationNumber, value);
                    ChangeTracker.RecordOriginalValue("ReprintConfirmationNumber", _reprintConfirmationNumber);
                    _reprintConfirmationNumber = value;
                    OnPropertyChanged("ReprintConfirmationNumber");
                }
            }
        }
        private string _reprintConfirmationNumber;

        #endregion

        #region Navigation Properties
    
        [DataMember]
        public TrackableCollection<cPartyImage> PartyImages
        {
            get
            {
                if (_partyImages == null)
                {
                    _partyImages = new TrackableCollection<cPartyImage>();
                    _partyImages.CollectionChanged += FixupPartyImages;
                }
                return _partyImages;
            }
            set
            {
                if (!ReferenceEquals(_partyImages, value))
                {
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        throw new InvalidOperationException("Cannot set the FixupChangeTrackingCollection when ChangeTracking is enabled");
                    }
                    if (_partyImages != null)
                    {
                        _partyImages.CollectionChanged -= FixupPartyImages;
                    }
                    _partyImages = value;
                    if (_partyImages != null)
                    {
                        _partyImages.CollectionChanged += FixupPartyImages;
                    }
                    OnNavigationPropertyChanged("PartyImages");
                }
            }
        }
        private TrackableCollection<cPartyImage> _partyImages;
    
        [DataMember]
        public cCaseType CaseType
        {
            get { return _caseType; }
            set
            {
                if (!ReferenceEquals(_caseType, value))
                {
                    var previousValue = _caseType;
                    _caseType = value;
                    FixupCaseType(previousValue);
                    OnNavigationPropertyChanged("CaseType");
                }
            }
        }
        private cCaseType _caseType;
    
        [DataMember]
        public cCourtType CourtType
        {
            get { return _courtType; }
            set
            {
                if (!ReferenceEquals(_courtType, value))
                {
                    var previousValue = _courtType;
                    _courtType = value;
                    FixupCourtType(previousValue);
                    OnNavigationPropertyChanged("CourtType");
                }
            }
        }
        private cCourtType _courtType;
    
        [DataMember]
        public TrackableCollection<cCaseParty> CaseParties
        {
            get
            {
                if (_caseParties == null)
                {
                    _caseParties = new TrackableCollection<cCaseParty>();
                    _caseParties.CollectionChanged += FixupCaseParties;
                }
                return _caseParties;
            }
            set
            {
                if (!ReferenceEquals(_caseParties, value))
                {
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        throw new InvalidOperationException("Cannot set the FixupChangeTrackingCollection when ChangeTracking is enabled");
                    }
                    if (_caseParties != null)
                    {
                        _caseParties.CollectionChanged -= FixupCaseParties;
                    }
                    _caseParties = value;
                    if (_caseParties != null)
                    {
                        _caseParties.CollectionChanged += FixupCaseParties;
                    }
                    OnNavigationPropertyChanged("CaseParties");
                }
            }
        }
        private TrackableCollection<cCaseParty> _caseParties;
    
        [DataMember]
        public TrackableCollection<cCaseDocket> CaseDockets
        {
            get
            {
                if (_caseDockets == null)
                {
                    _caseDockets = new TrackableCollection<cCaseDocket>();
                    _caseDockets.CollectionChanged += FixupCaseDockets;
                }
                return _caseDockets;
            }
            set
            {
                if (!ReferenceEquals(_caseDockets, value))
                {
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        throw new InvalidOperationException("Cannot set the FixupChangeTrackingCollection when ChangeTracking is enabled");
                    }
                    if (_caseDockets != null)
                    {
                        _caseDockets.CollectionChanged -= FixupCaseDockets;
                    }
                    _caseDockets = value;
                    if (_caseDockets != null)
                    {
                        _caseDockets.CollectionChanged += FixupCaseDockets;
                    }
                    OnNavigationPropertyChanged("CaseDockets");
                }
            }
        }
        private TrackableCollection<cCaseDocket> _caseDockets;
    
        [DataMember]
        public TrackableCollection<cCaseEvent> CaseEvents
        {
            get
            {
                if (_caseEvents == null)
                {
                    _caseEvents = new TrackableCollection<cCaseEvent>();
                    _caseEvents.CollectionChanged += FixupCaseEvents;
                }
                return _caseEvents;
            }
            set
            {
                if (!ReferenceEquals(_caseEvents, value))
                {
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        throw new InvalidOperationException("Cannot set the FixupChangeTrackingCollection when ChangeTracking is enabled");
                    }
                    if (_caseEvents != null)
                    {
                        _caseEvents.CollectionChanged -= FixupCaseEvents;
                    }
                    _caseEvents = value;
                    if (_caseEvents != null)
                    {
                        _caseEvents.CollectionChanged += FixupCaseEvents;
                    }
                    OnNavigationPropertyChanged("CaseEvents");
                }
            }
        }
        private TrackableCollection<cCaseEvent> _caseEvents;
    
        [DataMember]
        public TrackableCollection<cCaseCharge> CaseCharges
        {
            get
            {
                if (_caseCharges == null)
                {
                    _caseCharges = new TrackableCollection<cCaseCharge>();
                    _caseCharges.CollectionChanged += FixupCaseCharges;
                }
                return _caseCharges;
            }
            set
            {
                if (!ReferenceEquals(_caseCharges, value))
                {
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        throw new InvalidOperationException("Cannot set the FixupChangeTrackingCollection when ChangeTracking is enabled");
                    }
                    if (_caseCharges != null)
                    {
                        _caseCharges.CollectionChanged -= FixupCaseCharges;
                    }
                    _caseCharges = value;
                    if (_caseCharges != null)
                    {
                        _caseCharges.CollectionChanged += FixupCaseCharges;
                    }
                    OnNavigationPropertyChanged("CaseCharges");
                }
            }
        }
        private TrackableCollection<cCaseCharge> _caseCharges;
    
        [DataMember]
        public cCountyBranch CountyBranch
        {
            get { return _countyBranch; }
            set
            {
                if (!ReferenceEquals(_countyBranch, value))
                {
                    var previousValue = _countyBranch;
                    _countyBranch = value;
                    FixupCountyBranch(previousValue);
                    OnNavigationPropertyChanged("CountyBranch");
                }
            }
        }
        private cCountyBranch _countyBranch;
    
        [DataMember]
        public cParty FirstPlaintiff
        {
            get { return _firstPlaintiff; }
            set
            {
                if (!ReferenceEquals(_firstPlaintiff, value))
                {
                    var previousValue = _firstPlaintiff;
                    _firstPlaintiff = value;
                    FixupFirstPlaintiff(previousValue);
                    OnNavigationPropertyChanged("FirstPlaintiff");
                }
            }
        }
        private cParty _firstPlaintiff;
    
        [DataMember]
        public cParty FirstDefendant
        {
            get { return _firstDefendant; }
            set
            {
                if (!ReferenceEquals(_firstDefendant, value))
                {
                    var previousValue = _firstDefendant;
                    _firstDefendant = value;
                    FixupFirstDefendant(previousValue);
                    OnNavigationPropertyChanged("FirstDefendant");
                }
            }
        }
        private cParty _firstDefendant;
    
        [DataMember]
        public TrackableCollection<cCaseProcessAction> CaseProcessActions
        {
            get
            {
                if (_caseProcessActions == null)
                {
                    _caseProcessActions = new TrackableCollection<cCaseProcessAction>();
                    _caseProcessActions.CollectionChanged += FixupCaseProcessActions;
                }
                return _caseProcessActions;
            }
            set
            {
                if (!ReferenceEquals(_caseProcessActions, value))
                {
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        throw new InvalidOperationException("Cannot set the FixupChangeTrackingCollection when ChangeTracking is enabled");
                    }
                    if (_caseProcessActions != null)
                    {
                        _caseProcessActions.CollectionChanged -= FixupCaseProcessActions;
                    }
                    _caseProcessActions = value;
                    if (_caseProcessActions != null)
                    {
                        _caseProcessActions.CollectionChanged += FixupCaseProcessActions;
                    }
                    OnNavigationPropertyChanged("CaseProcessActions");
                }
            }
        }
        private TrackableCollection<cCaseProcessAction> _caseProcessActions;
    
        [DataMember]
        public cDivision Divison
        {
            get { return _divison; }
            set
            {
                if (!ReferenceEquals(_divison, value))
                {
                    var previousValue = _divison;
                    _divison = value;
                    FixupDivison(previousValue);
                    OnNavigationPropertyChanged("Divison");
                }
            }
        }
        private cDivision _divison;
    
        [DataMember]
        public TrackableCollection<cCaseRearrest> CaseRearrests
        {
            get
            {
                if (_caseRearrests == null)
                {
                    _caseRearrests = new TrackableCollection<cCaseRearrest>();
                    _caseRearrests.CollectionChanged += FixupCaseRearrests;
                }
                return _caseRearrests;
            }
            set
            {
                if (!ReferenceEquals(_caseRearrests, value))
                {
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        throw new InvalidOperationException("Cannot set the FixupChangeTrackingCollection when ChangeTracking is enabled");
                    }
                    if (_caseRearrests != null)
                    {
                        _caseRearrests.CollectionChanged -= FixupCaseRearrests;
                    }
                    _caseRearrests = value;
                    if (_caseRearrests != null)
                    {
                        _caseRearrests.CollectionChanged += FixupCaseRearrests;
                    }
                    OnNavigationPropertyChanged("CaseRearrests");
                }
            }
        }
        private TrackableCollection<cCaseRearrest> _caseRearrests;
    
        [DataMember]
        public TrackableCollection<cCaseReopen> CaseReopens
        {
            get
            {
                if (_caseReopens == null)
                {
                    _caseReopens = new TrackableCollection<cCaseReopen>();
                    _caseReopens.CollectionChanged += FixupCaseReopens;
                }
                return _caseReopens;
            }
            set
            {
                if (!ReferenceEquals(_caseReopens, value))
                {
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        throw new InvalidOperationException("Cannot set the FixupChangeTrackingCollection when ChangeTracking is enabled");
                    }
                    if (_caseReopens != null)
                    {
                        _caseReopens.CollectionChanged -= FixupCaseReopens;
                    }
                    _caseReopens = value;
                    if (_caseReopens != null)
                    {
                        _caseReopens.CollectionChanged += FixupCaseReopens;
                    }
                    OnNavigationPropertyChanged("CaseReopens");
                }
            }
        }
        private TrackableCollection<cCaseReopen> _caseReopens;
    
        [DataMember]
        public TrackableCollection<cWarrantRequestDetail> WarrantRequestDetails
        {
            get
            {
                if (_warrantRequestDetails == null)
                {
                    _warrantRequestDetails = new TrackableCollection<cWarrantRequestDetail>();
                    _warrantRequestDetails.CollectionChanged += FixupWarrantRequestDetails;
                }
                return _warrantRequestDetails;
            }
            set
            {
                if (!ReferenceEquals(_warrantRequestDetails, value))
                {
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        throw new InvalidOperationException("Cannot set the FixupChangeTrackingCollection when ChangeTracking is enabled");
                    }
                    if (_warrantRequestDetails != null)
                    {
                        _warrantRequestDetails.CollectionChanged -= FixupWarrantRequestDetails;
                    }
                    _warrantRequestDetails = value;
                    if (_warrantRequestDetails != null)
                    {
                        _warrantRequestDetails.CollectionChanged += FixupWarrantRequestDetails;
                    }
                    OnNavigationPropertyChanged("WarrantRequestDetails");
                }
            }
        }
        private TrackableCollection<cWarrantRequestDetail> _warrantRequestDetails;
    
        [DataMember]
        public TrackableCollection<cCaseTask> CaseTasks
        {
            get
            {
                if (_caseTasks == null)
                {
                    _caseTasks = new TrackableCollection<cCaseTask>();
                    _caseTasks.CollectionChanged += FixupCaseTasks;
                }
                return _caseTasks;
            }
            set
            {
                if (!ReferenceEquals(_caseTasks, value))
                {
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        throw new InvalidOperationException("Cannot set the FixupChangeTrackingCollection when ChangeTracking is enabled");
                    }
                    if (_caseTasks != null)
                    {
                        _caseTasks.CollectionChanged -= FixupCaseTasks;
                    }
                    _caseTasks = value;
                    if (_caseTasks != null)
                    {
                        _caseTasks.CollectionChanged += FixupCaseTasks;
                    }
                    OnNavigationPropertyChanged("CaseTasks");
                }
            }
        }
        private TrackableCollection<cCaseTask> _caseTasks;
    
        [DataMember]
        public TrackableCollection<cCaseBond> CaseBonds
        {
            get
            {
                if (_caseBonds == null)
                {
                    _caseBonds = new TrackableCollection<cCaseBond>();
                    _caseBonds.CollectionChanged += FixupCaseBonds;
                }
                return _caseBonds;
            }
            set
            {
                if (!ReferenceEquals(_caseBonds, value))
                {
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        throw new InvalidOperationException("Cannot set the FixupChangeTrackingCollection when ChangeTracking is enabled");
                    }
                    if (_caseBonds != null)
                    {
                        _caseBonds.CollectionChanged -= FixupCaseBonds;
                    }
                    _caseBonds = value;
                    if (_caseBonds != null)
                    {
                        _caseBonds.CollectionChanged += FixupCaseBonds;
                    }
                    OnNavigationPropertyChanged("CaseBonds");
                }
            }
        }
        private TrackableCollection<cCaseBond> _caseBonds;
    
        [DataMember]
        public TrackableCollection<cCitation> Citations
        {
            get
            {
                if (_citations == null)
                {
                    _citations = new TrackableCollection<cCitation>();
                    _citations.CollectionChanged += FixupCitations;
                }
                return _citations;
            }
            set
            {
                if (!ReferenceEquals(_citations, value))
                {
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        throw new InvalidOperationException("Cannot set the FixupChangeTrackingCollection when ChangeTracking is enabled");
                    }
                    if (_citations != null)
                    {
                        _citations.CollectionChanged -= FixupCitations;
                    }
                    _citations = value;
                    if (_citations != null)
                    {
                        _citations.CollectionChanged += FixupCitations;
                    }
                    OnNavigationPropertyChanged("Citations");
                }
            }
        }
        private TrackableCollection<cCitation> _citations;
    
        [DataMember]
        public TrackableCollection<cCaseNote> CaseNotes
        {
            get
            {
                if (_caseNotes == null)
                {
                    _caseNotes = new TrackableCollection<cCaseNote>();
                    _caseNotes.CollectionChanged += FixupCaseNotes;
                }
                return _caseNotes;
            }
            set
            {
                if (!ReferenceEquals(_caseNotes, value))
                {
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        throw new InvalidOperationException("Cannot set the FixupChangeTrackingCollection when ChangeTracking is enabled");
                    }
                    if (_caseNotes != null)
                    {
                        _caseNotes.CollectionChanged -= FixupCaseNotes;
                    }
                    _caseNotes = value;
                    if (_caseNotes != null)
                    {
                        _caseNotes.CollectionChanged += FixupCaseNotes;
                    }
                    OnNavigationPropertyChanged("CaseNotes");
                }
            }
        }
        private TrackableCollection<cCaseNote> _caseNotes;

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
                if (_changeTracker != null)
                {
                    _changeTracker.ObjectStateChanging -= HandleObjectStateChanging;
                }
                _changeTracker = value;
                if (_changeTracker != null)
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
        PartyImages.Clear();
            CaseType = null;
            CourtType = null;
        CaseParties.Clear();
        CaseDockets.Clear();
        CaseEvents.Clear();
        CaseCharges.Clear();
            CountyBranch = null;
            FirstPlaintiff = null;
            FirstDefendant = null;
        CaseProcessActions.Clear();
            Divison = null;
        CaseRearrests.Clear();
        CaseReopens.Clear();
        WarrantRequestDetails.Clear();
        CaseTasks.Clear();
        CaseBonds.Clear();
        Citations.Clear();
        CaseNotes.Clear();
        }

        #region Association Fixup
    
        private void FixupCaseType(cCaseType previousValue, bool skipKeys = false)
        {
            if (IsDeserializing)
            {
                return;
            }
    
            if (previousValue != null && previousValue.CourtCases.Contains(this))
            {
                previousValue.CourtCases.Remove(this);
            }
    
            if (CaseType != null)
            {
                if (!CaseType.CourtCases.Contains(this))
                {
                    CaseType.CourtCases.Add(this);
                }
                this.CaseTypeID = CaseType.CaseTypeID;
            }
            else if (!skipKeys)
            {
                this.CaseTypeID = null;
            }
            if (ChangeTracker.ChangeTrackingEnabled)
            {
                if (ChangeTracker.OriginalValues.ContainsKey("CaseType")
                    && ChangeTracker.OriginalValues["CaseType"] == CaseType)
                {
                    ChangeTracker.OriginalValues.Remove("CaseType");
                }
                else
                {
                    ChangeTracker.RecordOriginalValue("CaseType", previousValue);
                }
                if (CaseType != null && !CaseType.ChangeTracker.ChangeTrackingEnabled)
                {
                    CaseType.StartTracking();
                }
            }
        }
    
        private void FixupCourtType(cCourtType previousValue, bool skipKeys = false)
        {
            if (IsDeserializing)
            {
                return;
            }
    
            if (previousValue != null && previousValue.CourtCases.Contains(this))
            {
                previousValue.CourtCases.Remove(this);
            }
    
            if (CourtType != null)
            {
                if (!CourtType.CourtCases.Contains(this))
                {
                    CourtType.CourtCases.Add(this);
                }
                this.CourtTypeID = CourtType.CourtTypeID;
            }
            else if (!skipKeys)
            {
                this.CourtTypeID = null;
            }
            if (ChangeTracker.ChangeTrackingEnabled)
            {
                if (ChangeTracker.OriginalValues.ContainsKey("CourtType")
                    && ChangeTracker.OriginalValues["CourtType"] == CourtType)
                {
                    ChangeTracker.OriginalValues.Remove("CourtType");
                }
                else
                {
                    ChangeTracker.RecordOriginalValue("CourtType", previousValue);
                }
                if (CourtType != null && !CourtType.ChangeTracker.ChangeTrackingEnabled)
                {
                    CourtType.StartTracking();
                }
            }
        }
    
        private void FixupCountyBranch(cCountyBranch previousValue, bool skipKeys = false)
        {
            if (IsDeserializing)
            {
                return;
            }
    
            if (previousValue != null && previousValue.CourtCases.Contains(this))
            {
                previousValue.CourtCases.Remove(this);
            }
    
            if (CountyBranch != null)
            {
                if (!CountyBranch.CourtCases.Contains(this))
                {
                    CountyBranch.CourtCases.Add(this);
                }
                this.CountyBranchID = CountyBranch.CountyBranchID;
            }
            else if (!skipKeys)
            {
                this.CountyBranchID = null;
            }
            if (ChangeTracker.ChangeTrackingEnabled)
            {
                if (ChangeTracker.OriginalValues.ContainsKey("CountyBranch")
                    && ChangeTracker.OriginalValues["CountyBranch"] == CountyBranch)
                {
                    ChangeTracker.OriginalValues.Remove("CountyBranch");
                }
                else
                {
                    ChangeTracker.RecordOriginalValue("CountyBranch", previousValue);
                }
                if (CountyBranch != null && !CountyBranch.ChangeTracker.ChangeTrackingEnabled)
                {
                    CountyBranch.StartTracking();
                }
            }
        }
    
        private void FixupFirstPlaintiff(cParty previousValue, bool skipKeys = false)
        {
            if (IsDeserializing)
            {
                return;
            }
    
            if (FirstPlaintiff != null)
            {
                this.FirstPlaintiffID = FirstPlaintiff.PartyID;
            }
            else if (!skipKeys)
            {
                this.FirstPlaintiffID = null;
            }
    
            if (ChangeTracker.ChangeTrackingEnabled)
            {
                if (ChangeTracker.OriginalValues.ContainsKey("FirstPlaintiff")
                    && ChangeTracker.OriginalValues["FirstPlaintiff"] == FirstPlaintiff)
                {
                    ChangeTracker.OriginalValues.Remove("FirstPlaintiff");
                }
                else
                {
                    ChangeTracker.RecordOriginalValue("FirstPlaintiff", previousValue);
                }
                if (FirstPlaintiff != null && !FirstPlaintiff.ChangeTracker.ChangeTrackingEnabled)
                {
                    FirstPlaintiff.StartTracking();
                }
            }
        }
    
        private void FixupFirstDefendant(cParty previousValue, bool skipKeys = false)
        {
            if (IsDeserializing)
            {
                return;
            }
    
            if (FirstDefendant != null)
            {
                this.FirstDefendantID = FirstDefendant.PartyID;
            }
            else if (!skipKeys)
            {
                this.FirstDefendantID = null;
            }
    
            if (ChangeTracker.ChangeTrackingEnabled)
            {
                if (ChangeTracker.OriginalValues.ContainsKey("FirstDefendant")
                    && ChangeTracker.OriginalValues["FirstDefendant"] == FirstDefendant)
                {
                    ChangeTracker.OriginalValues.Remove("FirstDefendant");
                }
                else
                {
                    ChangeTracker.RecordOriginalValue("FirstDefendant", previousValue);
                }
                if (FirstDefendant != null && !FirstDefendant.ChangeTracker.ChangeTrackingEnabled)
                {
                    FirstDefendant.StartTracking();
                }
            }
        }
    
        private void FixupDivison(cDivision previousValue, bool skipKeys = false)
        {
            if (IsDeserializing)
            {
                return;
            }
    
            if (Divison != null)
            {
                this.DivisionID = Divison.DivisionID;
            }
            else if (!skipKeys)
            {
                this.DivisionID = null;
            }
    
            if (ChangeTracker.ChangeTrackingEnabled)
            {
                if (ChangeTracker.OriginalValues.ContainsKey("Divison")
                    && ChangeTracker.OriginalValues["Divison"] == Divison)
                {
                    ChangeTracker.OriginalValues.Remove("Divison");
                }
                else
                {
                    ChangeTracker.RecordOriginalValue("Divison", previousValue);
                }
                if (Divison != null && !Divison.ChangeTracker.ChangeTrackingEnabled)
                {
                    Divison.StartTracking();
                }
            }
        }
    
        private void FixupPartyImages(object sender, NotifyCollectionChangedEventArgs e)
        {
            if (IsDeserializing)
            {
                return;
            }
    
            if (e.NewItems != null)
            {
                foreach (cPartyImage item in e.NewItems)
                {
                    item.CourtCase = this;
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        if (!item.ChangeTracker.ChangeTrackingEnabled)
                        {
                            item.StartTracking();
                        }
                        ChangeTracker.RecordAdditionToCollectionProperties("PartyImages", item);
                    }
                }
            }
    
            if (e.OldItems != null)
            {
                foreach (cPartyImage item in e.OldItems)
                {
                    if (ReferenceEquals(item.CourtCase, this))
                    {
                        item.CourtCase = null;
                    }
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        ChangeTracker.RecordRemovalFromCollectionProperties("PartyImages", item);
                    }
                }
            }
        }
    
        private void FixupCaseParties(object sender, NotifyCollectionChangedEventArgs e)
        {
            if (IsDeserializing)
            {
                return;
            }
    
            if (e.NewItems != null)
            {
                foreach (cCaseParty item in e.NewItems)
                {
                    item.CourtCase = this;
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        if (!item.ChangeTracker.ChangeTrackingEnabled)
                        {
                            item.StartTracking();
                        }
                        ChangeTracker.RecordAdditionToCollectionProperties("CaseParties", item);
                    }
                }
            }
    
            if (e.OldItems != null)
            {
                foreach (cCaseParty item in e.OldItems)
                {
                    if (ReferenceEquals(item.CourtCase, this))
                    {
                        item.CourtCase = null;
                    }
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        ChangeTracker.RecordRemovalFromCollectionProperties("CaseParties", item);
                    }
                }
            }
        }
    
        private void FixupCaseDockets(object sender, NotifyCollectionChangedEventArgs e)
        {
            if (IsDeserializing)
            {
                return;
            }
    
            if (e.NewItems != null)
            {
                foreach (cCaseDocket item in e.NewItems)
                {
                    item.CourtCase = this;
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        if (!item.ChangeTracker.ChangeTrackingEnabled)
                        {
                            item.StartTracking();
                        }
                        ChangeTracker.RecordAdditionToCollectionProperties("CaseDockets", item);
                    }
                }
            }
    
            if (e.OldItems != null)
            {
                foreach (cCaseDocket item in e.OldItems)
                {
                    if (ReferenceEquals(item.CourtCase, this))
                    {
                        item.CourtCase = null;
                    }
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        ChangeTracker.RecordRemovalFromCollectionProperties("CaseDockets", item);
                    }
                }
            }
        }
    
        private void FixupCaseEvents(object sender, NotifyCollectionChangedEventArgs e)
        {
            if (IsDeserializing)
            {
                return;
            }
    
            if (e.NewItems != null)
            {
                foreach (cCaseEvent item in e.NewItems)
                {
                    item.CourtCase = this;
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        if (!item.ChangeTracker.ChangeTrackingEnabled)
                        {
                            item.StartTracking();
                        }
                        ChangeTracker.RecordAdditionToCollectionProperties("CaseEvents", item);
                    }
                }
            }
    
            if (e.OldItems != null)
            {
                foreach (cCaseEvent item in e.OldItems)
                {
                    if (ReferenceEquals(item.CourtCase, this))
                    {
                        item.CourtCase = null;
                    }
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        ChangeTracker.RecordRemovalFromCollectionProperties("CaseEvents", item);
                    }
                }
            }
        }
    
        private void FixupCaseCharges(object sender, NotifyCollectionChangedEventArgs e)
        {
            if (IsDeserializing)
            {
                return;
            }
    
            if (e.NewItems != null)
            {
                foreach (cCaseCharge item in e.NewItems)
                {
                    item.CourtCase = this;
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        if (!item.ChangeTracker.ChangeTrackingEnabled)
                        {
                            item.StartTracking();
                        }
                        ChangeTracker.RecordAdditionToCollectionProperties("CaseCharges", item);
                    }
                }
            }
    
            if (e.OldItems != null)
            {
                foreach (cCaseCharge item in e.OldItems)
                {
                    if (ReferenceEquals(item.CourtCase, this))
                    {
                        item.CourtCase = null;
                    }
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        ChangeTracker.RecordRemovalFromCollectionProperties("CaseCharges", item);
                    }
                }
            }
        }
    
        private void FixupCaseProcessActions(object sender, NotifyCollectionChangedEventArgs e)
        {
            if (IsDeserializing)
            {
                return;
            }
    
            if (e.NewItems != null)
            {
                foreach (cCaseProcessAction item in e.NewItems)
                {
                    item.CourtCase = this;
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        if (!item.ChangeTracker.ChangeTrackingEnabled)
                        {
                            item.StartTracking();
                        }
                        ChangeTracker.RecordAdditionToCollectionProperties("CaseProcessActions", item);
                    }
                }
            }
    
            if (e.OldItems != null)
            {
                foreach (cCaseProcessAction item in e.OldItems)
                {
                    if (ReferenceEquals(item.CourtCase, this))
                    {
                        item.CourtCase = null;
                    }
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        ChangeTracker.RecordRemovalFromCollectionProperties("CaseProcessActions", item);
                    }
                }
            }
        }
    
        private void FixupCaseRearrests(object sender, NotifyCollectionChangedEventArgs e)
        {
            if (IsDeserializing)
            {
                return;
            }
    
            if (e.NewItems != null)
            {
                foreach (cCaseRearrest item in e.NewItems)
                {
                    item.CourtCase = this;
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        if (!item.ChangeTracker.ChangeTrackingEnabled)
                        {
                            item.StartTracking();
                        }
                        ChangeTracker.RecordAdditionToCollectionProperties("CaseRearrests", item);
                    }
                }
            }
    
            if (e.OldItems != null)
            {
                foreach (cCaseRearrest item in e.OldItems)
                {
                    if (ReferenceEquals(item.CourtCase, this))
                    {
                        item.CourtCase = null;
                    }
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        ChangeTracker.RecordRemovalFromCollectionProperties("CaseRearrests", item);
                    }
                }
            }
        }
    
        private void FixupCaseReopens(object sender, NotifyCollectionChangedEventArgs e)
        {
            if (IsDeserializing)
            {
                return;
            }
    
            if (e.NewItems != null)
            {
                foreach (cCaseReopen item in e.NewItems)
                {
                    item.CourtCase = this;
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        if (!item.ChangeTracker.ChangeTrackingEnabled)
                        {
                            item.StartTracking();
                        }
                        ChangeTracker.RecordAdditionToCollectionProperties("CaseReopens", item);
                    }
                }
            }
    
            if (e.OldItems != null)
            {
                foreach (cCaseReopen item in e.OldItems)
                {
                    if (ReferenceEquals(item.CourtCase, this))
                    {
                        item.CourtCase = null;
                    }
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        ChangeTracker.RecordRemovalFromCollectionProperties("CaseReopens", item);
                    }
                }
            }
        }
    
        private void FixupWarrantRequestDetails(object sender, NotifyCollectionChangedEventArgs e)
        {
            if (IsDeserializing)
            {
                return;
            }
    
            if (e.NewItems != null)
            {
                foreach (cWarrantRequestDetail item in e.NewItems)
                {
                    item.CourtCase = this;
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        if (!item.ChangeTracker.ChangeTrackingEnabled)
                        {
                            item.StartTracking();
                        }
                        ChangeTracker.RecordAdditionToCollectionProperties("WarrantRequestDetails", item);
                    }
                }
            }
    
            if (e.OldItems != null)
            {
                foreach (cWarrantRequestDetail item in e.OldItems)
                {
                    if (ReferenceEquals(item.CourtCase, this))
                    {
                        item.CourtCase = null;
                    }
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        ChangeTracker.RecordRemovalFromCollectionProperties("WarrantRequestDetails", item);
                    }
                }
            }
        }
    
        private void FixupCaseTasks(object sender, NotifyCollectionChangedEventArgs e)
        {
            if (IsDeserializing)
            {
                return;
            }
    
            if (e.NewItems != null)
            {
                foreach (cCaseTask item in e.NewItems)
                {
                    item.CourtCase = this;
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        if (!item.ChangeTracker.ChangeTrackingEnabled)
                        {
                            item.StartTracking();
                        }
                        ChangeTracker.RecordAdditionToCollectionProperties("CaseTasks", item);
                    }
                }
            }
    
            if (e.OldItems != null)
            {
                foreach (cCaseTask item in e.OldItems)
                {
                    if (ReferenceEquals(item.CourtCase, this))
                    {
                        item.CourtCase = null;
                    }
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        ChangeTracker.RecordRemovalFromCollectionProperties("CaseTasks", item);
                    }
                }
            }
        }
    
        private void FixupCaseBonds(object sender, NotifyCollectionChangedEventArgs e)
        {
            if (IsDeserializing)
            {
                return;
            }
    
            if (e.NewItems != null)
            {
                foreach (cCaseBond item in e.NewItems)
                {
                    item.CourtCase = this;
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        if (!item.ChangeTracker.ChangeTrackingEnabled)
                        {
                            item.StartTracking();
                        }
                        ChangeTracker.RecordAdditionToCollectionProperties("CaseBonds", item);
                    }
                }
            }
    
            if (e.OldItems != null)
            {
                foreach (cCaseBond item in e.OldItems)
                {
                    if (ReferenceEquals(item.CourtCase, this))
                    {
                        item.CourtCase = null;
                    }
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        ChangeTracker.RecordRemovalFromCollectionProperties("CaseBonds", item);
                    }
                }
            }
        }
    
        private void FixupCitations(object sender, NotifyCollectionChangedEventArgs e)
        {
            if (IsDeserializing)
            {
                return;
            }
    
            if (e.NewItems != null)
            {
                foreach (cCitation item in e.NewItems)
                {
                    item.CourtCase = this;
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        if (!item.ChangeTracker.ChangeTrackingEnabled)
                        {
                            item.StartTracking();
                        }
                        ChangeTracker.RecordAdditionToCollectionProperties("Citations", item);
                    }
                }
            }
    
            if (e.OldItems != null)
            {
                foreach (cCitation item in e.OldItems)
                {
                    if (ReferenceEquals(item.CourtCase, this))
                    {
                        item.CourtCase = null;
                    }
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        ChangeTracker.RecordRemovalFromCollectionProperties("Citations", item);
                    }
                }
            }
        }
    
        private void FixupCaseNotes(object sender, NotifyCollectionChangedEventArgs e)
        {
            if (IsDeserializing)
            {
                return;
            }
    
            if (e.NewItems != null)
            {
                foreach (cCaseNote item in e.NewItems)
                {
                    item.CourtCase = this;
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        if (!item.ChangeTracker.ChangeTrackingEnabled)
                        {
                            item.StartTracking();
                        }
                        ChangeTracker.RecordAdditionToCollectionProperties("CaseNotes", item);
                    }
                }
            }
    
            if (e.OldItems != null)
            {
                foreach (cCaseNote item in e.OldItems)
                {
                    if (ReferenceEquals(item.CourtCase, this))
                    {
                        item.CourtCase = null;
                    }
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        ChangeTracker.RecordRemovalFromCollectionProperties("CaseNotes", item);
                    }
                }
            }
        }

        #endregion
        #region UnMapped Fields
        [DataMember]

        public int BaseCaseIdForCodefendant { get; set; }
        #endregion

        /// <summary>
        /// Convenience accessor for strings to make decisions based on existing codes
        /// </summary>
        [DataMember]
        public string CourtTypeCode
        {
            get
            {
                if (this.CourtType != null)
                {
                    return this.CourtType.CourtTypeCode;
                }
                else
                {
                    return string.Empty;
                }
            }
            set { }
        }
        /// <summary>
        /// Convenience accessor for strings to embed in messages
        /// </summary>
        public string CourtTypeCodeSpacePadded
        {
            get
            {
                if (this.CourtType == null)
                    return string.Empty;
                else
                    return string.Format(" {0} ", this.CourtType.CourtTypeCode);
            }
        }
        /// <summary>
        /// Convenience accessor for strings to make decisions based on existing codes
        /// </summary>
        [DataMember]
        public string CaseTypeCode
        {
            get
            {
                if (this.CaseType != null)
                {
                    return this.CaseType.CaseTypeCode;
                }
                else
                {
                    return "A";
                }
            }
            set { }


        }
        /// <summary>
        /// Returns the Case Open Year as a date
        /// </summary>
        [DataMember]
        public DateTime CaseOpenYearDate
        {
            get
            {
                if (this.CaseOpenYear.HasValue && this.CaseOpenYear > 0)
                {
                    return Convert.ToDateTime("1/1/" + this.CaseOpenYear.ToString());
                }
                else
                {
                    return DateTime.MinValue;

                }
            }
            set { }
        }
        /// <summary>
        /// Convenience accessor for strings to make decisions based on existing codes
        /// </summary>
        [DataMember]
        public string CountyBranchCode
        {
            get
            {
                if (this.CountyBranch != null)
                {
                    return this.CountyBranch.CountyBranchCode;
                }
                else
                {
                    return "M";
                }
            }
            set { }
        }

        [DataMember]
        public string UCNCourtTypeCode
        {
            get
            {
                if (this.CourtType != null)
                {
                    return this.CourtType.UCNCourtType;
                }
                else
                {
                    return "";
                }
            }
            set { }
        }

        [DataMember]
        public string CaseTypeDescription
        {
            get
            {
                if (this.CaseType != null)
                {
                    return this.CaseType.CaseTypeDescription;
                }
                else
                {
                    return "";
                }
            }
            set { }
        }

        [DataMember]
        public string CourtTypeDescription
        {
            get
            {
                if (this.CourtType != null)
                {
                    return this.CourtType.CourtTypeDescription;
                }
                else
                {
                    return "";
                }
            }
            set { }
        }
        /// <summary>
        /// Convenience accessor for strings to make decisions based on existing codes
        /// </summary>
        [DataMember]
        public string FirstPlaintiffName
        {
            get
            {
                cCaseParty p = null;
                if (this.FirstPlaintiffID > 0)
                {
                    p = this
                        .CaseParties
                        .Where((c) =>
                            {
                                return c.PartyID == this.FirstPlaintiffID;
                            })
                        .Select((party) =>
                        {
                            return party;
                        })
                        .SingleOrDefault();
                }
                if (p == null)
                {
                    if (this.FirstPlaintiff != null && this.FirstPlaintiff.Names != null && this.FirstPlaintiff.Names.Count > 0)
                    {
                        return this.FirstPlaintiff.Names[0].DisplayName;
                    }
                    else
                    {
                        return "PLAINTIFF NOT SET";
                    }
                }
                else
                {
                    if (p.Party != null && p.Party.Names != null && p.Party.Names.Count > 0)
                    {
                        return p.Party.Names[0].DisplayName;
                    }
                    else
                    {
                        return "PLAINTIFF NOT SET";
                    }
                }
            }
            set { }
        }
        [DataMember]
        public string FirstDefendantName
        {
            get
            {
                if (this.FirstDefendant != null && this.FirstDefendant.Names != null && this.FirstDefendant.Names.Count > 0)
                {
                    return this.FirstDefendant.Names[0].DisplayName;
                }
                else
                {
                    return "DEFENDANT NOT SET";
                }
            }
            set { }
        }
        [DataMember]
        public int NumberOfPlaintiffs
        {
            get
            {
                return this.CaseParties.Where((cp) => { return cp.CasePartyTypeCode == "PLTF"; }).Count();
            }
            set { }
        }
        [DataMember]
        public int NumberOfDefendants
        {
            get
            {
                return this.CaseParties.Where((cp) => { return cp.CasePartyTypeCode == "DEF"; }).Count();
            }
            set { }
        }
        [DataMember]
        public int DefendantIdentifierNumber
        {
            get
            {
                int ret = 0;
                string s = !string.IsNullOrEmpty(this.DefendantIdentifier) ? this.DefendantIdentifier.ToUpper() : string.Empty;
                if (s.Length > 2)
                {
                    s = s.Substring(0, 2);
                }
                string c = string.Empty;
                for (int counter = 0; counter < s.Length; counter++)
                {
                    c += (s[counter] - 64).ToString("00");
                }

                int.TryParse(c.PadLeft(4, '0'), out ret);
                return ret;
            }
            set { }
        }

        public string ParentTableName
        {
            get { return null; }
            set { }
        }

        public int? ParentTableID
        {
            get { return 0; }
            set { }
        }

        /// <summary>
        /// Get the next highest docket sequence for the CCIS messaging
        /// </summary>
        /// <returns></returns>
        public int GetNextCCISDocketSequenceNumber()
        {
            int maxDocketSeqNum = 0;
            if (this.CaseDockets != null)
            {
                maxDocketSeqNum = (this.CaseDockets.Max((x) => { return x.CCISSequenceNumber; }) ?? 0) + 1;
            }
            return maxDocketSeqNum;


        }
	}
}
