using System;
using System.CodeDom.Compiler;
using System.Collections.Specialized;
using System.ComponentModel;
using System.Diagnostics.CodeAnalysis;
using System.Runtime.Serialization;
using System.Xml.Serialization;
using FENRIZA.Domain.Core.Entities;



namespace Benchmark.Domain.MainModule.Entities
{
    [GeneratedCode("STE-EF", ".NET 4.0")]
    [ExcludeFromCodeCoverage]
    [DataContract(IsReference = true)]
    [KnownType(typeof(cCase))]
    [KnownType(typeof(cDivision))]
    public class cCountyBranch : Publisher, IObjectWithChangeTracker, INotifyPropertyChanged, IPublisher
    {
        #region Private Fields
        
        private g _globalClass;
        private int _countyBranchID;
        private string _countyBranchCode;
        private string _countyBranchDescription;
        private string _eMailAddress;
        private string _address1;
        private string _address2;
        private string _city;
        private string _state;
        private string _zip;
        private string _phone1;
        private string _phone2;
        private string _mobile;
        private string _fax;
        private string _contactName;
        private int? _createByUserID;
        private DateTime? _createDate;
        private int? _modifyByUserID;
        private DateTime? _modifyDate;
        private TrackableCollection<cCase> _courtCases;
        private TrackableCollection<cDivision> _divisions;

        #endregion

        public g GlobalClass
        {
            get { return _globalClass; }
            set { _globalClass = value; }
        }

        public string TableName
        {
            get { return "tblCountyBranch"; }
        }

        public int ID
        {
            get
            {
                int id = 0;
                int.TryParse(CountyBranchID.ToString(), out id);
                return id;
            }
        }

        #region Primitive Properties
    
        [DataMember]
        public int CountyBranchID
        {
            get { return _countyBranchID; }
            set
            {
                if (_countyBranchID != value)
                {
                    PublishChanged("CountyBranchID", _countyBranchID, value);

                    if (ChangeTracker.ChangeTrackingEnabled && ChangeTracker.State != ObjectState.Added)
                    {
                        throw new InvalidOperationException("The property 'CountyBranchID' is part of the object's key and cannot be changed. Changes to key properties can only be made when the object is not being tracked or is in the Added state.");
                    }
                    _countyBranchID = value;
                    OnPropertyChanged("CountyBranchID");
                }
            }
        }

        [DataMember]
        public string CountyBranchCode
        {
            get { return _countyBranchCode; }
            set
            {
                if (_countyBranchCode != value)
                {
                    PublishChanged("CountyBranchCode", _countyBranchCode, value);
                    ChangeTracker.RecordOriginalValue("CountyBranchCode", _countyBranchCode);
                    _countyBranchCode = value;
                    OnPropertyChanged("CountyBranchCode");
                }
            }
        }
    
        [DataMember]
        public string CountyBranchDescription
        {
            get { return _countyBranchDescription; }
            set
            {
                if (_countyBranchDescription != value)
                {
                    PublishChanged("CountyBranchDescription", _countyBranchDescription, value);
                    ChangeTracker.RecordOriginalValue("CountyBranchDescription", _countyBranchDescription);
                    _countyBranchDescription = value;
                    OnPropertyChanged("CountyBranchDescription");
                }
            }
        }
    
        [DataMember]
        public string EMailAddress
        {
            get { return _eMailAddress; }
            set
            {
                if (_eMailAddress != value)
                {
                    PublishChanged("EMailAddress", _eMailAddress, value);
                    ChangeTracker.RecordOriginalValue("EMailAddress", _eMailAddress);
                    _eMailAddress = value;
                    OnPropertyChanged("EMailAddress");
                }
            }
        }
    
        [DataMember]
        public string Address1
        {
            get { return _address1; }
            set
            {
                if (_address1 != value)
                {
                    PublishChanged("Address1", _address1, value);
                    ChangeTracker.RecordOriginalValue("Address1", _address1);
                    _address1 = value;
                    OnPropertyChanged("Address1");
                }
            }
        }
    
        [DataMember]
        public string Address2
        {
            get { return _address2; }
            set
            {
                if (_address2 != value)
                {
                    PublishChanged("Address2", _address2, value);
                    ChangeTracker.RecordOriginalValue("Address2", _address2);
                    _address2 = value;
                    OnPropertyChanged("Address2");
                }
            }
        }
    
        [DataMember]
        public string City
        {
            get { return _city; }
            set
            {
                if (_city != value)
                {
                    PublishChanged("City", _city, value);
                    ChangeTracker.RecordOriginalValue("City", _city);
                    _city = value;
                    OnPropertyChanged("City");
                }
            }
        }
    
        [DataMember]
        public string State
        {
            get { return _state; }
            set
            {
                if (_state != value)
                {
                    PublishChanged("State", _state, value);
                    ChangeTracker.RecordOriginalValue("State", _state);
                    _state = value;
                    OnPropertyChanged("State");
                }
            }
        }
    
        [DataMember]
        public string Zip
        {
            get { return _zip; }
            set
            {
                if (_zip != value)
                {
                    PublishChanged("Zip", _zip, value);
                    ChangeTracker.RecordOriginalValue("Zip", _zip);
                    _zip = value;
                    OnPropertyChanged("Zip");
                }
            }
        }
    
        [DataMember]
        public string Phone1
        {
            get { return _phone1; }
            set
            {
                if (_phone1 != value)
                {
                    PublishChanged("Phone1", _phone1, value);
                    ChangeTracker.RecordOriginalValue("Phone1", _phone1);
                    _phone1 = value;
                    OnPropertyChanged("Phone1");
                }
            }
        }
    
