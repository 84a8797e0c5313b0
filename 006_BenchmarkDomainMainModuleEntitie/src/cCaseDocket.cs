using System;
using System.Collections.Generic;
using System.Collections.Specialized;
using System.ComponentModel;
using System.Runtime.Serialization;
using FENRIZA.Domain.Core.Entities;

namespace Benchmark.Domain.MainModule.Entities
{
    [DataContract(IsReference = true)] // Simple serialization. Allows for Reference cycles.
    [KnownType(typeof(cCase))]
	[KnownType(typeof(cCaseTask))]
	[KnownType(typeof(cDocketCode))]
	[KnownType(typeof(cCaseNote))]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("STE-EF", ".NET 4.0")]
    [System.Diagnostics.CodeAnalysis.ExcludeFromCodeCoverageAttribute()]
    public class cCaseDocket : Publisher, IObjectWithChangeTracker, INotifyPropertyChanged, IPublisher
    {
		private g _globalClass;
		private int _caseDocketID;
		private Nullable<int> _caseID;
		private Nullable<int> _docketCodeID;
		private Nullable<System.DateTime> _docketDate;
		private string _docketText;
		private Nullable<int> _docketSequenceNumber;
		private Nullable<decimal> _referenceNumber;
		private Nullable<bool> _assignReferenceNumber;
		private Nullable<bool> _webSubmit;
		private Nullable<int> _hideFromWeb;
		private Nullable<bool> _highlight;
		private Nullable<int> _autoDocketFieldID;
		private string _sourceTableName;
		private Nullable<int> _sourceTableID;
		private Nullable<int> _documentCount;
		private Nullable<int> _batchMode;
		private Nullable<int> _verifyByUserID;
		private Nullable<System.DateTime> _verifyDate;
		private Nullable<int> _scanBatchID;
		private Nullable<int> _scanBatchIndexByUserID;
		private Nullable<System.DateTime> _scanBatchIndexDate;
		private Nullable<int> _additionalScanBatchID;
		private Nullable<int> _expectedImageCount;
		private Nullable<int> _keyedByUserID;
		private string _keyedStatus;
		private Nullable<bool> _caseReOpen;
		private Nullable<bool> _disburseFunds;
		private Nullable<int> _docketIcon;
		private Nullable<short> _documentAction;
		private Nullable<System.DateTime> _documentActionDate;
		private Nullable<int> _actionRequiredByUserID;
		private Nullable<short> _actionTaken;
		private Nullable<System.DateTime> _actionCompleteDate;
		private Nullable<bool> _actionFinalized;
		private Nullable<System.DateTime> _actionFinalizedDate;
		private Nullable<int> _actionFinalizedByUserID;
		private Nullable<int> _cCISSequenceNumber;
		private Nullable<int> _assignedByUserID;
		private Nullable<System.DateTime> _assignedDate;
		private Nullable<int> _createByUserID;
		private Nullable<System.DateTime> _createDate;
		private Nullable<int> _modifyByUserID;
		private Nullable<System.DateTime> _modifyDate;
		private Nullable<int> _lockedByPartyID;
		private Nullable<short> _registryFlag;
		private string _filedBy;
		private Nullable<bool> _isSealed;
		private Nullable<int> _redactStatus;
		private Nullable<int> _redactID;
		private string _docketStatus;
		private Nullable<short> _garnishmentFlag;
		private Nullable<bool> _disburseGarnishmentFunds;
		private Nullable<bool> _hasOCR;
		private Nullable<int> _iCPEventID;
		private Nullable<int> _vORStatus;
		private Nullable<int> _originalERecordID;
    
		public g GlobalClass { get { return _globalClass; } set { _globalClass = value; } }
        public string TableName { get { return "tblCaseDocket"; } }
        public int ID
        {
            get
            {
                int tID = 0;
                int.TryParse(CaseDocketID.ToString(), out tID);
                return tID;
            }
        }

        #region Primitive Properties
    
        [DataMember]
        public int CaseDocketID
        {
            get { return _caseDocketID; }
            set
            {
                if (_caseDocketID != value)
                {
                    PublishChanged("CaseDocketID", _caseDocketID, value);

                    if (ChangeTracker.ChangeTrackingEnabled && ChangeTracker.State != ObjectState.Added)
                    {
                        throw new InvalidOperationException("The property 'CaseDocketID' is part of the object's key and cannot be changed. Changes to key properties can only be made when the object is not being tracked or is in the Added state.");
                    }
                    _caseDocketID = value;
                    OnPropertyChanged("CaseDocketID");
                }
            }
        }

        [DataMember]
        public Nullable<int> CaseID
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

        [DataMember]
        public Nullable<int> DocketCodeID
        {
            get { return _docketCodeID; }
            set
            {
                if (_docketCodeID != value)
                {
                    PublishChanged("DocketCodeID", _docketCodeID, value);

                    ChangeTracker.RecordOriginalValue("DocketCodeID", _docketCodeID);
                    if (!IsDeserializing)
                    {
                        if (DocketCodeObject != null && DocketCodeObject.DocketCodeID != value)
                        {
                            DocketCodeObject = null;
                        }
                    }
                    _docketCodeID = value;
                    OnPropertyChanged("DocketCodeID");
                }
            }
        }

        [DataMember]
        public Nullable<System.DateTime> DocketDate
        {
            get { return _docketDate; }
            set
            {
                if (_docketDate != value)
                {
                    PublishChanged("DocketDate", _docketDate, value);

                    ChangeTracker.RecordOriginalValue("DocketDate", _docketDate);
                    _docketDate = value;
                    OnPropertyChanged("DocketDate");
                }
            }
        }

        [DataMember]
        public string DocketText
        {
            get { return _docketText; }
            set
            {
                if (_docketText != value)
                {
                    PublishChanged("DocketText", _docketText, value);

                    ChangeTracker.RecordOriginalValue("DocketText", _docketText);
                    _docketText = value;
                    OnPropertyChanged("DocketText");
                }
            }
        }

        [DataMember]
        public Nullable<int> DocketSequenceNumber
        {
            get { return _docketSequenceNumber; }
            set
            {
                if (_docketSequenceNumber != value)
                {
                    PublishChanged("DocketSequenceNumber", _docketSequenceNumber, value);

                    ChangeTracker.RecordOriginalValue("DocketSequenceNumber", _docketSequenceNumber);
                    _docketSequenceNumber = value;
                    OnPropertyChanged("DocketSequenceNumber");
                }
            }
        }

        [DataMember]
        public Nullable<decimal> ReferenceNumber
        {
            get { return _referenceNumber; }
            set
            {
                if (_referenceNumber != value)
                {
                    PublishChanged("ReferenceNumber", _referenceNumber, value);

                    ChangeTracker.RecordOriginalValue("ReferenceNumber", _referenceNumber);
                    _referenceNumber = value;
                    OnPropertyChanged("ReferenceNumber");
                }
            }
        }

        [DataMember]
        public Nullable<bool> AssignReferenceNumber
        {
            get { return _assignReferenceNumber; }
            set
            {
                if (_assignReferenceNumber != value)
                {
                    PublishChanged("AssignReferenceNumber", _assignReferenceNumber, value);

                    ChangeTracker.RecordOriginalValue("AssignReferenceNumber", _assignReferenceNumber);
                    _assignReferenceNumber = value;
                    OnPropertyChanged("AssignReferenceNumber");
                }
            }
        }

        [DataMember]
        public Nullable<bool> WebSubmit
        {
            get { return _webSubmit; }
            set
            {
                if (_webSubmit != value)
                {
                    PublishChanged("WebSubmit", _webSubmit, value);

                    ChangeTracker.RecordOriginalValue("WebSubmit", _webSubmit);
                    _webSubmit = value;
                    OnPropertyChanged("WebSubmit");
                }
            }
        }

        [DataMember]
        public Nullable<int> HideFromWeb
        {
            get { return _hideFromWeb; }
            set
            {
                if (_hideFromWeb != value)
                {
                    PublishChanged("HideFromWeb", _hideFromWeb, value);

                    ChangeTracker.RecordOriginalValue("HideFromWeb", _hideFromWeb);
                    _hideFromWeb = value;
                    OnPropertyChanged("HideFromWeb");
                }
            }
        }

        [DataMember]
        public Nullable<bool> Highlight
        {
            get { return _highlight; }
            set
            {
                if (_highlight != value)
                {
                    PublishChanged("Highlight", _highlight, value);

                    ChangeTracker.RecordOriginalValue("Highlight", _highlight);
                    _highlight = value;
                    OnPropertyChanged("Highlight");
                }
            }
        }

        [DataMember]
        public Nullable<int> AutoDocketFieldID
        {
            get { return _autoDocketFieldID; }
            set
            {
                if (_autoDocketFieldID != value)
                {
                    PublishChanged("AutoDocketFieldID", _autoDocketFieldID, value);

                    ChangeTracker.RecordOriginalValue("AutoDocketFieldID", _autoDocketFieldID);
                    _autoDocketFieldID = value;
                    OnPropertyChanged("AutoDocketFieldID");
                }
            }
        }

        [DataMember]
        public string SourceTableName
        {
            get { return _sourceTableName; }
            set
            {
                if (_sourceTableName != value)
                {
                    PublishChanged("SourceTableName", _sourceTableName, value);

                    ChangeTracker.RecordOriginalValue("SourceTableName", _sourceTableName);
                    _sourceTableName = value;
                    OnPropertyChanged("SourceTableName");
                }
            }
        }

        [DataMember]
        public Nullable<int> SourceTableID
        {
            get { return _sourceTableID; }
            set
            {
                if (_sourceTableID != value)
                {
                    PublishChanged("SourceTableID", _sourceTableID, value);

                    ChangeTracker.RecordOriginalValue("SourceTableID", _sourceTableID);
                    _sourceTableID = value;
                    OnPropertyChanged("SourceTableID");
                }
            }
        }

        [DataMember]
        public Nullable<int> DocumentCount
        {
            get { return _documentCount; }
            set
            {
                if (_documentCount != value)
                {
                    PublishChanged("DocumentCount", _documentCount, value);

                    ChangeTracker.RecordOriginalValue("DocumentCount", _documentCount);
                    _documentCount = value;
                    OnPropertyChanged("DocumentCount");
                }
            }
        }

        [DataMember]
        public Nullable<int> BatchMode
        {
            get { return _batchMode; }
            set
            {
                if (_batchMode != value)
                {
                    PublishChanged("BatchMode", _batchMode, value);

                    ChangeTracker.RecordOriginalValue("BatchMode", _batchMode);
                    _batchMode = value;
                    OnPropertyChanged("BatchMode");
                }
            }
        }

        [DataMember]
        public Nullable<int> VerifyByUserID
        {
            get { return _verifyByUserID; }
            set
            {
                if (_verifyByUserID != value)
                {
                    PublishChanged("VerifyByUserID", _verifyByUserID, value);

                    ChangeTracker.RecordOriginalValue("VerifyByUserID", _verifyByUserID);
                    _verifyByUserID = value;
                    OnPropertyChanged("VerifyByUserID");
                }
            }
        }

        [DataMember]
        public Nullable<System.DateTime> VerifyDate
        {
            get { return _verifyDate; }
            set
            {
                if (_verifyDate != value)
                {
                    PublishChanged("VerifyDate", _verifyDate, value);

                    ChangeTracker.RecordOriginalValue("VerifyDate", _verifyDate);
                    _verifyDate = value;
                    OnPropertyChanged("VerifyDate");
                }
            }
        }

        [DataMember]
        public Nullable<int> ScanBatchID
        {
            get { return _scanBatchID; }
            set
            {
                if (_scanBatchID != value)
                {
                    PublishChanged("ScanBatchID", _scanBatchID, value);

                    ChangeTracker.RecordOriginalValue("ScanBatchID", _scanBatchID);
                    _scanBatchID = value;
                    OnPropertyChanged("ScanBatchID");
                }
            }
        }

        [DataMember]
        public Nullable<int> ScanBatchIndexByUserID
        {
            get { return _scanBatchIndexByUserID; }
            set
            {
                if (_scanBatchIndexByUserID != value)
                {
                    PublishChanged("ScanBatchIndexByUserID", _scanBatchIndexByUserID, value);

                    ChangeTracker.RecordOriginalValue("ScanBatchIndexByUserID", _scanBatchIndexByUserID);
                    _scanBatchIndexByUserID = value;
                    OnPropertyChanged("ScanBatchIndexByUserID");
                }
            }
        }

        [DataMember]
        public Nullable<System.DateTime> ScanBatchIndexDate
        {
            get { return _scanBatchIndexDate; }
            set
            {
                if (_scanBatchIndexDate != value)
                {
                    PublishChanged("ScanBatchIndexDate", _scanBatchIndexDate, value);

                    ChangeTracker.RecordOriginalValue("ScanBatchIndexDate", _scanBatchIndexDate);
                    _scanBatchIndexDate = value;
                    OnPropertyChanged("ScanBatchIndexDate");
                }
            }
        }

        [DataMember]
        public Nullable<int> AdditionalScanBatchID
        {
            get { return _additionalScanBatchID; }
            set
            {
                if (_additionalScanBatchID != value)
                {
                    PublishChanged("AdditionalScanBatchID", _additionalScanBatchID, value);

                    ChangeTracker.RecordOriginalValue("AdditionalScanBatchID", _additionalScanBatchID);
                    _additionalScanBatchID = value;
                    OnPropertyChanged("AdditionalScanBatchID");
                }
            }
        }

        [DataMember]
        public Nullable<int> ExpectedImageCount
        {
            get { return _expectedImageCount; }
            set
            {
                if (_expectedImageCount != value)
                {
                    PublishChanged("ExpectedImageCount", _expectedImageCount, value);

                    ChangeTracker.RecordOriginalValue("ExpectedImageCount", _expectedImageCount);
                    _expectedImageCount = value;
                    OnPropertyChanged("ExpectedImageCount");
                }
            }
        }

        [DataMember]
        public Nullable<int> KeyedByUserID
        {
            get { return _keyedByUserID; }
            set
            {
                if (_keyedByUserID != value)
                {
                    PublishChanged("KeyedByUserID", _keyedByUserID, value);

                    ChangeTracker.RecordOriginalValue("KeyedByUserID", _keyedByUserID);
                    _keyedByUserID = value;
                    OnPropertyChanged("KeyedByUserID");
                }
            }
        }

        [DataMember]
        public string KeyedStatus
        {
            get { return _keyedStatus; }
            set
            {
                if (_keyedStatus != value)
                {
                    PublishChanged("KeyedStatus", _keyedStatus, value);

                    ChangeTracker.RecordOriginalValue("KeyedStatus", _keyedStatus);
                    _keyedStatus = value;
                    OnPropertyChanged("KeyedStatus");
                }
            }
        }

        [DataMember]
        public Nullable<bool> CaseReOpen
        {
            get { return _caseReOpen; }
            set
            {
                if (_caseReOpen != value)
                {
                    PublishChanged("CaseReOpen", _caseReOpen, value);

                    ChangeTracker.RecordOriginalValue("CaseReOpen", _caseReOpen);
                    _caseReOpen = value;
                    OnPropertyChanged("CaseReOpen");
                }
            }
        }

        [DataMember]
        public Nullable<bool> DisburseFunds
        {
            get { return _disburseFunds; }
            set
            {
                if (_disburseFunds != value)
                {
                    PublishChanged("DisburseFunds", _disburseFunds, value);

                    ChangeTracker.RecordOriginalValue("DisburseFunds", _disburseFunds);
                    _disburseFunds = value;
                    OnPropertyChanged("DisburseFunds");
                }
            }
        }

        [DataMember]
        public Nullable<int> DocketIcon
        {
            get { return _docketIcon; }
            set
            {
                if (_docketIcon != value)
                {
                    PublishChanged("DocketIcon", _docketIcon, value);

                    ChangeTracker.RecordOriginalValue("DocketIcon", _docketIcon);
                    _docketIcon = value;
                    OnPropertyChanged("DocketIcon");
                }
            }
        }

        [DataMember]
        public Nullable<short> DocumentAction
        {
            get { return _documentAction; }
            set
            {
                if (_documentAction != value)
                {
                    PublishChanged("DocumentAction", _documentAction, value);

                    ChangeTracker.RecordOriginalValue("DocumentAction", _documentAction);
                    _documentAction = value;
                    OnPropertyChanged("DocumentAction");
                }
            }
        }

        [DataMember]
        public Nullable<System.DateTime> DocumentActionDate
        {
            get { return _documentActionDate; }
            set
            {
                if (_documentActionDate != value)
                {
                    PublishChanged("DocumentActionDate", _documentActionDate, value);

                    ChangeTracker.RecordOriginalValue("DocumentActionDate", _documentActionDate);
                    _documentActionDate = value;
                    OnPropertyChanged("DocumentActionDate");
                }
            }
        }

        [DataMember]
        public Nullable<int> ActionRequiredByUserID
        {
            get { return _actionRequiredByUserID; }
            set
            {
                if (_actionRequiredByUserID != value)
                {
                    PublishChanged("ActionRequiredByUserID", _actionRequiredByUserID, value);

                    ChangeTracker.RecordOriginalValue("ActionRequiredByUserID", _actionRequiredByUserID);
                    _actionRequiredByUserID = value;
                    OnPropertyChanged("ActionRequiredByUserID");
                }
            }
        }

        [DataMember]
        public Nullable<short> ActionTaken
        {
            get { return _actionTaken; }
            set
            {
                if (_actionTaken != value)
                {
                    PublishChanged("ActionTaken", _actionTaken, value);

                    ChangeTracker.RecordOriginalValue("ActionTaken", _actionTaken);
                    _actionTaken = value;
                    OnPropertyChanged("ActionTaken");
                }
            }
        }

        [DataMember]
        public Nullable<System.DateTime> ActionCompleteDate
        {
            get { return _actionCompleteDate; }
            set
            {
                if (_actionCompleteDate != value)
                {
                    PublishChanged("ActionCompleteDate", _actionCompleteDate, value);

                    ChangeTracker.RecordOriginalValue("ActionCompleteDate", _actionCompleteDate);
                    _actionCompleteDate = value;
                    OnPropertyChanged("ActionCompleteDate");
                }
            }
        }

        [DataMember]
        public Nullable<bool> ActionFinalized
        {
            get { return _actionFinalized; }
            set
            {
                if (_actionFinalized != value)
                {
                    PublishChanged("ActionFinalized", _actionFinalized, value);

                    ChangeTracker.RecordOriginalValue("ActionFinalized", _actionFinalized);
                    _actionFinalized = value;
                    OnPropertyChanged("ActionFinalized");
                }
            }
        }

        [DataMember]
        public Nullable<System.DateTime> ActionFinalizedDate
        {
            get { return _actionFinalizedDate; }
            set
            {
                if (_actionFinalizedDate != value)
                {
                    PublishChanged("ActionFinalizedDate", _actionFinalizedDate, value);

                    ChangeTracker.RecordOriginalValue("ActionFinalizedDate", _actionFinalizedDate);
                    _actionFinalizedDate = value;
                    OnPropertyChanged("ActionFinalizedDate");
                }
            }
        }

        [DataMember]
        public Nullable<int> ActionFinalizedByUserID
        {
            get { return _actionFinalizedByUserID; }
            set
            {
                if (_actionFinalizedByUserID != value)
                {
                    PublishChanged("ActionFinalizedByUserID", _actionFinalizedByUserID, value);

                    ChangeTracker.RecordOriginalValue("ActionFinalizedByUserID", _actionFinalizedByUserID);
                    _actionFinalizedByUserID = value;
                    OnPropertyChanged("ActionFinalizedByUserID");
                }
            }
        }

        [DataMember]
        public Nullable<int> CCISSequenceNumber
        {
            get { return _cCISSequenceNumber; }
            set
            {
                if (_cCISSequenceNumber != value)
                {
                    PublishChanged("CCISSequenceNumber", _cCISSequenceNumber, value);

                    ChangeTracker.RecordOriginalValue("CCISSequenceNumber", _cCISSequenceNumber);
                    _cCISSequenceNumber = value;
                    OnPropertyChanged("CCISSequenceNumber");
                }
            }
        }

        [DataMember]
        public Nullable<int> AssignedByUserID
        {
            get { return _assignedByUserID; }
            set
            {
                if (_assignedByUserID != value)
                {
                    PublishChanged("AssignedByUserID", _assignedByUserID, value);

                    ChangeTracker.RecordOriginalValue("AssignedByUserID", _assignedByUserID);
                    _assignedByUserID = value;
                    OnPropertyChanged("AssignedByUserID");
                }
            }
        }

        [DataMember]
        public Nullable<System.DateTime> AssignedDate
        {
            get { return _assignedDate; }
            set
            {
                if (_assignedDate != value)
                {
                    PublishChanged("AssignedDate", _assignedDate, value);

                    ChangeTracker.RecordOriginalValue("AssignedDate", _assignedDate);
                    _assignedDate = value;
                    OnPropertyChanged("AssignedDate");
                }
            }
        }

        [DataMember]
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

        [DataMember]
        public Nullable<System.DateTime> CreateDate
        {
            get { return _createDate ?? DateTime.Now; }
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

        [DataMember]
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

        [DataMember]
        public Nullable<System.DateTime> ModifyDate
        {
            get { return _modifyDate ?? DateTime.Now; }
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

        [DataMember]
        public Nullable<int> LockedByPartyID
        {
            get { return _lockedByPartyID; }
            set
            {
                if (_lockedByPartyID != value)
                {
                    PublishChanged("LockedByPartyID", _lockedByPartyID, value);

                    ChangeTracker.RecordOriginalValue("LockedByPartyID", _lockedByPartyID);
                    _lockedByPartyID = value;
                    OnPropertyChanged("LockedByPartyID");
                }
            }
        }

        [DataMember]
        public Nullable<short> RegistryFlag
        {
            get { return _registryFlag; }
            set
            {
                if (_registryFlag != value)
                {
                    PublishChanged("RegistryFlag", _registryFlag, value);

                    ChangeTracker.RecordOriginalValue("RegistryFlag", _registryFlag);
                    _registryFlag = value;
                    OnPropertyChanged("RegistryFlag");
                }
            }
        }

        [DataMember]
        public string FiledBy
        {
            get { return _filedBy; }
            set
            {
                if (_filedBy != value)
                {
                    PublishChanged("FiledBy", _filedBy, value);

                    ChangeTracker.RecordOriginalValue("FiledBy", _filedBy);
                    _filedBy = value;
                    OnPropertyChanged("FiledBy");
                }
            }
        }

        [DataMember]
        public Nullable<bool> IsSealed
        {
            get { return _isSealed; }
            set
            {
                if (_isSealed != value)
                {
                    PublishChanged("IsSealed", _isSealed, value);

                    ChangeTracker.RecordOriginalValue("IsSealed", _isSealed);
                    _isSealed = value;
                    OnPropertyChanged("IsSealed");
                }
            }
        }

        [DataMember]
        public Nullable<int> RedactStatus
        {
            get { return _redactStatus; }
            set
            {
                if (_redactStatus != value)
                {
                    PublishChanged("RedactStatus", _redactStatus, value);

                    ChangeTracker.RecordOriginalValue("RedactStatus", _redactStatus);
                    _redactStatus = value;
                    OnPropertyChanged("RedactStatus");
                }
            }
        }

        [DataMember]
        public Nullable<int> RedactID
        {
            get { return _redactID; }
            set
            {
                if (_redactID != value)
                {
                    PublishChanged("RedactID", _redactID, value);

                    ChangeTracker.RecordOriginalValue("RedactID", _redactID);
                    _redactID = value;
                    OnPropertyChanged("RedactID");
                }
            }
        }

        [DataMember]
        public string DocketStatus
        {
            get { return _docketStatus; }
            set
            {
                if (_docketStatus != value)
                {
                    PublishChanged("DocketStatus", _docketStatus, value);

                    ChangeTracker.RecordOriginalValue("DocketStatus", _docketStatus);
                    _docketStatus = value;
                    OnPropertyChanged("DocketStatus");
                }
            }
        }

        [DataMember]
        public Nullable<short> GarnishmentFlag
        {
            get { return _garnishmentFlag; }
            set
            {
                if (_garnishmentFlag != value)
                {
                    PublishChanged("GarnishmentFlag", _garnishmentFlag, value);

                    ChangeTracker.RecordOriginalValue("GarnishmentFlag", _garnishmentFlag);
                    _garnishmentFlag = value;
                    OnPropertyChanged("GarnishmentFlag");
                }
            }
        }

        [DataMember]
        public Nullable<bool> DisburseGarnishmentFunds
        {
            get { return _disburseGarnishmentFunds; }
            set
            {
                if (_disburseGarnishmentFunds != value)
                {
                    PublishChanged("DisburseGarnishmentFunds", _disburseGarnishmentFunds, value);

                    ChangeTracker.RecordOriginalValue("DisburseGarnishmentFunds", _disburseGarnishmentFunds);
                    _disburseGarnishmentFunds = value;
                    OnPropertyChanged("DisburseGarnishmentFunds");
                }
            }
        }

        [DataMember]
        public Nullable<bool> HasOCR
        {
            get { return _hasOCR; }
            set
            {
                if (_hasOCR != value)
                {
                    PublishChanged("HasOCR", _hasOCR, value);

                    ChangeTracker.RecordOriginalValue("HasOCR", _hasOCR);
                    _hasOCR = value;
                    OnPropertyChanged("HasOCR");
                }
            }
        }

        [DataMember]
        public Nullable<int> ICPEventID
        {
            get { return _iCPEventID; }
            set
            {
                if (_iCPEventID != value)
                {
                    PublishChanged("ICPEventID", _iCPEventID, value);

                    ChangeTracker.RecordOriginalValue("ICPEventID", _iCPEventID);
                    _iCPEventID = value;
                    OnPropertyChanged("ICPEventID");
                }
            }
        }

        [DataMember]
        public Nullable<int> VORStatus
        {
            get { return _vORStatus; }
            set
            {
                if (_vORStatus != value)
                {
                    PublishChanged("VORStatus", _vORStatus, value);

                    ChangeTracker.RecordOriginalValue("VORStatus", _vORStatus);
                    _vORStatus = value;
                    OnPropertyChanged("VORStatus");
                }
            }
        }

        [DataMember]
        public Nullable<int> OriginalERecordID
        {
            get { return _originalERecordID; }
            set
            {
                if (_originalERecordID != value)
                {
                    PublishChanged("OriginalERecordID", _originalERecordID, value);

                    ChangeTracker.RecordOriginalValue("OriginalERecordID", _originalERecordID);
                    _originalERecordID = value;
                    OnPropertyChanged("OriginalERecordID");
                }
            }
        }

        #endregion
    
        #region Navigation Properties
    
        private cCase _courtCase;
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
    
        private TrackableCollection<cCaseTask> _caseTasks;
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
    
        private cDocketCode _docketCodeObject;
        [DataMember]
        public cDocketCode DocketCodeObject
        {
            get { return _docketCodeObject; }
            set
            {
                if (!ReferenceEquals(_docketCodeObject, value))
                {
                    var previousValue = _docketCodeObject;
                    _docketCodeObject = value;
                    FixupDocketCodeObject(previousValue);
                    OnNavigationPropertyChanged("DocketCodeObject");
                }
            }
        }
    
        private TrackableCollection<cCaseNote> _tblCaseNotes;
        [DataMember]
        public TrackableCollection<cCaseNote> tblCaseNotes
        {
            get
            {
                if (_tblCaseNotes == null)
                {
                    _tblCaseNotes = new TrackableCollection<cCaseNote>();
                    _tblCaseNotes.CollectionChanged += FixuptblCaseNotes;
                }
                return _tblCaseNotes;
            }
            set
            {
                if (!ReferenceEquals(_tblCaseNotes, value))
                {
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        throw new InvalidOperationException("Cannot set the FixupChangeTrackingCollection when ChangeTracking is enabled");
                    }
	
                    if (_tblCaseNotes != null)
                    {
                        _tblCaseNotes.CollectionChanged -= FixuptblCaseNotes;
                    }
                    _tblCaseNotes = value;
                    if (_tblCaseNotes != null)
                    {
                        _tblCaseNotes.CollectionChanged += FixuptblCaseNotes;
                    }
                    OnNavigationPropertyChanged("tblCaseNotes");
                }
            }
        }

        #endregion

    	#region INPC
    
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
        #endregion
    	#region ChangeTracking
    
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
            CourtCase = null;
            CaseTasks.Clear();
            DocketCodeObject = null;
            tblCaseNotes.Clear();
        }
    
	
        private void FixupCourtCase(cCase previousValue, bool skipKeys = false)
        {
            if (IsDeserializing)
            {
                return;
            }
            if (previousValue != null && previousValue.CaseDockets.Contains(this))
            {
                previousValue.CaseDockets.Remove(this);
            }
	
            if (CourtCase != null)
            {
                if (!CourtCase.CaseDockets.Contains(this))
                {
                    CourtCase.CaseDockets.Add(this);
                }
                CaseID = CourtCase.CaseID;
            }
            else if (!skipKeys)
            {
                CaseID = null;
            }

        
            if (ChangeTracker.ChangeTrackingEnabled)
            {
                if (ChangeTracker.OriginalValues.ContainsKey("CourtCase") && ChangeTracker.OriginalValues["CourtCase"] == CourtCase) // restored to original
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
    
        private void FixupDocketCodeObject(cDocketCode previousValue, bool skipKeys = false)
        {
            if (IsDeserializing)
            {
                return;
            }
            if (previousValue != null && previousValue.CaseDockets.Contains(this))
            {
                previousValue.CaseDockets.Remove(this);
            }
	
            if (DocketCodeObject != null)
            {
                if (!DocketCodeObject.CaseDockets.Contains(this))
                {
                    DocketCodeObject.CaseDockets.Add(this);
                }
                DocketCodeID = DocketCodeObject.DocketCodeID;
            }
            else if (!skipKeys)
            {
                DocketCodeID = null;
            }

        
            if (ChangeTracker.ChangeTrackingEnabled)
            {
                if (ChangeTracker.OriginalValues.ContainsKey("DocketCodeObject") && ChangeTracker.OriginalValues["DocketCodeObject"] == DocketCodeObject) // restored to original
                {
                    ChangeTracker.OriginalValues.Remove("DocketCodeObject");
                }
                else
                {
                    ChangeTracker.RecordOriginalValue("DocketCodeObject", previousValue);
                }
                if (DocketCodeObject != null && !DocketCodeObject.ChangeTracker.ChangeTrackingEnabled)
                {
                    DocketCodeObject.StartTracking();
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
                    item.CaseDocket = this;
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
                    if (ReferenceEquals(item.CaseDocket, this))
                    {
                        item.CaseDocket = null;
                    }
	
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        ChangeTracker.RecordRemovalFromCollectionProperties("CaseTasks", item);
                    }
                }
            }
        }
    
        private void FixuptblCaseNotes(object sender, NotifyCollectionChangedEventArgs e)
        {
            if (IsDeserializing)
            {
                return;
            }
        
            if (e.NewItems != null)
            {
                foreach (cCaseNote item in e.NewItems)
                {
                    item.CaseDocket = this;
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        if (!item.ChangeTracker.ChangeTrackingEnabled)
                        {
                            item.StartTracking();
                        }
                        ChangeTracker.RecordAdditionToCollectionProperties("tblCaseNotes", item);
                    }
                }
            }
        
            if (e.OldItems != null)
            {
                foreach (cCaseNote item in e.OldItems)
                {
                    if (ReferenceEquals(item.CaseDocket, this))
                    {
                        item.CaseDocket = null;
                    }
	
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        ChangeTracker.RecordRemovalFromCollectionProperties("tblCaseNotes", item);
                    }
                }
            }
        }

        #endregion

        public string ParentTableName
        {
            get { return "tblCase"; }
            set { }
        }

        public int? ParentTableID
        {
            get { return this.CaseID; }
            set { }
        }

		#region Extended Functionality
		/// <summary>
		/// Get DocketCode adorned with extra space character on each side for reporting purpose
		/// </summary>
		public string DocketCodeSpacePadded
		{
			get
			{
				if (DocketCodeObject == null)
				{
					return String.Empty;
				}

				return String.Format(" {0} ", DocketCodeObject.DocketCode);
			}
		}

        /// <summary>
        /// Get Docket Code
        /// </summary>
        public string DocketCode
        {
            get
            {
                if (DocketCodeObject == null) {
                    return string.Empty;
                }

                return DocketCodeObject.DocketCode;
            }
        }
		#endregion

    }
}
