using System;
using System.Runtime.Serialization;
using System.ComponentModel;
using FENRIZA.Domain.Core.Entities;
using System.CodeDom.Compiler;
using System.Diagnostics.CodeAnalysis;
using Benchmark.Domain.MainModule;
namespace Benchmark.Domain.MainModule.Entities
{
    [DataContract(IsReference = true)]
    [GeneratedCode("STE-EF", ".NET 4.0")]
    [ExcludeFromCodeCoverage]
    public class cErecord : Publisher, IObjectWithChangeTracker, INotifyPropertyChanged, IPublisher
    {
        private const string MaskedValue = "********";

        #region Global Class

        private g _globalClass;

        public g GlobalClass
        {
            get { return _globalClass; }
            set { _globalClass = value; }
        }

        public string TableName
        {
            get { return "tbleRecord"; }
        }

        public int ID
        {
            get
            {
                int c = 0;
                int.TryParse(eRecordID.ToString(), out c);
                return c;
            }
        }

        #endregion

        #region Primitive Properties

        [DataMember]
        public int eRecordID
        {
            get { return _eRecordID; }
            set
            {
                if (_eRecordID != value)
                {
                    PublishChanged("eRecordID", (object)_eRecordID, (object)value);
                    if (ChangeTracker.ChangeTrackingEnabled && ChangeTracker.State != ObjectState.Added)
                    {
                        throw new InvalidOperationException("The property 'eRecordID' is part of the object's key and cannot be changed. Changes to key properties can only be made when the object is not being tracked or is in the Added state.");
                    }
                    _eRecordID = value;
                    OnPropertyChanged("eRecordID");
                }
            }
        }
        private int _eRecordID;

        [DataMember]
        public string PackageSubmitted
        {
            get { return _packageSubmitted; }
            set
            {
                if (_packageSubmitted != value)
                {
                    PublishChanged("PackageSubmitted", _packageSubmitted, value);
                    ChangeTracker.RecordOriginalValue("PackageSubmitted", _packageSubmitted);
                    _packageSubmitted = value;
                    OnPropertyChanged("PackageSubmitted");
                }
            }
        }
        private string _packageSubmitted;

        [DataMember]
        public Nullable<DateTime> DateSubmitted
        {
            get { return _dateSubmitted; }
            set
            {
                if (_dateSubmitted != value)
                {
                    PublishChanged("DateSubmitted", (object)_dateSubmitted, (object)value);
                    ChangeTracker.RecordOriginalValue("DateSubmitted", _dateSubmitted);
                    _dateSubmitted = value;
                    OnPropertyChanged("DateSubmitted");
                }
            }
        }
        private Nullable<DateTime> _dateSubmitted;

        [DataMember]
        public string PackageRecorded
        {
            get { return _packageRecorded; }
            set
            {
                if (_packageRecorded != value)
                {
                    PublishChanged("PackageRecorded", _packageRecorded, value);
                    ChangeTracker.RecordOriginalValue("PackageRecorded", _packageRecorded);
                    _packageRecorded = value;
                    OnPropertyChanged("PackageRecorded");
                }
            }
        }
        private string _packageRecorded;

        [DataMember]
        public Nullable<int> NumberOfPages
        {
            get { return _numberOfPages; }
            set
            {
                if (_numberOfPages != value)
                {
                    PublishChanged("NumberOfPages", (object)_numberOfPages, (object)value);
                    ChangeTracker.RecordOriginalValue("NumberOfPages", _numberOfPages);
                    _numberOfPages = value;
                    OnPropertyChanged("NumberOfPages");
                }
            }
        }
        private Nullable<int> _numberOfPages;

        [DataMember]
        public Nullable<DateTime> RecordDate
        {
            get { return _recordDate; }
            set
            {
                if (_recordDate != value)
                {
                    PublishChanged("RecordDate", (object)_recordDate, (object)value);
                    ChangeTracker.RecordOriginalValue("RecordDate", _recordDate);
                    _recordDate = value;
                    OnPropertyChanged("RecordDate");
                }
            }
        }
        private Nullable<DateTime> _recordDate;

