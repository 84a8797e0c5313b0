using System;
using System.CodeDom.Compiler;
using System.Collections.Specialized;
using System.ComponentModel;
using System.Diagnostics.CodeAnalysis;
using System.Runtime.Serialization;
using FENRIZA.Domain.Core.Entities;

namespace Benchmark.Domain.MainModule.Entities
{
    [DataContract(IsReference = true)]
    [KnownType(typeof(cCase))]
    [KnownType(typeof(cCaseProcessActionCaseCharge))]
    [KnownType(typeof(cWarrantRequestDetail))]
    [GeneratedCode("STE-EF", ".NET 4.0")]
    [ExcludeFromCodeCoverage]
    public class cCaseProcessAction : Publisher, IObjectWithChangeTracker, INotifyPropertyChanged, IPublisher
    {
        #region IPublisher Members

        g _globalClass;

        public g GlobalClass
        {
            get { return _globalClass; }
            set { _globalClass = value; }
        }

        public string TableName
        {
            get { return "tblCaseProcessAction"; }
        }

        public int ID
        {
            get
            {
                int id = 0;
                int.TryParse(this.CaseProcessActionID.ToString(), out id);
                return id;
            }
        }

        #endregion

        #region Primitive Properties

        private int _caseProcessActionID;
        private int? _caseID;
        private int? _processActionTypeID;
        private int? _caseEventID;
        private string _processActionReasonCode;
        private DateTime? _orderDate;
        private DateTime? _issueDate;
        private DateTime? _executeDate;
        private string _executeStatusCode;
        private int? _executeAgencyPartyID;
        private int? _executeOfficerPartyID;
        private int? _arrestPartyAgencyID;
        private string _method;
        private int? _partyJudgeID;
        private string _releaseOptions;
        private string _issuanceNotes;
        private bool? _judgeSignatureRequired;
        private string _arrestOBTSNumber;
        private string _arrestCaseNumber;
        private DateTime? _arrestDate;
        private string _arrestReason;
        private decimal? _setBondAmount;
        private string _warrantNumber;
        private int? _issuedToPartyID;
        private int? _issuedToPartyAddressID;
        private int? _requestedByPartyID;
        private int? _requestedByAddressID;
        private int _cCISSequenceNumber;
        private int? _originatingCaseID;
        private int? _createByUserID;
        private DateTime? _createDate;
        private int? _modifyByUserID;
        private DateTime? _modifyDate;
        private DateTime? _acceptedDate;
        private int? _acceptedByUserID;
        private string _bookingNumber;
        private bool? _vendorReceived;
        private string _lastSentStatusCode;
        private string _vendorReferenceID;
        private DateTime? _endEffectiveDate;

        [DataMember]
        public int CaseProcessActionID
        {
            get { return _caseProcessActionID; }
            set
            {
                if (_caseProcessActionID != value)
                {
                    PublishChanged("CaseProcessActionID", _caseProcessActionID, value);
                    if (ChangeTracker.ChangeTrackingEnabled && ChangeTracker.State != ObjectState.Added)
                    {
                        throw new InvalidOperationException("The property 'CaseProcessActionID' is part of the object's key and cannot be changed. Changes to key properties can only be made when the object is not being tracked or is in the Added state.");
                    }
                    _caseProcessActionID = value;
                    OnPropertyChanged("CaseProcessActionID");
                }
            }
        }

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

        [DataMember]
        public int? ProcessActionTypeID
        {
            get { return _processActionTypeID; }
            set
            {
                if (_processActionTypeID != value)
                {
                    PublishChanged("ProcessActionTypeID", _processActionTypeID, value);
                    ChangeTracker.RecordOriginalValue("ProcessActionTypeID", _processActionTypeID);
                    _processActionTypeID = value;
                    OnPropertyChanged("ProcessActionTypeID");
                }
            }
        }

