namespace Benchmark.Domain.MainModule.Entities
{
    using System;
    using System.ComponentModel;
    using FENRIZA.Domain.Core.Entities;
    using System.Collections.Generic;
    using System.Collections.Specialized;
    using System.Linq;
    using System.Runtime.Serialization;
    
    [DataContract(IsReference=true)]
    [Serializable()]
    [KnownType(typeof(cParty))]
    [KnownType(typeof(cPartyAttribute))]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("STE-EF", ".NET 4.0")]
    [System.Diagnostics.CodeAnalysis.ExcludeFromCodeCoverage()]
    public class cPartyName : Publisher, IObjectWithChangeTracker, INotifyPropertyChanged, IPublisher
    {
        g _globalClass;
        
        public g GlobalClass
        {
        	set {_globalClass = (g)value;}
        	get {return _globalClass;}
        }
        
        public string TableName
        {
            get{return "tblPartyName";}
        }
        
        public int ID
        {
        	get { Int32 id = 0; Int32.TryParse(PartyNameID.ToString(), out id); return id;}
        }

    	#region Primitive Properties
    
        [DataMember]
        public int PartyNameID
        {
            get
            {
                return _partyNameID;
            }
            set
            {
                if (_partyNameID != value)
                {
                    base.PublishChanged("PartyNameID", _partyNameID, value);
    
                    if (ChangeTracker.ChangeTrackingEnabled && ChangeTracker.State != ObjectState.Added)
                    {
                        throw new InvalidOperationException("The property 'PartyNameID' is part of the object's key and cannot be changed. Changes to key properties can only be made when the object is not being tracked or is in the Added state.");
                    }
                    _partyNameID = value;
                    OnPropertyChanged("PartyNameID");
                }
            }
        }
        private int _partyNameID;
    
        [DataMember]
        public Nullable<int> PartyID
        {
            get
            {
                return _partyID;
            }
            set
            {
                if (_partyID != value)
                {
                    base.PublishChanged("PartyID", _partyID, value);
                    ChangeTracker.RecordOriginalValue("PartyID", _partyID);
                    if (!IsDeserializing)
                    {
                        if (Party != null)
                        {
                            if (Party.PartyID != value)
                            {
                                Party = null;
                            }
                        }
                    }
                    _partyID = value;
                    OnPropertyChanged("PartyID");
                }
            }
        }
        private Nullable<int> _partyID;
    
        [DataMember]
        public string LastOrBusinessName
        {
            get
            {
                return _lastOrBusinessName;
            }
            set
            {
                if (_lastOrBusinessName != value)
                {
                    base.PublishChanged("LastOrBusinessName", _lastOrBusinessName, value);
                    ChangeTracker.RecordOriginalValue("LastOrBusinessName", _lastOrBusinessName);
                    _lastOrBusinessName = value;
                    OnPropertyChanged("LastOrBusinessName");
                }
            }
        }
        private string _lastOrBusinessName;
    
        [DataMember]
        public string FirstName
        {
            get
            {
                return _firstName;
            }
            set
            {
                if (_firstName != value)
                {
                    base.PublishChanged("FirstName", _firstName, value);
                    ChangeTracker.RecordOriginalValue("FirstName", _firstName);
                    _firstName = value;
                    OnPropertyChanged("FirstName");
                }
            }
        }
        private string _firstName;
    
        [DataMember]
        public string MiddleName
        {
            get
            {
                return _middleName;
            }
            set
            {
                if (_middleName != value)
                {
                    base.PublishChanged("MiddleName", _middleName, value);
                    ChangeTracker.RecordOriginalValue("MiddleName", _middleName);
                    _middleName = value;
                    OnPropertyChanged("MiddleName");
                }
            }
        }
        private string _middleName;
    
        [DataMember]
        public string PrefixName
        {
            get
            {
                return _prefixName;
            }
            set
            {
                if (_prefixName != value)
                {
                    base.PublishChanged("PrefixName", _prefixName, value);
                    ChangeTracker.RecordOriginalValue("PrefixName", _prefixName);
                    _prefixName = value;
                    OnPropertyChanged("PrefixName");
                }
            }
        }
        private string _prefixName;
    
        [DataMember]
        public string SuffixName
        {
            get
            {
                return _suffixName;
            }
            set
            {
                if (_suffixName != value)
                {
                    base.PublishChanged("SuffixName", _suffixName, value);
                    ChangeTracker.RecordOriginalValue("SuffixName", _suffixName);
                    _suffixName = value;
                    OnPropertyChanged("SuffixName");
                }
            }
        }
        private string _suffixName;
    
        [DataMember]
        public Nullable<short> PartyNameType
        {
            get
            {
                return _partyNameType;
            }
            set
            {
                if (_partyNameType != value)
                {
                    base.PublishChanged("PartyNameType", _partyNameType, value);
                    ChangeTracker.RecordOriginalValue("PartyNameType", _partyNameType);
                    _partyNameType = value;
                    OnPropertyChanged("PartyNameType");
                }
            }
        }
        private Nullable<short> _partyNameType;
    
        [DataMember]
        public string SoundexCode
        {
            get
            {
                return _soundexCode;
            }
            set
            {
                if (_soundexCode != value)
                {
                    base.PublishChanged("SoundexCode", _soundexCode, value);
                    ChangeTracker.RecordOriginalValue("SoundexCode", _soundexCode);
                    _soundexCode = value;
                    OnPropertyChanged("SoundexCode");
                }
            }
        }
        private string _soundexCode;
    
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
                    base.PublishChanged("CreateByUserID", _createByUserID, value);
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
                    return System.DateTime.Now;
                else
                    return _createDate;
            }
            set
            {
                if (_createDate != value)
                {
                    base.PublishChanged("CreateDate", _createDate, value);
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
                    base.PublishChanged("ModifyByUserID", _modifyByUserID, value);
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
                    return System.DateTime.Now;
                else
                    return _modifyDate;
            }
            set
            {
                if (_modifyDate != value)
                {
                    base.PublishChanged("ModifyDate", _modifyDate, value);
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
            get
            {
                return _party;
            }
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
        public TrackableCollection<cPartyAttribute> PartyAttributes
        {
            get
            {
                if (_partyAttributes == null)
                {
                    _partyAttributes = new TrackableCollection<cPartyAttribute>();
                    _partyAttributes.CollectionChanged += FixupPartyAttributes;
                }
                return _partyAttributes;
            }
            set
            {
                if (!ReferenceEquals(_partyAttributes, value))
                {
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        throw new InvalidOperationException("Cannot set the FixupChangeTrackingCollection when ChangeTracking is enabled");
                    }
    
                    if (_partyAttributes != null)
                    {
                        _partyAttributes.CollectionChanged -= FixupPartyAttributes;
                    }
                    _partyAttributes = value;
                    if (_partyAttributes != null)
                    {
                        _partyAttributes.CollectionChanged += FixupPartyAttributes;
                    }
                    OnNavigationPropertyChanged("PartyAttributes");
                }
            }
        }
        private TrackableCollection<cPartyAttribute> _partyAttributes;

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
            Party = null;
            PartyAttributes.Clear();
        }

        #endregion

        #region Association Fixup
    
        private void FixupParty(cParty previousValue, bool skipKeys = false)
        {
            if (IsDeserializing)
            {
                return;
            }
    
            if (previousValue != null && previousValue.Names.Contains(this))
            {
                previousValue.Names.Remove(this);
            }
    
            if (Party != null)
            {
                if (!Party.Names.Contains(this))
                {
                    Party.Names.Add(this);
                }
                PartyID = Party.PartyID;
            }
            else if (!skipKeys)
            {
                PartyID = null;
            }
    
            if (ChangeTracker.ChangeTrackingEnabled)
            {
                if (ChangeTracker.OriginalValues.ContainsKey("Party")
                    && (ChangeTracker.OriginalValues["Party"] == Party))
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
    
        private void FixupPartyAttributes(object sender, NotifyCollectionChangedEventArgs e)
        {
            if (IsDeserializing)
            {
                return;
            }
    
            if (e.NewItems != null)
            {
                foreach (cPartyAttribute item in e.NewItems)
                {
                    item.PartyName = this;
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        if (!item.ChangeTracker.ChangeTrackingEnabled)
                        {
                            item.StartTracking();
                        }
                        ChangeTracker.RecordAdditionToCollectionProperties("PartyAttributes", item);
                    }
                }
            }
    
            if (e.OldItems != null)
            {
                foreach (cPartyAttribute item in e.OldItems)
                {
                    if (ReferenceEquals(item.PartyName, this))
                    {
                        item.PartyName = null;
                    }
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        ChangeTracker.RecordRemovalFromCollectionProperties("PartyAttributes", item);
                    }
                }
            }
        }
        #endregion
        [DataMember]
        public string DisplayName
        {
            get
            {
                if (string.IsNullOrEmpty(FirstName) || string.IsNullOrWhiteSpace(FirstName))
                {
                    return (LastOrBusinessName ?? string.Empty) . ToUpper();
                }
                else
                {
                    return string.Format("{0}, {1} {2} {3}", LastOrBusinessName == null ? string.Empty : LastOrBusinessName . Trim(), FirstName == null ? string.Empty : FirstName . Trim(), MiddleName == null ? string.Empty : MiddleName . Trim(), SuffixName == null ? string.Empty : SuffixName . Trim()) . ToUpper();
                }
            }
            set
            {
            }    
        }
            
            
            public string ParentTableName
            {
                get{return null;}
                set{}    
            }
            
            public Nullable<Int32> ParentTableID
            {
                get{return 0;}
                set{}    
            }
    }
}
