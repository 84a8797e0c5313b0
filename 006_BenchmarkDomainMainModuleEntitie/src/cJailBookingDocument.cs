using System;
using System.Collections.Generic;
using System.Linq;
using System.CodeDom.Compiler;
using System.Runtime.Serialization;
using System.ComponentModel;
using System.Diagnostics.CodeAnalysis;
using FENRIZA.Domain.Core.Entities;
using Benchmark.Domain.MainModule.Entities;

namespace Benchmark.Domain.MainModule.Entities
{
    [DataContract(IsReference = true)]
    [KnownType(typeof(cJailBooking))]
    [GeneratedCode("STE-EF", ".NET 4.0")]
    [ExcludeFromCodeCoverage]
    public class cJailBookingDocument : Publisher, IObjectWithChangeTracker, INotifyPropertyChanged, IPublisher
    {
        #region Primitive Properties

        private g _globalClass = null;
        public g GlobalClass
        {
            get
            {
                return _globalClass;
            }
            set
            {
                _globalClass = value;
            }
        }

        public string TableName
        {
            get
            {
                return "tblJailBookingDocument";
            }
        }

        public int ID
        {
            get
            {
                int decodedID = 0;
                int.TryParse(this.JailBookingDocumentID.ToString(), out decodedID);
                return decodedID;
            }
        }

        [DataMember]
        public int JailBookingDocumentID
        {
            get
            {
                return _jailBookingDocumentID;
            }
            set
            {
                if (_jailBookingDocumentID != value)
                {
                    this.PublishChanged("JailBookingDocumentID", _jailBookingDocumentID, value);
                    if (ChangeTracker.ChangeTrackingEnabled && ChangeTracker.State != ObjectState.Added)
                    {
                        throw new InvalidOperationException("The property 'JailBookingDocumentID' is part of the object's key and cannot be changed. Changes to key properties can only be made when the object is not being tracked or is in the Added state.");
                    }
                    _jailBookingDocumentID = value;
                    OnPropertyChanged("JailBookingDocumentID");
                }
            }
        }
        private int _jailBookingDocumentID;

        [DataMember]
        public int JailBookingID
        {
            get
            {
                return _jailBookingID;
            }
            set
            {
                if (_jailBookingID != value)
                {
                    this.PublishChanged("JailBookingID", _jailBookingID, value);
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
                    this.PublishChanged("DocketCode", _docketCode, value);
                    ChangeTracker.RecordOriginalValue("DocketCode", _docketCode);
                    _docketCode = value;
                    OnPropertyChanged("DocketCode");
                }
            }
        }
        private string _docketCode;

        [DataMember]
        public string Description
        {
            get
            {
                return _description;
            }
            set
            {
                if (_description != value)
                {
                    this.PublishChanged("Description", _description, value);
                    ChangeTracker.RecordOriginalValue("Description", _description);
                    _description = value;
                    OnPropertyChanged("Description");
                }
            }
        }
        private string _description;

        [DataMember]
        public Nullable<DateTime> DocumentDate
        {
            get
            {
                return _documentDate;
            }
            set
            {
                if (_documentDate != value)
                {
                    this.PublishChanged("DocumentDate", _documentDate, value);
                    ChangeTracker.RecordOriginalValue("DocumentDate", _documentDate);
                    _documentDate = value;
                    OnPropertyChanged("DocumentDate");
                }
            }
        }
        private Nullable<DateTime> _documentDate;

        [DataMember]
        public byte[] ImageBlob
        {
            get
            {
                return _imageBlob;
            }
            set
            {
                if (_imageBlob != value)
                {
                    this.PublishChanged("ImageBlob", _imageBlob, value);
                    ChangeTracker.RecordOriginalValue("ImageBlob", _imageBlob);
                    _imageBlob = value;
                    OnPropertyChanged("ImageBlob");
                }
            }
        }
        private byte[] _imageBlob;

        [DataMember]
        public string Extension
        {
            get
            {
                return _extension;
            }
            set
            {
                if (_extension != value)
                {
                    this.PublishChanged("Extension", _extension, value);
                    ChangeTracker.RecordOriginalValue("Extension", _extension);
                    _extension = value;
                    OnPropertyChanged("Extension");
                }
            }
        }
        private string _extension;

        [DataMember]
        public Nullable<bool> HideFromCourtDocuments
        {
            get
            {
                return _hideFromCourtDocuments;
            }
            set
            {
                if (_hideFromCourtDocuments != value)
                {
                    this.PublishChanged("HideFromCourtDocuments", _hideFromCourtDocuments, value);
                    ChangeTracker.RecordOriginalValue("HideFromCourtDocuments", _hideFromCourtDocuments);
                    _hideFromCourtDocuments = value;
                    OnPropertyChanged("HideFromCourtDocuments");
                }
            }
        }
        private Nullable<bool> _hideFromCourtDocuments;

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
                    this.PublishChanged("CreateByUserID", _createByUserID, value);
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
                if (_createDate == null)
                    return DateTime.Now;

                return _createDate;
            }
            set
            {
                if (_createDate != value)
                {
                    this.PublishChanged("CreateDate", _createDate, value);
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
            get
            {
                return _modifyByUserID;
            }
            set
            {
                if (_modifyByUserID != value)
                {
                    this.PublishChanged("ModifyByUserID", _modifyByUserID, value);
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
                if (_modifyDate == null)
                    return DateTime.Now;

                return _modifyDate;
            }
            set
            {
                if (_modifyDate != value)
                {
                    this.PublishChanged("ModifyDate", _modifyDate, value);
                    ChangeTracker.RecordOriginalValue("ModifyDate", _modifyDate);
                    _modifyDate = value;
                    OnPropertyChanged("ModifyDate");
                }
            }
        }
        private Nullable<DateTime> _modifyDate;

        #endregion

        #region Navigation Properties

        [DataMember]
        public cJailBooking JailBooking
        {
            get
            {
                return _jailBooking;
            }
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

        event System.ComponentModel.PropertyChangedEventHandler INotifyPropertyChanged.PropertyChanged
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
        private event System.ComponentModel.PropertyChangedEventHandler _propertyChanged;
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

        void HandleObjectStateChanging(object sender, ObjectStateChangingEventArgs e)
        {
            if (e.NewState == ObjectState.Deleted)
            {
                ClearNavigationProperties();
            }
        }

        #endregion

        #region Association Fixup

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
            this.JailBooking = null;
        }

        private void FixupJailBooking(cJailBooking previousValue)
        {
            if (IsDeserializing)
            {
                return;
            }

            if (previousValue != null && previousValue.JailBookingDocuments.Contains(this))
            {
                previousValue.JailBookingDocuments.Remove(this);
            }

            if (JailBooking != null)
            {
                if (!JailBooking.JailBookingDocuments.Contains(this))
                {
                    JailBooking.JailBookingDocuments.Add(this);
                }
                JailBookingID = JailBooking.JailBookingID;
            }

            if (ChangeTracker.ChangeTrackingEnabled)
            {
                if (ChangeTracker.OriginalValues.ContainsKey("JailBooking") && ChangeTracker.OriginalValues["JailBooking"] == JailBooking)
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

        #endregion


        public System.String ParentTableName
        {
            get
            {
                return null;
            }
            set
            {
            }
        }

        public System.Nullable<Int32> ParentTableID
        {
            get
            {
                return 0;
            }
            set
            {
            }
        }
    }
}