        [DataMember]
        public int? CaseEventID
        {
            get { return _caseEventID; }
            set
            {
                if (_caseEventID != value)
                {
                    PublishChanged("CaseEventID", _caseEventID, value);
                    ChangeTracker.RecordOriginalValue("CaseEventID", _caseEventID);
                    _caseEventID = value;
                    OnPropertyChanged("CaseEventID");
                }
            }
        }

        [DataMember]
        public string ProcessActionReasonCode
        {
            get { return _processActionReasonCode; }
            set
            {
                if (_processActionReasonCode != value)
                {
                    PublishChanged("ProcessActionReasonCode", _processActionReasonCode, value);
                    ChangeTracker.RecordOriginalValue("ProcessActionReasonCode", _processActionReasonCode);
                    _processActionReasonCode = value;
                    OnPropertyChanged("ProcessActionReasonCode");
                }
            }
        }

        [DataMember]
        public DateTime? OrderDate
        {
            get { return _orderDate; }
            set
            {
                if (_orderDate != value)
                {
                    PublishChanged("OrderDate", _orderDate, value);
                    ChangeTracker.RecordOriginalValue("OrderDate", _orderDate);
                    _orderDate = value;
                    OnPropertyChanged("OrderDate");
                }
            }
        }

        [DataMember]
        public DateTime? IssueDate
        {
            get { return _issueDate; }
            set
            {
                if (_issueDate != value)
                {
                    PublishChanged("IssueDate", _issueDate, value);
                    ChangeTracker.RecordOriginalValue("IssueDate", _issueDate);
                    _issueDate = value;
                    OnPropertyChanged("IssueDate");
                }
            }
        }

        [DataMember]
        public DateTime? ExecuteDate
        {
            get { return _executeDate; }
            set
            {
                if (_executeDate != value)
                {
                    PublishChanged("ExecuteDate", _executeDate, value);
                    ChangeTracker.RecordOriginalValue("ExecuteDate", _executeDate);
                    _executeDate = value;
                    OnPropertyChanged("ExecuteDate");
                }
            }
        }

        [DataMember]
        public string ExecuteStatusCode
        {
            get { return _executeStatusCode; }
            set
            {
                if (_executeStatusCode != value)
                {
                    PublishChanged("ExecuteStatusCode", _executeStatusCode, value);
                    ChangeTracker.RecordOriginalValue("ExecuteStatusCode", _executeStatusCode);
                    _executeStatusCode = value;
                    OnPropertyChanged("ExecuteStatusCode");
                }
            }
        }

        [DataMember]
        public int? ExecuteAgencyPartyID
        {
            get { return _executeAgencyPartyID; }
            set
            {
                if (_executeAgencyPartyID != value)
                {
                    PublishChanged("ExecuteAgencyPartyID", _executeAgencyPartyID, value);
                    ChangeTracker.RecordOriginalValue("ExecuteAgencyPartyID", _executeAgencyPartyID);
                    _executeAgencyPartyID = value;
                    OnPropertyChanged("ExecuteAgencyPartyID");
                }
            }
        }

        [DataMember]
        public int? ExecuteOfficerPartyID
        {
            get { return _executeOfficerPartyID; }
            set
            {
                if (_executeOfficerPartyID != value)
                {
                    PublishChanged("ExecuteOfficerPartyID", _executeOfficerPartyID, value);
                    ChangeTracker.RecordOriginalValue("ExecuteOfficerPartyID", _executeOfficerPartyID);
                    _executeOfficerPartyID = value;
                    OnPropertyChanged("ExecuteOfficerPartyID");
                }
            }
        }

        [DataMember]
        public int? ArrestPartyAgencyID
        {
            get { return _arrestPartyAgencyID; }
            set
            {
                if (_arrestPartyAgencyID != value)
                {
                    PublishChanged("ArrestPartyAgencyID", _arrestPartyAgencyID, value);
                    ChangeTracker.RecordOriginalValue("ArrestPartyAgencyID", _arrestPartyAgencyID);
                    _arrestPartyAgencyID = value;
                    OnPropertyChanged("ArrestPartyAgencyID");
                }
            }
        }

