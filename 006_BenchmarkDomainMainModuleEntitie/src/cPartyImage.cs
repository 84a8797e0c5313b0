namespace Benchmark.Domain.MainModule.Entities
{
    using System;
    using System.Collections.Generic;
    using System.ComponentModel;
    using System.Diagnostics.CodeAnalysis;
    using System.CodeDom.Compiler;
    using System.Linq;
    using System.Runtime.Serialization;
    using System.Runtime.CompilerServices;
    using FENRIZA.Domain.Core.Entities;
    using FENRIZA.Domain.Core;
///<summary>
/// No Metadata Documentation available.
///</summary>
[GeneratedCode("STE-EF", ".NET 4.0"), ExcludeFromCodeCoverage, DataContract(IsReference = true), KnownType(typeof(cCase)), KnownType(typeof(cParty)), KnownType(typeof(cCaseCharge))]
public class cPartyImage : Publisher, IObjectWithChangeTracker, INotifyPropertyChanged, IPublisher
{
    public g GlobalClass { get; set; }
    public string TableName
    {
        get
        {
            return "tblPartyImage";
        }
    }
        public int ID{
                get {
                    int i = 0;
                    int.TryParse(PartyImageID.ToString(), out i);
                    return i;
                }
        }
    private int _partyImageID;
    [DataMember]
    public int PartyImageID
    {
        get
        {
            return _partyImageID;
        }
        set
        {
            if (_partyImageID != value)
            {

                        PublishChanged("PartyImageID", (int)_partyImageID, (int)value);
                if (ChangeTracker.ChangeTrackingEnabled && ChangeTracker.State != ObjectState.Added)
                {
                    throw new InvalidOperationException("The property 'PartyImageID' is part of the object's key and cannot be changed. Changes to key properties can only be made when the object is not being tracked or is in the Added state.");
                }
                _partyImageID = value;
                OnPropertyChanged("PartyImageID");
            }
        }
    }
    private Nullable<int> _partyID;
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

                        PublishChanged("PartyID", (object)_partyID, (object)value);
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
    private Nullable<int> _caseID;
    [DataMember]
    public Nullable<int> CaseID
    {
        get
        {
            return _caseID;
        }
        set
        {
            if (_caseID != value)
            {

                        PublishChanged("CaseID", (object)_caseID, (object)value);
                        ChangeTracker.RecordOriginalValue("CaseID", _caseID);
                if (!IsDeserializing)
                {
                    if (CourtCase != null && CourtCase.CaseID != value)
                    {
                        CourtCase = null;
                    }
                }
                _caseID = value;
                OnPropertyChanged("CaseID");
            }
        }
    }
    private Nullable<int> _caseChargeID;
    [DataMember]
    public Nullable<int> CaseChargeID
    {
        get
        {
            return _caseChargeID;
        }
        set
        {
            if (_caseChargeID != value)
            {

                        PublishChanged("CaseChargeID", (object)_caseChargeID, (object)value);
                        ChangeTracker.RecordOriginalValue("CaseChargeID", _caseChargeID);
                if (!IsDeserializing)
                {
                    if (CaseCharge != null && CaseCharge.CaseChargeID != value)
                    {
                        CaseCharge = null;
                    }
                }
                _caseChargeID = value;
                OnPropertyChanged("CaseChargeID");
            }
        }
    }
    private Nullable<int> _createByUserID;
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

                        PublishChanged("CreateByUserID", (object)_createByUserID, (object)value);
                        ChangeTracker.RecordOriginalValue("CreateByUserID", _createByUserID);
                _createByUserID = value;
                OnPropertyChanged("CreateByUserID");
            }
        }
    }
    private Nullable<System.DateTime> _createDate;
    [DataMember]
    public Nullable<System.DateTime> CreateDate
    {
        get
        { if (_createDate == null)
            return DateTime.Now;
            else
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
    private Nullable<int> _modifyByUserID;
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

                        PublishChanged("ModifyByUserID", (object)_modifyByUserID, (object)value);
                        ChangeTracker.RecordOriginalValue("ModifyByUserID", _modifyByUserID);
                _modifyByUserID = value;
                OnPropertyChanged("ModifyByUserID");
            }
        }
    }
    private Nullable<System.DateTime> _modifyDate;
    [DataMember]
    public Nullable<System.DateTime> ModifyDate
    {
        get
        { if (_modifyDate == null)
            return DateTime.Now;
            else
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
    private cCase _courtCase;
    [DataMember]
    public cCase CourtCase
    {
        get
        {
            return _courtCase;
        }
        set
        {
            if (!ReferenceEquals(_courtCase, value))
            {
                var previousValue = _courtCase;
                _courtCase = value;
                FixupCourtCase(previousValue);
                OnNavigationPropertyChanged("CourtCase");
            }
        }
    }
    private cParty _party;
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
    private cCaseCharge _caseCharge;
    [DataMember]
    public cCaseCharge CaseCharge
    {
        get
        {
            return _caseCharge;
        }
        set
        {
            if (!ReferenceEquals(_caseCharge, value))
            {
                var previousValue = _caseCharge;
                _caseCharge = value;
                FixupCaseCharge(previousValue);
                OnNavigationPropertyChanged("CaseCharge");
            }
        }
    }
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
        CourtCase = null;
        Party = null;
        CaseCharge = null;
    }
    ///<summary>
    ///No Metadata Documentation available.
    ///</summary>
    private void FixupCourtCase(cCase previousValue, bool skipKeys = false)
    {
        if (IsDeserializing)
        {
            return;
        }
        if (previousValue != null && previousValue.PartyImages.Contains(this))
        {
            previousValue.PartyImages.Remove(this);
        }
        if (CourtCase != null)
        {
            if (!CourtCase.PartyImages.Contains(this))
            {
                CourtCase.PartyImages.Add(this);
            }
            CaseID = CourtCase.CaseID;
        }
        else if (!skipKeys)
        {
            CaseID = null;
        }
        if (ChangeTracker.ChangeTrackingEnabled)
        {
            if (ChangeTracker.OriginalValues.ContainsKey("CourtCase") && ChangeTracker.OriginalValues["CourtCase"] == CourtCase)
            {
                ChangeTracker.OriginalValues.Remove("CourtCase");
            }
            else
            {
                ChangeTracker.RecordOriginalValue("CourtCase", previousValue);
            }
            if (CourtCase != null && !CourtCase.ChangeTracker.ChangeTrackingEnabled)
            {
                CourtCase.StartTracking();
            }
        }
    }
    ///<summary>
    ///No Metadata Documentation available.
    ///</summary>
    private void FixupParty(cParty previousValue, bool skipKeys = false)
    {
        if (IsDeserializing)
        {
            return;
        }
        if (previousValue != null && previousValue.Images.Contains(this))
        {
            previousValue.Images.Remove(this);
        }
        if (Party != null)
        {
            if (!Party.Images.Contains(this))
            {
                Party.Images.Add(this);
            }
            PartyID = Party.PartyID;
        }
        else if (!skipKeys)
        {
            PartyID = null;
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
    ///<summary>
    ///No Metadata Documentation available.
    ///</summary>
    private void FixupCaseCharge(cCaseCharge previousValue, bool skipKeys = false)
    {
        if (IsDeserializing)
        {
            return;
        }
        if (previousValue != null && previousValue.PartyImages.Contains(this))
        {
            previousValue.PartyImages.Remove(this);
        }
        if (CaseCharge != null)
        {
            if (!CaseCharge.PartyImages.Contains(this))
            {
                CaseCharge.PartyImages.Add(this);
            }
            CaseChargeID = CaseCharge.CaseChargeID;
        }
        else if (!skipKeys)
        {
            CaseChargeID = null;
        }
        if (ChangeTracker.ChangeTrackingEnabled)
        {
            if (ChangeTracker.OriginalValues.ContainsKey("CaseCharge") && ChangeTracker.OriginalValues["CaseCharge"] == CaseCharge)
            {
                ChangeTracker.OriginalValues.Remove("CaseCharge");
            }
            else
            {
                ChangeTracker.RecordOriginalValue("CaseCharge", previousValue);
            }
            if (CaseCharge != null && !CaseCharge.ChangeTracker.ChangeTrackingEnabled)
            {
                CaseCharge.StartTracking();
            }
        }
    }
        public string ParentTableName
        {
            get { return null; }
            set { }
        }
        public Nullable<int> ParentTableID
        {
            get { return 0; }
            set { }
        }
}
}
