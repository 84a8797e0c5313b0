using System;
using System.CodeDom.Compiler;
using System.Collections.Specialized;
using System.ComponentModel;
using System.Diagnostics.CodeAnalysis;
using System.Runtime.Serialization;
using FENRIZA.Domain.Core.Entities;


namespace Benchmark.Domain.MainModule.Entities
{
    [DataContract(IsReference=true)]
    [KnownType(typeof(cAutoDocketField))]
    [KnownType(typeof(cCaseDocket))]
    [GeneratedCodeAttribute("STE-EF", ".NET 4.0")]
    [ExcludeFromCodeCoverage]
    public class cDocketCode : Publisher, IObjectWithChangeTracker, INotifyPropertyChanged, IPublisher
    {
		g _globalClass;
		public g GlobalClass
		{
			get { return _globalClass; }
			set { _globalClass = value; }
		}
		#region ICode overrides
		
		public string TableName { get { return "tblDocketCode"; } }
		public int ID { get {int x=0; int.TryParse(DocketCodeID.ToString(),out x);return x; } }

		#endregion
		
        #region Primitive Properties
    
        [DataMember]
        public int DocketCodeID
        {
            get
            {
                return _docketCodeID;
            }
            set
            {
                if (_docketCodeID != value)
                {
                    PublishChanged("DocketCodeID", (int)_docketCodeID, (int)value);
                    if (ChangeTracker.ChangeTrackingEnabled && ChangeTracker.State != ObjectState.Added)
                    {
                        throw new InvalidOperationException("The property '" + "DocketCodeID" + "' is part of the object's key and cannot be changed. Changes to key properties can only be made when the object is not being tracked or is in the Added state.");
                    }
                    _docketCodeID = value;
                    OnPropertyChanged("DocketCodeID");
                }
            }
        }
        private int _docketCodeID;
    
        [DataMember]
        public string DocketCode
        {
            get
            {
                return _docketCode;
            }
            set
            {
                if (_docketCode != value)
                {
                    PublishChanged("DocketCode", (string)_docketCode, (string)value);
                    ChangeTracker.RecordOriginalValue("DocketCode", _docketCode);
                    _docketCode = value;
                    OnPropertyChanged("DocketCode");
                }
            }
        }
        private string _docketCode;
    
        [DataMember]
        public string DocketText
        {
            get
            {
                return _docketText;
            }
            set
            {
                if (_docketText != value)
                {
                    PublishChanged("DocketText", (string)_docketText, (string)value);
                    ChangeTracker.RecordOriginalValue("DocketText", _docketText);
                    _docketText = value;
                    OnPropertyChanged("DocketText");
                }
            }
        }
        private string _docketText;
    
        [DataMember]
        public string DocketDateDefault
        {
            get
            {
                return _docketDateDefault;
            }
            set
            {
                if (_docketDateDefault != value)
                {
                    PublishChanged("DocketDateDefault", (string)_docketDateDefault, (string)value);
                    ChangeTracker.RecordOriginalValue("DocketDateDefault", _docketDateDefault);
                    _docketDateDefault = value;
                    OnPropertyChanged("DocketDateDefault");
                }
            }
        }
        private string _docketDateDefault;
    
        [DataMember]
        public string Category
        {
            get
            {
                return _category;
            }
            set
            {
                if (_category != value)
                {
                    PublishChanged("Category", (string)_category, (string)value);
                    ChangeTracker.RecordOriginalValue("Category", _category);
                    _category = value;
                    OnPropertyChanged("Category");
                }
            }
        }
        private string _category;
    
        [DataMember]
        public Nullable<bool> AutoDocket
        {
            get
            {
                return _autoDocket;
            }
            set
            {
                if (_autoDocket != value)
                {
                    PublishChanged("AutoDocket", (Nullable<bool>)_autoDocket, (Nullable<bool>)value);
                    ChangeTracker.RecordOriginalValue("AutoDocket", _autoDocket);
                    _autoDocket = value;
                    OnPropertyChanged("AutoDocket");
                }
            }
        }
        private Nullable<bool> _autoDocket;
    
        [DataMember]
        public Nullable<bool> OneOccurrenceOnly
        {
            get
            {
                return _oneOccurrenceOnly;
            }
            set
            {
                if (_oneOccurrenceOnly != value)
                {
                    PublishChanged("OneOccurrenceOnly", (Nullable<bool>)_oneOccurrenceOnly, (Nullable<bool>)value);
                    ChangeTracker.RecordOriginalValue("OneOccurrenceOnly", _oneOccurrenceOnly);
                    _oneOccurrenceOnly = value;
                    OnPropertyChanged("OneOccurrenceOnly");
                }
            }
        }
        private Nullable<bool> _oneOccurrenceOnly;
    