        [DataMember]
        public string Method
        {
            get { return _method; }
            set
            {
                if (_method != value)
                {
                    PublishChanged("Method", _method, value);
                    ChangeTracker.RecordOriginalValue("Method", _method);
                    _method = value;
                    OnPropertyChanged("Method");
                }
            }
        }

        [DataMember]
        public int? PartyJudgeID
        {
            get { return _partyJudgeID; }
            set
            {
                if (_partyJudgeID != value)
                {
                    PublishChanged("PartyJudgeID", _partyJudgeID, value);
                    ChangeTracker.RecordOriginalValue("PartyJudgeID", _partyJudgeID);
                    _partyJudgeID = value;
                    OnPropertyChanged("PartyJudgeID");
                }
            }
        }

        [DataMember]
        public string ReleaseOptions
        {
            get { return _releaseOptions; }
            set
            {
                if (_releaseOptions != value)
                {
                    PublishChanged("ReleaseOptions", _releaseOptions, value);
                    ChangeTracker.RecordOriginalValue("ReleaseOptions", _releaseOptions);
                    _releaseOptions = value;
                    OnPropertyChanged("ReleaseOptions");
                }
            }
        }

        [DataMember]
        public string IssuanceNotes
        {
            get { return _issuanceNotes; }
            set
            {
                if (_issuanceNotes != value)
                {
                    PublishChanged("IssuanceNotes", _issuanceNotes, value);
                    ChangeTracker.RecordOriginalValue("IssuanceNotes", _issuanceNotes);
                    _issuanceNotes = value;
                    OnPropertyChanged("IssuanceNotes");
                }
            }
        }

        [DataMember]
        public bool? JudgeSignatureRequired
        {
            get { return _judgeSignatureRequired; }
            set
            {
                if (_judgeSignatureRequired != value)
                {
                    PublishChanged("JudgeSignatureRequired", _judgeSignatureRequired, value);
                    ChangeTracker.RecordOriginalValue("JudgeSignatureRequired", _judgeSignatureRequired);
                    _judgeSignatureRequired = value;
                    OnPropertyChanged("JudgeSignatureRequired");
                }
            }
        }

        [DataMember]
        public string ArrestOBTSNumber
        {
            get { return _arrestOBTSNumber; }
            set
            {
                if (_arrestOBTSNumber != value)
                {
                    PublishChanged("ArrestOBTSNumber", _arrestOBTSNumber, value);
                    ChangeTracker.RecordOriginalValue("ArrestOBTSNumber", _arrestOBTSNumber);
                    _arrestOBTSNumber = value;
                    OnPropertyChanged("ArrestOBTSNumber");
                }
            }
        }

        [DataMember]
        public string ArrestCaseNumber
        {
            get { return _arrestCaseNumber; }
            set
            {
                if (_arrestCaseNumber != value)
                {
                    PublishChanged("ArrestCaseNumber", _arrestCaseNumber, value);
                    ChangeTracker.RecordOriginalValue("ArrestCaseNumber", _arrestCaseNumber);
                    _arrestCaseNumber = value;
                    OnPropertyChanged("ArrestCaseNumber");
                }
            }
        }

        [DataMember]
        public DateTime? ArrestDate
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

        [DataMember]
        public string ArrestReason
        {
            get { return _arrestReason; }
            set
            {
                if (_arrestReason != value)
                {
                    PublishChanged("ArrestReason", _arrestReason, value);
                    ChangeTracker.RecordOriginalValue("ArrestReason", _arrestReason);
                    _arrestReason = value;
                    OnPropertyChanged("ArrestReason");
                }
            }
        }

        [DataMember]
        public decimal? SetBondAmount
        {
            get { return _setBondAmount; }
            set
            {
                if (_setBondAmount != value)
                {
                    PublishChanged("SetBondAmount", _setBondAmount, value);
                    ChangeTracker.RecordOriginalValue("SetBondAmount", _setBondAmount);
                    _setBondAmount = value;
                    OnPropertyChanged("SetBondAmount");
                }
            }
        }

