namespace Benchmark.Domain.MainModule.Entities
{
    using System;
    using FENRIZA.Domain.Core.Entities;
    using System.Runtime.Serialization;
    using System.ComponentModel;
    using System.Diagnostics.CodeAnalysis;
    using System.CodeDom.Compiler;
    
    
    /// <summary>
    /// No Metadata Documentation available.
    /// </summary>
    [DataContract(IsReference=true)]
    [KnownType(typeof(cDocumentEndorsement))]
    [GeneratedCodeAttribute("STE-EF", ".NET 4.0")]
    [ExcludeFromCodeCoverage()]
    public class cDocument : Publisher, FENRIZA.Domain.Core.Entities.IObjectWithChangeTracker, System.ComponentModel.INotifyPropertyChanged, IPublisher
    {
        private g _globalClass;
        private int _documentID;
        private string _sourceTableName;
        private System.Nullable<int> _sourceTableID;
        private string _documentShare;
        private string _documentPath;
        private string _documentExtension;
        private byte[] _documentImage;
        private System.Nullable<int> _documentSequence;
        private System.Nullable<int> _pageSequence;
        private string _originalDocumentShare;
        private string _originalDocumentPath;
        private string _originalDocumentExtension;
        private byte[] _originalDocumentImage;
        private System.Nullable<int> _eRecordID;
        private System.Nullable<bool> _hidePage;
        private string _documentDescription;
        private string _imageType;
        private System.Nullable<int> _batchMode;
        private System.Nullable<int> _appealID;
        private System.Nullable<System.DateTime> _qCDate;
        private System.Nullable<int> _qCByUserID;
        private System.Nullable<System.DateTime> _verifyDate;
        private System.Nullable<int> _verifyByUserID;
        private System.Nullable<int> _redactStatus;
        private System.Nullable<int> _redactID;
        private System.Nullable<bool> _recognized;
        private System.Nullable<System.DateTime> _fileDate;
        private System.Nullable<bool> _imageStamped;
        private System.Nullable<int> _createByUserID;
        private System.Nullable<System.DateTime> _createDate;
        private System.Nullable<int> _modifyByUserID;
        private System.Nullable<System.DateTime> _modifyDate;
        private System.Nullable<bool> _badImage;
        private System.Nullable<int> _filedByUserID;
        private System.Nullable<bool> _certificationStamped;
        private string _conformance;
        private System.Nullable<bool> _oCRed;
        private System.Nullable<int> _pageCount;
        private string _hiddenPages;
        private FENRIZA.Domain.Core.Entities.TrackableCollection<cDocumentEndorsement> _documentEndorsements;
        private FENRIZA.Domain.Core.Entities.ObjectChangeTracker _changeTracker;
        
        public g GlobalClass
        {
            get
            {
                return this._globalClass;
            }
            set
            {
                this._globalClass = value;
            }
        }
        
        public string TableName
        {
            get
            {
                return "tblDocument";
            }
        }
        