        [DataMember]
        public string ClerkNumber
        {
            get { return _clerkNumber; }
            set
            {
                if (_clerkNumber != value)
                {
                    PublishChanged("ClerkNumber", _clerkNumber, value);
                    ChangeTracker.RecordOriginalValue("ClerkNumber", _clerkNumber);
                    _clerkNumber = value;
                    OnPropertyChanged("ClerkNumber");
                }
            }
        }
        private string _clerkNumber;

        [DataMember]
        public string BookType
        {
            get { return _bookType; }
            set
            {
                if (_bookType != value)
                {
                    PublishChanged("BookType", _bookType, value);
                    ChangeTracker.RecordOriginalValue("BookType", _bookType);
                    _bookType = value;
                    OnPropertyChanged("BookType");
                }
            }
        }
        private string _bookType;

        [DataMember]
        public string BookNumber
        {
            get { return _bookNumber; }
            set
            {
                if (_bookNumber != value)
                {
                    PublishChanged("BookNumber", _bookNumber, value);
                    ChangeTracker.RecordOriginalValue("BookNumber", _bookNumber);
                    _bookNumber = value;
                    OnPropertyChanged("BookNumber");
                }
            }
        }
        private string _bookNumber;

        [DataMember]
        public string PageNumber
        {
            get { return _pageNumber; }
            set
            {
                if (_pageNumber != value)
                {
                    PublishChanged("PageNumber", _pageNumber, value);
                    ChangeTracker.RecordOriginalValue("PageNumber", _pageNumber);
                    _pageNumber = value;
                    OnPropertyChanged("PageNumber");
                }
            }
        }
        private string _pageNumber;

        [DataMember]
        public Nullable<int> TransactionID
        {
            get { return _transactionID; }
            set
            {
                if (_transactionID != value)
                {
                    PublishChanged("TransactionID", (object)_transactionID, (object)value);
                    ChangeTracker.RecordOriginalValue("TransactionID", _transactionID);
                    _transactionID = value;
                    OnPropertyChanged("TransactionID");
                }
            }
        }
        private Nullable<int> _transactionID;

        [DataMember]
        public string ReceiptNumber
        {
            get { return _receiptNumber; }
            set
            {
                if (_receiptNumber != value)
                {
                    PublishChanged("ReceiptNumber", _receiptNumber, value);
                    ChangeTracker.RecordOriginalValue("ReceiptNumber", _receiptNumber);
                    _receiptNumber = value;
                    OnPropertyChanged("ReceiptNumber");
                }
            }
        }
        private string _receiptNumber;

        [DataMember]
        public Nullable<decimal> RecordingFees
        {
            get { return _recordingFees; }
            set
            {
                if (_recordingFees != value)
                {
                    PublishChanged("RecordingFees", (object)_recordingFees, (object)value);
                    ChangeTracker.RecordOriginalValue("RecordingFees", _recordingFees);
                    _recordingFees = value;
                    OnPropertyChanged("RecordingFees");
                }
            }
        }
        private Nullable<decimal> _recordingFees;

        [DataMember]
        public string Status
        {
            get { return _status; }
            set
            {
                if (_status != value)
                {
                    PublishChanged("Status", _status, value);
                    ChangeTracker.RecordOriginalValue("Status", _status);
                    _status = value;
                    OnPropertyChanged("Status");
                }
            }
        }
        private string _status;

        [DataMember]
        public string Errors
        {
            get { return _errors; }
            set
            {
                if (_errors != value)
                {
                    PublishChanged("Errors", _errors, value);
                    ChangeTracker.RecordOriginalValue("Errors", _errors);
                    _errors = value;
                    OnPropertyChanged("Errors");
                }
            }
        }
        private string _errors;