        [DataMember]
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

        [DataMember]
        public int? IssuedToPartyID
        {
            get { return _issuedToPartyID; }
            set
            {
                if (_issuedToPartyID != value)
                {
                    PublishChanged("IssuedToPartyID", _issuedToPartyID, value);
                    ChangeTracker.RecordOriginalValue("IssuedToPartyID", _issuedToPartyID);
                    _issuedToPartyID = value;
                    OnPropertyChanged("IssuedToPartyID");
                }
            }
        }

        [DataMember]
        public int? IssuedToPartyAddressID
        {
            get { return _issuedToPartyAddressID; }
            set
            {
                if (_issuedToPartyAddressID != value)
                {
                    PublishChanged("IssuedToPartyAddressID", _issuedToPartyAddressID, value);
                    ChangeTracker.RecordOriginalValue("IssuedToPartyAddressID", _issuedToPartyAddressID);
                    _issuedToPartyAddressID = value;
                    OnPropertyChanged("IssuedToPartyAddressID");
                }
            }
        }

        [DataMember]
        public int? RequestedByPartyID
        {
            get { return _requestedByPartyID; }
            set
            {
                if (_requestedByPartyID != value)
                {
                    PublishChanged("RequestedByPartyID", _requestedByPartyID, value);
                    ChangeTracker.RecordOriginalValue("RequestedByPartyID", _requestedByPartyID);
                    _requestedByPartyID = value;
                    OnPropertyChanged("RequestedByPartyID");
                }
            }
        }

        [DataMember]
        public int? RequestedByAddressID
        {
            get { return _requestedByAddressID; }
            set
            {
                if (_requestedByAddressID != value)
                {
                    PublishChanged("RequestedByAddressID", _requestedByAddressID, value);
                    ChangeTracker.RecordOriginalValue("RequestedByAddressID", _requestedByAddressID);
                    _requestedByAddressID = value;
                    OnPropertyChanged("RequestedByAddressID");
                }
            }
        }

        [DataMember]
        public int CCISSequenceNumber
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
        public int? OriginatingCaseID
        {
            get { return _originatingCaseID; }
            set
            {
                if (_originatingCaseID != value)
                {
                    PublishChanged("OriginatingCaseID", _originatingCaseID, value);
                    ChangeTracker.RecordOriginalValue("OriginatingCaseID", _originatingCaseID);
                    _originatingCaseID = value;
                    OnPropertyChanged("OriginatingCaseID");
                }
            }
        }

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

        [DataMember]
        public DateTime? CreateDate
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

        [DataMember]
        public DateTime? ModifyDate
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

        [DataMember]
        public DateTime? AcceptedDate
        {
            get { return _acceptedDate; }
            set
            {
                if (_acceptedDate != value)
                {
                    PublishChanged("AcceptedDate", _acceptedDate, value);
                    ChangeTracker.RecordOriginalValue("AcceptedDate", _acceptedDate);
                    _acceptedDate = value;
                    OnPropertyChanged("AcceptedDate");
                }
            }
        }

        [DataMember]
        public int? AcceptedByUserID
        {
            get { return _acceptedByUserID; }
            set
            {
                if (_acceptedByUserID != value)
                {
                    PublishChanged("AcceptedByUserID", _acceptedByUserID, value);
                    ChangeTracker.RecordOriginalValue("AcceptedByUserID", _acceptedByUserID);
                    _acceptedByUserID = value;
                    OnPropertyChanged("AcceptedByUserID");
                }
            }
        }

        [DataMember]
        public string BookingNumber
        {
            get { return _bookingNumber; }
            set
            {
                if (_bookingNumber != value)
                {
                    PublishChanged("BookingNumber", _bookingNumber, value);
                    ChangeTracker.RecordOriginalValue("BookingNumber", _bookingNumber);
                    _bookingNumber = value;
                    OnPropertyChanged("BookingNumber");
                }
            }
        }