        [DataMember]
        public string DefaultImage
        {
            get
            {
                return _defaultImage;
            }
            set
            {
                if (_defaultImage != value)
                {
                    PublishChanged("DefaultImage", (string)_defaultImage, (string)value);
                    ChangeTracker.RecordOriginalValue("DefaultImage", _defaultImage);
                    _defaultImage = value;
                    OnPropertyChanged("DefaultImage");
                }
            }
        }
        private string _defaultImage;
    
        [DataMember]
        public string TemplateKey
        {
            get
            {
                return _templateKey;
            }
            set
            {
                if (_templateKey != value)
                {
                    PublishChanged("TemplateKey", (string)_templateKey, (string)value);
                    ChangeTracker.RecordOriginalValue("TemplateKey", _templateKey);
                    _templateKey = value;
                    OnPropertyChanged("TemplateKey");
                }
            }
        }
        private string _templateKey;
    
        [DataMember]
        public string RADTableName
        {
            get
            {
                return _rADTableName;
            }
            set
            {
                if (_rADTableName != value)
                {
                    PublishChanged("RADTableName", (string)_rADTableName, (string)value);
                    ChangeTracker.RecordOriginalValue("RADTableName", _rADTableName);
                    _rADTableName = value;
                    OnPropertyChanged("RADTableName");
                }
            }
        }
        private string _rADTableName;
    
        [DataMember]
        public string RADDependentFieldName
        {
            get
            {
                return _rADDependentFieldName;
            }
            set
            {
                if (_rADDependentFieldName != value)
                {
                    PublishChanged("RADDependentFieldName", (string)_rADDependentFieldName, (string)value);
                    ChangeTracker.RecordOriginalValue("RADDependentFieldName", _rADDependentFieldName);
                    _rADDependentFieldName = value;
                    OnPropertyChanged("RADDependentFieldName");
                }
            }
        }
        private string _rADDependentFieldName;
    
        [DataMember]
        public Nullable<bool> Active
        {
            get
            {
                return _active;
            }
            set
            {
                if (_active != value)
                {
                    PublishChanged("Active", (Nullable<bool>)_active, (Nullable<bool>)value);
                    ChangeTracker.RecordOriginalValue("Active", _active);
                    _active = value;
                    OnPropertyChanged("Active");
                }
            }
        }
        private Nullable<bool> _active;
    
        [DataMember]
        public string RecordingDocTypeCode
        {
            get
            {
                return _recordingDocTypeCode;
            }
            set
            {
                if (_recordingDocTypeCode != value)
                {
                    PublishChanged("RecordingDocTypeCode", (string)_recordingDocTypeCode, (string)value);
                    ChangeTracker.RecordOriginalValue("RecordingDocTypeCode", _recordingDocTypeCode);
                    _recordingDocTypeCode = value;
                    OnPropertyChanged("RecordingDocTypeCode");
                }
            }
        }
        private string _recordingDocTypeCode;
    
        [DataMember]
        public Nullable<int> SequenceOffset
        {
            get
            {
                return _sequenceOffset;
            }
            set
            {
                if (_sequenceOffset != value)
                {
                    PublishChanged("SequenceOffset", (Nullable<int>)_sequenceOffset, (Nullable<int>)value);
                    ChangeTracker.RecordOriginalValue("SequenceOffset", _sequenceOffset);
                    _sequenceOffset = value;
                    OnPropertyChanged("SequenceOffset");
                }
            }
        }
        private Nullable<int> _sequenceOffset;
    
        [DataMember]
        public Nullable<short> DefaultHideFromWeb
        {
            get
            {
                return _defaultHideFromWeb;
            }
            set
            {
                if (_defaultHideFromWeb != value)
                {
                    PublishChanged("DefaultHideFromWeb", (Nullable<short>)_defaultHideFromWeb, (Nullable<short>)value);
                    ChangeTracker.RecordOriginalValue("DefaultHideFromWeb", _defaultHideFromWeb);
                    _defaultHideFromWeb = value;
                    OnPropertyChanged("DefaultHideFromWeb");
                }
            }
        }
        private Nullable<short> _defaultHideFromWeb;
    
