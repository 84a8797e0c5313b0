namespace Benchmark.Domain.MainModule.Entities
{
    using System;
    using System.CodeDom.Compiler;
    using System.Collections.Generic;
    using System.Diagnostics.CodeAnalysis;
    using System.Runtime.Serialization;
    using System.ComponentModel.DataAnnotations;
    using System.ComponentModel;
    using FENRIZA.Domain.Core.Entities;

    [GeneratedCode("STE-EF", ".NET 4.0"), ExcludeFromCodeCoverage, DataContract(IsReference=true), KnownType(typeof(cCaseType)), KnownType(typeof(cCourtType))]
    public class cCasePartyType : Publisher, IObjectWithChangeTracker, INotifyPropertyChanged, IPublisher
    {
        g _globalClass;

        public g GlobalClass
        {
            get { return _globalClass; }
            set { _globalClass = value; }
        }

        public string TableName
        {
            get { return "tblCasePartyType"; }
        }

        public int ID
        {
            get { int id = 0; int.TryParse(CasePartyTypeID.ToString(), out id); return id; }
        }

        
        [DataMember]
        public int CasePartyTypeID
        {
            get { return _casePartyTypeID; }
            set
            {
                if (_casePartyTypeID != value)
                {
                    PublishChanged("CasePartyTypeID", _casePartyTypeID, value);

                    if (ChangeTracker.ChangeTrackingEnabled && ChangeTracker.State != ObjectState.Added)
                    {
                        throw new InvalidOperationException("The property 'CasePartyTypeID' is part of the object's key and cannot be changed. Changes to key properties can only be made when the object is not being tracked or is in the Added state.");
                    }
                    _casePartyTypeID = value;
                    OnPropertyChanged("CasePartyTypeID");
                }
            }
        }
        private int _casePartyTypeID;
    
        
        [DataMember]
        public Nullable<int> CourtTypeID
        {
            get { return _courtTypeID; }
            set
            {
                if (_courtTypeID != value)
                {
                    PublishChanged("CourtTypeID", _courtTypeID, value);

                    ChangeTracker.RecordOriginalValue("CourtTypeID", _courtTypeID);
                    if (!IsDeserializing)
                    {
                        if (CourtType != null && CourtType.CourtTypeID != value)
                        {
                            CourtType = null;
                        }
                    }
                    _courtTypeID = value;
                    OnPropertyChanged("CourtTypeID");
                }
            }
        }
        private Nullable<int> _courtTypeID;
    
        
        [DataMember]
        public Nullable<int> CaseTypeID
        {
            get { return _caseTypeID; }
            set
            {
                if (_caseTypeID != value)
                {
                    PublishChanged("CaseTypeID", _caseTypeID, value);

                    ChangeTracker.RecordOriginalValue("CaseTypeID", _caseTypeID);
                    if (!IsDeserializing)
                    {
                        if (CaseType != null && CaseType.CaseTypeID != value)
                        {
                            CaseType = null;
                        }
                    }
                    _caseTypeID = value;
                    OnPropertyChanged("CaseTypeID");
                }
            }
        }
        private Nullable<int> _caseTypeID;
    
        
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
        public string Description
        {
            get { return _description; }
            set
            {
                if (_description != value)
                {
                    PublishChanged("Description", _description, value);

                    ChangeTracker.RecordOriginalValue("Description", _description);
                    _description = value;
                    OnPropertyChanged("Description");
                }
            }
        }
        private string _description;
    
        
        [DataMember]
        public Nullable<int> PresentationOrder
        {
            get { return _presentationOrder; }
            set
            {
                if (_presentationOrder != value)
                {
                    PublishChanged("PresentationOrder", _presentationOrder, value);

                    ChangeTracker.RecordOriginalValue("PresentationOrder", _presentationOrder);
                    _presentationOrder = value;
                    OnPropertyChanged("PresentationOrder");
                }
            }
        }
        private Nullable<int> _presentationOrder;
    
        
        [DataMember]
        public Nullable<bool> AllowDisposition
        {
            get { return _allowDisposition; }
            set
            {
                if (_allowDisposition != value)
                {
                    PublishChanged("AllowDisposition", _allowDisposition, value);

                    ChangeTracker.RecordOriginalValue("AllowDisposition", _allowDisposition);
                    _allowDisposition = value;
                    OnPropertyChanged("AllowDisposition");
                }
            }
        }
        private Nullable<bool> _allowDisposition;
    
        
        [DataMember]
        public Nullable<bool> DisposeRelatedParties
        {
            get { return _disposeRelatedParties; }
            set
            {
                if (_disposeRelatedParties != value)
                {
                    PublishChanged("DisposeRelatedParties", _disposeRelatedParties, value);

                    ChangeTracker.RecordOriginalValue("DisposeRelatedParties", _disposeRelatedParties);
                    _disposeRelatedParties = value;
                    OnPropertyChanged("DisposeRelatedParties");
                }
            }
        }
        private Nullable<bool> _disposeRelatedParties;
    
        
        [DataMember]
        public Nullable<short> SpecialUseCode
        {
            get { return _specialUseCode; }
            set
            {
                if (_specialUseCode != value)
                {
                    PublishChanged("SpecialUseCode", _specialUseCode, value);

                    ChangeTracker.RecordOriginalValue("SpecialUseCode", _specialUseCode);
                    _specialUseCode = value;
                    OnPropertyChanged("SpecialUseCode");
                }
            }
        }
        private Nullable<short> _specialUseCode;
    
        
        [DataMember]
        public Nullable<bool> AllowAttorney
        {
            get { return _allowAttorney; }
            set
            {
                if (_allowAttorney != value)
                {
                    PublishChanged("AllowAttorney", _allowAttorney, value);

                    ChangeTracker.RecordOriginalValue("AllowAttorney", _allowAttorney);
                    _allowAttorney = value;
                    OnPropertyChanged("AllowAttorney");
                }
            }
        }
        private Nullable<bool> _allowAttorney;
    
        
        [DataMember]
        public Nullable<bool> Required
        {
            get { return _required; }
            set
            {
                if (_required != value)
                {
                    PublishChanged("Required", _required, value);

                    ChangeTracker.RecordOriginalValue("Required", _required);
                    _required = value;
                    OnPropertyChanged("Required");
                }
            }
        }
        private Nullable<bool> _required;
    
        
        [DataMember]
        public Nullable<bool> FilingParty
        {
            get { return _filingParty; }
            set
            {
                if (_filingParty != value)
                {
                    PublishChanged("FilingParty", _filingParty, value);

                    ChangeTracker.RecordOriginalValue("FilingParty", _filingParty);
                    _filingParty = value;
                    OnPropertyChanged("FilingParty");
                }
            }
        }
        private Nullable<bool> _filingParty;
    
        
        [DataMember]
        public Nullable<bool> RespondingParty
        {
            get { return _respondingParty; }
            set
            {
                if (_respondingParty != value)
                {
                    PublishChanged("RespondingParty", _respondingParty, value);

                    ChangeTracker.RecordOriginalValue("RespondingParty", _respondingParty);
                    _respondingParty = value;
                    OnPropertyChanged("RespondingParty");
                }
            }
        }
        private Nullable<bool> _respondingParty;
    
        
        [DataMember]
        public Nullable<bool> AvailableInNewCase
        {
            get { return _availableInNewCase; }
            set
            {
                if (_availableInNewCase != value)
                {
                    PublishChanged("AvailableInNewCase", _availableInNewCase, value);

                    ChangeTracker.RecordOriginalValue("AvailableInNewCase", _availableInNewCase);
                    _availableInNewCase = value;
                    OnPropertyChanged("AvailableInNewCase");
                }
            }
        }
        private Nullable<bool> _availableInNewCase;
    
        
        [DataMember]
        public Nullable<bool> SearchByPartyType
        {
            get { return _searchByPartyType; }
            set
            {
                if (_searchByPartyType != value)
                {
                    PublishChanged("SearchByPartyType", _searchByPartyType, value);

                    ChangeTracker.RecordOriginalValue("SearchByPartyType", _searchByPartyType);
                    _searchByPartyType = value;
                    OnPropertyChanged("SearchByPartyType");
                }
            }
        }
        private Nullable<bool> _searchByPartyType;
    
        
        [DataMember]
        public Nullable<bool> ExcludeFromSearchResultsOnWeb
        {
            get { return _excludeFromSearchResultsOnWeb; }
            set
            {
                if (_excludeFromSearchResultsOnWeb != value)
                {
                    PublishChanged("ExcludeFromSearchResultsOnWeb", _excludeFromSearchResultsOnWeb, value);

                    ChangeTracker.RecordOriginalValue("ExcludeFromSearchResultsOnWeb", _excludeFromSearchResultsOnWeb);
                    _excludeFromSearchResultsOnWeb = value;
                    OnPropertyChanged("ExcludeFromSearchResultsOnWeb");
                }
            }
        }
        private Nullable<bool> _excludeFromSearchResultsOnWeb;
    
        
        [DataMember]
        public Nullable<short> DefaultTransactionParty
        {
            get { return _defaultTransactionParty; }
            set
            {
                if (_defaultTransactionParty != value)
                {
                    PublishChanged("DefaultTransactionParty", _defaultTransactionParty, value);

                    ChangeTracker.RecordOriginalValue("DefaultTransactionParty", _defaultTransactionParty);
                    _defaultTransactionParty = value;
                    OnPropertyChanged("DefaultTransactionParty");
                }
            }
        }
        private Nullable<short> _defaultTransactionParty;
    
        
        [DataMember]
        public Nullable<short> DefaultTransactionOnBehalfOfParty
        {
            get { return _defaultTransactionOnBehalfOfParty; }
            set
            {
                if (_defaultTransactionOnBehalfOfParty != value)
                {
                    PublishChanged("DefaultTransactionOnBehalfOfParty", _defaultTransactionOnBehalfOfParty, value);

                    ChangeTracker.RecordOriginalValue("DefaultTransactionOnBehalfOfParty", _defaultTransactionOnBehalfOfParty);
                    _defaultTransactionOnBehalfOfParty = value;
                    OnPropertyChanged("DefaultTransactionOnBehalfOfParty");
                }
            }
        }
        private Nullable<short> _defaultTransactionOnBehalfOfParty;
    
        
        [DataMember]
        public string CCISPartyType
        {
            get { return _cCISPartyType; }
            set
            {
                if (_cCISPartyType != value)
                {
                    PublishChanged("CCISPartyType", _cCISPartyType, value);

                    ChangeTracker.RecordOriginalValue("CCISPartyType", _cCISPartyType);
                    _cCISPartyType = value;
                    OnPropertyChanged("CCISPartyType");
                }
            }
        }
        private string _cCISPartyType;
    
        
        [DataMember]
        public Nullable<bool> ShowDOD_General
        {
            get { return _showDOD_General; }
            set
            {
                if (_showDOD_General != value)
                {
                    PublishChanged("ShowDOD_General", _showDOD_General, value);

                    ChangeTracker.RecordOriginalValue("ShowDOD_General", _showDOD_General);
                    _showDOD_General = value;
                    OnPropertyChanged("ShowDOD_General");
                }
            }
        }
        private Nullable<bool> _showDOD_General;
    
        
        [DataMember]
        public Nullable<bool> ShowGender_General
        {
            get { return _showGender_General; }
            set
            {
                if (_showGender_General != value)
                {
                    PublishChanged("ShowGender_General", _showGender_General, value);

                    ChangeTracker.RecordOriginalValue("ShowGender_General", _showGender_General);
                    _showGender_General = value;
                    OnPropertyChanged("ShowGender_General");
                }
            }
        }
        private Nullable<bool> _showGender_General;
    
        
        [DataMember]
        public Nullable<bool> ShowDOB_General
        {
            get { return _showDOB_General; }
            set
            {
                if (_showDOB_General != value)
                {
                    PublishChanged("ShowDOB_General", _showDOB_General, value);

                    ChangeTracker.RecordOriginalValue("ShowDOB_General", _showDOB_General);
                    _showDOB_General = value;
                    OnPropertyChanged("ShowDOB_General");
                }
            }
        }
        private Nullable<bool> _showDOB_General;
    
        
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
        private Nullable<int> _createByUserID;
    
        
        [DataMember]
        public Nullable<System.DateTime> CreateDate
        {
            get
            {
                if (!_createDate.HasValue)
                   return DateTime.Now; 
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
        private Nullable<int> _modifyByUserID;
    
        
        [DataMember]
        public Nullable<System.DateTime> ModifyDate
        {
            get
            {
                if (!_modifyDate.HasValue)
                   return DateTime.Now;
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
    
        
        [DataMember]
        public Nullable<bool> AllowPartySeal
        {
            get { return _allowPartySeal; }
            set
            {
                if (_allowPartySeal != value)
                {
                    PublishChanged("AllowPartySeal", _allowPartySeal, value);

                    ChangeTracker.RecordOriginalValue("AllowPartySeal", _allowPartySeal);
                    _allowPartySeal = value;
                    OnPropertyChanged("AllowPartySeal");
                }
            }
        }
        private Nullable<bool> _allowPartySeal;
    
        
        [DataMember]
        public Nullable<bool> AllowPartyExpunge
        {
            get { return _allowPartyExpunge; }
            set
            {
                if (_allowPartyExpunge != value)
                {
                    PublishChanged("AllowPartyExpunge", _allowPartyExpunge, value);

                    ChangeTracker.RecordOriginalValue("AllowPartyExpunge", _allowPartyExpunge);
                    _allowPartyExpunge = value;
                    OnPropertyChanged("AllowPartyExpunge");
                }
            }
        }
        private Nullable<bool> _allowPartyExpunge;
    
        
        [DataMember]
        public Nullable<bool> AllowPartyHistory
        {
            get { return _allowPartyHistory; }
            set
            {
                if (_allowPartyHistory != value)
                {
                    PublishChanged("AllowPartyHistory", _allowPartyHistory, value);

                    ChangeTracker.RecordOriginalValue("AllowPartyHistory", _allowPartyHistory);
                    _allowPartyHistory = value;
                    OnPropertyChanged("AllowPartyHistory");
                }
            }
        }
        private Nullable<bool> _allowPartyHistory;
    
        
        [DataMember]
        public Nullable<bool> AllowRestitution
        {
            get { return _allowRestitution; }
            set
            {
                if (_allowRestitution != value)
                {
                    PublishChanged("AllowRestitution", _allowRestitution, value);

                    ChangeTracker.RecordOriginalValue("AllowRestitution", _allowRestitution);
                    _allowRestitution = value;
                    OnPropertyChanged("AllowRestitution");
                }
            }
        }
        private Nullable<bool> _allowRestitution;
    
        
        [DataMember]
        public Nullable<bool> AllowConfidentialParty
        {
            get { return _allowConfidentialParty; }
            set
            {
                if (_allowConfidentialParty != value)
                {
                    PublishChanged("AllowConfidentialParty", _allowConfidentialParty, value);

                    ChangeTracker.RecordOriginalValue("AllowConfidentialParty", _allowConfidentialParty);
                    _allowConfidentialParty = value;
                    OnPropertyChanged("AllowConfidentialParty");
                }
            }
        }
        private Nullable<bool> _allowConfidentialParty;
    
        
        [DataMember]
        public Nullable<bool> ShowActiveProcessAlert
        {
            get { return _showActiveProcessAlert; }
            set
            {
                if (_showActiveProcessAlert != value)
                {
                    PublishChanged("ShowActiveProcessAlert", _showActiveProcessAlert, value);

                    ChangeTracker.RecordOriginalValue("ShowActiveProcessAlert", _showActiveProcessAlert);
                    _showActiveProcessAlert = value;
                    OnPropertyChanged("ShowActiveProcessAlert");
                }
            }
        }
        private Nullable<bool> _showActiveProcessAlert;
    
        
        [DataMember]
        public Nullable<bool> ShowCasePartyAttributes
        {
            get { return _showCasePartyAttributes; }
            set
            {
                if (_showCasePartyAttributes != value)
                {
                    PublishChanged("ShowCasePartyAttributes", _showCasePartyAttributes, value);

                    ChangeTracker.RecordOriginalValue("ShowCasePartyAttributes", _showCasePartyAttributes);
                    _showCasePartyAttributes = value;
                    OnPropertyChanged("ShowCasePartyAttributes");
                }
            }
        }
        private Nullable<bool> _showCasePartyAttributes;
    
        
        [DataMember]
        public Nullable<bool> AllowPrimaryPartyType
        {
            get { return _allowPrimaryPartyType; }
            set
            {
                if (_allowPrimaryPartyType != value)
                {
                    PublishChanged("AllowPrimaryPartyType", _allowPrimaryPartyType, value);

                    ChangeTracker.RecordOriginalValue("AllowPrimaryPartyType", _allowPrimaryPartyType);
                    _allowPrimaryPartyType = value;
                    OnPropertyChanged("AllowPrimaryPartyType");
                }
            }
        }
        private Nullable<bool> _allowPrimaryPartyType;
    
        
        [DataMember]
        public Nullable<bool> Active
        {
            get { return _active; }
            set
            {
                if (_active != value)
                {
                    PublishChanged("Active", _active, value);

                    ChangeTracker.RecordOriginalValue("Active", _active);
                    _active = value;
                    OnPropertyChanged("Active");
                }
            }
        }
        private Nullable<bool> _active;
    
        
        [DataMember]
        public Nullable<bool> AllowChangeParty
        {
            get { return _allowChangeParty; }
            set
            {
                if (_allowChangeParty != value)
                {
                    PublishChanged("AllowChangeParty", _allowChangeParty, value);

                    ChangeTracker.RecordOriginalValue("AllowChangeParty", _allowChangeParty);
                    _allowChangeParty = value;
                    OnPropertyChanged("AllowChangeParty");
                }
            }
        }
        private Nullable<bool> _allowChangeParty;
    
        
        [DataMember]
        public Nullable<bool> AllowERecord
        {
            get { return _allowERecord; }
            set
            {
                if (_allowERecord != value)
                {
                    PublishChanged("AllowERecord", _allowERecord, value);

                    ChangeTracker.RecordOriginalValue("AllowERecord", _allowERecord);
                    _allowERecord = value;
                    OnPropertyChanged("AllowERecord");
                }
            }
        }
        private Nullable<bool> _allowERecord;
    
        
        [DataMember]
        public Nullable<bool> AllowDeactivate
        {
            get { return _allowDeactivate; }
            set
            {
                if (_allowDeactivate != value)
                {
                    PublishChanged("AllowDeactivate", _allowDeactivate, value);

                    ChangeTracker.RecordOriginalValue("AllowDeactivate", _allowDeactivate);
                    _allowDeactivate = value;
                    OnPropertyChanged("AllowDeactivate");
                }
            }
        }
        private Nullable<bool> _allowDeactivate;

        [DataMember]
        public Nullable<bool> AllowWebAdd
        {
            get { return _allowWebAdd; }
            set
            {
                if (_allowWebAdd != value)
                {
                    PublishChanged("AllowWebAdd", _allowWebAdd, value);

                    ChangeTracker.RecordOriginalValue("AllowWebAdd", _allowWebAdd);
                    _allowWebAdd = value;
                    OnPropertyChanged("AllowWebAdd");
                }
            }
        }
        private Nullable<bool> _allowWebAdd;

        [DataMember]
        public string ViewOnWebRightName
        {
            get { return _viewOnWebRightName; }
            set
            {
                if (_viewOnWebRightName != value)
                {
                    PublishChanged("ViewOnWebRightName", _viewOnWebRightName, value);

                    ChangeTracker.RecordOriginalValue("ViewOnWebRightName", _viewOnWebRightName);
                    _viewOnWebRightName = value;
                    OnPropertyChanged("ViewOnWebRightName");
                }
            }
        }
        private string _viewOnWebRightName;
        #region Navigation Properties
    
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

        void HandleObjectStateChanging(object sender, ObjectStateChangingEventArgs e)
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
            CaseType = null;
            CourtType = null;
        }

        #endregion

        #region Association Fixup

        private void FixupCaseType(cCaseType previousValue, bool skipKeys = false)
        {
            if (IsDeserializing)
            {
                return;
            }
    
            if (previousValue != null && previousValue.CasePartyTypes.Contains(this))
            {
                previousValue.CasePartyTypes.Remove(this);
            }
    
            if (CaseType != null)
            {
                if (!CaseType.CasePartyTypes.Contains(this))
                {
                    CaseType.CasePartyTypes.Add(this);
                }
                CaseTypeID = CaseType.CaseTypeID;
            }
            else if (!skipKeys)
            {
                CaseTypeID = null;
            }
    
            if (ChangeTracker.ChangeTrackingEnabled)
            {
                if (ChangeTracker.OriginalValues.ContainsKey("CaseType")
                    && (ChangeTracker.OriginalValues["CaseType"] == CaseType))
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
    
            if (previousValue != null && previousValue.CasePartyTypes.Contains(this))
            {
                previousValue.CasePartyTypes.Remove(this);
            }
    
            if (CourtType != null)
            {
                if (!CourtType.CasePartyTypes.Contains(this))
                {
                    CourtType.CasePartyTypes.Add(this);
                }
                CourtTypeID = CourtType.CourtTypeID;
            }
            else if (!skipKeys)
            {
                CourtTypeID = null;
            }
    
            if (ChangeTracker.ChangeTrackingEnabled)
            {
                if (ChangeTracker.OriginalValues.ContainsKey("CourtType")
                    && (ChangeTracker.OriginalValues["CourtType"] == CourtType))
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

        #endregion

public string ParentTableName
{
get { return null; }
set { value = null; }
}
public Nullable<int> ParentTableID
{
get{return 0;}
set{value = 0;}
}

    }

}