        [DataMember]
        public string Phone2
        {
            get { return _phone2; }
            set
            {
                if (_phone2 != value)
                {
                    PublishChanged("Phone2", _phone2, value);
                    ChangeTracker.RecordOriginalValue("Phone2", _phone2);
                    _phone2 = value;
                    OnPropertyChanged("Phone2");
                }
            }
        }
    
        [DataMember]
        public string Mobile
        {
            get { return _mobile; }
            set
            {
                if (_mobile != value)
                {
                    PublishChanged("Mobile", _mobile, value);
                    ChangeTracker.RecordOriginalValue("Mobile", _mobile);
                    _mobile = value;
                    OnPropertyChanged("Mobile");
                }
            }
        }
    
        [DataMember]
        public string Fax
        {
            get { return _fax; }
            set
            {
                if (_fax != value)
                {
                    PublishChanged("Fax", _fax, value);
                    ChangeTracker.RecordOriginalValue("Fax", _fax);
                    _fax = value;
                    OnPropertyChanged("Fax");
                }
            }
        }
    
        [DataMember]
        public string ContactName
        {
            get { return _contactName; }
            set
            {
                if (_contactName != value)
                {
                    PublishChanged("ContactName", _contactName, value);
                    ChangeTracker.RecordOriginalValue("ContactName", _contactName);
                    _contactName = value;
                    OnPropertyChanged("ContactName");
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
                if (_createDate == null)
                {
                    return DateTime.Now;
                }
                return _createDate;
            }
            set
            {
                if(_createDate != value)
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
                if(_modifyByUserID != value)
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
                if (_modifyDate == null)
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

        #endregion
        #region Navigation Properties
    
        [DataMember]
        public TrackableCollection<cCase> CourtCases
        {
            get
            {
                if (_courtCases == null)
                {
                    _courtCases = new TrackableCollection<cCase>();
                    _courtCases.CollectionChanged += FixupCourtCases;
                }
                return _courtCases;
            }
            set
            {
                if (!ReferenceEquals(_courtCases, value))
                {
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        throw new InvalidOperationException("Cannot set the FixupChangeTrackingCollection when ChangeTracking is enabled");
                    }
	
                    if (_courtCases != null)
                    {
                        _courtCases.CollectionChanged -= FixupCourtCases;
                    }
                    _courtCases = value;
                    if (_courtCases != null)
                    {
                        _courtCases.CollectionChanged += FixupCourtCases;
                    }
                    OnNavigationPropertyChanged("CourtCases");
                }
            }
        }
    
        [DataMember]
        public TrackableCollection<cDivision> Divisions
        {
            get
            {
                if (_divisions == null)
                {
                    _divisions = new TrackableCollection<cDivision>();
                    _divisions.CollectionChanged += FixupDivisions;
                }
                return _divisions;
            }
            set
            {
                if (!ReferenceEquals(_divisions, value))
                {
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        throw new InvalidOperationException("Cannot set the FixupChangeTrackingCollection when ChangeTracking is enabled");
                    }
	
                    if (_divisions != null)
                    {
                        _divisions.CollectionChanged -= FixupDivisions;
                    }
                    _divisions = value;
                    if (_divisions != null)
                    {
                        _divisions.CollectionChanged += FixupDivisions;
                    }
                    OnNavigationPropertyChanged("Divisions");
                }
            }
        }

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
    
        private void HandleObjectStateChanging(object sender, ObjectStateChangingEventArgs e)
        {
            if (e.NewState == ObjectState.Deleted)
            {
                ClearNavigationProperties();
            }
        }

        // This entity type is the dependent end in at least one association that performs cascade deletes.
        // This event handler will process notifications that occur when the principal end is deleted.
        internal void HandleCascadeDelete(object sender, ObjectStateChangingEventArgs e)
        {
            if (e.NewState == ObjectState.Deleted)
            {
                this.MarkAsDeleted();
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
            this.ChangeTracker.ChangeTrackingEnabled = true;
        }

        protected virtual void ClearNavigationProperties()
        {
            CourtCases.Clear();
            Divisions.Clear();
        }

        #endregion

        #region Association Fixup
    
        private void FixupCourtCases(object sender, NotifyCollectionChangedEventArgs e)
        {
            if (IsDeserializing)
            {
                return;
            }
                    
            if (e.NewItems != null)
            {
                foreach (cCase item in e.NewItems)
                {
                    item.CountyBranch = this;
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        if (item.ChangeTracker.ChangeTrackingEnabled == false)
                        {
                            item.StartTracking();
                        }
                        ChangeTracker.RecordAdditionToCollectionProperties("CourtCases", item);
                    }
                }
            }

            if (e.OldItems != null)
            {
                foreach (cCase item in e.OldItems)
                {
                    if (ReferenceEquals(item.CountyBranch, this))
                    {
                        item.CountyBranch = null;
                    }
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        ChangeTracker.RecordRemovalFromCollectionProperties("CourtCases", item);
                    }
                }
            }
        }
    
        private void FixupDivisions(object sender, NotifyCollectionChangedEventArgs e)
        {
            if (IsDeserializing)
            {
                return;
            }
                    
            if (e.NewItems != null)
            {
                foreach (cDivision item in e.NewItems)
                {
                    item.CountyBranch = this;
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        if (item.ChangeTracker.ChangeTrackingEnabled == false)
                        {
                            item.StartTracking();
                        }
                        ChangeTracker.RecordAdditionToCollectionProperties("Divisions", item);
                    }
                }
            }

            if (e.OldItems != null)
            {
                foreach (cDivision item in e.OldItems)
                {
                    if (ReferenceEquals(item.CountyBranch, this))
                    {
                        item.CountyBranch = null;
                    }
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        ChangeTracker.RecordRemovalFromCollectionProperties("Divisions", item);
                    }
                }
            }
        }

        #endregion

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
    }
}