        [DataMember]
        public string DocketCodeGroup
        {
            get
            {
                return _docketCodeGroup;
            }
            set
            {
                if (_docketCodeGroup != value)
                {
                    PublishChanged("DocketCodeGroup", (string)_docketCodeGroup, (string)value);
                    ChangeTracker.RecordOriginalValue("DocketCodeGroup", _docketCodeGroup);
                    _docketCodeGroup = value;
                    OnPropertyChanged("DocketCodeGroup");
                }
            }
        }
        private string _docketCodeGroup;
    
        [DataMember]
        public Nullable<bool> CaseReOpen
        {
            get
            {
                return _caseReOpen;
            }
            set
            {
                if (_caseReOpen != value)
                {
                    PublishChanged("CaseReOpen", (Nullable<bool>)_caseReOpen, (Nullable<bool>)value);
                    ChangeTracker.RecordOriginalValue("CaseReOpen", _caseReOpen);
                    _caseReOpen = value;
                    OnPropertyChanged("CaseReOpen");
                }
            }
        }
        private Nullable<bool> _caseReOpen;
    
        [DataMember]
        public Nullable<bool> DisburseFunds
        {
            get
            {
                return _disburseFunds;
            }
            set
            {
                if (_disburseFunds != value)
                {
                    PublishChanged("DisburseFunds", (Nullable<bool>)_disburseFunds, (Nullable<bool>)value);
                    ChangeTracker.RecordOriginalValue("DisburseFunds", _disburseFunds);
                    _disburseFunds = value;
                    OnPropertyChanged("DisburseFunds");
                }
            }
        }
        private Nullable<bool> _disburseFunds;
    
        [DataMember]
        public string RightName
        {
            get
            {
                return _rightName;
            }
            set
            {
                if (_rightName != value)
                {
                    PublishChanged("RightName", (string)_rightName, (string)value);
                    ChangeTracker.RecordOriginalValue("RightName", _rightName);
                    _rightName = value;
                    OnPropertyChanged("RightName");
                }
            }
        }
        private string _rightName;
    
        [DataMember]
        public Nullable<bool> AssignReferenceNumbers
        {
            get
            {
                return _assignReferenceNumbers;
            }
            set
            {
                if (_assignReferenceNumbers != value)
                {
                    PublishChanged("AssignReferenceNumbers", (Nullable<bool>)_assignReferenceNumbers, (Nullable<bool>)value);
                    ChangeTracker.RecordOriginalValue("AssignReferenceNumbers", _assignReferenceNumbers);
                    _assignReferenceNumbers = value;
                    OnPropertyChanged("AssignReferenceNumbers");
                }
            }
        }
        private Nullable<bool> _assignReferenceNumbers;
    
        [DataMember]
        public Nullable<bool> AutoPrintDocketLabel
        {
            get
            {
                return _autoPrintDocketLabel;
            }
            set
            {
                if (_autoPrintDocketLabel != value)
                {
                    PublishChanged("AutoPrintDocketLabel", (Nullable<bool>)_autoPrintDocketLabel, (Nullable<bool>)value);
                    ChangeTracker.RecordOriginalValue("AutoPrintDocketLabel", _autoPrintDocketLabel);
                    _autoPrintDocketLabel = value;
                    OnPropertyChanged("AutoPrintDocketLabel");
                }
            }
        }
        private Nullable<bool> _autoPrintDocketLabel;
    
        [DataMember]
        public Nullable<bool> PromptForExpectedPageCount
        {
            get
            {
                return _promptForExpectedPageCount;
            }
            set
            {
                if (_promptForExpectedPageCount != value)
                {
                    PublishChanged("PromptForExpectedPageCount", (Nullable<bool>)_promptForExpectedPageCount, (Nullable<bool>)value);
                    ChangeTracker.RecordOriginalValue("PromptForExpectedPageCount", _promptForExpectedPageCount);
                    _promptForExpectedPageCount = value;
                    OnPropertyChanged("PromptForExpectedPageCount");
                }
            }
        }
        private Nullable<bool> _promptForExpectedPageCount;
    
        [DataMember]
        public Nullable<bool> ERecord
        {
            get
            {
                return _eRecord;
            }
            set
            {
                if (_eRecord != value)
                {
                    PublishChanged("ERecord", (Nullable<bool>)_eRecord, (Nullable<bool>)value);
                    ChangeTracker.RecordOriginalValue("ERecord", _eRecord);
                    _eRecord = value;
                    OnPropertyChanged("ERecord");
                }
            }
        }
        private Nullable<bool> _eRecord;
    