        public int ID
        {
            get
            {
                int retVal = 0;
                int.TryParse(this.DocumentID.ToString(), out retVal);
                return retVal;
            }
        }
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [DataMember()]
        public int DocumentID
        {
            get
            {
                return _documentID;
            }
            set
            {
                if ((_documentID != value))
                {
                    this.PublishChanged("DocumentID", _documentID, value);
                    if ((ChangeTracker.ChangeTrackingEnabled && (ChangeTracker.State != FENRIZA.Domain.Core.Entities.ObjectState.Added)))
                    {
                        throw new System.InvalidOperationException("The property \'DocumentID\' is part of the object\'s key and cannot be changed. Changes to key properties can only be made when the object is not being tracked or is in" +
                                " the Added state.");
                    }
                    _documentID = value;
                    OnPropertyChanged("DocumentID");
                }
            }
        }
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [DataMember()]
        public string SourceTableName
        {
            get
            {
                return _sourceTableName;
            }
            set
            {
                if ((_sourceTableName != value))
                {
                    this.PublishChanged("SourceTableName", _sourceTableName, value);
                    ChangeTracker.RecordOriginalValue("SourceTableName", _sourceTableName);
                    _sourceTableName = value;
                    OnPropertyChanged("SourceTableName");
                }
            }
        }
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [DataMember()]
        public Nullable<int> SourceTableID
        {
            get
            {
                return _sourceTableID;
            }
            set
            {
                if ((_sourceTableID != value))
                {
                    this.PublishChanged("SourceTableID", _sourceTableID, value);
                    ChangeTracker.RecordOriginalValue("SourceTableID", _sourceTableID);
                    _sourceTableID = value;
                    OnPropertyChanged("SourceTableID");
                }
            }
        }
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [DataMember()]
        public string DocumentShare
        {
            get
            {
                return _documentShare;
            }
            set
            {
                if ((_documentShare != value))
                {
                    this.PublishChanged("DocumentShare", _documentShare, value);
                    ChangeTracker.RecordOriginalValue("DocumentShare", _documentShare);
                    _documentShare = value;
                    OnPropertyChanged("DocumentShare");
                }
            }
        }
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [DataMember()]
        public string DocumentPath
        {
            get
            {
                return _documentPath;
            }
            set
            {
                if ((_documentPath != value))
                {
                    this.PublishChanged("DocumentPath", _documentPath, value);
                    ChangeTracker.RecordOriginalValue("DocumentPath", _documentPath);
                    _documentPath = value;
                    OnPropertyChanged("DocumentPath");
                }
            }
        }
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [DataMember()]
        public string DocumentExtension
        {
            get
            {
                return _documentExtension;
            }
            set
            {
                if ((_documentExtension != value))
                {
                    this.PublishChanged("DocumentExtension", _documentExtension, value);
                    ChangeTracker.RecordOriginalValue("DocumentExtension", _documentExtension);
                    _documentExtension = value;
                    OnPropertyChanged("DocumentExtension");
                }
            }
        }
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [DataMember()]
        public byte[] DocumentImage
        {
            get
            {
                return _documentImage;
            }
            set
            {
                if ((_documentImage != value))
                {
                    this.PublishChanged("DocumentImage", _documentImage, value);
                    ChangeTracker.RecordOriginalValue("DocumentImage", _documentImage);
                    _documentImage = value;
                    OnPropertyChanged("DocumentImage");
                }
            }
        }
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [DataMember()]
        public Nullable<int> DocumentSequence
        {
            get
            {
                return _documentSequence;
            }
            set
            {
                if ((_documentSequence != value))
                {
                    this.PublishChanged("DocumentSequence", _documentSequence, value);
                    ChangeTracker.RecordOriginalValue("DocumentSequence", _documentSequence);
                    _documentSequence = value;
                    OnPropertyChanged("DocumentSequence");
                }
            }
        }
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [DataMember()]
        public Nullable<int> PageSequence
        {
            get
            {
                return _pageSequence;
            }
            set
            {
                if ((_pageSequence != value))
                {
                    this.PublishChanged("PageSequence", _pageSequence, value);
                    ChangeTracker.RecordOriginalValue("PageSequence", _pageSequence);
                    _pageSequence = value;
                    OnPropertyChanged("PageSequence");
                }
            }
        }
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [DataMember()]
        public string OriginalDocumentShare
        {
            get
            {
                return _originalDocumentShare;
            }
            set
            {
                if ((_originalDocumentShare != value))
                {
                    this.PublishChanged("OriginalDocumentShare", _originalDocumentShare, value);
                    ChangeTracker.RecordOriginalValue("OriginalDocumentShare", _originalDocumentShare);
                    _originalDocumentShare = value;
                    OnPropertyChanged("OriginalDocumentShare");
                }
            }
        }
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [DataMember()]
        public string OriginalDocumentPath
        {
            get
            {
                return _originalDocumentPath;
            }
            set
            {
                if ((_originalDocumentPath != value))
                {
                    this.PublishChanged("OriginalDocumentPath", _originalDocumentPath, value);
                    ChangeTracker.RecordOriginalValue("OriginalDocumentPath", _originalDocumentPath);
                    _originalDocumentPath = value;
                    OnPropertyChanged("OriginalDocumentPath");
                }
            }
        }
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [DataMember()]
        public string OriginalDocumentExtension
        {
            get
            {
                return _originalDocumentExtension;
            }
            set
            {
                if ((_originalDocumentExtension != value))
                {
                    this.PublishChanged("OriginalDocumentExtension", _originalDocumentExtension, value);
                    ChangeTracker.RecordOriginalValue("OriginalDocumentExtension", _originalDocumentExtension);
                    _originalDocumentExtension = value;
                    OnPropertyChanged("OriginalDocumentExtension");
                }
            }
        }
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [DataMember()]
        public byte[] OriginalDocumentImage
        {
            get
            {
                return _originalDocumentImage;
            }
            set
            {
                if ((_originalDocumentImage != value))
                {
                    this.PublishChanged("OriginalDocumentImage", _originalDocumentImage, value);
                    ChangeTracker.RecordOriginalValue("OriginalDocumentImage", _originalDocumentImage);
                    _originalDocumentImage = value;
                    OnPropertyChanged("OriginalDocumentImage");
                }
            }
        }
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [DataMember()]
        public Nullable<int> eRecordID
        {
            get
            {
                return _eRecordID;
            }
            set
            {
                if ((_eRecordID != value))
                {
                    this.PublishChanged("eRecordID", _eRecordID, value);
                    ChangeTracker.RecordOriginalValue("eRecordID", _eRecordID);
                    _eRecordID = value;
                    OnPropertyChanged("eRecordID");
                }
            }
        }
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [DataMember()]
        public Nullable<bool> HidePage
        {
            get
            {
                return _hidePage;
            }
            set
            {
                if ((_hidePage != value))
                {
                    this.PublishChanged("HidePage", _hidePage, value);
                    ChangeTracker.RecordOriginalValue("HidePage", _hidePage);
                    _hidePage = value;
                    OnPropertyChanged("HidePage");
                }
            }
        }
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [DataMember()]
        public string DocumentDescription
        {
            get
            {
                return _documentDescription;
            }
            set
            {
                if ((_documentDescription != value))
                {
                    this.PublishChanged("DocumentDescription", _documentDescription, value);
                    ChangeTracker.RecordOriginalValue("DocumentDescription", _documentDescription);
                    _documentDescription = value;
                    OnPropertyChanged("DocumentDescription");
                }
            }
        }
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [DataMember()]
        public string ImageType
        {
            get
            {
                return _imageType;
            }
            set
            {
                if ((_imageType != value))
                {
                    this.PublishChanged("ImageType", _imageType, value);
                    ChangeTracker.RecordOriginalValue("ImageType", _imageType);
                    _imageType = value;
                    OnPropertyChanged("ImageType");
                }
            }
        }
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [DataMember()]
        public Nullable<int> BatchMode
        {
            get
            {
                return _batchMode;
            }
            set
            {
                if ((_batchMode != value))
                {
                    this.PublishChanged("BatchMode", _batchMode, value);
                    ChangeTracker.RecordOriginalValue("BatchMode", _batchMode);
                    _batchMode = value;
                    OnPropertyChanged("BatchMode");
                }
            }
        }
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [DataMember()]
        public Nullable<int> AppealID
        {
            get
            {
                return _appealID;
            }
            set
            {
                if ((_appealID != value))
                {
                    this.PublishChanged("AppealID", _appealID, value);
                    ChangeTracker.RecordOriginalValue("AppealID", _appealID);
                    _appealID = value;
                    OnPropertyChanged("AppealID");
                }
            }
        }
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [DataMember()]
        public Nullable<System.DateTime> QCDate
        {
            get
            {
                return _qCDate;
            }
            set
            {
                if ((_qCDate != value))
                {
                    this.PublishChanged("QCDate", _qCDate, value);
                    ChangeTracker.RecordOriginalValue("QCDate", _qCDate);
                    _qCDate = value;
                    OnPropertyChanged("QCDate");
                }
            }
        }
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [DataMember()]
        public Nullable<int> QCByUserID
        {
            get
            {
                return _qCByUserID;
            }
            set
            {
                if ((_qCByUserID != value))
                {
                    this.PublishChanged("QCByUserID", _qCByUserID, value);
                    ChangeTracker.RecordOriginalValue("QCByUserID", _qCByUserID);
                    _qCByUserID = value;
                    OnPropertyChanged("QCByUserID");
                }
            }
        }
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [DataMember()]
        public Nullable<System.DateTime> VerifyDate
        {
            get
            {
                return _verifyDate;
            }
            set
            {
                if ((_verifyDate != value))
                {
                    this.PublishChanged("VerifyDate", _verifyDate, value);
                    ChangeTracker.RecordOriginalValue("VerifyDate", _verifyDate);
                    _verifyDate = value;
                    OnPropertyChanged("VerifyDate");
                }
            }
        }
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [DataMember()]
        public Nullable<int> VerifyByUserID
        {
            get
            {
                return _verifyByUserID;
            }
            set
            {
                if ((_verifyByUserID != value))
                {
                    this.PublishChanged("VerifyByUserID", _verifyByUserID, value);
                    ChangeTracker.RecordOriginalValue("VerifyByUserID", _verifyByUserID);
                    _verifyByUserID = value;
                    OnPropertyChanged("VerifyByUserID");
                }
            }
        }
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [DataMember()]
        public Nullable<int> RedactStatus
        {
            get
            {
                return _redactStatus;
            }
            set
            {
                if ((_redactStatus != value))
                {
                    this.PublishChanged("RedactStatus", _redactStatus, value);
                    ChangeTracker.RecordOriginalValue("RedactStatus", _redactStatus);
                    _redactStatus = value;
                    OnPropertyChanged("RedactStatus");
                }
            }
        }
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [DataMember()]
        public Nullable<int> RedactID
        {
            get
            {
                return _redactID;
            }
            set
            {
                if ((_redactID != value))
                {
                    this.PublishChanged("RedactID", _redactID, value);
                    ChangeTracker.RecordOriginalValue("RedactID", _redactID);
                    _redactID = value;
                    OnPropertyChanged("RedactID");
                }
            }
        }
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [DataMember()]
        public Nullable<bool> Recognized
        {
            get
            {
                return _recognized;
            }
            set
            {
                if ((_recognized != value))
                {
                    this.PublishChanged("Recognized", _recognized, value);
                    ChangeTracker.RecordOriginalValue("Recognized", _recognized);
                    _recognized = value;
                    OnPropertyChanged("Recognized");
                }
            }
        }
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [DataMember()]
        public Nullable<System.DateTime> FileDate
        {
            get
            {
                return _fileDate;
            }
            set
            {
                if ((_fileDate != value))
                {
                    this.PublishChanged("FileDate", _fileDate, value);
                    ChangeTracker.RecordOriginalValue("FileDate", _fileDate);
                    _fileDate = value;
                    OnPropertyChanged("FileDate");
                }
            }
        }
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [DataMember()]
        public Nullable<bool> ImageStamped
        {
            get
            {
                return _imageStamped;
            }
            set
            {
                if ((_imageStamped != value))
                {
                    this.PublishChanged("ImageStamped", _imageStamped, value);
                    ChangeTracker.RecordOriginalValue("ImageStamped", _imageStamped);
                    _imageStamped = value;
                    OnPropertyChanged("ImageStamped");
                }
            }
        }
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [DataMember()]
        public Nullable<int> CreateByUserID
        {
            get
            {
                return _createByUserID;
            }
            set
            {
                if ((_createByUserID != value))
                {
                    this.PublishChanged("CreateByUserID", _createByUserID, value);
                    ChangeTracker.RecordOriginalValue("CreateByUserID", _createByUserID);
                    _createByUserID = value;
                    OnPropertyChanged("CreateByUserID");
                }
            }
        }
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [DataMember()]
        public Nullable<System.DateTime> CreateDate
        {
            get
            {
                if ((_createDate == null))
                {
                    return System.DateTime.Now;
                }
                else
                {
                    return _createDate;
                }
            }
            set
            {
                if ((_createDate != value))
                {
                    this.PublishChanged("CreateDate", _createDate, value);
                    ChangeTracker.RecordOriginalValue("CreateDate", _createDate);
                    _createDate = value;
                    OnPropertyChanged("CreateDate");
                }
            }
        }
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [DataMember()]
        public Nullable<int> ModifyByUserID
        {
            get
            {
                return _modifyByUserID;
            }
            set
            {
                if ((_modifyByUserID != value))
                {
                    this.PublishChanged("ModifyByUserID", _modifyByUserID, value);
                    ChangeTracker.RecordOriginalValue("ModifyByUserID", _modifyByUserID);
                    _modifyByUserID = value;
                    OnPropertyChanged("ModifyByUserID");
                }
            }
        }
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [DataMember()]
        public Nullable<System.DateTime> ModifyDate
        {
            get
            {
                if ((_modifyDate == null))
                {
                    return System.DateTime.Now;
                }
                else
                {
                    return _modifyDate;
                }
            }
            set
            {
                if ((_modifyDate != value))
                {
                    this.PublishChanged("ModifyDate", _modifyDate, value);
                    ChangeTracker.RecordOriginalValue("ModifyDate", _modifyDate);
                    _modifyDate = value;
                    OnPropertyChanged("ModifyDate");
                }
            }
        }
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [DataMember()]
        public Nullable<bool> BadImage
        {
            get
            {
                return _badImage;
            }
            set
            {
                if ((_badImage != value))
                {
                    this.PublishChanged("BadImage", _badImage, value);
                    ChangeTracker.RecordOriginalValue("BadImage", _badImage);
                    _badImage = value;
                    OnPropertyChanged("BadImage");
                }
            }
        }
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [DataMember()]
        public Nullable<int> FiledByUserID
        {
            get
            {
                return _filedByUserID;
            }
            set
            {
                if ((_filedByUserID != value))
                {
                    this.PublishChanged("FiledByUserID", _filedByUserID, value);
                    ChangeTracker.RecordOriginalValue("FiledByUserID", _filedByUserID);
                    _filedByUserID = value;
                    OnPropertyChanged("FiledByUserID");
                }
            }
        }
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [DataMember()]
        public Nullable<bool> CertificationStamped
        {
            get
            {
                return _certificationStamped;
            }
            set
            {
                if ((_certificationStamped != value))
                {
                    this.PublishChanged("CertificationStamped", _certificationStamped, value);
                    ChangeTracker.RecordOriginalValue("CertificationStamped", _certificationStamped);
                    _certificationStamped = value;
                    OnPropertyChanged("CertificationStamped");
                }
            }
        }
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [DataMember()]
        public string Conformance
        {
            get
            {
                return _conformance;
            }
            set
            {
                if ((_conformance != value))
                {
                    this.PublishChanged("Conformance", _conformance, value);
                    ChangeTracker.RecordOriginalValue("Conformance", _conformance);
                    _conformance = value;
                    OnPropertyChanged("Conformance");
                }
            }
        }
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [DataMember()]
        public Nullable<bool> OCRed
        {
            get
            {
                return _oCRed;
            }
            set
            {
                if ((_oCRed != value))
                {
                    this.PublishChanged("OCRed", _oCRed, value);
                    ChangeTracker.RecordOriginalValue("OCRed", _oCRed);
                    _oCRed = value;
                    OnPropertyChanged("OCRed");
                }
            }
        }
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [DataMember()]
        public Nullable<int> PageCount
        {
            get
            {
                return _pageCount;
            }
            set
            {
                if ((_pageCount != value))
                {
                    this.PublishChanged("PageCount", _pageCount, value);
                    ChangeTracker.RecordOriginalValue("PageCount", _pageCount);
                    _pageCount = value;
                    OnPropertyChanged("PageCount");
                }
            }
        }
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [DataMember()]
        public string HiddenPages
        {
            get
            {
                return _hiddenPages;
            }
            set
            {
                if ((_hiddenPages != value))
                {
                    this.PublishChanged("HiddenPages", _hiddenPages, value);
                    ChangeTracker.RecordOriginalValue("HiddenPages", _hiddenPages);
                    _hiddenPages = value;
                    OnPropertyChanged("HiddenPages");
                }
            }
        }
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [DataMember()]
        public FENRIZA.Domain.Core.Entities.TrackableCollection<cDocumentEndorsement> DocumentEndorsements
        {
            get
            {
                if ((this._documentEndorsements == null))
                {
                    this._documentEndorsements = new FENRIZA.Domain.Core.Entities.TrackableCollection<cDocumentEndorsement>();
                    this._documentEndorsements.CollectionChanged += FixupDocumentEndorsements;
                }
                return this._documentEndorsements;
            }
            set
            {
                if ((this._documentEndorsements != value))
                {
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        throw new System.InvalidOperationException("Cannot set the FixupChangeTrackingCollection when ChangeTracking is enab" +
                                "led");
                    }
                    if ((this._documentEndorsements != null))
                    {
                        this._documentEndorsements.CollectionChanged -= FixupDocumentEndorsements;
                    }
                    this._documentEndorsements = value;
                    if ((this._documentEndorsements != null))
                    {
                        this._documentEndorsements.CollectionChanged += FixupDocumentEndorsements;
                    }
                    OnNavigationPropertyChanged("DocumentEndorsements");
                }
            }
        }

