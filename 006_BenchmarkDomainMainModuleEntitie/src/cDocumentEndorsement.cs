namespace Benchmark.Domain.MainModule.Entities
{
    using System;
    using System.CodeDom.Compiler;
    using System.Collections.Generic;
    using System.ComponentModel;
    using System.Diagnostics.CodeAnalysis;
    using System.Linq;
    using System.Runtime.Serialization;
    using System.Runtime.Serialization.Formatters.Binary;
    using System.Runtime.Serialization.Json;
    using FENRIZA.Domain.Core.Entities;

    [DataContract(IsReference = true)]
    [KnownType(typeof(cDocument))]
    [KnownType(typeof(cEndorsement))]
    [GeneratedCode("STE-EF", ".NET 4.0")]
    [ExcludeFromCodeCoverage]
    public class cDocumentEndorsement : Publisher, IObjectWithChangeTracker, INotifyPropertyChanged, IPublisher
    {
		#region Public AU Code - Global Classes and Properties
	    
	    private g _globalClass;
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
                return "tblDocumentEndorsement";
            }
        }

        public int ID
        {
            get
            {
                int id = 0;
                int.TryParse(this.DocumentEndorsementID.ToString(), out id);
                return id;
            }
        }
		#endregion
        #region Primitive Properties
    
        [DataMember]
        public int DocumentEndorsementID
        {
            get { return _documentEndorsementID; }
            set
            {
                if (_documentEndorsementID != value)
                {
                    PublishChanged("DocumentEndorsementID", _documentEndorsementID, value);
                    if (ChangeTracker.ChangeTrackingEnabled && ChangeTracker.State != ObjectState.Added)
                    {
                        throw new InvalidOperationException("The property 'DocumentEndorsementID' is part of the object's key and cannot be changed. Changes to key properties can only be made when the object is not being tracked or is in the Added state.");
                    }
                    _documentEndorsementID = value;
                    OnPropertyChanged("DocumentEndorsementID");
                }
            }
        }
        private int _documentEndorsementID;
    
        [DataMember]
        public Nullable<int> DocumentID
        {
            get { return _documentID; }
            set
            {
                if (_documentID != value)
                {
                    PublishChanged("DocumentID", _documentID, value);
                    ChangeTracker.RecordOriginalValue("DocumentID", _documentID);
                    if (!IsDeserializing)
                    {
                        if (Document != null && Document.DocumentID != value)
                        {
                            Document = null;
                        }
                    }
                    _documentID = value;
                    OnPropertyChanged("DocumentID");
                }
            }
        }
        private Nullable<int> _documentID;
    
        [DataMember]
        public Nullable<int> EndorsementID
        {
            get { return _endorsementID; }
            set
            {
                if (_endorsementID != value)
                {
                    PublishChanged("EndorsementID", _endorsementID, value);
                    ChangeTracker.RecordOriginalValue("EndorsementID", _endorsementID);
                    if (!IsDeserializing)
                    {
                        if (Endorsement != null && Endorsement.EndorsementID != value)
                        {
                            Endorsement = null;
                        }
                    }
                    _endorsementID = value;
                    OnPropertyChanged("EndorsementID");
                }
            }
        }
        private Nullable<int> _endorsementID;
    
        [DataMember]
        public Nullable<int> XLoc
        {
            get { return _xLoc; }
            set
            {
                if (_xLoc != value)
                {
                    PublishChanged("XLoc", _xLoc, value);
                    ChangeTracker.RecordOriginalValue("XLoc", _xLoc);
                    _xLoc = value;
                    OnPropertyChanged("XLoc");
                }
            }
        }
        private Nullable<int> _xLoc;
    
        [DataMember]
        public Nullable<int> YLoc
        {
            get { return _yLoc; }
            set
            {
                if (_yLoc != value)
                {
                    PublishChanged("YLoc", _yLoc, value);
                    ChangeTracker.RecordOriginalValue("YLoc", _yLoc);
                    _yLoc = value;
                    OnPropertyChanged("YLoc");
                }
            }
        }
        private Nullable<int> _yLoc;
    
        [DataMember]
        public Nullable<int> FontSize
        {
            get { return _fontSize; }
            set
            {
                if (_fontSize != value)
                {
                    PublishChanged("FontSize", _fontSize, value);
                    ChangeTracker.RecordOriginalValue("FontSize", _fontSize);
                    _fontSize = value;
                    OnPropertyChanged("FontSize");
                }
            }
        }
        private Nullable<int> _fontSize;
    
        [DataMember]
        public string FontName
        {
            get { return _fontName; }
            set
            {
                if (_fontName != value)
                {
                    PublishChanged("FontName", _fontName, value);
                    ChangeTracker.RecordOriginalValue("FontName", _fontName);
                    _fontName = value;
                    OnPropertyChanged("FontName");
                }
            }
        }
        private string _fontName;
    
        [DataMember]
        public string TextColor
        {
            get { return _textColor; }
            set
            {
                if (_textColor != value)
                {
                    PublishChanged("TextColor", _textColor, value);
                    ChangeTracker.RecordOriginalValue("TextColor", _textColor);
                    _textColor = value;
                    OnPropertyChanged("TextColor");
                }
            }
        }
        private string _textColor;
    
        [DataMember]
        public Nullable<bool> AddWhiteSpace
        {
            get { return _addWhiteSpace; }
            set
            {
                if (_addWhiteSpace != value)
                {
                    PublishChanged("AddWhiteSpace", _addWhiteSpace, value);
                    ChangeTracker.RecordOriginalValue("AddWhiteSpace", _addWhiteSpace);
                    _addWhiteSpace = value;
                    OnPropertyChanged("AddWhiteSpace");
                }
            }
        }
        private Nullable<bool> _addWhiteSpace;
    
        [DataMember]
        public Nullable<bool> PreserveOriginalImageDimensions
        {
            get { return _preserveOriginalImageDimensions; }
            set
            {
                if (_preserveOriginalImageDimensions != value)
                {
                    PublishChanged("PreserveOriginalImageDimensions", _preserveOriginalImageDimensions, value);
                    ChangeTracker.RecordOriginalValue("PreserveOriginalImageDimensions", _preserveOriginalImageDimensions);
                    _preserveOriginalImageDimensions = value;
                    OnPropertyChanged("PreserveOriginalImageDimensions");
                }
            }
        }
        private Nullable<bool> _preserveOriginalImageDimensions;
    
        [DataMember]
        public string PageSideToApplyAnnotation
        {
            get { return _pageSideToApplyAnnotation; }
            set
            {
                if (_pageSideToApplyAnnotation != value)
                {
                    PublishChanged("PageSideToApplyAnnotation", _pageSideToApplyAnnotation, value);
                    ChangeTracker.RecordOriginalValue("PageSideToApplyAnnotation", _pageSideToApplyAnnotation);
                    _pageSideToApplyAnnotation = value;
                    OnPropertyChanged("PageSideToApplyAnnotation");
                }
            }
        }
        private string _pageSideToApplyAnnotation;
    
        [DataMember]
        public string AnnotationTextDirection
        {
            get { return _annotationTextDirection; }
            set
            {
                if (_annotationTextDirection != value)
                {
                    PublishChanged("AnnotationTextDirection", _annotationTextDirection, value);
                    ChangeTracker.RecordOriginalValue("AnnotationTextDirection", _annotationTextDirection);
                    _annotationTextDirection = value;
                    OnPropertyChanged("AnnotationTextDirection");
                }
            }
        }
        private string _annotationTextDirection;
    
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
            get { return _createDate??DateTime.Now; }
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
            get { return _modifyDate??DateTime.Now; }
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
        public Nullable<int> SequenceNumber
        {
            get { return _sequenceNumber; }
            set
            {
                if (_sequenceNumber != value)
                {
                    PublishChanged("SequenceNumber", _sequenceNumber, value);
                    ChangeTracker.RecordOriginalValue("SequenceNumber", _sequenceNumber);
                    _sequenceNumber = value;
                    OnPropertyChanged("SequenceNumber");
                }
            }
        }
        private Nullable<int> _sequenceNumber;
    
        [DataMember]
        public string EndorsementText
        {
            get { return _endorsementText; }
            set
            {
                if (_endorsementText != value)
                {
                    PublishChanged("EndorsementText", _endorsementText, value);
                    ChangeTracker.RecordOriginalValue("EndorsementText", _endorsementText);
                    _endorsementText = value;
                    OnPropertyChanged("EndorsementText");
                }
            }
        }
        private string _endorsementText;
    
        [DataMember]
        public Nullable<int> Page
        {
            get { return _page; }
            set
            {
                if (_page != value)
                {
                    PublishChanged("Page", _page, value);
                    ChangeTracker.RecordOriginalValue("Page", _page);
                    _page = value;
                    OnPropertyChanged("Page");
                }
            }
        }
        private Nullable<int> _page;

        #endregion

        #region Navigation Properties
    
        [DataMember]
        public cDocument Document
        {
            get { return _document; }
            set
            {
                if (!ReferenceEquals(_document, value))
                {
                    var previousValue = _document;
                    _document = value;
                    FixupDocument(previousValue);
                    OnNavigationPropertyChanged("Document");
                }
            }
        }
        private cDocument _document;
    
        [DataMember]
        public cEndorsement Endorsement
        {
            get { return _endorsement; }
            set
            {
                if (!ReferenceEquals(_endorsement, value))
                {
                    var previousValue = _endorsement;
                    _endorsement = value;
                    FixupEndorsement(previousValue);
                    OnNavigationPropertyChanged("Endorsement");
                }
            }
        }
        private cEndorsement _endorsement;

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
            Document = null;
            Endorsement = null;
        }

        #endregion
        #region Association Fixup
    
        private void FixupDocument(cDocument previousValue, bool skipKeys = false)
        {
            if (IsDeserializing)
            {
                return;
            }
    
            if (previousValue != null && previousValue.DocumentEndorsements.Contains(this))
            {
                previousValue.DocumentEndorsements.Remove(this);
            }
    
            if (Document != null)
            {
                if (!Document.DocumentEndorsements.Contains(this))
                {
                    Document.DocumentEndorsements.Add(this);
                }
                DocumentID = Document.DocumentID;
            }
            else if (!skipKeys)
            {
                DocumentID = null;
            }

            if (ChangeTracker.ChangeTrackingEnabled)
            {
                if (ChangeTracker.OriginalValues.ContainsKey("Document")
                    && (ChangeTracker.OriginalValues["Document"] == Document))
                {
                    ChangeTracker.OriginalValues.Remove("Document");
                }
                else
                {
                    ChangeTracker.RecordOriginalValue("Document", previousValue);
                }
                if (Document != null && !Document.ChangeTracker.ChangeTrackingEnabled)
                {
                    Document.StartTracking();
                }
            }
        }
    
        private void FixupEndorsement(cEndorsement previousValue, bool skipKeys = false)
        {
            if (IsDeserializing)
            {
                return;
            }
    
            if (previousValue != null && previousValue.DocumentEndorsements.Contains(this))
            {
                previousValue.DocumentEndorsements.Remove(this);
            }
    
            if (Endorsement != null)
            {
                if (!Endorsement.DocumentEndorsements.Contains(this))
                {
                    Endorsement.DocumentEndorsements.Add(this);
                }
                EndorsementID = Endorsement.EndorsementID;
            }
            else if (!skipKeys)
            {
                EndorsementID = null;
            }

            if (ChangeTracker.ChangeTrackingEnabled)
            {
                if (ChangeTracker.OriginalValues.ContainsKey("Endorsement")
                    && (ChangeTracker.OriginalValues["Endorsement"] == Endorsement))
                {
                    ChangeTracker.OriginalValues.Remove("Endorsement");
                }
                else
                {
                    ChangeTracker.RecordOriginalValue("Endorsement", previousValue);
                }
                if (Endorsement != null && !Endorsement.ChangeTracker.ChangeTrackingEnabled)
                {
                    Endorsement.StartTracking();
                }
            }
        }

        #endregion
    
        #region Parent Table Properties
        public string ParentTableName
        {
            get { return null; }
            set { }
        }
    
        public Nullable<int> ParentTableID
        {
            get { return 0;  }
            set {  }
        }

        #endregion

    }
}