        [DataMember]
        public Nullable<bool> ICPEnabled
        {
            get
            {
                return _iCPEnabled;
            }
            set
            {
                if (_iCPEnabled != value)
                {
                    PublishChanged("ICPEnabled", (Nullable<bool>)_iCPEnabled, (Nullable<bool>)value);
                    ChangeTracker.RecordOriginalValue("ICPEnabled", _iCPEnabled);
                    _iCPEnabled = value;
                    OnPropertyChanged("ICPEnabled");
                }
            }
        }
        private Nullable<bool> _iCPEnabled;
    
        [DataMember]
        public string CCISDocketCode
        {
            get
            {
                return _cCISDocketCode;
            }
            set
            {
                if (_cCISDocketCode != value)
                {
                    PublishChanged("CCISDocketCode", (string)_cCISDocketCode, (string)value);
                    ChangeTracker.RecordOriginalValue("CCISDocketCode", _cCISDocketCode);
                    _cCISDocketCode = value;
                    OnPropertyChanged("CCISDocketCode");
                }
            }
        }
        private string _cCISDocketCode;
    
        [DataMember]
        public Nullable<int> ImageLocationID
        {
            get
            {
                return _imageLocationID;
            }
            set
            {
                if (_imageLocationID != value)
                {
                    PublishChanged("ImageLocationID", (Nullable<int>)_imageLocationID, (Nullable<int>)value);
                    ChangeTracker.RecordOriginalValue("ImageLocationID", _imageLocationID);
                    _imageLocationID = value;
                    OnPropertyChanged("ImageLocationID");
                }
            }
        }
        private Nullable<int> _imageLocationID;
    
