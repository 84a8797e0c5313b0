using System;
using System.CodeDom.Compiler;
using System.Collections.Generic;
using System.ComponentModel;
using System.Diagnostics.CodeAnalysis;
using System.Linq;
using System.Runtime.CompilerServices;
using System.Runtime.Serialization;
using FENRIZA.Utilities;
using Oasis.LegalXml.CourtFiling.v40;
using FENRIZA.Domain.Core.Entities;



namespace Benchmark.Domain.MainModule.Entities
{
    [DataContract(IsReference = true)]
    [KnownType(typeof(cParty))]
    [GeneratedCode("STE-EF", ".NET 4.0")]
    [ExcludeFromCodeCoverage]
    public class cAgencyJurisdiction : Publisher, IObjectWithChangeTracker,
        INotifyPropertyChanged,
        IPublisher
    {
        public g GlobalClass
        {
            get { return _globalClass; }
            set { _globalClass = value; }
        }

        public string TableName
        {
            get
            {
                return "tblAgencyJurisdiction";
            }
        }

        public int ID
        {
            get {
                int i = 0;
                Int32.TryParse(AgencyJurisdictionID.ToString(), out i);
                return i;
            }
        }




        private g _globalClass;
        private int _agencyJurisdictionID;
        private Nullable<int> _agencyID;
        private Nullable<int> _jurisdictionID;
        private Nullable<int> _createByUserID;
        private Nullable<System.DateTime> _createDate;
        private Nullable<int> _modifyByUserID;
        private Nullable<System.DateTime> _modifyDate;
        private Nullable<bool> _defaultJurisdiction;
        private cParty _party;
    
        [DataMember]
        public int AgencyJurisdictionID
        {
            get { return _agencyJurisdictionID; }
            set
            {
                if (_agencyJurisdictionID != value)
                {
                    PublishChanged("AgencyJurisdictionID", _agencyJurisdictionID, value);
                    if (ChangeTracker.ChangeTrackingEnabled && ChangeTracker.State != ObjectState.Added)
                    {
                        throw new InvalidOperationException("The property 'AgencyJurisdictionID' is part of the object's key and cannot be changed. Changes to key properties can only be made when the object is not being tracked or is in the Added state.");
                    }
                    _agencyJurisdictionID = value;
                    OnPropertyChanged("AgencyJurisdictionID");
                }
            }
        }

        [DataMember]
        public Nullable<int> AgencyID
        {
            get { return _agencyID; }
            set
            {
                if (_agencyID != value)
                {
                    PublishChanged("AgencyID", _agencyID, value);
                    ChangeTracker.RecordOriginalValue("AgencyID", _agencyID);
                    if (!IsDeserializing)
                    {
                        if (Party != null && Party.PartyID != value)
                        {
                            Party = null;
                        }
                    }
                    _agencyID = value;
                    OnPropertyChanged("AgencyID");
                }
            }
        }

        [DataMember]
        public Nullable<int> JurisdictionID
        {
            get { return _jurisdictionID; }
            set
            {
                if (_jurisdictionID != value)
                {
                    PublishChanged("JurisdictionID", _jurisdictionID, value);
                    ChangeTracker.RecordOriginalValue("JurisdictionID", _jurisdictionID);
                    _jurisdictionID = value;
                    OnPropertyChanged("JurisdictionID");
                }
            }
        }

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

        [DataMember]
        public Nullable<System.DateTime> CreateDate
        {
            get
            {
                if (!_createDate.HasValue)
                    return DateTime.Now;
                else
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

        [DataMember]
        public Nullable<System.DateTime> ModifyDate
        {
            get
            {
                if (!_modifyDate.HasValue)
                    return DateTime.Now;
                else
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

        [DataMember]
        public Nullable<bool> DefaultJurisdiction
        {
            get { return _defaultJurisdiction; }
            set
            {
                if (_defaultJurisdiction != value)
                {
                    PublishChanged("DefaultJurisdiction", _defaultJurisdiction, value);
                    ChangeTracker.RecordOriginalValue("DefaultJurisdiction", _defaultJurisdiction);
                    _defaultJurisdiction = value;
                    OnPropertyChanged("DefaultJurisdiction");
                }
            }
        }

        [DataMember]
        public cParty Party
        {
            set
            {
                if (_party != value) { cParty previousValue = _party; _party = value; FixupParty(previousValue); OnNavigationPropertyChanged("Party"); }
            }
            get
            {
                return _party;
            }}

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

        #region INotifyPropertyChanged Members

        protected virtual void OnNavigationPropertyChanged(String propertyName)
        {
            if (_propertyChanged != null)
            {
                _propertyChanged(this, new PropertyChangedEventArgs(propertyName));
            }
        }

        #endregion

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

        #region ChangeTracking
    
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

        #endregion

        protected virtual void ClearNavigationProperties()
        {
            Party = null;
        }

        private void FixupParty(cParty previousValue, bool skipKeys = false)
        {
            if (IsDeserializing)
            {
                return;
            }
    
            if (previousValue != null && previousValue.AgencyJurisdictions.Contains(this))
            {
                previousValue.AgencyJurisdictions.Remove(this);
            }
    
            if (Party != null)
            {
                if (!Party.AgencyJurisdictions.Contains(this))
                {
                    Party.AgencyJurisdictions.Add(this);
                }
                AgencyID = Party.PartyID;
            }
            else if (!skipKeys)
            {
                AgencyID = null;
            }
    
            if (ChangeTracker.ChangeTrackingEnabled)
            {
                if (ChangeTracker.OriginalValues.ContainsKey("Party") && ChangeTracker.OriginalValues["Party"] == Party)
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
    }
}