        [DataMember]
        public bool? VendorReceived
        {
            get { return _vendorReceived; }
            set
            {
                if (_vendorReceived != value)
                {
                    PublishChanged("VendorReceived", _vendorReceived, value);
                    ChangeTracker.RecordOriginalValue("VendorReceived", _vendorReceived);
                    _vendorReceived = value;
                    OnPropertyChanged("VendorReceived");
                }
            }
        }

        [DataMember]
        public string LastSentStatusCode
        {
            get { return _lastSentStatusCode; }
            set
            {
                if (_lastSentStatusCode != value)
                {
                    PublishChanged("LastSentStatusCode", _lastSentStatusCode, value);
                    ChangeTracker.RecordOriginalValue("LastSentStatusCode", _lastSentStatusCode);
                    _lastSentStatusCode = value;
                    OnPropertyChanged("LastSentStatusCode");
                }
            }
        }

        [DataMember]
        public string VendorReferenceID
        {
            get { return _vendorReferenceID; }
            set
            {
                if (_vendorReferenceID != value)
                {
                    PublishChanged("VendorReferenceID", _vendorReferenceID, value);
                    ChangeTracker.RecordOriginalValue("VendorReferenceID", _vendorReferenceID);
                    _vendorReferenceID = value;
                    OnPropertyChanged("VendorReferenceID");
                }
            }
        }

        [DataMember]
        public DateTime? EndEffectiveDate
        {
            get { return _endEffectiveDate; }
            set
            {
                if (_endEffectiveDate != value)
                {
                    PublishChanged("EndEffectiveDate", _endEffectiveDate, value);
                    ChangeTracker.RecordOriginalValue("EndEffectiveDate", _endEffectiveDate);
                    _endEffectiveDate = value;
                    OnPropertyChanged("EndEffectiveDate");
                }
            }
        }

        #endregion

        #region Navigation Properties

        private cCase _courtCase;
        private TrackableCollection<cCaseProcessActionCaseCharge> _caseProcessActionCaseCharges;
        private TrackableCollection<cWarrantRequestDetail> _tblWarrantRequestDetails;

        [DataMember]
        public cCase CourtCase
        {
            get { return _courtCase; }
            set
            {
                if (!ReferenceEquals(_courtCase, value))
                {
                    cCase previousValue = _courtCase;
                    _courtCase = value;
                    FixupCourtCase(previousValue);
                    OnNavigationPropertyChanged("CourtCase");
                }
            }
        }

        [DataMember]
        public TrackableCollection<cCaseProcessActionCaseCharge> CaseProcessActionCaseCharges
        {
            get
            {
                if (_caseProcessActionCaseCharges == null)
                {
                    _caseProcessActionCaseCharges = new TrackableCollection<cCaseProcessActionCaseCharge>();
                    _caseProcessActionCaseCharges.CollectionChanged += FixupCaseProcessActionCaseCharges;
                }
                return _caseProcessActionCaseCharges;
            }
            set
            {
                if (!ReferenceEquals(_caseProcessActionCaseCharges, value))
                {
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        throw new InvalidOperationException("Cannot set the FixupChangeTrackingCollection when ChangeTracking is enabled");
                    }
                    if (_caseProcessActionCaseCharges != null)
                    {
                        _caseProcessActionCaseCharges.CollectionChanged -= FixupCaseProcessActionCaseCharges;
                    }
                    _caseProcessActionCaseCharges = value;
                    if (_caseProcessActionCaseCharges != null)
                    {
                        _caseProcessActionCaseCharges.CollectionChanged += FixupCaseProcessActionCaseCharges;
                    }
                    OnNavigationPropertyChanged("CaseProcessActionCaseCharges");
                }
            }
        }

