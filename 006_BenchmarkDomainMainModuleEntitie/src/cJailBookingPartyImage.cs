namespace Benchmark.Domain.MainModule.Entities
{
    #region Namespaces

    using System;
    using System.Collections.Generic;
    using System.ComponentModel;
    using System.Runtime.Serialization;
    using FENRIZA.Domain.Core.Entities;
    using FENRIZA.Utilities;
    using FENRIZA.Domain.Core;

    #endregion
    [DataContract(IsReference = true)]
    [KnownType(typeof(cJailBooking))]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("STE-EF", ".NET 4.0")]
    [System.Diagnostics.CodeAnalysis.ExcludeFromCodeCoverage()]
    public class cJailBookingPartyImage: Publisher, IObjectWithChangeTracker, INotifyPropertyChanged, IPublisher
    {

        private g _globalClass;
        public g GlobalClass
        {
            get { return _globalClass; }
            set { _globalClass = value; }
        }
    
        public string TableName
        {
    		get { return "tblJailBookingPartyImage"; }
        }

        public int ID
        {
            get
            {
                int id = 0;
                int.TryParse(this.JailBookingPartyImageID.ToString(), out id);
                return id;
            }
        }

        #region Primitive Properties
    
        [DataMember]
        public int JailBookingPartyImageID
        {
            get { return _jailBookingPartyImageID; }
            set
            {
                if (_jailBookingPartyImageID != value)
                {
                    PublishChanged("JailBookingPartyImageID", _jailBookingPartyImageID, value);
					if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        if (ChangeTracker.State != ObjectState.Added)
            			{
                            throw new InvalidOperationException("The property 'JailBookingPartyImageID' is part of the object's key and cannot be changed. Changes to key properties can only be made when the object is not being tracked or is in the Added state.");
                        }
                    }
                    
                    _jailBookingPartyImageID = value;
                    OnPropertyChanged("JailBookingPartyImageID");
                }
            }
        }
        private int _jailBookingPartyImageID;
    
        [DataMember]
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
    
        [DataMember]
        public Nullable<int> JailBookingPartyID
        {
            get { return _jailBookingPartyID; }
            set
            {
                if (_jailBookingPartyID != value)
                {
                    PublishChanged("JailBookingPartyID", _jailBookingPartyID, value);
                    ChangeTracker.RecordOriginalValue("JailBookingPartyID", _jailBookingPartyID);
                    
                    _jailBookingPartyID = value;
                    OnPropertyChanged("JailBookingPartyID");
                }
            }
        }
        private Nullable<int> _jailBookingPartyID;
    
        [DataMember]
        public string ImageType
        {
            get { return _imageType; }
            set
            {
                if (_imageType != value)
                {
                    PublishChanged("ImageType", _imageType, value);
                    ChangeTracker.RecordOriginalValue("ImageType", _imageType);
                    
                    _imageType = value;
                    OnPropertyChanged("ImageType");
                }
            }
        }
        private string _imageType;
    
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
        public byte[] ImageBlob
        {
            get { return _imageBlob; }
            set
            {
                if (_imageBlob != value)
                {
                    PublishChanged("ImageBlob", _imageBlob, value);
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
            get { return _extension; }
            set
            {
                if (_extension != value)
                {
                    PublishChanged("Extension", _extension, value);
                    ChangeTracker.RecordOriginalValue("Extension", _extension);
                    
                    _extension = value;
                    OnPropertyChanged("Extension");
                }
            }
        }
        private string _extension;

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
            get { if (_createDate == null) { return DateTime.Now; } else { return _createDate; } }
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
            get { if (_modifyDate == null) { return DateTime.Now; } else { return _modifyDate; } }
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
    
        #endregion
    	#region Navigation Properties
        
        [DataMember]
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
        #region ChangeTracking
    
        #region INotifyPropertyChanged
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
        #endregion
        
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
            JailBooking = null;
        }

    	#endregion

		#region Association Fixup
        
        private void FixupJailBooking(cJailBooking previousValue)
        {
            if (IsDeserializing)
            {
                return;
            }
           
            if (previousValue != null && previousValue.JailBookingPartyImages.Contains(this))
            {
                previousValue.JailBookingPartyImages.Remove(this);
            }
           
            if (JailBooking != null)
            {
                if (!JailBooking.JailBookingPartyImages.Contains(this))
                {
                    JailBooking.JailBookingPartyImages.Add(this);
                }
                if (JailBookingID != JailBooking.JailBookingID)
                {
                    JailBookingID = JailBooking.JailBookingID;
                }
            }
           
            if (ChangeTracker.ChangeTrackingEnabled)
            {
                if (ChangeTracker.OriginalValues.ContainsKey("JailBooking")
                    && (ChangeTracker.OriginalValues["JailBooking"] as cJailBooking) == JailBooking)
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
        #region IPublisher

        public string ParentTableName
        {
            get
            {
               return null;
            }
            set
            {
           
            }
        }

        public int? ParentTableID
        {
            get
            {
                return 0;
            }
            set
            {

            }
        }

        #endregion IPublisher

    }

}
