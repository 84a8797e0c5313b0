namespace Benchmark.Domain.MainModule.Entities
{
    using System;
    using System.CodeDom.Compiler;
    using System.Collections.Specialized;
    using System.ComponentModel;
    using System.Diagnostics.CodeAnalysis;
    using System.Runtime.Serialization;
    using FENRIZA.Domain.Core.Entities;

    [DataContract(IsReference = true)]
    [KnownType(typeof(cParty))]
    [KnownType(typeof(cCasePartyAddress))]
    [GeneratedCode("STE-EF", ".NET 4.0")]
    [ExcludeFromCodeCoverage]
    public class cPartyAddress : Publisher, IObjectWithChangeTracker, INotifyPropertyChanged, IPublisher
    {
        #region Primitive Properties
        private g _globalClass;
        public g GlobalClass { get { return _globalClass; } set { _globalClass = value; } }

        public string TableName
        {
            get { return "tblPartyAddress"; }
        }

        public int ID
        {
            get
            {
                int identifier = 0;
                int.TryParse(PartyAddressID.ToString(), out identifier);
                return identifier;
            }
        }

        [DataMember]
        public int PartyAddressID
        {
            get { return _partyAddressID; }
            set
            {
                if (_partyAddressID != value)
                {
                    PublishChanged("PartyAddressID", _partyAddressID, value);
                    if (ChangeTracker.ChangeTrackingEnabled && ChangeTracker.State != ObjectState.Added)
                    {
                        throw new System.InvalidOperationException("The property 'PartyAddressID' is part of the object's key and cannot be changed. Changes to key properties can only be made when the object is not being tracked or is in the Added state.");
                    }
                    _partyAddressID = value;
                    OnPropertyChanged("PartyAddressID");
                }
            }
        }
        private int _partyAddressID;
    
        [DataMember]
        public int PartyID
        {
            get { return _partyID; }
            set
            {
                if (_partyID != value)
                {
                    PublishChanged("PartyID", _partyID, value);
                    ChangeTracker.RecordOriginalValue("PartyID", _partyID);
                    if (!IsDeserializing)
                    {
                        if (Party != null && Party.PartyID != value)
                        {
                            Party = null;
                        }
                    }
                    _partyID = value;
                    OnPropertyChanged("PartyID");
                }
            }
        }
        private int _partyID;
    
        [DataMember]
        public string AddressType
        {
            get { return _addressType; }
            set
            {
                if (_addressType != value)
                {
                    PublishChanged("AddressType", _addressType, value);
                    ChangeTracker.RecordOriginalValue("AddressType", _addressType);
                    _addressType = value;
                    OnPropertyChanged("AddressType");
                }
            }
        }
        private string _addressType;
    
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
        private string _address1;
    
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
        private string _address2;
    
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
        private string _city;
    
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
        private string _state;
    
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
        private string _zip;
    
        [DataMember]
        public string Country
        {
            get { return _country; }
            set
            {
                if (_country != value)
                {
                    PublishChanged("Country", _country, value);
                    ChangeTracker.RecordOriginalValue("Country", _country);
                    _country = value;
                    OnPropertyChanged("Country");
                }
            }
        }
        private string _country;
    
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
        public Nullable<bool> Confidential
        {
            get { return _confidential; }
            set
            {
                if (_confidential != value)
                {
                    PublishChanged("Confidential", _confidential, value);
                    ChangeTracker.RecordOriginalValue("Confidential", _confidential);
                    _confidential = value;
                    OnPropertyChanged("Confidential");
                }
            }
        }
        private Nullable<bool> _confidential;
    
        [DataMember]
        public Nullable<int> CreatedWithinCaseID
        {
            get { return _createdWithinCaseID; }
            set
            {
                if (_createdWithinCaseID != value)
                {
                    PublishChanged("CreatedWithinCaseID", _createdWithinCaseID, value);
                    ChangeTracker.RecordOriginalValue("CreatedWithinCaseID", _createdWithinCaseID);
                    _createdWithinCaseID = value;
                    OnPropertyChanged("CreatedWithinCaseID");
                }
            }
        }
        private Nullable<int> _createdWithinCaseID;
    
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
        private Nullable<System.DateTime> _modifyDate;

        #endregion

        #region Navigation Properties
    
        [DataMember]
        public cParty Party
        {
            get { return _party; }
            set
            {
                if (!ReferenceEquals(_party, value))
                {
                    var previousValue = _party;
                    _party = value;
                    FixupParty(previousValue);
                    OnNavigationPropertyChanged("Party");
                }
            }
        }
        private cParty _party;
    
        [DataMember]
        public TrackableCollection<cCasePartyAddress> CasePartyAddresses
        {
            get
            {
                if (_casePartyAddresses == null)
                {
                    _casePartyAddresses = new TrackableCollection<cCasePartyAddress>();
                    _casePartyAddresses.CollectionChanged += FixupCasePartyAddresses;
                }
                return _casePartyAddresses;
            }
            set
            {
                if (!ReferenceEquals(_casePartyAddresses, value))
                {
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        throw new InvalidOperationException("Cannot set the FixupChangeTrackingCollection when ChangeTracking is enabled");
                    }
    
                    if (_casePartyAddresses != null)
                    {
                        _casePartyAddresses.CollectionChanged -= FixupCasePartyAddresses;
                    }
                    _casePartyAddresses = value;
                    if (_casePartyAddresses != null)
                    {
                        _casePartyAddresses.CollectionChanged += FixupCasePartyAddresses;
                    }
                    OnNavigationPropertyChanged("CasePartyAddresses");
                }
            }
        }
        private TrackableCollection<cCasePartyAddress> _casePartyAddresses;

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

        #endregion

        #region Deserialization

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

        #endregion

        #region Association Fixup
        protected virtual void ClearNavigationProperties()
        {
            Party = null;
            CasePartyAddresses.Clear();
        }

        private void FixupParty(cParty previousValue)
        {
            if (IsDeserializing)
            {
                return;
            }
    
            if (previousValue != null && previousValue.Addresses.Contains(this))
            {
                previousValue.Addresses.Remove(this);
            }
    
            if (Party != null)
            {
                if (!Party.Addresses.Contains(this))
                {
                    Party.Addresses.Add(this);
                }
                PartyID = Party.PartyID;
            }
    
            if (ChangeTracker.ChangeTrackingEnabled)
            {
                if (ChangeTracker.OriginalValues.ContainsKey("Party")
                    && (ChangeTracker.OriginalValues["Party"] as cParty) == Party)
                {
                    ChangeTracker.OriginalValues.Remove("Party");
                }
                else
                {
                    ChangeTracker.RecordOriginalValue("Party", previousValue);
                }
                if (Party != null && !Party.ChangeTracker.ChangeTrackingEnabled)
                {
                    Party.StartTracking();
                }
            }
        }

        private void FixupCasePartyAddresses(object sender, NotifyCollectionChangedEventArgs e)
        {
            if (IsDeserializing)
            {
                return;
            }
    
            if (e.NewItems != null)
            {
                foreach (cCasePartyAddress item in e.NewItems)
                {
                    item.PartyAddress = this;
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        if (!item.ChangeTracker.ChangeTrackingEnabled)
                        {
                            item.StartTracking();
                        }
                        ChangeTracker.RecordAdditionToCollectionProperties("CasePartyAddresses", item);
                    }
                }
            }
    
            if (e.OldItems != null)
            {
                foreach (cCasePartyAddress item in e.OldItems)
                {
                    if (ReferenceEquals(item.PartyAddress, this))
                    {
                        item.PartyAddress = null;
                    }
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        ChangeTracker.RecordRemovalFromCollectionProperties("CasePartyAddresses", item);
                    }
                }
            }
        }

        #endregion

        #region IPublisher Members

        public string ParentTableName { get { return null;} set { } }

        public Nullable<int> ParentTableID { get { return 0; } set { } }

        #endregion

    }
}