        [DataMember]
        public TrackableCollection<cWarrantRequestDetail> tblWarrantRequestDetails
        {
            get
            {
                if (_tblWarrantRequestDetails == null)
                {
                    _tblWarrantRequestDetails = new TrackableCollection<cWarrantRequestDetail>();
                    _tblWarrantRequestDetails.CollectionChanged += FixuptblWarrantRequestDetails;
                }
                return _tblWarrantRequestDetails;
            }
            set
            {
                if (!ReferenceEquals(_tblWarrantRequestDetails, value))
                {
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        throw new InvalidOperationException("Cannot set the FixupChangeTrackingCollection when ChangeTracking is enabled");
                    }
                    if (_tblWarrantRequestDetails != null)
                    {
                        _tblWarrantRequestDetails.CollectionChanged -= FixuptblWarrantRequestDetails;
                    }
                    _tblWarrantRequestDetails = value;
                    if (_tblWarrantRequestDetails != null)
                    {
                        _tblWarrantRequestDetails.CollectionChanged += FixuptblWarrantRequestDetails;
                    }
                    OnNavigationPropertyChanged("tblWarrantRequestDetails");
                }
            }
        }

        #endregion

        #region ChangeTracking

        private ObjectChangeTracker _changeTracker;

        protected virtual void OnPropertyChanged(string propertyName)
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

        protected virtual void OnNavigationPropertyChanged(string propertyName)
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
            CaseProcessActionCaseCharges.Clear();
            tblWarrantRequestDetails.Clear();
        }

        #endregion

        #region Association Fixup

        private void FixupCourtCase(cCase previousValue, bool skipKeys = false)
        {
            if (IsDeserializing)
            {
                return;
            }

            if (previousValue != null && previousValue.CaseProcessActions.Contains(this))
            {
                previousValue.CaseProcessActions.Remove(this);
            }

            if (CourtCase != null)
            {
                if (!CourtCase.CaseProcessActions.Contains(this))
                {
                    CourtCase.CaseProcessActions.Add(this);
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
                    && ReferenceEquals(ChangeTracker.OriginalValues["CourtCase"], CourtCase))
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

        private void FixupCaseProcessActionCaseCharges(object sender, NotifyCollectionChangedEventArgs e)
        {
            if (IsDeserializing)
            {
                return;
            }

            if (e.NewItems != null)
            {
                foreach (cCaseProcessActionCaseCharge item in e.NewItems)
                {
                    item.CaseProcessAction = this;
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        if (!item.ChangeTracker.ChangeTrackingEnabled)
                        {
                            item.StartTracking();
                        }
                        ChangeTracker.RecordAdditionToCollectionProperties("CaseProcessActionCaseCharges", item);
                    }
                }
            }

            if (e.OldItems != null)
            {
                foreach (cCaseProcessActionCaseCharge item in e.OldItems)
                {
                    if (ReferenceEquals(item.CaseProcessAction, this))
                    {
                        item.CaseProcessAction = null;
                    }
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        ChangeTracker.RecordRemovalFromCollectionProperties("CaseProcessActionCaseCharges", item);
                    }
                }
            }
        }

        private void FixuptblWarrantRequestDetails(object sender, NotifyCollectionChangedEventArgs e)
        {
            if (IsDeserializing)
            {
                return;
            }

            if (e.NewItems != null)
            {
                foreach (cWarrantRequestDetail item in e.NewItems)
                {
                    item.CaseProcessAction = this;
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        if (!item.ChangeTracker.ChangeTrackingEnabled)
                        {
                            item.StartTracking();
                        }
                        ChangeTracker.RecordAdditionToCollectionProperties("tblWarrantRequestDetails", item);
                    }
                }
            }

            if (e.OldItems != null)
            {
                foreach (cWarrantRequestDetail item in e.OldItems)
                {
                    if (ReferenceEquals(item.CaseProcessAction, this))
                    {
                        item.CaseProcessAction = null;
                    }
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        ChangeTracker.RecordRemovalFromCollectionProperties("tblWarrantRequestDetails", item);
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
            get { return CaseID; }
            set { }
        }

        public cCaseProcessAction()
        {
        }
    }
}