        protected virtual void OnPropertyChanged(String propertyName)
        {
            if (ChangeTracker.State != FENRIZA.Domain.Core.Entities.ObjectState.Added && ChangeTracker.State != FENRIZA.Domain.Core.Entities.ObjectState.Deleted) {
                ChangeTracker.State = FENRIZA.Domain.Core.Entities.ObjectState.Modified;
            }
            
            if (_propertyChanged != null) {
                _propertyChanged(this, new PropertyChangedEventArgs(propertyName));
            }
        }

        protected virtual void OnNavigationPropertyChanged(String propertyName)
        {
            if (_propertyChanged != null) {
                _propertyChanged(this, new PropertyChangedEventArgs(propertyName));
            }
        }

        event PropertyChangedEventHandler INotifyPropertyChanged.PropertyChanged
        {
            add {
                _propertyChanged += value;
            }
            remove {
                _propertyChanged -= value;
            }
        }

        private event PropertyChangedEventHandler _propertyChanged;
        
        [DataMember()]
        public FENRIZA.Domain.Core.Entities.ObjectChangeTracker ChangeTracker
        {
            get
            {
                if ((_changeTracker == null))
                {
                    _changeTracker = new FENRIZA.Domain.Core.Entities.ObjectChangeTracker();
                    _changeTracker.ObjectStateChanging += HandleObjectStateChanging;
                }
                return _changeTracker;
            }
            set
            {
                if ((_changeTracker != null))
                {
                    _changeTracker.ObjectStateChanging -= HandleObjectStateChanging;
                }
                _changeTracker = value;
                if ((_changeTracker != null))
                {
                    _changeTracker.ObjectStateChanging += HandleObjectStateChanging;
                }
            }
        }
        
