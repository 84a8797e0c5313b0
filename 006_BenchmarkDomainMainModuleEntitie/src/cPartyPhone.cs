using System;
using System.ComponentModel;
using System.Collections.Generic;
using System.Linq;
using System.Runtime.Serialization;
using FENRIZA.Domain.Core.Entities;

namespace Benchmark.Domain.MainModule.Entities
{
    [DataContract(IsReference=true)]
    [Serializable()]
    [KnownType(typeof(cParty))]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("STE-EF", ".NET 4.0")]
    [System.Diagnostics.CodeAnalysis.ExcludeFromCodeCoverageAttribute()]
    public class cPartyPhone : Publisher, IObjectWithChangeTracker, INotifyPropertyChanged, IPublisher
    {
        g _globalClass;
    
        public g GlobalClass
        {
        	set {_globalClass = (g)value;}
        	get {return _globalClass;}
        }
        
        public string TableName
        {
            get{return "tblPartyPhone";}
        }
          
       	public int ID
        {
        	get {Int32 id = 0; Int32.TryParse(PartyPhoneID.ToString(),out id); return id;}
        }

    	#region Primitive Properties
    
        [DataMember]
        public int PartyPhoneID
        {
            get
            {
                return _partyPhoneID;
            }
            set
            {
                if (_partyPhoneID != value)
                {
                    base.PublishChanged("PartyPhoneID", _partyPhoneID, value);
    
                    if (ChangeTracker.ChangeTrackingEnabled && ChangeTracker.State != ObjectState.Added)
                    {
                        throw new InvalidOperationException("The property 'PartyPhoneID' is part of the object's key and cannot be changed. Changes to key properties can only be made when the object is not being tracked or is in the Added state.");
                    }
                    _partyPhoneID = value;
                    OnPropertyChanged("PartyPhoneID");
                }
            }
        }
        private int _partyPhoneID;
    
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
        public string PhoneNumber
        {
            get
            {
                return _phoneNumber;
            }
            set
            {
                if (_phoneNumber != value)
                {
                    base.PublishChanged("PhoneNumber", _phoneNumber, value);
                    ChangeTracker.RecordOriginalValue("PhoneNumber", _phoneNumber);
                    _phoneNumber = value;
                    OnPropertyChanged("PhoneNumber");
                }
            }
        }
        private string _phoneNumber;
    
        [DataMember]
        public string PhoneType
        {
            get
            {
                return _phoneType;
            }
            set
            {
                if (_phoneType != value)
                {
                    base.PublishChanged("PhoneType", _phoneType, value);
                    ChangeTracker.RecordOriginalValue("PhoneType", _phoneType);
                    _phoneType = value;
                    OnPropertyChanged("PhoneType");
                }
            }
        }
        private string _phoneType;
    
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
    
        [DataMember]
        public Nullable<bool> OptIn
        {
            get
            {
                return _optIn;
            }
            set
            {
                if (_optIn != value)
                {
                    base.PublishChanged("OptIn", _optIn, value);
                    ChangeTracker.RecordOriginalValue("OptIn", _optIn);
                    _optIn = value;
                    OnPropertyChanged("OptIn");
                }
            }
        }
        private Nullable<bool> _optIn;
    
        [DataMember]
        public Nullable<System.DateTime> OptOutDate
        {
            get
            {
                return _optOutDate;
            }
            set
            {
                if (_optOutDate != value)
                {
                    base.PublishChanged("OptOutDate", _optOutDate, value);
                    ChangeTracker.RecordOriginalValue("OptOutDate", _optOutDate);
                    _optOutDate = value;
                    OnPropertyChanged("OptOutDate");
                }
            }
        }
        private Nullable<System.DateTime> _optOutDate;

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
        }

        #endregion

        #region Association Fixup
    
        private void FixupParty(cParty previousValue, bool skipKeys = false)
        {
            if (IsDeserializing)
            {
                return;
            }
    
            if (previousValue != null && previousValue.Phones.Contains(this))
            {
                previousValue.Phones.Remove(this);
            }
    
            if (Party != null)
            {
                if (!Party.Phones.Contains(this))
                {
                    Party.Phones.Add(this);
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

        #endregion
    	
        public Nullable<Int32> ParentTableID
        {
            get{return 0;}
            set{}    
        }
       
        public string ParentTableName
        {
            get{return null;}
            set{}    
        }
    }
    
}