        [DataMember]
        public string UserName
        {
            get { return _userName; }
            set
            {
                if (_userName != value)
                {
                    PublishChanged("UserName", _userName, value);
                    ChangeTracker.RecordOriginalValue("UserName", _userName);
                    _userName = value;
                    OnPropertyChanged("UserName");
                }
            }
        }
        private string _userName;

        [DataMember]
        public string Password
        {
            get { return _password; }
            set
            {
                if (_password != value)
                {
                    PublishChanged("Password", MaskedValue, MaskedValue);
                    ChangeTracker.RecordOriginalValue("Password", _password);
                    _password = value;
                    OnPropertyChanged("Password");
                }
            }
        }
        private string _password;

        [DataMember]
        public Nullable<int> CreateByUserID
        {
            get { return _createByUserID; }
            set
            {
                if (_createByUserID != value)
                {
                    PublishChanged("CreateByUserID", (object)_createByUserID, (object)value);
                    ChangeTracker.RecordOriginalValue("CreateByUserID", _createByUserID);
                    _createByUserID = value;
                    OnPropertyChanged("CreateByUserID");
                }
            }
        }
        private Nullable<int> _createByUserID;

        [DataMember]
        public Nullable<DateTime> CreateDate
        {
            get
            {
                if (!_createDate.HasValue)
                {
                    return new Nullable<DateTime>(DateTime.Now);
                }
                return _createDate;
            }
            set
            {
                if (_createDate != value)
                {
                    PublishChanged("CreateDate", (object)_createDate, (object)value);
                    ChangeTracker.RecordOriginalValue("CreateDate", _createDate);
                    _createDate = value;
                    OnPropertyChanged("CreateDate");
                }
            }
        }
        private Nullable<DateTime> _createDate;

        [DataMember]
        public Nullable<int> ModifyByUserID
        {
            get { return _modifyByUserID; }
            set
            {
                if (_modifyByUserID != value)
                {
                    PublishChanged("ModifyByUserID", (object)_modifyByUserID, (object)value);
                    ChangeTracker.RecordOriginalValue("ModifyByUserID", _modifyByUserID);
                    _modifyByUserID = value;
                    OnPropertyChanged("ModifyByUserID");
                }
            }
        }
        private Nullable<int> _modifyByUserID;

        [DataMember]
        public Nullable<DateTime> ModifyDate
        {
            get
            {
                if (!_modifyDate.HasValue)
                {
                    return new Nullable<DateTime>(DateTime.Now);
                }
                return _modifyDate;
            }
            set
            {
                if (_modifyDate != value)
                {
                    PublishChanged("ModifyDate", (object)_modifyDate, (object)value);
                    ChangeTracker.RecordOriginalValue("ModifyDate", _modifyDate);
                    _modifyDate = value;
                    OnPropertyChanged("ModifyDate");
                }
            }
        }
        private Nullable<DateTime> _modifyDate;

        [DataMember]
        public Nullable<Guid> PackageID
        {
            get { return _packageID; }
            set
            {
                if (_packageID != value)
                {
                    PublishChanged("PackageID", (object)_packageID, (object)value);
                    ChangeTracker.RecordOriginalValue("PackageID", _packageID);
                    _packageID = value;
                    OnPropertyChanged("PackageID");
                }
            }
        }
        private Nullable<Guid> _packageID;

        [DataMember]
        public string DocumentTypeCode
        {
            get { return _documentTypeCode; }
            set
            {
                if (_documentTypeCode != value)
                {
                    PublishChanged("DocumentTypeCode", _documentTypeCode, value);
                    ChangeTracker.RecordOriginalValue("DocumentTypeCode", _documentTypeCode);
                    _documentTypeCode = value;
                    OnPropertyChanged("DocumentTypeCode");
                }
            }
        }
        private string _documentTypeCode;

        #endregion

        #region ChangeTracking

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
        }

        #endregion

        #region Parent Table

        public string ParentTableName
        {
            get { return null; }
            set { }
        }

        public Nullable<int> ParentTableID
        {
            get { return new Nullable<int>(0); }
            set { }
        }

        #endregion

        public cErecord()
        {
        }
    }
}
