using System;
using System.CodeDom.Compiler;
using System.Collections.Generic;
using System.ComponentModel;
using System.Diagnostics.CodeAnalysis;
using System.Linq;
using System.Runtime.Serialization;
using FENRIZA.Domain.Core.Entities;
using FENRIZA.Utilities;

namespace Benchmark.Domain.MainModule.Entities
{
    [DataContract(IsReference = true)]
    [KnownType(typeof(cCaseParty))]
    [KnownType(typeof(cPartyAddress))]
    [GeneratedCode("STE-EF", ".NET 4.0")]
	[ExcludeFromCodeCoverage]
    public class cCasePartyAddress : Publisher, IObjectWithChangeTracker, INotifyPropertyChanged, IPublisher
    {
        #region Private Fields

        private g _globalClass;

        public g GlobalClass
        {
            get { return _globalClass; }
            set { _globalClass = value; }
        }

        public string TableName
        {
            get { return "tblCasePartyAddress"; }
        }

        public int ID
        {
            get
            {
                int iReturn = 0;
                int.TryParse(this.CasePartyAddressID.ToString(), out iReturn);
                return iReturn;
            }
        }

        private int _casePartyAddressID;
        private int _casePartyID;
        private int _partyAddressID;
        private int? _createByUserID;
        private DateTime? _createDate;
        private int? _modifyByUserID;
        private DateTime? _modifyDate;

        private cCaseParty _caseParty;
        private cPartyAddress _partyAddress;
        private ObjectChangeTracker _changeTracker;

        #endregion

        #region Primitive Properties
        [DataMember]
        public int CasePartyAddressID
        {
            get { return _casePartyAddressID; }
            set
            {
                if (_casePartyAddressID != value)
                {
                    this.PublishChanged("CasePartyAddressID", _casePartyAddressID, value); 
                    if (ChangeTracker.ChangeTrackingEnabled && ChangeTracker.State != ObjectState.Added)
                    {
                        throw new InvalidOperationException("The property 'CasePartyAddressID' is part of the object's key and cannot be changed. Changes to key properties can only be made when the object is not being tracked or is in the Added state.");
                    }
                    _casePartyAddressID = value;
                    OnPropertyChanged("CasePartyAddressID");
                }
            }
        }
        [DataMember]
        public int CasePartyID
        {
            get { return _casePartyID; }
            set
            {
                if (_casePartyID != value)
                {
                    this.PublishChanged("CasePartyID", _casePartyID, value);
                    ChangeTracker.RecordOriginalValue("CasePartyID", _casePartyID);
                    if (!IsDeserializing && CaseParty != null && CaseParty.CasePartyID != value)
                    {
                        CaseParty = null;
                    }
                    _casePartyID = value;
                    OnPropertyChanged("CasePartyID");
                }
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
                    this.PublishChanged("PartyAddressID", _partyAddressID, value);
                    ChangeTracker.RecordOriginalValue("PartyAddressID", _partyAddressID);
                    if (!IsDeserializing && PartyAddress != null && PartyAddress.PartyAddressID != value)
                    {
                        PartyAddress = null;
                    }
                    _partyAddressID = value;
                    OnPropertyChanged("PartyAddressID");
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
                    this.PublishChanged("CreateByUserID", _createByUserID, value);
                    ChangeTracker.RecordOriginalValue("CreateByUserID", _createByUserID);
                    _createByUserID = value;
                    OnPropertyChanged("CreateByUserID");
                }
            }
        }
        [DataMember]
        public DateTime? CreateDate
        {
            get { return _createDate.HasValue ? _createDate : DateTime.Now; }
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
        [DataMember]
        public int? ModifyByUserID
        {
            get { return _modifyByUserID; }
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
        [DataMember]
        public DateTime? ModifyDate
        {
            get { return _modifyDate.HasValue ? _modifyDate : DateTime.Now; }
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

        #endregion

        #region Navigation Properties
        [DataMember]
        public cCaseParty CaseParty
        {
            get { return _caseParty; }
            set
            {
                if (!ReferenceEquals(_caseParty, value))
                {
                    var previousValue = _caseParty;
                    _caseParty = value;
                    FixupCaseParty(previousValue);
                    OnNavigationPropertyChanged("CaseParty");
                }
            }
        }
        [DataMember]
        public cPartyAddress PartyAddress
        {
            get { return _partyAddress; }
            set
            {
                if (!ReferenceEquals(_partyAddress, value))
                {
                    var previousValue = _partyAddress;
                    _partyAddress = value;
                    FixupPartyAddress(previousValue);
                    OnNavigationPropertyChanged("PartyAddress");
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
            CaseParty = null;
            PartyAddress = null;
        }

        private void FixupCaseParty(cCaseParty previousValue)
        {
            if (IsDeserializing)
            {
                return;
            }

            if (previousValue != null && previousValue.CasePartyAddresses.Contains(this))
            {
                previousValue.CasePartyAddresses.Remove(this);
            }

            if (CaseParty != null)
            {
                if (!CaseParty.CasePartyAddresses.Contains(this))
                {
                    CaseParty.CasePartyAddresses.Add(this);
                }
                if (CasePartyID != CaseParty.CasePartyID)
                {
                    CasePartyID = CaseParty.CasePartyID;
                }
            }

            if (ChangeTracker.ChangeTrackingEnabled)
            {
                if (ChangeTracker.OriginalValues.ContainsKey("CaseParty")
                    && (ChangeTracker.OriginalValues["CaseParty"] == CaseParty))
                {
                    ChangeTracker.OriginalValues.Remove("CaseParty");
                }
                else
                {
                    ChangeTracker.RecordOriginalValue("CaseParty", previousValue);
                }
                if (CaseParty != null && !CaseParty.ChangeTracker.ChangeTrackingEnabled)
                {
                    CaseParty.StartTracking();
                }
            }
        }

        private void FixupPartyAddress(cPartyAddress previousValue)
        {
            if (IsDeserializing)
            {
                return;
            }

            if (previousValue != null && previousValue.CasePartyAddresses.Contains(this))
            {
                previousValue.CasePartyAddresses.Remove(this);
            }

            if (PartyAddress != null)
            {
                if (!PartyAddress.CasePartyAddresses.Contains(this))
                {
                    PartyAddress.CasePartyAddresses.Add(this);
                }
                if (PartyAddressID != PartyAddress.PartyAddressID)
                {
                    PartyAddressID = PartyAddress.PartyAddressID;
                }
            }

            if (ChangeTracker.ChangeTrackingEnabled)
            {
                if (ChangeTracker.OriginalValues.ContainsKey("PartyAddress")
                    && (ChangeTracker.OriginalValues["PartyAddress"] == PartyAddress))
                {
                    ChangeTracker.OriginalValues.Remove("PartyAddress");
                }
                else
                {
                    ChangeTracker.RecordOriginalValue("PartyAddress", previousValue);
                }
                if (PartyAddress != null && !PartyAddress.ChangeTracker.ChangeTrackingEnabled)
                {
                    PartyAddress.StartTracking();
                }
            }
        }
        #endregion



        public string ParentTableName { get { return null; } set { } }

        public int? ParentTableID { get { return 0; } set { } }
    }
}