        [DataMember]
        public Nullable<int> CreateByUserID
        {
            get
            {
                return _createByUserID;
            }
            set
            {
                if (_createByUserID != value)
                {
                    PublishChanged("CreateByUserID", (Nullable<int>)_createByUserID, (Nullable<int>)value);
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
                if(!_createDate.HasValue) return DateTime.Now;
                return _createDate;
            }
            set
            {
                if (_createDate != value)
                {
                    PublishChanged("CreateDate", (Nullable<System.DateTime>)_createDate, (Nullable<System.DateTime>)value);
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
            get
            {
                return _modifyByUserID;
            }
            set
            {
                if (_modifyByUserID != value)
                {
                    PublishChanged("ModifyByUserID", (Nullable<int>)_modifyByUserID, (Nullable<int>)value);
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
                if(!_modifyDate.HasValue) return DateTime.Now;
                return _modifyDate;
            }
            set
            {
                if (_modifyDate != value)
                {
                    PublishChanged("ModifyDate", (Nullable<System.DateTime>)_modifyDate, (Nullable<System.DateTime>)value);
                    ChangeTracker.RecordOriginalValue("ModifyDate", _modifyDate);
                    _modifyDate = value;
                    OnPropertyChanged("ModifyDate");
                }
            }
        }
        private Nullable<System.DateTime> _modifyDate;
        [DataMember]
        public string GeneralDescription
        {
            get
            {
                return _generalDescription;
            }
            set
            {
                if (_generalDescription != value)
                {
                    PublishChanged("GeneralDescription", (string)_generalDescription, (string)value);
                    ChangeTracker.RecordOriginalValue("GeneralDescription", _generalDescription);
                    _generalDescription = value;
                    OnPropertyChanged("GeneralDescription");
                }
            }
        }
        private string _generalDescription;
    
        [DataMember]
        public Nullable<bool> DontSendToRedaction
        {
            get
            {
                return _dontSendToRedaction;
            }
            set
            {
                if (_dontSendToRedaction != value)
                {
                    PublishChanged("DontSendToRedaction", (Nullable<bool>)_dontSendToRedaction, (Nullable<bool>)value);
                    ChangeTracker.RecordOriginalValue("DontSendToRedaction", _dontSendToRedaction);
                    _dontSendToRedaction = value;
                    OnPropertyChanged("DontSendToRedaction");
                }
            }
        }
        private Nullable<bool> _dontSendToRedaction;
    
        [DataMember]
        public Nullable<bool> DisburseGarnishmentFunds
        {
            get
            {
                return _disburseGarnishmentFunds;
            }
            set
            {
                if (_disburseGarnishmentFunds != value)
                {
                    PublishChanged("DisburseGarnishmentFunds", (Nullable<bool>)_disburseGarnishmentFunds, (Nullable<bool>)value);
                    ChangeTracker.RecordOriginalValue("DisburseGarnishmentFunds", _disburseGarnishmentFunds);
                    _disburseGarnishmentFunds = value;
                    OnPropertyChanged("DisburseGarnishmentFunds");
                }
            }
        }
        private Nullable<bool> _disburseGarnishmentFunds;
    
        [DataMember]
        public Nullable<bool> ERecordWithCertification
        {
            get
            {
                return _eRecordWithCertification;
            }
            set
            {
                if (_eRecordWithCertification != value)
                {
                    PublishChanged("ERecordWithCertification", (Nullable<bool>)_eRecordWithCertification, (Nullable<bool>)value);
                    ChangeTracker.RecordOriginalValue("ERecordWithCertification", _eRecordWithCertification);
                    _eRecordWithCertification = value;
                    OnPropertyChanged("ERecordWithCertification");
                }
            }
        }
        private Nullable<bool> _eRecordWithCertification;
    
        [DataMember]
        public string AutoDispositionType
        {
            get
            {
                return _autoDispositionType;
            }
            set
            {
                if (_autoDispositionType != value)
                {
                    PublishChanged("AutoDispositionType", (string)_autoDispositionType, (string)value);
                    ChangeTracker.RecordOriginalValue("AutoDispositionType", _autoDispositionType);
                    _autoDispositionType = value;
                    OnPropertyChanged("AutoDispositionType");
                }
            }
        }
        private string _autoDispositionType;
    
        [DataMember]
        public Nullable<bool> NonActivity
        {
            get
            {
                return _nonActivity;
            }
            set
            {
                if (_nonActivity != value)
                {
                    PublishChanged("NonActivity", (Nullable<bool>)_nonActivity, (Nullable<bool>)value);
                    ChangeTracker.RecordOriginalValue("NonActivity", _nonActivity);
                    _nonActivity = value;
                    OnPropertyChanged("NonActivity");
                }
            }
        }
        private Nullable<bool> _nonActivity;
    
        [DataMember]
        public Nullable<bool> VORRequired
        {
            get
            {
                return _vORRequired;
            }
            set
            {
                if (_vORRequired != value)
                {
                    PublishChanged("VORRequired", (Nullable<bool>)_vORRequired, (Nullable<bool>)value);
                    ChangeTracker.RecordOriginalValue("VORRequired", _vORRequired);
                    _vORRequired = value;
                    OnPropertyChanged("VORRequired");
                }
            }
        }
        private Nullable<bool> _vORRequired;
    
        [DataMember]
        public string Book_Type
        {
            get
            {
                return _book_Type;
            }
            set
            {
                if (_book_Type != value)
                {
                    PublishChanged("Book_Type", (string)_book_Type, (string)value);
                    ChangeTracker.RecordOriginalValue("Book_Type", _book_Type);
                    _book_Type = value;
                    OnPropertyChanged("Book_Type");
                }
            }
        }
        private string _book_Type;
    
        [DataMember]
        public Nullable<int> Book_SequenceNumberID
        {
            get
            {
                return _book_SequenceNumberID;
            }
            set
            {
                if (_book_SequenceNumberID != value)
                {
                    PublishChanged("Book_SequenceNumberID", (Nullable<int>)_book_SequenceNumberID, (Nullable<int>)value);
                    ChangeTracker.RecordOriginalValue("Book_SequenceNumberID", _book_SequenceNumberID);
                    _book_SequenceNumberID = value;
                    OnPropertyChanged("Book_SequenceNumberID");
                }
            }
        }
        private Nullable<int> _book_SequenceNumberID;
    
        [DataMember]
        public Nullable<int> Page_SequenceNumberID
        {
            get
            {
                return _page_SequenceNumberID;
            }
            set
            {
                if (_page_SequenceNumberID != value)
                {
                    PublishChanged("Page_SequenceNumberID", (Nullable<int>)_page_SequenceNumberID, (Nullable<int>)value);
                    ChangeTracker.RecordOriginalValue("Page_SequenceNumberID", _page_SequenceNumberID);
                    _page_SequenceNumberID = value;
                    OnPropertyChanged("Page_SequenceNumberID");
                }
            }
        }
        private Nullable<int> _page_SequenceNumberID;
    
        [DataMember]
        public Nullable<int> MaxPageNumber
        {
            get
            {
                return _maxPageNumber;
            }
            set
            {
                if (_maxPageNumber != value)
                {
                    PublishChanged("MaxPageNumber", (Nullable<int>)_maxPageNumber, (Nullable<int>)value);
                    ChangeTracker.RecordOriginalValue("MaxPageNumber", _maxPageNumber);
                    _maxPageNumber = value;
                    OnPropertyChanged("MaxPageNumber");
                }
            }
        }
        private Nullable<int> _maxPageNumber;
    
        [DataMember]
        public Nullable<bool> OCROnly
        {
            get
            {
                return _oCROnly;
            }
            set
            {
                if (_oCROnly != value)
                {
                    PublishChanged("OCROnly", (Nullable<bool>)_oCROnly, (Nullable<bool>)value);
                    ChangeTracker.RecordOriginalValue("OCROnly", _oCROnly);
                    _oCROnly = value;
                    OnPropertyChanged("OCROnly");
                }
            }
        }
        private Nullable<bool> _oCROnly;
    
        [DataMember]
        public string PromptDialogue
        {
            get
            {
                return _promptDialogue;
            }
            set
            {
                if (_promptDialogue != value)
                {
                    PublishChanged("PromptDialogue", (string)_promptDialogue, (string)value);
                    ChangeTracker.RecordOriginalValue("PromptDialogue", _promptDialogue);
                    _promptDialogue = value;
                    OnPropertyChanged("PromptDialogue");
                }
            }
        }
        private string _promptDialogue;

        #endregion
    
        #region Navigation Properties
    
        [DataMember]
        public TrackableCollection<cAutoDocketField> AutoDocketFields
        {
            get
            {
                if (_autoDocketFields == null)
                {
                    _autoDocketFields = new TrackableCollection<cAutoDocketField>();
                    _autoDocketFields.CollectionChanged += FixupAutoDocketFields;
                }
                return _autoDocketFields;
            }
            set
            {
                if (!ReferenceEquals(_autoDocketFields, value))
                {
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        throw new InvalidOperationException("Cannot set the FixupChangeTrackingCollection when ChangeTracking is enabled");
                    }
                    if (_autoDocketFields != null)
                    {
                        _autoDocketFields.CollectionChanged -= FixupAutoDocketFields;
                    }
                    _autoDocketFields = value;
                    if (_autoDocketFields != null)
                    {
                        _autoDocketFields.CollectionChanged += FixupAutoDocketFields;
                    }
                    OnNavigationPropertyChanged("AutoDocketFields");
                }
            }
        }
        private TrackableCollection<cAutoDocketField> _autoDocketFields;
    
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
            add
            {
                _propertyChanged += value;
            }
            remove
            {
                _propertyChanged -= value;
            }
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
        #endregion

        #region Deserialization Methods
    // Set 'True' while the instance is being deserialized.
        protected bool IsDeserializing { get; private set; }
    
        [System.Runtime.Serialization.OnDeserializing]
        public void OnDeserializingMethod(StreamingContext context)
        {
            this.IsDeserializing = true;
        }
    
        [System.Runtime.Serialization.OnDeserialized]
        public void OnDeserializedMethod(StreamingContext context)
        {
            IsDeserializing = false;
            ChangeTracker.ChangeTrackingEnabled = true;
        }        
        #endregion        
        #region Association Fixup
    
        protected virtual void ClearNavigationProperties()
        {
            AutoDocketFields.Clear();
            CaseDockets.Clear();
        }
    
        private void FixupAutoDocketFields(object sender, NotifyCollectionChangedEventArgs e)
        {
            if (IsDeserializing)
            {
                return;
            }
    
            if (e.NewItems != null)
            {
                foreach (cAutoDocketField item in e.NewItems)
                {
                    item.DocketCode = this;
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        if (!item.ChangeTracker.ChangeTrackingEnabled)
                        {
                            item.StartTracking();
                        }
                        ChangeTracker.RecordAdditionToCollectionProperties("AutoDocketFields", item);
                    }
                }
            }
    
            if (e.OldItems != null)
            {
                foreach (cAutoDocketField item in e.OldItems)
                {
                    if (ReferenceEquals(item.DocketCode, this))
                    {
                        item.DocketCode = null;
                    }
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        ChangeTracker.RecordRemovalFromCollectionProperties("AutoDocketFields", item);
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
                    item.DocketCodeObject = this;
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
                    if (ReferenceEquals(item.DocketCodeObject, this))
                    {
                        item.DocketCodeObject = null;
                    }
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        ChangeTracker.RecordRemovalFromCollectionProperties("CaseDockets", item);
                    }
                }
            }
        }

        #endregion
        public string ParentTableName{get{return null;}set{}}
		public int? ParentTableID{get{return 0;}set{}}

    }
}