        private void HandleObjectStateChanging(object sender, FENRIZA.Domain.Core.Entities.ObjectStateChangingEventArgs e)
        {
            if ((e.NewState == FENRIZA.Domain.Core.Entities.ObjectState.Deleted))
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
            DocumentEndorsements.Clear();
        }

        // Association fixup
        
        private void FixupDocumentEndorsements(object sender, System.Collections.Specialized.NotifyCollectionChangedEventArgs e)
        {
            if (IsDeserializing)
            {
                return;
            }
            
            if ((e.NewItems != null))
            {
                foreach (cDocumentEndorsement item in e.NewItems)
                {
                    item.Document = this;
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        if (!item.ChangeTracker.ChangeTrackingEnabled)
                        {
                            item.StartTracking();
                        }
                        ChangeTracker.RecordAdditionToCollectionProperties("DocumentEndorsements", item);
                    }
                }
            }
            
            if ((e.OldItems != null))
            {
                foreach (cDocumentEndorsement item in e.OldItems)
                {
                    if (ReferenceEquals(item.Document, this))
                    {
                        item.Document = null;
                    }
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        ChangeTracker.RecordRemovalFromCollectionProperties("DocumentEndorsements", item);
                    }
                }
            }
        }
        
        public string ParentTableName
        {
            get
            {
                return this.SourceTableName;
            }
            set
            {
            }
        }
        
        public Nullable<int> ParentTableID
        {
            get
            {
                return new Nullable<int>(this.SourceTableID.GetValueOrDefault());
            }
            set
            {
            }
        }
    }
}
