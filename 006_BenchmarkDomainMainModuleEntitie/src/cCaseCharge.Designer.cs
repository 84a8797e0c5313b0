namespace Benchmark.Domain.MainModule.Entities
{
    using System;
    using System.Collections.Generic;
    using FENRIZA.Domain.Core.Entities;
    using FENRIZA.Domain.Core;
    
    /// <summary>
    /// The POCO class for entity 'cCaseCharge'.
    /// </summary>
    [global::System.Diagnostics.CodeAnalysis.ExcludeFromCodeCoverage()]
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("STE-EF", ".NET 4.0")]
    [global::System.Runtime.Serialization.DataContractAttribute(IsReference=true), global::System.Runtime.Serialization.KnownTypeAttribute(typeof(cCase)), global::System.Runtime.Serialization.KnownTypeAttribute(typeof(cStatute)), global::System.Runtime.Serialization.KnownTypeAttribute(typeof(cPartyImage)), global::System.Runtime.Serialization.KnownTypeAttribute(typeof(cParty))]
    public class cCaseCharge : Publisher,
                                       IObjectWithChangeTracker, global::System.ComponentModel.INotifyPropertyChanged, IPublisher {g _globalClass;
    public g GlobalClass
    {
        get { return _globalClass; }
        set { _globalClass = value; }
    }
    
    public string TableName { 
        get { return "tblCaseCharge"; } 
    } 

    public int ID {
        get {int ID = 0; int.TryParse(this.CaseChargeID.ToString(), out ID); return ID;}
    }
    private int _caseChargeID;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public int CaseChargeID
    {
        get { return _caseChargeID; }
        set
        {
            if (_caseChargeID != value)
            {
                PublishChanged("CaseChargeID", _caseChargeID, value);

                if (ChangeTracker.ChangeTrackingEnabled && ChangeTracker.State != ObjectState.Added)
                {
                    throw new InvalidOperationException("The property 'CaseChargeID' is part of the object's key and cannot be changed. Changes to key properties can only be made when the object is not being tracked or is in the Added state.");
                }
    
                _caseChargeID = value;
                OnPropertyChanged("CaseChargeID");
            }
        }
    }
    private Nullable<int> _caseID;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<int> CaseID
    {
        get { return _caseID; }
        set
        {
            if (_caseID != value)
            {
                PublishChanged("CaseID", _caseID, value);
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
    private string _sAOCaseNumber;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public string SAOCaseNumber
    {
        get { return _sAOCaseNumber; }
        set
        {
            if (_sAOCaseNumber != value)
            {
                PublishChanged("SAOCaseNumber", _sAOCaseNumber, value);
                ChangeTracker.RecordOriginalValue("SAOCaseNumber", _sAOCaseNumber);
                _sAOCaseNumber = value;
    
                OnPropertyChanged("SAOCaseNumber");
            }
        }
    }
    private Nullable<System.DateTime> _offenseDate;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<System.DateTime> OffenseDate
    {
        get { return _offenseDate; }
        set
        {
            if (_offenseDate != value)
            {
                PublishChanged("OffenseDate", _offenseDate, value);
                ChangeTracker.RecordOriginalValue("OffenseDate", _offenseDate);
                _offenseDate = value;
    
                OnPropertyChanged("OffenseDate");
            }
        }
    }
    private Nullable<System.DateTime> _arrestDate;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<System.DateTime> ArrestDate
    {
        get { return _arrestDate; }
        set
        {
            if (_arrestDate != value)
            {
                PublishChanged("ArrestDate", _arrestDate, value);
                ChangeTracker.RecordOriginalValue("ArrestDate", _arrestDate);
                _arrestDate = value;
    
                OnPropertyChanged("ArrestDate");
            }
        }
    }
    private Nullable<int> _arrestingAgencyID;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<int> ArrestingAgencyID
    {
        get { return _arrestingAgencyID; }
        set
        {
            if (_arrestingAgencyID != value)
            {
                PublishChanged("ArrestingAgencyID", _arrestingAgencyID, value);
                ChangeTracker.RecordOriginalValue("ArrestingAgencyID", _arrestingAgencyID);
                if (!IsDeserializing)
                {
                    if (ArrestingAgency != null && ArrestingAgency.PartyID != value)
                    {
                        ArrestingAgency = null;
                    }
                }
                _arrestingAgencyID = value;
    
                OnPropertyChanged("ArrestingAgencyID");
            }
        }
    }
    private string _arrestingCaseNumber;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public string ArrestingCaseNumber
    {
        get { return _arrestingCaseNumber; }
        set
        {
            if (_arrestingCaseNumber != value)
            {
                PublishChanged("ArrestingCaseNumber", _arrestingCaseNumber, value);
                ChangeTracker.RecordOriginalValue("ArrestingCaseNumber", _arrestingCaseNumber);
                _arrestingCaseNumber = value;
    
                OnPropertyChanged("ArrestingCaseNumber");
            }
        }
    }
    private string _oBTSNumber;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public string OBTSNumber
    {
        get { return _oBTSNumber; }
        set
        {
            if (_oBTSNumber != value)
            {
                PublishChanged("OBTSNumber", _oBTSNumber, value);
                ChangeTracker.RecordOriginalValue("OBTSNumber", _oBTSNumber);
                _oBTSNumber = value;
    
                OnPropertyChanged("OBTSNumber");
            }
        }
    }
    private Nullable<int> _citationID;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<int> CitationID
    {
        get { return _citationID; }
        set
        {
            if (_citationID != value)
            {
                PublishChanged("CitationID", _citationID, value);
                ChangeTracker.RecordOriginalValue("CitationID", _citationID);
                _citationID = value;
    
                OnPropertyChanged("CitationID");
            }
        }
    }
    private Nullable<int> _statuteID;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<int> StatuteID
    {
        get { return _statuteID; }
        set
        {
            if (_statuteID != value)
            {
                PublishChanged("StatuteID", _statuteID, value);
                ChangeTracker.RecordOriginalValue("StatuteID", _statuteID);
                _statuteID = value;
    
                OnPropertyChanged("StatuteID");
            }
        }
    }
    private string _chargePhase;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public string ChargePhase
    {
        get { return _chargePhase; }
        set
        {
            if (_chargePhase != value)
            {
                PublishChanged("ChargePhase", _chargePhase, value);
                ChangeTracker.RecordOriginalValue("ChargePhase", _chargePhase);
                _chargePhase = value;
    
                OnPropertyChanged("ChargePhase");
            }
        }
    }
    private Nullable<decimal> _setBondAmount;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<decimal> SetBondAmount
    {
        get { return _setBondAmount; }
        set
        {
            if (_setBondAmount != value)
            {
                PublishChanged("SetBondAmount", _setBondAmount, value);
                ChangeTracker.RecordOriginalValue("SetBondAmount", _setBondAmount);
                _setBondAmount = value;
    
                OnPropertyChanged("SetBondAmount");
            }
        }
    }
    private Nullable<int> _initialSequenceNumber;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<int> InitialSequenceNumber
    {
        get { return _initialSequenceNumber; }
        set
        {
            if (_initialSequenceNumber != value)
            {
                PublishChanged("InitialSequenceNumber", _initialSequenceNumber, value);
                ChangeTracker.RecordOriginalValue("InitialSequenceNumber", _initialSequenceNumber);
                _initialSequenceNumber = value;
    
                OnPropertyChanged("InitialSequenceNumber");
            }
        }
    }
    private Nullable<int> _initialStatuteID;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<int> InitialStatuteID
    {
        get { return _initialStatuteID; }
        set
        {
            if (_initialStatuteID != value)
            {
                PublishChanged("InitialStatuteID", _initialStatuteID, value);
                ChangeTracker.RecordOriginalValue("InitialStatuteID", _initialStatuteID);
                if (!IsDeserializing)
                {
                    if (InitialStatute != null && InitialStatute.StatuteID != value)
                    {
                        InitialStatute = null;
                    }
                }
                _initialStatuteID = value;
    
                OnPropertyChanged("InitialStatuteID");
            }
        }
    }
    private string _initialChargeStatus;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public string InitialChargeStatus
    {
        get { return _initialChargeStatus; }
        set
        {
            if (_initialChargeStatus != value)
            {
                PublishChanged("InitialChargeStatus", _initialChargeStatus, value);
                ChangeTracker.RecordOriginalValue("InitialChargeStatus", _initialChargeStatus);
                _initialChargeStatus = value;
    
                OnPropertyChanged("InitialChargeStatus");
            }
        }
    }
    private string _initialDrugType;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public string InitialDrugType
    {
        get { return _initialDrugType; }
        set
        {
            if (_initialDrugType != value)
            {
                PublishChanged("InitialDrugType", _initialDrugType, value);
                ChangeTracker.RecordOriginalValue("InitialDrugType", _initialDrugType);
                _initialDrugType = value;
    
                OnPropertyChanged("InitialDrugType");
            }
        }
    }
    private string _initialChargeWeapons;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public string InitialChargeWeapons
    {
        get { return _initialChargeWeapons; }
        set
        {
            if (_initialChargeWeapons != value)
            {
                PublishChanged("InitialChargeWeapons", _initialChargeWeapons, value);
                ChangeTracker.RecordOriginalValue("InitialChargeWeapons", _initialChargeWeapons);
                _initialChargeWeapons = value;
    
                OnPropertyChanged("InitialChargeWeapons");
            }
        }
    }
    private string _initialChargeRange;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public string InitialChargeRange
    {
        get { return _initialChargeRange; }
        set
        {
            if (_initialChargeRange != value)
            {
                PublishChanged("InitialChargeRange", _initialChargeRange, value);
                ChangeTracker.RecordOriginalValue("InitialChargeRange", _initialChargeRange);
                _initialChargeRange = value;
    
                OnPropertyChanged("InitialChargeRange");
            }
        }
    }
    private Nullable<decimal> _initialChargeAmount;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<decimal> InitialChargeAmount
    {
        get { return _initialChargeAmount; }
        set
        {
            if (_initialChargeAmount != value)
            {
                PublishChanged("InitialChargeAmount", _initialChargeAmount, value);
                ChangeTracker.RecordOriginalValue("InitialChargeAmount", _initialChargeAmount);
                _initialChargeAmount = value;
    
                OnPropertyChanged("InitialChargeAmount");
            }
        }
    }
    private string _initialChargeUnit;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public string InitialChargeUnit
    {
        get { return _initialChargeUnit; }
        set
        {
            if (_initialChargeUnit != value)
            {
                PublishChanged("InitialChargeUnit", _initialChargeUnit, value);
                ChangeTracker.RecordOriginalValue("InitialChargeUnit", _initialChargeUnit);
                _initialChargeUnit = value;
    
                OnPropertyChanged("InitialChargeUnit");
            }
        }
    }
    private string _initialStatuteDescription;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public string InitialStatuteDescription
    {
        get { return _initialStatuteDescription; }
        set
        {
            if (_initialStatuteDescription != value)
            {
                PublishChanged("InitialStatuteDescription", _initialStatuteDescription, value);
                ChangeTracker.RecordOriginalValue("InitialStatuteDescription", _initialStatuteDescription);
                _initialStatuteDescription = value;
    
                OnPropertyChanged("InitialStatuteDescription");
            }
        }
    }
    private string _initialChargeLevel;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public string InitialChargeLevel
    {
        get { return _initialChargeLevel; }
        set
        {
            if (_initialChargeLevel != value)
            {
                PublishChanged("InitialChargeLevel", _initialChargeLevel, value);
                ChangeTracker.RecordOriginalValue("InitialChargeLevel", _initialChargeLevel);
                _initialChargeLevel = value;
    
                OnPropertyChanged("InitialChargeLevel");
            }
        }
    }
    private string _initialChargeDegree;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public string InitialChargeDegree
    {
        get { return _initialChargeDegree; }
        set
        {
            if (_initialChargeDegree != value)
            {
                PublishChanged("InitialChargeDegree", _initialChargeDegree, value);
                ChangeTracker.RecordOriginalValue("InitialChargeDegree", _initialChargeDegree);
                _initialChargeDegree = value;
    
                OnPropertyChanged("InitialChargeDegree");
            }
        }
    }
    private string _initialGeneralOffenseCharacter;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public string InitialGeneralOffenseCharacter
    {
        get { return _initialGeneralOffenseCharacter; }
        set
        {
            if (_initialGeneralOffenseCharacter != value)
            {
                PublishChanged("InitialGeneralOffenseCharacter", _initialGeneralOffenseCharacter, value);
                ChangeTracker.RecordOriginalValue("InitialGeneralOffenseCharacter", _initialGeneralOffenseCharacter);
                _initialGeneralOffenseCharacter = value;
    
                OnPropertyChanged("InitialGeneralOffenseCharacter");
            }
        }
    }
    private string _initialOffenseActivity;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public string InitialOffenseActivity
    {
        get { return _initialOffenseActivity; }
        set
        {
            if (_initialOffenseActivity != value)
            {
                PublishChanged("InitialOffenseActivity", _initialOffenseActivity, value);
                ChangeTracker.RecordOriginalValue("InitialOffenseActivity", _initialOffenseActivity);
                _initialOffenseActivity = value;
    
                OnPropertyChanged("InitialOffenseActivity");
            }
        }
    }
    private Nullable<int> _prosecutorSequenceNumber;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<int> ProsecutorSequenceNumber
    {
        get { return _prosecutorSequenceNumber; }
        set
        {
            if (_prosecutorSequenceNumber != value)
            {
                PublishChanged("ProsecutorSequenceNumber", _prosecutorSequenceNumber, value);
                ChangeTracker.RecordOriginalValue("ProsecutorSequenceNumber", _prosecutorSequenceNumber);
                _prosecutorSequenceNumber = value;
    
                OnPropertyChanged("ProsecutorSequenceNumber");
            }
        }
    }
    private Nullable<int> _prosecutorStatuteID;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<int> ProsecutorStatuteID
    {
        get { return _prosecutorStatuteID; }
        set
        {
            if (_prosecutorStatuteID != value)
            {
                PublishChanged("ProsecutorStatuteID", _prosecutorStatuteID, value);
                ChangeTracker.RecordOriginalValue("ProsecutorStatuteID", _prosecutorStatuteID);
                if (!IsDeserializing)
                {
                    if (ProsecutorStatute != null && ProsecutorStatute.StatuteID != value)
                    {
                        ProsecutorStatute = null;
                    }
                }
                _prosecutorStatuteID = value;
    
                OnPropertyChanged("ProsecutorStatuteID");
            }
        }
    }
    private string _prosecutorChargeStatus;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public string ProsecutorChargeStatus
    {
        get { return _prosecutorChargeStatus; }
        set
        {
            if (_prosecutorChargeStatus != value)
            {
                PublishChanged("ProsecutorChargeStatus", _prosecutorChargeStatus, value);
                ChangeTracker.RecordOriginalValue("ProsecutorChargeStatus", _prosecutorChargeStatus);
                _prosecutorChargeStatus = value;
    
                OnPropertyChanged("ProsecutorChargeStatus");
            }
        }
    }
    private string _prosecutorDrugType;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public string ProsecutorDrugType
    {
        get { return _prosecutorDrugType; }
        set
        {
            if (_prosecutorDrugType != value)
            {
                PublishChanged("ProsecutorDrugType", _prosecutorDrugType, value);
                ChangeTracker.RecordOriginalValue("ProsecutorDrugType", _prosecutorDrugType);
                _prosecutorDrugType = value;
    
                OnPropertyChanged("ProsecutorDrugType");
            }
        }
    }
    private string _prosecutorChargeWeapons;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public string ProsecutorChargeWeapons
    {
        get { return _prosecutorChargeWeapons; }
        set
        {
            if (_prosecutorChargeWeapons != value)
            {
                PublishChanged("ProsecutorChargeWeapons", _prosecutorChargeWeapons, value);
                ChangeTracker.RecordOriginalValue("ProsecutorChargeWeapons", _prosecutorChargeWeapons);
                _prosecutorChargeWeapons = value;
    
                OnPropertyChanged("ProsecutorChargeWeapons");
            }
        }
    }
    private string _prosecutorChargeRange;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public string ProsecutorChargeRange
    {
        get { return _prosecutorChargeRange; }
        set
        {
            if (_prosecutorChargeRange != value)
            {
                PublishChanged("ProsecutorChargeRange", _prosecutorChargeRange, value);
                ChangeTracker.RecordOriginalValue("ProsecutorChargeRange", _prosecutorChargeRange);
                _prosecutorChargeRange = value;
    
                OnPropertyChanged("ProsecutorChargeRange");
            }
        }
    }
    private Nullable<decimal> _prosecutorChargeAmount;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<decimal> ProsecutorChargeAmount
    {
        get { return _prosecutorChargeAmount; }
        set
        {
            if (_prosecutorChargeAmount != value)
            {
                PublishChanged("ProsecutorChargeAmount", _prosecutorChargeAmount, value);
                ChangeTracker.RecordOriginalValue("ProsecutorChargeAmount", _prosecutorChargeAmount);
                _prosecutorChargeAmount = value;
    
                OnPropertyChanged("ProsecutorChargeAmount");
            }
        }
    }
    private string _prosecutorChargeUnit;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public string ProsecutorChargeUnit
    {
        get { return _prosecutorChargeUnit; }
        set
        {
            if (_prosecutorChargeUnit != value)
            {
                PublishChanged("ProsecutorChargeUnit", _prosecutorChargeUnit, value);
                ChangeTracker.RecordOriginalValue("ProsecutorChargeUnit", _prosecutorChargeUnit);
                _prosecutorChargeUnit = value;
    
                OnPropertyChanged("ProsecutorChargeUnit");
            }
        }
    }
    private Nullable<System.DateTime> _prosecutorFileDate;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<System.DateTime> ProsecutorFileDate
    {
        get { return _prosecutorFileDate; }
        set
        {
            if (_prosecutorFileDate != value)
            {
                PublishChanged("ProsecutorFileDate", _prosecutorFileDate, value);
                ChangeTracker.RecordOriginalValue("ProsecutorFileDate", _prosecutorFileDate);
                _prosecutorFileDate = value;
    
                OnPropertyChanged("ProsecutorFileDate");
            }
        }
    }
    private Nullable<System.DateTime> _prosecutorFinalDecisionDate;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<System.DateTime> ProsecutorFinalDecisionDate
    {
        get { return _prosecutorFinalDecisionDate; }
        set
        {
            if (_prosecutorFinalDecisionDate != value)
            {
                PublishChanged("ProsecutorFinalDecisionDate", _prosecutorFinalDecisionDate, value);
                ChangeTracker.RecordOriginalValue("ProsecutorFinalDecisionDate", _prosecutorFinalDecisionDate);
                _prosecutorFinalDecisionDate = value;
    
                OnPropertyChanged("ProsecutorFinalDecisionDate");
            }
        }
    }
    private string _prosecutorFinalAction;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public string ProsecutorFinalAction
    {
        get { return _prosecutorFinalAction; }
        set
        {
            if (_prosecutorFinalAction != value)
            {
                PublishChanged("ProsecutorFinalAction", _prosecutorFinalAction, value);
                ChangeTracker.RecordOriginalValue("ProsecutorFinalAction", _prosecutorFinalAction);
                _prosecutorFinalAction = value;
    
                OnPropertyChanged("ProsecutorFinalAction");
            }
        }
    }
    private string _prosecutorDefermentType;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public string ProsecutorDefermentType
    {
        get { return _prosecutorDefermentType; }
        set
        {
            if (_prosecutorDefermentType != value)
            {
                PublishChanged("ProsecutorDefermentType", _prosecutorDefermentType, value);
                ChangeTracker.RecordOriginalValue("ProsecutorDefermentType", _prosecutorDefermentType);
                _prosecutorDefermentType = value;
    
                OnPropertyChanged("ProsecutorDefermentType");
            }
        }
    }
    private Nullable<System.DateTime> _prosecutorDefermentDate;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<System.DateTime> ProsecutorDefermentDate
    {
        get { return _prosecutorDefermentDate; }
        set
        {
            if (_prosecutorDefermentDate != value)
            {
                PublishChanged("ProsecutorDefermentDate", _prosecutorDefermentDate, value);
                ChangeTracker.RecordOriginalValue("ProsecutorDefermentDate", _prosecutorDefermentDate);
                _prosecutorDefermentDate = value;
    
                OnPropertyChanged("ProsecutorDefermentDate");
            }
        }
    }
    private string _prosecutorStatuteDescription;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public string ProsecutorStatuteDescription
    {
        get { return _prosecutorStatuteDescription; }
        set
        {
            if (_prosecutorStatuteDescription != value)
            {
                PublishChanged("ProsecutorStatuteDescription", _prosecutorStatuteDescription, value);
                ChangeTracker.RecordOriginalValue("ProsecutorStatuteDescription", _prosecutorStatuteDescription);
                _prosecutorStatuteDescription = value;
    
                OnPropertyChanged("ProsecutorStatuteDescription");
            }
        }
    }
    private string _prosecutorChargeLevel;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public string ProsecutorChargeLevel
    {
        get { return _prosecutorChargeLevel; }
        set
        {
            if (_prosecutorChargeLevel != value)
            {
                PublishChanged("ProsecutorChargeLevel", _prosecutorChargeLevel, value);
                ChangeTracker.RecordOriginalValue("ProsecutorChargeLevel", _prosecutorChargeLevel);
                _prosecutorChargeLevel = value;
    
                OnPropertyChanged("ProsecutorChargeLevel");
            }
        }
    }
    private string _prosecutorChargeDegree;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public string ProsecutorChargeDegree
    {
        get { return _prosecutorChargeDegree; }
        set
        {
            if (_prosecutorChargeDegree != value)
            {
                PublishChanged("ProsecutorChargeDegree", _prosecutorChargeDegree, value);
                ChangeTracker.RecordOriginalValue("ProsecutorChargeDegree", _prosecutorChargeDegree);
                _prosecutorChargeDegree = value;
    
                OnPropertyChanged("ProsecutorChargeDegree");
            }
        }
    }
    private string _prosecutorGeneralOffenseCharacter;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public string ProsecutorGeneralOffenseCharacter
    {
        get { return _prosecutorGeneralOffenseCharacter; }
        set
        {
            if (_prosecutorGeneralOffenseCharacter != value)
            {
                PublishChanged("ProsecutorGeneralOffenseCharacter", _prosecutorGeneralOffenseCharacter, value);
                ChangeTracker.RecordOriginalValue("ProsecutorGeneralOffenseCharacter", _prosecutorGeneralOffenseCharacter);
                _prosecutorGeneralOffenseCharacter = value;
    
                OnPropertyChanged("ProsecutorGeneralOffenseCharacter");
            }
        }
    }
    private string _prosecutorOffenseActivity;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public string ProsecutorOffenseActivity
    {
        get { return _prosecutorOffenseActivity; }
        set
        {
            if (_prosecutorOffenseActivity != value)
            {
                PublishChanged("ProsecutorOffenseActivity", _prosecutorOffenseActivity, value);
                ChangeTracker.RecordOriginalValue("ProsecutorOffenseActivity", _prosecutorOffenseActivity);
                _prosecutorOffenseActivity = value;
    
                OnPropertyChanged("ProsecutorOffenseActivity");
            }
        }
    }
    private Nullable<int> _courtSequenceNumber;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<int> CourtSequenceNumber
    {
        get { return _courtSequenceNumber; }
        set
        {
            if (_courtSequenceNumber != value)
            {
                PublishChanged("CourtSequenceNumber", _courtSequenceNumber, value);
                ChangeTracker.RecordOriginalValue("CourtSequenceNumber", _courtSequenceNumber);
                _courtSequenceNumber = value;
    
                OnPropertyChanged("CourtSequenceNumber");
            }
        }
    }
    private Nullable<int> _courtStatuteID;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<int> CourtStatuteID
    {
        get { return _courtStatuteID; }
        set
        {
            if (_courtStatuteID != value)
            {
                PublishChanged("CourtStatuteID", _courtStatuteID, value);
                ChangeTracker.RecordOriginalValue("CourtStatuteID", _courtStatuteID);
                if (!IsDeserializing)
                {
                    if (CourtStatute != null && CourtStatute.StatuteID != value)
                    {
                        CourtStatute = null;
                    }
                }
                _courtStatuteID = value;
    
                OnPropertyChanged("CourtStatuteID");
            }
        }
    }
    private string _courtChargeStatus;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public string CourtChargeStatus
    {
        get { return _courtChargeStatus; }
        set
        {
            if (_courtChargeStatus != value)
            {
                PublishChanged("CourtChargeStatus", _courtChargeStatus, value);
                ChangeTracker.RecordOriginalValue("CourtChargeStatus", _courtChargeStatus);
                _courtChargeStatus = value;
    
                OnPropertyChanged("CourtChargeStatus");
            }
        }
    }
    private string _courtDrugType;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public string CourtDrugType
    {
        get { return _courtDrugType; }
        set
        {
            if (_courtDrugType != value)
            {
                PublishChanged("CourtDrugType", _courtDrugType, value);
                ChangeTracker.RecordOriginalValue("CourtDrugType", _courtDrugType);
                _courtDrugType = value;
    
                OnPropertyChanged("CourtDrugType");
            }
        }
    }
    private string _courtChargeWeapons;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public string CourtChargeWeapons
    {
        get { return _courtChargeWeapons; }
        set
        {
            if (_courtChargeWeapons != value)
            {
                PublishChanged("CourtChargeWeapons", _courtChargeWeapons, value);
                ChangeTracker.RecordOriginalValue("CourtChargeWeapons", _courtChargeWeapons);
                _courtChargeWeapons = value;
    
                OnPropertyChanged("CourtChargeWeapons");
            }
        }
    }
    private string _courtChargeRange;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public string CourtChargeRange
    {
        get { return _courtChargeRange; }
        set
        {
            if (_courtChargeRange != value)
            {
                PublishChanged("CourtChargeRange", _courtChargeRange, value);
                ChangeTracker.RecordOriginalValue("CourtChargeRange", _courtChargeRange);
                _courtChargeRange = value;
    
                OnPropertyChanged("CourtChargeRange");
            }
        }
    }
    private Nullable<decimal> _courtChargeAmount;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<decimal> CourtChargeAmount
    {
        get { return _courtChargeAmount; }
        set
        {
            if (_courtChargeAmount != value)
            {
                PublishChanged("CourtChargeAmount", _courtChargeAmount, value);
                ChangeTracker.RecordOriginalValue("CourtChargeAmount", _courtChargeAmount);
                _courtChargeAmount = value;
    
                OnPropertyChanged("CourtChargeAmount");
            }
        }
    }
    private string _courtChargeUnit;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public string CourtChargeUnit
    {
        get { return _courtChargeUnit; }
        set
        {
            if (_courtChargeUnit != value)
            {
                PublishChanged("CourtChargeUnit", _courtChargeUnit, value);
                ChangeTracker.RecordOriginalValue("CourtChargeUnit", _courtChargeUnit);
                _courtChargeUnit = value;
    
                OnPropertyChanged("CourtChargeUnit");
            }
        }
    }
    private Nullable<System.DateTime> _courtDecisionDate;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<System.DateTime> CourtDecisionDate
    {
        get { return _courtDecisionDate; }
        set
        {
            if (_courtDecisionDate != value)
            {
                PublishChanged("CourtDecisionDate", _courtDecisionDate, value);
                ChangeTracker.RecordOriginalValue("CourtDecisionDate", _courtDecisionDate);
                _courtDecisionDate = value;
    
                OnPropertyChanged("CourtDecisionDate");
            }
        }
    }
    private string _courtActionTaken;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public string CourtActionTaken
    {
        get { return _courtActionTaken; }
        set
        {
            if (_courtActionTaken != value)
            {
                PublishChanged("CourtActionTaken", _courtActionTaken, value);
                ChangeTracker.RecordOriginalValue("CourtActionTaken", _courtActionTaken);
                _courtActionTaken = value;
    
                OnPropertyChanged("CourtActionTaken");
            }
        }
    }
    private string _courtFinalPlea;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public string CourtFinalPlea
    {
        get { return _courtFinalPlea; }
        set
        {
            if (_courtFinalPlea != value)
            {
                PublishChanged("CourtFinalPlea", _courtFinalPlea, value);
                ChangeTracker.RecordOriginalValue("CourtFinalPlea", _courtFinalPlea);
                _courtFinalPlea = value;
    
                OnPropertyChanged("CourtFinalPlea");
            }
        }
    }
    private Nullable<System.DateTime> _courtFinalPleaEnteredDate;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<System.DateTime> CourtFinalPleaEnteredDate
    {
        get { return _courtFinalPleaEnteredDate; }
        set
        {
            if (_courtFinalPleaEnteredDate != value)
            {
                PublishChanged("CourtFinalPleaEnteredDate", _courtFinalPleaEnteredDate, value);
                ChangeTracker.RecordOriginalValue("CourtFinalPleaEnteredDate", _courtFinalPleaEnteredDate);
                _courtFinalPleaEnteredDate = value;
    
                OnPropertyChanged("CourtFinalPleaEnteredDate");
            }
        }
    }
    private string _courtStatuteDescription;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public string CourtStatuteDescription
    {
        get { return _courtStatuteDescription; }
        set
        {
            if (_courtStatuteDescription != value)
            {
                PublishChanged("CourtStatuteDescription", _courtStatuteDescription, value);
                ChangeTracker.RecordOriginalValue("CourtStatuteDescription", _courtStatuteDescription);
                _courtStatuteDescription = value;
    
                OnPropertyChanged("CourtStatuteDescription");
            }
        }
    }
    private string _courtChargeLevel;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public string CourtChargeLevel
    {
        get { return _courtChargeLevel; }
        set
        {
            if (_courtChargeLevel != value)
            {
                PublishChanged("CourtChargeLevel", _courtChargeLevel, value);
                ChangeTracker.RecordOriginalValue("CourtChargeLevel", _courtChargeLevel);
                _courtChargeLevel = value;
    
                OnPropertyChanged("CourtChargeLevel");
            }
        }
    }
    private string _courtChargeDegree;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public string CourtChargeDegree
    {
        get { return _courtChargeDegree; }
        set
        {
            if (_courtChargeDegree != value)
            {
                PublishChanged("CourtChargeDegree", _courtChargeDegree, value);
                ChangeTracker.RecordOriginalValue("CourtChargeDegree", _courtChargeDegree);
                _courtChargeDegree = value;
    
                OnPropertyChanged("CourtChargeDegree");
            }
        }
    }
    private string _courtGeneralOffenseCharacter;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public string CourtGeneralOffenseCharacter
    {
        get { return _courtGeneralOffenseCharacter; }
        set
        {
            if (_courtGeneralOffenseCharacter != value)
            {
                PublishChanged("CourtGeneralOffenseCharacter", _courtGeneralOffenseCharacter, value);
                ChangeTracker.RecordOriginalValue("CourtGeneralOffenseCharacter", _courtGeneralOffenseCharacter);
                _courtGeneralOffenseCharacter = value;
    
                OnPropertyChanged("CourtGeneralOffenseCharacter");
            }
        }
    }
    private string _courtOffenseActivity;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public string CourtOffenseActivity
    {
        get { return _courtOffenseActivity; }
        set
        {
            if (_courtOffenseActivity != value)
            {
                PublishChanged("CourtOffenseActivity", _courtOffenseActivity, value);
                ChangeTracker.RecordOriginalValue("CourtOffenseActivity", _courtOffenseActivity);
                _courtOffenseActivity = value;
    
                OnPropertyChanged("CourtOffenseActivity");
            }
        }
    }
    private Nullable<System.DateTime> _reOpenDate;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<System.DateTime> ReOpenDate
    {
        get { return _reOpenDate; }
        set
        {
            if (_reOpenDate != value)
            {
                PublishChanged("ReOpenDate", _reOpenDate, value);
                ChangeTracker.RecordOriginalValue("ReOpenDate", _reOpenDate);
                _reOpenDate = value;
    
                OnPropertyChanged("ReOpenDate");
            }
        }
    }
    private string _reOpenReason;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public string ReOpenReason
    {
        get { return _reOpenReason; }
        set
        {
            if (_reOpenReason != value)
            {
                PublishChanged("ReOpenReason", _reOpenReason, value);
                ChangeTracker.RecordOriginalValue("ReOpenReason", _reOpenReason);
                _reOpenReason = value;
    
                OnPropertyChanged("ReOpenReason");
            }
        }
    }
    private Nullable<System.DateTime> _reOpenedChargeClosedDate;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<System.DateTime> ReOpenedChargeClosedDate
    {
        get { return _reOpenedChargeClosedDate; }
        set
        {
            if (_reOpenedChargeClosedDate != value)
            {
                PublishChanged("ReOpenedChargeClosedDate", _reOpenedChargeClosedDate, value);
                ChangeTracker.RecordOriginalValue("ReOpenedChargeClosedDate", _reOpenedChargeClosedDate);
                _reOpenedChargeClosedDate = value;
    
                OnPropertyChanged("ReOpenedChargeClosedDate");
            }
        }
    }
    private Nullable<System.DateTime> _appealDate;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<System.DateTime> AppealDate
    {
        get { return _appealDate; }
        set
        {
            if (_appealDate != value)
            {
                PublishChanged("AppealDate", _appealDate, value);
                ChangeTracker.RecordOriginalValue("AppealDate", _appealDate);
                _appealDate = value;
    
                OnPropertyChanged("AppealDate");
            }
        }
    }
    private Nullable<int> _arrestPartyNameID;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<int> ArrestPartyNameID
    {
        get { return _arrestPartyNameID; }
        set
        {
            if (_arrestPartyNameID != value)
            {
                PublishChanged("ArrestPartyNameID", _arrestPartyNameID, value);
                ChangeTracker.RecordOriginalValue("ArrestPartyNameID", _arrestPartyNameID);
                _arrestPartyNameID = value;
    
                OnPropertyChanged("ArrestPartyNameID");
            }
        }
    }
    private Nullable<int> _dispositionPartyNameID;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<int> DispositionPartyNameID
    {
        get { return _dispositionPartyNameID; }
        set
        {
            if (_dispositionPartyNameID != value)
            {
                PublishChanged("DispositionPartyNameID", _dispositionPartyNameID, value);
                ChangeTracker.RecordOriginalValue("DispositionPartyNameID", _dispositionPartyNameID);
                _dispositionPartyNameID = value;
    
                OnPropertyChanged("DispositionPartyNameID");
            }
        }
    }
    private Nullable<System.DateTime> _sentenceImposedDate;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<System.DateTime> SentenceImposedDate
    {
        get { return _sentenceImposedDate; }
        set
        {
            if (_sentenceImposedDate != value)
            {
                PublishChanged("SentenceImposedDate", _sentenceImposedDate, value);
                ChangeTracker.RecordOriginalValue("SentenceImposedDate", _sentenceImposedDate);
                _sentenceImposedDate = value;
    
                OnPropertyChanged("SentenceImposedDate");
            }
        }
    }
    private Nullable<System.DateTime> _sentenceEffectiveDate;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<System.DateTime> SentenceEffectiveDate
    {
        get { return _sentenceEffectiveDate; }
        set
        {
            if (_sentenceEffectiveDate != value)
            {
                PublishChanged("SentenceEffectiveDate", _sentenceEffectiveDate, value);
                ChangeTracker.RecordOriginalValue("SentenceEffectiveDate", _sentenceEffectiveDate);
                _sentenceEffectiveDate = value;
    
                OnPropertyChanged("SentenceEffectiveDate");
            }
        }
    }
    private Nullable<int> _judgeID;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<int> JudgeID
    {
        get { return _judgeID; }
        set
        {
            if (_judgeID != value)
            {
                PublishChanged("JudgeID", _judgeID, value);
                ChangeTracker.RecordOriginalValue("JudgeID", _judgeID);
                _judgeID = value;
    
                OnPropertyChanged("JudgeID");
            }
        }
    }
    private Nullable<int> _jurisdictionRetained;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<int> JurisdictionRetained
    {
        get { return _jurisdictionRetained; }
        set
        {
            if (_jurisdictionRetained != value)
            {
                PublishChanged("JurisdictionRetained", _jurisdictionRetained, value);
                ChangeTracker.RecordOriginalValue("JurisdictionRetained", _jurisdictionRetained);
                _jurisdictionRetained = value;
    
                OnPropertyChanged("JurisdictionRetained");
            }
        }
    }
    private Nullable<int> _sentenceStatus;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<int> SentenceStatus
    {
        get { return _sentenceStatus; }
        set
        {
            if (_sentenceStatus != value)
            {
                PublishChanged("SentenceStatus", _sentenceStatus, value);
                ChangeTracker.RecordOriginalValue("SentenceStatus", _sentenceStatus);
                _sentenceStatus = value;
    
                OnPropertyChanged("SentenceStatus");
            }
        }
    }
    private string _sentenceStatusCaseNumber;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public string SentenceStatusCaseNumber
    {
        get { return _sentenceStatusCaseNumber; }
        set
        {
            if (_sentenceStatusCaseNumber != value)
            {
                PublishChanged("SentenceStatusCaseNumber", _sentenceStatusCaseNumber, value);
                ChangeTracker.RecordOriginalValue("SentenceStatusCaseNumber", _sentenceStatusCaseNumber);
                _sentenceStatusCaseNumber = value;
    
                OnPropertyChanged("SentenceStatusCaseNumber");
            }
        }
    }
    private Nullable<int> _sentenceStatusChargeCount;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<int> SentenceStatusChargeCount
    {
        get { return _sentenceStatusChargeCount; }
        set
        {
            if (_sentenceStatusChargeCount != value)
            {
                PublishChanged("SentenceStatusChargeCount", _sentenceStatusChargeCount, value);
                ChangeTracker.RecordOriginalValue("SentenceStatusChargeCount", _sentenceStatusChargeCount);
                _sentenceStatusChargeCount = value;
    
                OnPropertyChanged("SentenceStatusChargeCount");
            }
        }
    }
    private string _sentenceNotes;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public string SentenceNotes
    {
        get { return _sentenceNotes; }
        set
        {
            if (_sentenceNotes != value)
            {
                PublishChanged("SentenceNotes", _sentenceNotes, value);
                ChangeTracker.RecordOriginalValue("SentenceNotes", _sentenceNotes);
                _sentenceNotes = value;
    
                OnPropertyChanged("SentenceNotes");
            }
        }
    }
    private string _courtDocketNumber;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public string CourtDocketNumber
    {
        get { return _courtDocketNumber; }
        set
        {
            if (_courtDocketNumber != value)
            {
                PublishChanged("CourtDocketNumber", _courtDocketNumber, value);
                ChangeTracker.RecordOriginalValue("CourtDocketNumber", _courtDocketNumber);
                _courtDocketNumber = value;
    
                OnPropertyChanged("CourtDocketNumber");
            }
        }
    }
    private string _minConfinementCode;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public string MinConfinementCode
    {
        get { return _minConfinementCode; }
        set
        {
            if (_minConfinementCode != value)
            {
                PublishChanged("MinConfinementCode", _minConfinementCode, value);
                ChangeTracker.RecordOriginalValue("MinConfinementCode", _minConfinementCode);
                _minConfinementCode = value;
    
                OnPropertyChanged("MinConfinementCode");
            }
        }
    }
    private string _maxConfinementCode;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public string MaxConfinementCode
    {
        get { return _maxConfinementCode; }
        set
        {
            if (_maxConfinementCode != value)
            {
                PublishChanged("MaxConfinementCode", _maxConfinementCode, value);
                ChangeTracker.RecordOriginalValue("MaxConfinementCode", _maxConfinementCode);
                _maxConfinementCode = value;
    
                OnPropertyChanged("MaxConfinementCode");
            }
        }
    }
    private Nullable<decimal> _minConfinementYears;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<decimal> MinConfinementYears
    {
        get { return _minConfinementYears; }
        set
        {
            if (_minConfinementYears != value)
            {
                PublishChanged("MinConfinementYears", _minConfinementYears, value);
                ChangeTracker.RecordOriginalValue("MinConfinementYears", _minConfinementYears);
                _minConfinementYears = value;
    
                OnPropertyChanged("MinConfinementYears");
            }
        }
    }
    private Nullable<decimal> _minConfinementMonths;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<decimal> MinConfinementMonths
    {
        get { return _minConfinementMonths; }
        set
        {
            if (_minConfinementMonths != value)
            {
                PublishChanged("MinConfinementMonths", _minConfinementMonths, value);
                ChangeTracker.RecordOriginalValue("MinConfinementMonths", _minConfinementMonths);
                _minConfinementMonths = value;
    
                OnPropertyChanged("MinConfinementMonths");
            }
        }
    }
    private Nullable<decimal> _minConfinementDays;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<decimal> MinConfinementDays
    {
        get { return _minConfinementDays; }
        set
        {
            if (_minConfinementDays != value)
            {
                PublishChanged("MinConfinementDays", _minConfinementDays, value);
                ChangeTracker.RecordOriginalValue("MinConfinementDays", _minConfinementDays);
                _minConfinementDays = value;
    
                OnPropertyChanged("MinConfinementDays");
            }
        }
    }
    private Nullable<decimal> _maxConfinementYears;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<decimal> MaxConfinementYears
    {
        get { return _maxConfinementYears; }
        set
        {
            if (_maxConfinementYears != value)
            {
                PublishChanged("MaxConfinementYears", _maxConfinementYears, value);
                ChangeTracker.RecordOriginalValue("MaxConfinementYears", _maxConfinementYears);
                _maxConfinementYears = value;
    
                OnPropertyChanged("MaxConfinementYears");
            }
        }
    }
    private Nullable<decimal> _maxConfinementMonths;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<decimal> MaxConfinementMonths
    {
        get { return _maxConfinementMonths; }
        set
        {
            if (_maxConfinementMonths != value)
            {
                PublishChanged("MaxConfinementMonths", _maxConfinementMonths, value);
                ChangeTracker.RecordOriginalValue("MaxConfinementMonths", _maxConfinementMonths);
                _maxConfinementMonths = value;
    
                OnPropertyChanged("MaxConfinementMonths");
            }
        }
    }
    private Nullable<decimal> _maxConfinementDays;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<decimal> MaxConfinementDays
    {
        get { return _maxConfinementDays; }
        set
        {
            if (_maxConfinementDays != value)
            {
                PublishChanged("MaxConfinementDays", _maxConfinementDays, value);
                ChangeTracker.RecordOriginalValue("MaxConfinementDays", _maxConfinementDays);
                _maxConfinementDays = value;
    
                OnPropertyChanged("MaxConfinementDays");
            }
        }
    }
    private Nullable<int> _oBTSMinConfinementYears;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<int> OBTSMinConfinementYears
    {
        get { return _oBTSMinConfinementYears; }
        set
        {
            if (_oBTSMinConfinementYears != value)
            {
                PublishChanged("OBTSMinConfinementYears", _oBTSMinConfinementYears, value);
                ChangeTracker.RecordOriginalValue("OBTSMinConfinementYears", _oBTSMinConfinementYears);
                _oBTSMinConfinementYears = value;
    
                OnPropertyChanged("OBTSMinConfinementYears");
            }
        }
    }
    private Nullable<int> _oBTSMinConfinementMonths;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<int> OBTSMinConfinementMonths
    {
        get { return _oBTSMinConfinementMonths; }
        set
        {
            if (_oBTSMinConfinementMonths != value)
            {
                PublishChanged("OBTSMinConfinementMonths", _oBTSMinConfinementMonths, value);
                ChangeTracker.RecordOriginalValue("OBTSMinConfinementMonths", _oBTSMinConfinementMonths);
                _oBTSMinConfinementMonths = value;
    
                OnPropertyChanged("OBTSMinConfinementMonths");
            }
        }
    }
    private Nullable<int> _oBTSMinConfinementDays;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<int> OBTSMinConfinementDays
    {
        get { return _oBTSMinConfinementDays; }
        set
        {
            if (_oBTSMinConfinementDays != value)
            {
                PublishChanged("OBTSMinConfinementDays", _oBTSMinConfinementDays, value);
                ChangeTracker.RecordOriginalValue("OBTSMinConfinementDays", _oBTSMinConfinementDays);
                _oBTSMinConfinementDays = value;
    
                OnPropertyChanged("OBTSMinConfinementDays");
            }
        }
    }
    private Nullable<int> _oBTSMaxConfinementYears;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<int> OBTSMaxConfinementYears
    {
        get { return _oBTSMaxConfinementYears; }
        set
        {
            if (_oBTSMaxConfinementYears != value)
            {
                PublishChanged("OBTSMaxConfinementYears", _oBTSMaxConfinementYears, value);
                ChangeTracker.RecordOriginalValue("OBTSMaxConfinementYears", _oBTSMaxConfinementYears);
                _oBTSMaxConfinementYears = value;
    
                OnPropertyChanged("OBTSMaxConfinementYears");
            }
        }
    }
    private Nullable<int> _oBTSMaxConfinementMonths;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<int> OBTSMaxConfinementMonths
    {
        get { return _oBTSMaxConfinementMonths; }
        set
        {
            if (_oBTSMaxConfinementMonths != value)
            {
                PublishChanged("OBTSMaxConfinementMonths", _oBTSMaxConfinementMonths, value);
                ChangeTracker.RecordOriginalValue("OBTSMaxConfinementMonths", _oBTSMaxConfinementMonths);
                _oBTSMaxConfinementMonths = value;
    
                OnPropertyChanged("OBTSMaxConfinementMonths");
            }
        }
    }
    private Nullable<int> _oBTSMaxConfinementDays;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<int> OBTSMaxConfinementDays
    {
        get { return _oBTSMaxConfinementDays; }
        set
        {
            if (_oBTSMaxConfinementDays != value)
            {
                PublishChanged("OBTSMaxConfinementDays", _oBTSMaxConfinementDays, value);
                ChangeTracker.RecordOriginalValue("OBTSMaxConfinementDays", _oBTSMaxConfinementDays);
                _oBTSMaxConfinementDays = value;
    
                OnPropertyChanged("OBTSMaxConfinementDays");
            }
        }
    }
    private string _confinementTypeCode;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public string ConfinementTypeCode
    {
        get { return _confinementTypeCode; }
        set
        {
            if (_confinementTypeCode != value)
            {
                PublishChanged("ConfinementTypeCode", _confinementTypeCode, value);
                ChangeTracker.RecordOriginalValue("ConfinementTypeCode", _confinementTypeCode);
                _confinementTypeCode = value;
    
                OnPropertyChanged("ConfinementTypeCode");
            }
        }
    }
    private Nullable<decimal> _suspendConfinementYears;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<decimal> SuspendConfinementYears
    {
        get { return _suspendConfinementYears; }
        set
        {
            if (_suspendConfinementYears != value)
            {
                PublishChanged("SuspendConfinementYears", _suspendConfinementYears, value);
                ChangeTracker.RecordOriginalValue("SuspendConfinementYears", _suspendConfinementYears);
                _suspendConfinementYears = value;
    
                OnPropertyChanged("SuspendConfinementYears");
            }
        }
    }
    private Nullable<decimal> _suspendConfinementMonths;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<decimal> SuspendConfinementMonths
    {
        get { return _suspendConfinementMonths; }
        set
        {
            if (_suspendConfinementMonths != value)
            {
                PublishChanged("SuspendConfinementMonths", _suspendConfinementMonths, value);
                ChangeTracker.RecordOriginalValue("SuspendConfinementMonths", _suspendConfinementMonths);
                _suspendConfinementMonths = value;
    
                OnPropertyChanged("SuspendConfinementMonths");
            }
        }
    }
    private Nullable<decimal> _suspendConfinementDays;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<decimal> SuspendConfinementDays
    {
        get { return _suspendConfinementDays; }
        set
        {
            if (_suspendConfinementDays != value)
            {
                PublishChanged("SuspendConfinementDays", _suspendConfinementDays, value);
                ChangeTracker.RecordOriginalValue("SuspendConfinementDays", _suspendConfinementDays);
                _suspendConfinementDays = value;
    
                OnPropertyChanged("SuspendConfinementDays");
            }
        }
    }
    private Nullable<int> _oBTSSuspendConfinementYears;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<int> OBTSSuspendConfinementYears
    {
        get { return _oBTSSuspendConfinementYears; }
        set
        {
            if (_oBTSSuspendConfinementYears != value)
            {
                PublishChanged("OBTSSuspendConfinementYears", _oBTSSuspendConfinementYears, value);
                ChangeTracker.RecordOriginalValue("OBTSSuspendConfinementYears", _oBTSSuspendConfinementYears);
                _oBTSSuspendConfinementYears = value;
    
                OnPropertyChanged("OBTSSuspendConfinementYears");
            }
        }
    }
    private Nullable<int> _oBTSSuspendConfinementMonths;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<int> OBTSSuspendConfinementMonths
    {
        get { return _oBTSSuspendConfinementMonths; }
        set
        {
            if (_oBTSSuspendConfinementMonths != value)
            {
                PublishChanged("OBTSSuspendConfinementMonths", _oBTSSuspendConfinementMonths, value);
                ChangeTracker.RecordOriginalValue("OBTSSuspendConfinementMonths", _oBTSSuspendConfinementMonths);
                _oBTSSuspendConfinementMonths = value;
    
                OnPropertyChanged("OBTSSuspendConfinementMonths");
            }
        }
    }
    private Nullable<int> _oBTSSuspendConfinementDays;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<int> OBTSSuspendConfinementDays
    {
        get { return _oBTSSuspendConfinementDays; }
        set
        {
            if (_oBTSSuspendConfinementDays != value)
            {
                PublishChanged("OBTSSuspendConfinementDays", _oBTSSuspendConfinementDays, value);
                ChangeTracker.RecordOriginalValue("OBTSSuspendConfinementDays", _oBTSSuspendConfinementDays);
                _oBTSSuspendConfinementDays = value;
    
                OnPropertyChanged("OBTSSuspendConfinementDays");
            }
        }
    }
    private string _creditTimeServedCode;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public string CreditTimeServedCode
    {
        get { return _creditTimeServedCode; }
        set
        {
            if (_creditTimeServedCode != value)
            {
                PublishChanged("CreditTimeServedCode", _creditTimeServedCode, value);
                ChangeTracker.RecordOriginalValue("CreditTimeServedCode", _creditTimeServedCode);
                _creditTimeServedCode = value;
    
                OnPropertyChanged("CreditTimeServedCode");
            }
        }
    }
    private Nullable<decimal> _creditTimeServedYears;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<decimal> CreditTimeServedYears
    {
        get { return _creditTimeServedYears; }
        set
        {
            if (_creditTimeServedYears != value)
            {
                PublishChanged("CreditTimeServedYears", _creditTimeServedYears, value);
                ChangeTracker.RecordOriginalValue("CreditTimeServedYears", _creditTimeServedYears);
                _creditTimeServedYears = value;
    
                OnPropertyChanged("CreditTimeServedYears");
            }
        }
    }
    private Nullable<decimal> _creditTimeServedMonths;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<decimal> CreditTimeServedMonths
    {
        get { return _creditTimeServedMonths; }
        set
        {
            if (_creditTimeServedMonths != value)
            {
                PublishChanged("CreditTimeServedMonths", _creditTimeServedMonths, value);
                ChangeTracker.RecordOriginalValue("CreditTimeServedMonths", _creditTimeServedMonths);
                _creditTimeServedMonths = value;
    
                OnPropertyChanged("CreditTimeServedMonths");
            }
        }
    }
    private Nullable<decimal> _creditTimeServedDays;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<decimal> CreditTimeServedDays
    {
        get { return _creditTimeServedDays; }
        set
        {
            if (_creditTimeServedDays != value)
            {
                PublishChanged("CreditTimeServedDays", _creditTimeServedDays, value);
                ChangeTracker.RecordOriginalValue("CreditTimeServedDays", _creditTimeServedDays);
                _creditTimeServedDays = value;
    
                OnPropertyChanged("CreditTimeServedDays");
            }
        }
    }
    private Nullable<int> _oBTSCreditTimeServedHours;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<int> OBTSCreditTimeServedHours
    {
        get { return _oBTSCreditTimeServedHours; }
        set
        {
            if (_oBTSCreditTimeServedHours != value)
            {
                PublishChanged("OBTSCreditTimeServedHours", _oBTSCreditTimeServedHours, value);
                ChangeTracker.RecordOriginalValue("OBTSCreditTimeServedHours", _oBTSCreditTimeServedHours);
                _oBTSCreditTimeServedHours = value;
    
                OnPropertyChanged("OBTSCreditTimeServedHours");
            }
        }
    }
    private string _probationTypeCode;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public string ProbationTypeCode
    {
        get { return _probationTypeCode; }
        set
        {
            if (_probationTypeCode != value)
            {
                PublishChanged("ProbationTypeCode", _probationTypeCode, value);
                ChangeTracker.RecordOriginalValue("ProbationTypeCode", _probationTypeCode);
                _probationTypeCode = value;
    
                OnPropertyChanged("ProbationTypeCode");
            }
        }
    }
    private string _probationLengthCode;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public string ProbationLengthCode
    {
        get { return _probationLengthCode; }
        set
        {
            if (_probationLengthCode != value)
            {
                PublishChanged("ProbationLengthCode", _probationLengthCode, value);
                ChangeTracker.RecordOriginalValue("ProbationLengthCode", _probationLengthCode);
                _probationLengthCode = value;
    
                OnPropertyChanged("ProbationLengthCode");
            }
        }
    }
    private Nullable<decimal> _probationLengthYears;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<decimal> ProbationLengthYears
    {
        get { return _probationLengthYears; }
        set
        {
            if (_probationLengthYears != value)
            {
                PublishChanged("ProbationLengthYears", _probationLengthYears, value);
                ChangeTracker.RecordOriginalValue("ProbationLengthYears", _probationLengthYears);
                _probationLengthYears = value;
    
                OnPropertyChanged("ProbationLengthYears");
            }
        }
    }
    private Nullable<decimal> _probationLengthMonths;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<decimal> ProbationLengthMonths
    {
        get { return _probationLengthMonths; }
        set
        {
            if (_probationLengthMonths != value)
            {
                PublishChanged("ProbationLengthMonths", _probationLengthMonths, value);
                ChangeTracker.RecordOriginalValue("ProbationLengthMonths", _probationLengthMonths);
                _probationLengthMonths = value;
    
                OnPropertyChanged("ProbationLengthMonths");
            }
        }
    }
    private Nullable<decimal> _probationLengthDays;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<decimal> ProbationLengthDays
    {
        get { return _probationLengthDays; }
        set
        {
            if (_probationLengthDays != value)
            {
                PublishChanged("ProbationLengthDays", _probationLengthDays, value);
                ChangeTracker.RecordOriginalValue("ProbationLengthDays", _probationLengthDays);
                _probationLengthDays = value;
    
                OnPropertyChanged("ProbationLengthDays");
            }
        }
    }
    private Nullable<int> _oBTSProbationLengthYears;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<int> OBTSProbationLengthYears
    {
        get { return _oBTSProbationLengthYears; }
        set
        {
            if (_oBTSProbationLengthYears != value)
            {
                PublishChanged("OBTSProbationLengthYears", _oBTSProbationLengthYears, value);
                ChangeTracker.RecordOriginalValue("OBTSProbationLengthYears", _oBTSProbationLengthYears);
                _oBTSProbationLengthYears = value;
    
                OnPropertyChanged("OBTSProbationLengthYears");
            }
        }
    }
    private Nullable<int> _oBTSProbationLengthMonths;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<int> OBTSProbationLengthMonths
    {
        get { return _oBTSProbationLengthMonths; }
        set
        {
            if (_oBTSProbationLengthMonths != value)
            {
                PublishChanged("OBTSProbationLengthMonths", _oBTSProbationLengthMonths, value);
                ChangeTracker.RecordOriginalValue("OBTSProbationLengthMonths", _oBTSProbationLengthMonths);
                _oBTSProbationLengthMonths = value;
    
                OnPropertyChanged("OBTSProbationLengthMonths");
            }
        }
    }
    private Nullable<int> _oBTSProbationLengthDays;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<int> OBTSProbationLengthDays
    {
        get { return _oBTSProbationLengthDays; }
        set
        {
            if (_oBTSProbationLengthDays != value)
            {
                PublishChanged("OBTSProbationLengthDays", _oBTSProbationLengthDays, value);
                ChangeTracker.RecordOriginalValue("OBTSProbationLengthDays", _oBTSProbationLengthDays);
                _oBTSProbationLengthDays = value;
    
                OnPropertyChanged("OBTSProbationLengthDays");
            }
        }
    }
    private Nullable<decimal> _communityControlYears;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<decimal> CommunityControlYears
    {
        get { return _communityControlYears; }
        set
        {
            if (_communityControlYears != value)
            {
                PublishChanged("CommunityControlYears", _communityControlYears, value);
                ChangeTracker.RecordOriginalValue("CommunityControlYears", _communityControlYears);
                _communityControlYears = value;
    
                OnPropertyChanged("CommunityControlYears");
            }
        }
    }
    private Nullable<decimal> _communityControlMonths;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<decimal> CommunityControlMonths
    {
        get { return _communityControlMonths; }
        set
        {
            if (_communityControlMonths != value)
            {
                PublishChanged("CommunityControlMonths", _communityControlMonths, value);
                ChangeTracker.RecordOriginalValue("CommunityControlMonths", _communityControlMonths);
                _communityControlMonths = value;
    
                OnPropertyChanged("CommunityControlMonths");
            }
        }
    }
    private Nullable<decimal> _communityControlDays;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<decimal> CommunityControlDays
    {
        get { return _communityControlDays; }
        set
        {
            if (_communityControlDays != value)
            {
                PublishChanged("CommunityControlDays", _communityControlDays, value);
                ChangeTracker.RecordOriginalValue("CommunityControlDays", _communityControlDays);
                _communityControlDays = value;
    
                OnPropertyChanged("CommunityControlDays");
            }
        }
    }
    private Nullable<int> _oBTSCommunityControlYears;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<int> OBTSCommunityControlYears
    {
        get { return _oBTSCommunityControlYears; }
        set
        {
            if (_oBTSCommunityControlYears != value)
            {
                PublishChanged("OBTSCommunityControlYears", _oBTSCommunityControlYears, value);
                ChangeTracker.RecordOriginalValue("OBTSCommunityControlYears", _oBTSCommunityControlYears);
                _oBTSCommunityControlYears = value;
    
                OnPropertyChanged("OBTSCommunityControlYears");
            }
        }
    }
    private Nullable<int> _oBTSCommunityControlMonths;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<int> OBTSCommunityControlMonths
    {
        get { return _oBTSCommunityControlMonths; }
        set
        {
            if (_oBTSCommunityControlMonths != value)
            {
                PublishChanged("OBTSCommunityControlMonths", _oBTSCommunityControlMonths, value);
                ChangeTracker.RecordOriginalValue("OBTSCommunityControlMonths", _oBTSCommunityControlMonths);
                _oBTSCommunityControlMonths = value;
    
                OnPropertyChanged("OBTSCommunityControlMonths");
            }
        }
    }
    private Nullable<int> _oBTSCommunityControlDays;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<int> OBTSCommunityControlDays
    {
        get { return _oBTSCommunityControlDays; }
        set
        {
            if (_oBTSCommunityControlDays != value)
            {
                PublishChanged("OBTSCommunityControlDays", _oBTSCommunityControlDays, value);
                ChangeTracker.RecordOriginalValue("OBTSCommunityControlDays", _oBTSCommunityControlDays);
                _oBTSCommunityControlDays = value;
    
                OnPropertyChanged("OBTSCommunityControlDays");
            }
        }
    }
    private string _dLActionCode;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public string DLActionCode
    {
        get { return _dLActionCode; }
        set
        {
            if (_dLActionCode != value)
            {
                PublishChanged("DLActionCode", _dLActionCode, value);
                ChangeTracker.RecordOriginalValue("DLActionCode", _dLActionCode);
                _dLActionCode = value;
    
                OnPropertyChanged("DLActionCode");
            }
        }
    }
    private string _licenseSuspendedCode;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public string LicenseSuspendedCode
    {
        get { return _licenseSuspendedCode; }
        set
        {
            if (_licenseSuspendedCode != value)
            {
                PublishChanged("LicenseSuspendedCode", _licenseSuspendedCode, value);
                ChangeTracker.RecordOriginalValue("LicenseSuspendedCode", _licenseSuspendedCode);
                _licenseSuspendedCode = value;
    
                OnPropertyChanged("LicenseSuspendedCode");
            }
        }
    }
    private Nullable<decimal> _licenseSuspendedYears;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<decimal> LicenseSuspendedYears
    {
        get { return _licenseSuspendedYears; }
        set
        {
            if (_licenseSuspendedYears != value)
            {
                PublishChanged("LicenseSuspendedYears", _licenseSuspendedYears, value);
                ChangeTracker.RecordOriginalValue("LicenseSuspendedYears", _licenseSuspendedYears);
                _licenseSuspendedYears = value;
    
                OnPropertyChanged("LicenseSuspendedYears");
            }
        }
    }
    private Nullable<decimal> _licenseSuspendedMonths;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<decimal> LicenseSuspendedMonths
    {
        get { return _licenseSuspendedMonths; }
        set
        {
            if (_licenseSuspendedMonths != value)
            {
                PublishChanged("LicenseSuspendedMonths", _licenseSuspendedMonths, value);
                ChangeTracker.RecordOriginalValue("LicenseSuspendedMonths", _licenseSuspendedMonths);
                _licenseSuspendedMonths = value;
    
                OnPropertyChanged("LicenseSuspendedMonths");
            }
        }
    }
    private Nullable<decimal> _licenseSuspendedDays;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<decimal> LicenseSuspendedDays
    {
        get { return _licenseSuspendedDays; }
        set
        {
            if (_licenseSuspendedDays != value)
            {
                PublishChanged("LicenseSuspendedDays", _licenseSuspendedDays, value);
                ChangeTracker.RecordOriginalValue("LicenseSuspendedDays", _licenseSuspendedDays);
                _licenseSuspendedDays = value;
    
                OnPropertyChanged("LicenseSuspendedDays");
            }
        }
    }
    private Nullable<bool> _licenseReceivedByCourt;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<bool> LicenseReceivedByCourt
    {
        get { return _licenseReceivedByCourt; }
        set
        {
            if (_licenseReceivedByCourt != value)
            {
                PublishChanged("LicenseReceivedByCourt", _licenseReceivedByCourt, value);
                ChangeTracker.RecordOriginalValue("LicenseReceivedByCourt", _licenseReceivedByCourt);
                _licenseReceivedByCourt = value;
    
                OnPropertyChanged("LicenseReceivedByCourt");
            }
        }
    }
    private Nullable<int> _oBTSLicenseSuspendedYears;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<int> OBTSLicenseSuspendedYears
    {
        get { return _oBTSLicenseSuspendedYears; }
        set
        {
            if (_oBTSLicenseSuspendedYears != value)
            {
                PublishChanged("OBTSLicenseSuspendedYears", _oBTSLicenseSuspendedYears, value);
                ChangeTracker.RecordOriginalValue("OBTSLicenseSuspendedYears", _oBTSLicenseSuspendedYears);
                _oBTSLicenseSuspendedYears = value;
    
                OnPropertyChanged("OBTSLicenseSuspendedYears");
            }
        }
    }
    private Nullable<int> _oBTSLicenseSuspendedMonths;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<int> OBTSLicenseSuspendedMonths
    {
        get { return _oBTSLicenseSuspendedMonths; }
        set
        {
            if (_oBTSLicenseSuspendedMonths != value)
            {
                PublishChanged("OBTSLicenseSuspendedMonths", _oBTSLicenseSuspendedMonths, value);
                ChangeTracker.RecordOriginalValue("OBTSLicenseSuspendedMonths", _oBTSLicenseSuspendedMonths);
                _oBTSLicenseSuspendedMonths = value;
    
                OnPropertyChanged("OBTSLicenseSuspendedMonths");
            }
        }
    }
    private Nullable<int> _oBTSLicenseSuspendedDays;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<int> OBTSLicenseSuspendedDays
    {
        get { return _oBTSLicenseSuspendedDays; }
        set
        {
            if (_oBTSLicenseSuspendedDays != value)
            {
                PublishChanged("OBTSLicenseSuspendedDays", _oBTSLicenseSuspendedDays, value);
                ChangeTracker.RecordOriginalValue("OBTSLicenseSuspendedDays", _oBTSLicenseSuspendedDays);
                _oBTSLicenseSuspendedDays = value;
    
                OnPropertyChanged("OBTSLicenseSuspendedDays");
            }
        }
    }
    private Nullable<decimal> _fineAmount;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<decimal> FineAmount
    {
        get { return _fineAmount; }
        set
        {
            if (_fineAmount != value)
            {
                PublishChanged("FineAmount", _fineAmount, value);
                ChangeTracker.RecordOriginalValue("FineAmount", _fineAmount);
                _fineAmount = value;
    
                OnPropertyChanged("FineAmount");
            }
        }
    }
    private Nullable<decimal> _courtCostAmount;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<decimal> CourtCostAmount
    {
        get { return _courtCostAmount; }
        set
        {
            if (_courtCostAmount != value)
            {
                PublishChanged("CourtCostAmount", _courtCostAmount, value);
                ChangeTracker.RecordOriginalValue("CourtCostAmount", _courtCostAmount);
                _courtCostAmount = value;
    
                OnPropertyChanged("CourtCostAmount");
            }
        }
    }
    private Nullable<decimal> _restitutionAmount;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<decimal> RestitutionAmount
    {
        get { return _restitutionAmount; }
        set
        {
            if (_restitutionAmount != value)
            {
                PublishChanged("RestitutionAmount", _restitutionAmount, value);
                ChangeTracker.RecordOriginalValue("RestitutionAmount", _restitutionAmount);
                _restitutionAmount = value;
    
                OnPropertyChanged("RestitutionAmount");
            }
        }
    }
    private string _sentenceProvision1;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public string SentenceProvision1
    {
        get { return _sentenceProvision1; }
        set
        {
            if (_sentenceProvision1 != value)
            {
                PublishChanged("SentenceProvision1", _sentenceProvision1, value);
                ChangeTracker.RecordOriginalValue("SentenceProvision1", _sentenceProvision1);
                _sentenceProvision1 = value;
    
                OnPropertyChanged("SentenceProvision1");
            }
        }
    }
    private string _sentenceProvision2;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public string SentenceProvision2
    {
        get { return _sentenceProvision2; }
        set
        {
            if (_sentenceProvision2 != value)
            {
                PublishChanged("SentenceProvision2", _sentenceProvision2, value);
                ChangeTracker.RecordOriginalValue("SentenceProvision2", _sentenceProvision2);
                _sentenceProvision2 = value;
    
                OnPropertyChanged("SentenceProvision2");
            }
        }
    }
    private string _sentenceProvision3;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public string SentenceProvision3
    {
        get { return _sentenceProvision3; }
        set
        {
            if (_sentenceProvision3 != value)
            {
                PublishChanged("SentenceProvision3", _sentenceProvision3, value);
                ChangeTracker.RecordOriginalValue("SentenceProvision3", _sentenceProvision3);
                _sentenceProvision3 = value;
    
                OnPropertyChanged("SentenceProvision3");
            }
        }
    }
    private string _sentenceProvision4;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public string SentenceProvision4
    {
        get { return _sentenceProvision4; }
        set
        {
            if (_sentenceProvision4 != value)
            {
                PublishChanged("SentenceProvision4", _sentenceProvision4, value);
                ChangeTracker.RecordOriginalValue("SentenceProvision4", _sentenceProvision4);
                _sentenceProvision4 = value;
    
                OnPropertyChanged("SentenceProvision4");
            }
        }
    }
    private string _sentenceProvision5;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public string SentenceProvision5
    {
        get { return _sentenceProvision5; }
        set
        {
            if (_sentenceProvision5 != value)
            {
                PublishChanged("SentenceProvision5", _sentenceProvision5, value);
                ChangeTracker.RecordOriginalValue("SentenceProvision5", _sentenceProvision5);
                _sentenceProvision5 = value;
    
                OnPropertyChanged("SentenceProvision5");
            }
        }
    }
    private string _specialSentenceProvision1;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public string SpecialSentenceProvision1
    {
        get { return _specialSentenceProvision1; }
        set
        {
            if (_specialSentenceProvision1 != value)
            {
                PublishChanged("SpecialSentenceProvision1", _specialSentenceProvision1, value);
                ChangeTracker.RecordOriginalValue("SpecialSentenceProvision1", _specialSentenceProvision1);
                _specialSentenceProvision1 = value;
    
                OnPropertyChanged("SpecialSentenceProvision1");
            }
        }
    }
    private string _specialSentenceProvision2;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public string SpecialSentenceProvision2
    {
        get { return _specialSentenceProvision2; }
        set
        {
            if (_specialSentenceProvision2 != value)
            {
                PublishChanged("SpecialSentenceProvision2", _specialSentenceProvision2, value);
                ChangeTracker.RecordOriginalValue("SpecialSentenceProvision2", _specialSentenceProvision2);
                _specialSentenceProvision2 = value;
    
                OnPropertyChanged("SpecialSentenceProvision2");
            }
        }
    }
    private string _specialSentenceProvision3;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public string SpecialSentenceProvision3
    {
        get { return _specialSentenceProvision3; }
        set
        {
            if (_specialSentenceProvision3 != value)
            {
                PublishChanged("SpecialSentenceProvision3", _specialSentenceProvision3, value);
                ChangeTracker.RecordOriginalValue("SpecialSentenceProvision3", _specialSentenceProvision3);
                _specialSentenceProvision3 = value;
    
                OnPropertyChanged("SpecialSentenceProvision3");
            }
        }
    }
    private string _specialSentenceProvision4;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public string SpecialSentenceProvision4
    {
        get { return _specialSentenceProvision4; }
        set
        {
            if (_specialSentenceProvision4 != value)
            {
                PublishChanged("SpecialSentenceProvision4", _specialSentenceProvision4, value);
                ChangeTracker.RecordOriginalValue("SpecialSentenceProvision4", _specialSentenceProvision4);
                _specialSentenceProvision4 = value;
    
                OnPropertyChanged("SpecialSentenceProvision4");
            }
        }
    }
    private string _specialSentenceProvision5;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public string SpecialSentenceProvision5
    {
        get { return _specialSentenceProvision5; }
        set
        {
            if (_specialSentenceProvision5 != value)
            {
                PublishChanged("SpecialSentenceProvision5", _specialSentenceProvision5, value);
                ChangeTracker.RecordOriginalValue("SpecialSentenceProvision5", _specialSentenceProvision5);
                _specialSentenceProvision5 = value;
    
                OnPropertyChanged("SpecialSentenceProvision5");
            }
        }
    }
    private string _specialSentenceProvision6;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public string SpecialSentenceProvision6
    {
        get { return _specialSentenceProvision6; }
        set
        {
            if (_specialSentenceProvision6 != value)
            {
                PublishChanged("SpecialSentenceProvision6", _specialSentenceProvision6, value);
                ChangeTracker.RecordOriginalValue("SpecialSentenceProvision6", _specialSentenceProvision6);
                _specialSentenceProvision6 = value;
    
                OnPropertyChanged("SpecialSentenceProvision6");
            }
        }
    }
    private string _specialSentenceProvision7;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public string SpecialSentenceProvision7
    {
        get { return _specialSentenceProvision7; }
        set
        {
            if (_specialSentenceProvision7 != value)
            {
                PublishChanged("SpecialSentenceProvision7", _specialSentenceProvision7, value);
                ChangeTracker.RecordOriginalValue("SpecialSentenceProvision7", _specialSentenceProvision7);
                _specialSentenceProvision7 = value;
    
                OnPropertyChanged("SpecialSentenceProvision7");
            }
        }
    }
    private Nullable<decimal> _drugTraffickingTermYears;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<decimal> DrugTraffickingTermYears
    {
        get { return _drugTraffickingTermYears; }
        set
        {
            if (_drugTraffickingTermYears != value)
            {
                PublishChanged("DrugTraffickingTermYears", _drugTraffickingTermYears, value);
                ChangeTracker.RecordOriginalValue("DrugTraffickingTermYears", _drugTraffickingTermYears);
                _drugTraffickingTermYears = value;
    
                OnPropertyChanged("DrugTraffickingTermYears");
            }
        }
    }
    private Nullable<decimal> _drugTraffickingTermMonths;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<decimal> DrugTraffickingTermMonths
    {
        get { return _drugTraffickingTermMonths; }
        set
        {
            if (_drugTraffickingTermMonths != value)
            {
                PublishChanged("DrugTraffickingTermMonths", _drugTraffickingTermMonths, value);
                ChangeTracker.RecordOriginalValue("DrugTraffickingTermMonths", _drugTraffickingTermMonths);
                _drugTraffickingTermMonths = value;
    
                OnPropertyChanged("DrugTraffickingTermMonths");
            }
        }
    }
    private Nullable<decimal> _drugTraffickingTermDays;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<decimal> DrugTraffickingTermDays
    {
        get { return _drugTraffickingTermDays; }
        set
        {
            if (_drugTraffickingTermDays != value)
            {
                PublishChanged("DrugTraffickingTermDays", _drugTraffickingTermDays, value);
                ChangeTracker.RecordOriginalValue("DrugTraffickingTermDays", _drugTraffickingTermDays);
                _drugTraffickingTermDays = value;
    
                OnPropertyChanged("DrugTraffickingTermDays");
            }
        }
    }
    private Nullable<int> _oBTSDrugTraffickingTermYears;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<int> OBTSDrugTraffickingTermYears
    {
        get { return _oBTSDrugTraffickingTermYears; }
        set
        {
            if (_oBTSDrugTraffickingTermYears != value)
            {
                PublishChanged("OBTSDrugTraffickingTermYears", _oBTSDrugTraffickingTermYears, value);
                ChangeTracker.RecordOriginalValue("OBTSDrugTraffickingTermYears", _oBTSDrugTraffickingTermYears);
                _oBTSDrugTraffickingTermYears = value;
    
                OnPropertyChanged("OBTSDrugTraffickingTermYears");
            }
        }
    }
    private Nullable<int> _oBTSDrugTraffickingTermMonths;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<int> OBTSDrugTraffickingTermMonths
    {
        get { return _oBTSDrugTraffickingTermMonths; }
        set
        {
            if (_oBTSDrugTraffickingTermMonths != value)
            {
                PublishChanged("OBTSDrugTraffickingTermMonths", _oBTSDrugTraffickingTermMonths, value);
                ChangeTracker.RecordOriginalValue("OBTSDrugTraffickingTermMonths", _oBTSDrugTraffickingTermMonths);
                _oBTSDrugTraffickingTermMonths = value;
    
                OnPropertyChanged("OBTSDrugTraffickingTermMonths");
            }
        }
    }
    private Nullable<int> _oBTSDrugTraffickingTermDays;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<int> OBTSDrugTraffickingTermDays
    {
        get { return _oBTSDrugTraffickingTermDays; }
        set
        {
            if (_oBTSDrugTraffickingTermDays != value)
            {
                PublishChanged("OBTSDrugTraffickingTermDays", _oBTSDrugTraffickingTermDays, value);
                ChangeTracker.RecordOriginalValue("OBTSDrugTraffickingTermDays", _oBTSDrugTraffickingTermDays);
                _oBTSDrugTraffickingTermDays = value;
    
                OnPropertyChanged("OBTSDrugTraffickingTermDays");
            }
        }
    }
    private Nullable<decimal> _costOfSupervisionRate;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<decimal> CostOfSupervisionRate
    {
        get { return _costOfSupervisionRate; }
        set
        {
            if (_costOfSupervisionRate != value)
            {
                PublishChanged("CostOfSupervisionRate", _costOfSupervisionRate, value);
                ChangeTracker.RecordOriginalValue("CostOfSupervisionRate", _costOfSupervisionRate);
                _costOfSupervisionRate = value;
    
                OnPropertyChanged("CostOfSupervisionRate");
            }
        }
    }
    private Nullable<int> _countyOfSupervision;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<int> CountyOfSupervision
    {
        get { return _countyOfSupervision; }
        set
        {
            if (_countyOfSupervision != value)
            {
                PublishChanged("CountyOfSupervision", _countyOfSupervision, value);
                ChangeTracker.RecordOriginalValue("CountyOfSupervision", _countyOfSupervision);
                _countyOfSupervision = value;
    
                OnPropertyChanged("CountyOfSupervision");
            }
        }
    }
    private Nullable<int> _communityServiceHours;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<int> CommunityServiceHours
    {
        get { return _communityServiceHours; }
        set
        {
            if (_communityServiceHours != value)
            {
                PublishChanged("CommunityServiceHours", _communityServiceHours, value);
                ChangeTracker.RecordOriginalValue("CommunityServiceHours", _communityServiceHours);
                _communityServiceHours = value;
    
                OnPropertyChanged("CommunityServiceHours");
            }
        }
    }
    private Nullable<int> _restitutionID;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<int> RestitutionID
    {
        get { return _restitutionID; }
        set
        {
            if (_restitutionID != value)
            {
                PublishChanged("RestitutionID", _restitutionID, value);
                ChangeTracker.RecordOriginalValue("RestitutionID", _restitutionID);
                _restitutionID = value;
    
                OnPropertyChanged("RestitutionID");
            }
        }
    }
    private Nullable<int> _plaintiffAttorneyID;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<int> PlaintiffAttorneyID
    {
        get { return _plaintiffAttorneyID; }
        set
        {
            if (_plaintiffAttorneyID != value)
            {
                PublishChanged("PlaintiffAttorneyID", _plaintiffAttorneyID, value);
                ChangeTracker.RecordOriginalValue("PlaintiffAttorneyID", _plaintiffAttorneyID);
                _plaintiffAttorneyID = value;
    
                OnPropertyChanged("PlaintiffAttorneyID");
            }
        }
    }
    private Nullable<int> _defendantAttorneyID;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<int> DefendantAttorneyID
    {
        get { return _defendantAttorneyID; }
        set
        {
            if (_defendantAttorneyID != value)
            {
                PublishChanged("DefendantAttorneyID", _defendantAttorneyID, value);
                ChangeTracker.RecordOriginalValue("DefendantAttorneyID", _defendantAttorneyID);
                _defendantAttorneyID = value;
    
                OnPropertyChanged("DefendantAttorneyID");
            }
        }
    }
    private string _trialType;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public string TrialType
    {
        get { return _trialType; }
        set
        {
            if (_trialType != value)
            {
                PublishChanged("TrialType", _trialType, value);
                ChangeTracker.RecordOriginalValue("TrialType", _trialType);
                _trialType = value;
    
                OnPropertyChanged("TrialType");
            }
        }
    }
    private string _verdictTypeCode;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public string VerdictTypeCode
    {
        get { return _verdictTypeCode; }
        set
        {
            if (_verdictTypeCode != value)
            {
                PublishChanged("VerdictTypeCode", _verdictTypeCode, value);
                ChangeTracker.RecordOriginalValue("VerdictTypeCode", _verdictTypeCode);
                _verdictTypeCode = value;
    
                OnPropertyChanged("VerdictTypeCode");
            }
        }
    }
    private string _appearanceTypeCode;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public string AppearanceTypeCode
    {
        get { return _appearanceTypeCode; }
        set
        {
            if (_appearanceTypeCode != value)
            {
                PublishChanged("AppearanceTypeCode", _appearanceTypeCode, value);
                ChangeTracker.RecordOriginalValue("AppearanceTypeCode", _appearanceTypeCode);
                _appearanceTypeCode = value;
    
                OnPropertyChanged("AppearanceTypeCode");
            }
        }
    }
    private string _dLRestrictedCode;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public string DLRestrictedCode
    {
        get { return _dLRestrictedCode; }
        set
        {
            if (_dLRestrictedCode != value)
            {
                PublishChanged("DLRestrictedCode", _dLRestrictedCode, value);
                ChangeTracker.RecordOriginalValue("DLRestrictedCode", _dLRestrictedCode);
                _dLRestrictedCode = value;
    
                OnPropertyChanged("DLRestrictedCode");
            }
        }
    }
    private string _licenseRestrictedCode;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public string LicenseRestrictedCode
    {
        get { return _licenseRestrictedCode; }
        set
        {
            if (_licenseRestrictedCode != value)
            {
                PublishChanged("LicenseRestrictedCode", _licenseRestrictedCode, value);
                ChangeTracker.RecordOriginalValue("LicenseRestrictedCode", _licenseRestrictedCode);
                _licenseRestrictedCode = value;
    
                OnPropertyChanged("LicenseRestrictedCode");
            }
        }
    }
    private Nullable<decimal> _licenseRestrictedYears;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<decimal> LicenseRestrictedYears
    {
        get { return _licenseRestrictedYears; }
        set
        {
            if (_licenseRestrictedYears != value)
            {
                PublishChanged("LicenseRestrictedYears", _licenseRestrictedYears, value);
                ChangeTracker.RecordOriginalValue("LicenseRestrictedYears", _licenseRestrictedYears);
                _licenseRestrictedYears = value;
    
                OnPropertyChanged("LicenseRestrictedYears");
            }
        }
    }
    private Nullable<decimal> _licenseRestrictedMonths;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<decimal> LicenseRestrictedMonths
    {
        get { return _licenseRestrictedMonths; }
        set
        {
            if (_licenseRestrictedMonths != value)
            {
                PublishChanged("LicenseRestrictedMonths", _licenseRestrictedMonths, value);
                ChangeTracker.RecordOriginalValue("LicenseRestrictedMonths", _licenseRestrictedMonths);
                _licenseRestrictedMonths = value;
    
                OnPropertyChanged("LicenseRestrictedMonths");
            }
        }
    }
    private Nullable<decimal> _licenseRestrictedDays;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<decimal> LicenseRestrictedDays
    {
        get { return _licenseRestrictedDays; }
        set
        {
            if (_licenseRestrictedDays != value)
            {
                PublishChanged("LicenseRestrictedDays", _licenseRestrictedDays, value);
                ChangeTracker.RecordOriginalValue("LicenseRestrictedDays", _licenseRestrictedDays);
                _licenseRestrictedDays = value;
    
                OnPropertyChanged("LicenseRestrictedDays");
            }
        }
    }
    private Nullable<int> _oBTSLicenseRestrictedYears;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<int> OBTSLicenseRestrictedYears
    {
        get { return _oBTSLicenseRestrictedYears; }
        set
        {
            if (_oBTSLicenseRestrictedYears != value)
            {
                PublishChanged("OBTSLicenseRestrictedYears", _oBTSLicenseRestrictedYears, value);
                ChangeTracker.RecordOriginalValue("OBTSLicenseRestrictedYears", _oBTSLicenseRestrictedYears);
                _oBTSLicenseRestrictedYears = value;
    
                OnPropertyChanged("OBTSLicenseRestrictedYears");
            }
        }
    }
    private Nullable<int> _oBTSLicenseRestrictedMonths;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<int> OBTSLicenseRestrictedMonths
    {
        get { return _oBTSLicenseRestrictedMonths; }
        set
        {
            if (_oBTSLicenseRestrictedMonths != value)
            {
                PublishChanged("OBTSLicenseRestrictedMonths", _oBTSLicenseRestrictedMonths, value);
                ChangeTracker.RecordOriginalValue("OBTSLicenseRestrictedMonths", _oBTSLicenseRestrictedMonths);
                _oBTSLicenseRestrictedMonths = value;
    
                OnPropertyChanged("OBTSLicenseRestrictedMonths");
            }
        }
    }
    private Nullable<int> _oBTSLicenseRestrictedDays;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<int> OBTSLicenseRestrictedDays
    {
        get { return _oBTSLicenseRestrictedDays; }
        set
        {
            if (_oBTSLicenseRestrictedDays != value)
            {
                PublishChanged("OBTSLicenseRestrictedDays", _oBTSLicenseRestrictedDays, value);
                ChangeTracker.RecordOriginalValue("OBTSLicenseRestrictedDays", _oBTSLicenseRestrictedDays);
                _oBTSLicenseRestrictedDays = value;
    
                OnPropertyChanged("OBTSLicenseRestrictedDays");
            }
        }
    }
    private Nullable<int> _failureTermDays;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<int> FailureTermDays
    {
        get { return _failureTermDays; }
        set
        {
            if (_failureTermDays != value)
            {
                PublishChanged("FailureTermDays", _failureTermDays, value);
                ChangeTracker.RecordOriginalValue("FailureTermDays", _failureTermDays);
                _failureTermDays = value;
    
                OnPropertyChanged("FailureTermDays");
            }
        }
    }
    private Nullable<int> _failureTermCreditTimeServed;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<int> FailureTermCreditTimeServed
    {
        get { return _failureTermCreditTimeServed; }
        set
        {
            if (_failureTermCreditTimeServed != value)
            {
                PublishChanged("FailureTermCreditTimeServed", _failureTermCreditTimeServed, value);
                ChangeTracker.RecordOriginalValue("FailureTermCreditTimeServed", _failureTermCreditTimeServed);
                _failureTermCreditTimeServed = value;
    
                OnPropertyChanged("FailureTermCreditTimeServed");
            }
        }
    }
    private Nullable<bool> _guidelinesWaived;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<bool> GuidelinesWaived
    {
        get { return _guidelinesWaived; }
        set
        {
            if (_guidelinesWaived != value)
            {
                PublishChanged("GuidelinesWaived", _guidelinesWaived, value);
                ChangeTracker.RecordOriginalValue("GuidelinesWaived", _guidelinesWaived);
                _guidelinesWaived = value;
    
                OnPropertyChanged("GuidelinesWaived");
            }
        }
    }
    private Nullable<bool> _dLReExam;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<bool> DLReExam
    {
        get { return _dLReExam; }
        set
        {
            if (_dLReExam != value)
            {
                PublishChanged("DLReExam", _dLReExam, value);
                ChangeTracker.RecordOriginalValue("DLReExam", _dLReExam);
                _dLReExam = value;
    
                OnPropertyChanged("DLReExam");
            }
        }
    }
    private Nullable<bool> _isDocketed;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<bool> IsDocketed
    {
        get { return _isDocketed; }
        set
        {
            if (_isDocketed != value)
            {
                PublishChanged("IsDocketed", _isDocketed, value);
                ChangeTracker.RecordOriginalValue("IsDocketed", _isDocketed);
                _isDocketed = value;
    
                OnPropertyChanged("IsDocketed");
            }
        }
    }
    private Nullable<bool> _docketSentencingChangesOnly;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<bool> DocketSentencingChangesOnly
    {
        get { return _docketSentencingChangesOnly; }
        set
        {
            if (_docketSentencingChangesOnly != value)
            {
                PublishChanged("DocketSentencingChangesOnly", _docketSentencingChangesOnly, value);
                ChangeTracker.RecordOriginalValue("DocketSentencingChangesOnly", _docketSentencingChangesOnly);
                _docketSentencingChangesOnly = value;
    
                OnPropertyChanged("DocketSentencingChangesOnly");
            }
        }
    }
    private Nullable<int> _caseProcessActionID;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<int> CaseProcessActionID
    {
        get { return _caseProcessActionID; }
        set
        {
            if (_caseProcessActionID != value)
            {
                PublishChanged("CaseProcessActionID", _caseProcessActionID, value);
                ChangeTracker.RecordOriginalValue("CaseProcessActionID", _caseProcessActionID);
                _caseProcessActionID = value;
    
                OnPropertyChanged("CaseProcessActionID");
            }
        }
    }
    private Nullable<int> _sentencingJudgeID;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<int> SentencingJudgeID
    {
        get { return _sentencingJudgeID; }
        set
        {
            if (_sentencingJudgeID != value)
            {
                PublishChanged("SentencingJudgeID", _sentencingJudgeID, value);
                ChangeTracker.RecordOriginalValue("SentencingJudgeID", _sentencingJudgeID);
                if (!IsDeserializing)
                {
                    if (SentencingJudge != null && SentencingJudge.PartyID != value)
                    {
                        SentencingJudge = null;
                    }
                }
                _sentencingJudgeID = value;
    
                OnPropertyChanged("SentencingJudgeID");
            }
        }
    }
    private string _commitment;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public string Commitment
    {
        get { return _commitment; }
        set
        {
            if (_commitment != value)
            {
                PublishChanged("Commitment", _commitment, value);
                ChangeTracker.RecordOriginalValue("Commitment", _commitment);
                _commitment = value;
    
                OnPropertyChanged("Commitment");
            }
        }
    }
    private string _followedBy;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public string FollowedBy
    {
        get { return _followedBy; }
        set
        {
            if (_followedBy != value)
            {
                PublishChanged("FollowedBy", _followedBy, value);
                ChangeTracker.RecordOriginalValue("FollowedBy", _followedBy);
                _followedBy = value;
    
                OnPropertyChanged("FollowedBy");
            }
        }
    }
    private Nullable<bool> _judicialWarning;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<bool> JudicialWarning
    {
        get { return _judicialWarning; }
        set
        {
            if (_judicialWarning != value)
            {
                PublishChanged("JudicialWarning", _judicialWarning, value);
                ChangeTracker.RecordOriginalValue("JudicialWarning", _judicialWarning);
                _judicialWarning = value;
    
                OnPropertyChanged("JudicialWarning");
            }
        }
    }
    private Nullable<bool> _alternativeCourtSanction;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<bool> AlternativeCourtSanction
    {
        get { return _alternativeCourtSanction; }
        set
        {
            if (_alternativeCourtSanction != value)
            {
                PublishChanged("AlternativeCourtSanction", _alternativeCourtSanction, value);
                ChangeTracker.RecordOriginalValue("AlternativeCourtSanction", _alternativeCourtSanction);
                _alternativeCourtSanction = value;
    
                OnPropertyChanged("AlternativeCourtSanction");
            }
        }
    }
    private Nullable<bool> _nonJudicial;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<bool> NonJudicial
    {
        get { return _nonJudicial; }
        set
        {
            if (_nonJudicial != value)
            {
                PublishChanged("NonJudicial", _nonJudicial, value);
                ChangeTracker.RecordOriginalValue("NonJudicial", _nonJudicial);
                _nonJudicial = value;
    
                OnPropertyChanged("NonJudicial");
            }
        }
    }
    private string _impoundmentVIN;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public string ImpoundmentVIN
    {
        get { return _impoundmentVIN; }
        set
        {
            if (_impoundmentVIN != value)
            {
                PublishChanged("ImpoundmentVIN", _impoundmentVIN, value);
                ChangeTracker.RecordOriginalValue("ImpoundmentVIN", _impoundmentVIN);
                _impoundmentVIN = value;
    
                OnPropertyChanged("ImpoundmentVIN");
            }
        }
    }
    private Nullable<System.DateTime> _impoundmentNoticeDate;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<System.DateTime> ImpoundmentNoticeDate
    {
        get { return _impoundmentNoticeDate; }
        set
        {
            if (_impoundmentNoticeDate != value)
            {
                PublishChanged("ImpoundmentNoticeDate", _impoundmentNoticeDate, value);
                ChangeTracker.RecordOriginalValue("ImpoundmentNoticeDate", _impoundmentNoticeDate);
                _impoundmentNoticeDate = value;
    
                OnPropertyChanged("ImpoundmentNoticeDate");
            }
        }
    }
    private string _impoundmentPlateNumber;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public string ImpoundmentPlateNumber
    {
        get { return _impoundmentPlateNumber; }
        set
        {
            if (_impoundmentPlateNumber != value)
            {
                PublishChanged("ImpoundmentPlateNumber", _impoundmentPlateNumber, value);
                ChangeTracker.RecordOriginalValue("ImpoundmentPlateNumber", _impoundmentPlateNumber);
                _impoundmentPlateNumber = value;
    
                OnPropertyChanged("ImpoundmentPlateNumber");
            }
        }
    }
    private Nullable<int> _impoundmentVehicleYear;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<int> ImpoundmentVehicleYear
    {
        get { return _impoundmentVehicleYear; }
        set
        {
            if (_impoundmentVehicleYear != value)
            {
                PublishChanged("ImpoundmentVehicleYear", _impoundmentVehicleYear, value);
                ChangeTracker.RecordOriginalValue("ImpoundmentVehicleYear", _impoundmentVehicleYear);
                _impoundmentVehicleYear = value;
    
                OnPropertyChanged("ImpoundmentVehicleYear");
            }
        }
    }
    private string _impoundmentVehicleMake;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public string ImpoundmentVehicleMake
    {
        get { return _impoundmentVehicleMake; }
        set
        {
            if (_impoundmentVehicleMake != value)
            {
                PublishChanged("ImpoundmentVehicleMake", _impoundmentVehicleMake, value);
                ChangeTracker.RecordOriginalValue("ImpoundmentVehicleMake", _impoundmentVehicleMake);
                _impoundmentVehicleMake = value;
    
                OnPropertyChanged("ImpoundmentVehicleMake");
            }
        }
    }
    private string _impoundmentVehicleModel;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public string ImpoundmentVehicleModel
    {
        get { return _impoundmentVehicleModel; }
        set
        {
            if (_impoundmentVehicleModel != value)
            {
                PublishChanged("ImpoundmentVehicleModel", _impoundmentVehicleModel, value);
                ChangeTracker.RecordOriginalValue("ImpoundmentVehicleModel", _impoundmentVehicleModel);
                _impoundmentVehicleModel = value;
    
                OnPropertyChanged("ImpoundmentVehicleModel");
            }
        }
    }
    private string _impoundmentVehicleColor;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public string ImpoundmentVehicleColor
    {
        get { return _impoundmentVehicleColor; }
        set
        {
            if (_impoundmentVehicleColor != value)
            {
                PublishChanged("ImpoundmentVehicleColor", _impoundmentVehicleColor, value);
                ChangeTracker.RecordOriginalValue("ImpoundmentVehicleColor", _impoundmentVehicleColor);
                _impoundmentVehicleColor = value;
    
                OnPropertyChanged("ImpoundmentVehicleColor");
            }
        }
    }
    private Nullable<int> _impoundmentDays;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<int> ImpoundmentDays
    {
        get { return _impoundmentDays; }
        set
        {
            if (_impoundmentDays != value)
            {
                PublishChanged("ImpoundmentDays", _impoundmentDays, value);
                ChangeTracker.RecordOriginalValue("ImpoundmentDays", _impoundmentDays);
                _impoundmentDays = value;
    
                OnPropertyChanged("ImpoundmentDays");
            }
        }
    }
    private Nullable<int> _impoundmentOwnerID;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<int> ImpoundmentOwnerID
    {
        get { return _impoundmentOwnerID; }
        set
        {
            if (_impoundmentOwnerID != value)
            {
                PublishChanged("ImpoundmentOwnerID", _impoundmentOwnerID, value);
                ChangeTracker.RecordOriginalValue("ImpoundmentOwnerID", _impoundmentOwnerID);
                _impoundmentOwnerID = value;
    
                OnPropertyChanged("ImpoundmentOwnerID");
            }
        }
    }
    private Nullable<int> _impoundmentLienHolderID;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<int> ImpoundmentLienHolderID
    {
        get { return _impoundmentLienHolderID; }
        set
        {
            if (_impoundmentLienHolderID != value)
            {
                PublishChanged("ImpoundmentLienHolderID", _impoundmentLienHolderID, value);
                ChangeTracker.RecordOriginalValue("ImpoundmentLienHolderID", _impoundmentLienHolderID);
                _impoundmentLienHolderID = value;
    
                OnPropertyChanged("ImpoundmentLienHolderID");
            }
        }
    }
    private Nullable<System.DateTime> _verdictDate;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<System.DateTime> VerdictDate
    {
        get { return _verdictDate; }
        set
        {
            if (_verdictDate != value)
            {
                PublishChanged("VerdictDate", _verdictDate, value);
                ChangeTracker.RecordOriginalValue("VerdictDate", _verdictDate);
                _verdictDate = value;
    
                OnPropertyChanged("VerdictDate");
            }
        }
    }
    private Nullable<bool> _iDISchool;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<bool> IDISchool
    {
        get { return _iDISchool; }
        set
        {
            if (_iDISchool != value)
            {
                PublishChanged("IDISchool", _iDISchool, value);
                ChangeTracker.RecordOriginalValue("IDISchool", _iDISchool);
                _iDISchool = value;
    
                OnPropertyChanged("IDISchool");
            }
        }
    }
    private Nullable<bool> _childRestraintSchool;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<bool> ChildRestraintSchool
    {
        get { return _childRestraintSchool; }
        set
        {
            if (_childRestraintSchool != value)
            {
                PublishChanged("ChildRestraintSchool", _childRestraintSchool, value);
                ChangeTracker.RecordOriginalValue("ChildRestraintSchool", _childRestraintSchool);
                _childRestraintSchool = value;
    
                OnPropertyChanged("ChildRestraintSchool");
            }
        }
    }
    private Nullable<int> _createByUserID;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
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
    private Nullable<System.DateTime> _createDate;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<System.DateTime> CreateDate
    {
        get { return _createDate == null ? DateTime.Now : _createDate; }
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
    private Nullable<int> _modifyByUserID;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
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
    private Nullable<System.DateTime> _modifyDate;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<System.DateTime> ModifyDate
    {
        get { return _modifyDate == null ? DateTime.Now : _modifyDate; }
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
    private string _oBTSErrorMessages;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public string OBTSErrorMessages
    {
        get { return _oBTSErrorMessages; }
        set
        {
            if (_oBTSErrorMessages != value)
            {
                PublishChanged("OBTSErrorMessages", _oBTSErrorMessages, value);
                ChangeTracker.RecordOriginalValue("OBTSErrorMessages", _oBTSErrorMessages);
                _oBTSErrorMessages = value;
    
                OnPropertyChanged("OBTSErrorMessages");
            }
        }
    }
    private Nullable<int> _dispositionJudgeID;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<int> DispositionJudgeID
    {
        get { return _dispositionJudgeID; }
        set
        {
            if (_dispositionJudgeID != value)
            {
                PublishChanged("DispositionJudgeID", _dispositionJudgeID, value);
                ChangeTracker.RecordOriginalValue("DispositionJudgeID", _dispositionJudgeID);
                _dispositionJudgeID = value;
    
                OnPropertyChanged("DispositionJudgeID");
            }
        }
    }
    private Nullable<int> _sentencingSchoolHours;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<int> SentencingSchoolHours
    {
        get { return _sentencingSchoolHours; }
        set
        {
            if (_sentencingSchoolHours != value)
            {
                PublishChanged("SentencingSchoolHours", _sentencingSchoolHours, value);
                ChangeTracker.RecordOriginalValue("SentencingSchoolHours", _sentencingSchoolHours);
                _sentencingSchoolHours = value;
    
                OnPropertyChanged("SentencingSchoolHours");
            }
        }
    }
    private Nullable<int> _disposedByID;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<int> DisposedByID
    {
        get { return _disposedByID; }
        set
        {
            if (_disposedByID != value)
            {
                PublishChanged("DisposedByID", _disposedByID, value);
                ChangeTracker.RecordOriginalValue("DisposedByID", _disposedByID);
                _disposedByID = value;
    
                OnPropertyChanged("DisposedByID");
            }
        }
    }
    private string _bookingNumber;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public string BookingNumber
    {
        get { return _bookingNumber; }
        set
        {
            if (_bookingNumber != value)
            {
                PublishChanged("BookingNumber", _bookingNumber, value);
                ChangeTracker.RecordOriginalValue("BookingNumber", _bookingNumber);
                _bookingNumber = value;
    
                OnPropertyChanged("BookingNumber");
            }
        }
    }
    private string _refNumber;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public string RefNumber
    {
        get { return _refNumber; }
        set
        {
            if (_refNumber != value)
            {
                PublishChanged("RefNumber", _refNumber, value);
                ChangeTracker.RecordOriginalValue("RefNumber", _refNumber);
                _refNumber = value;
    
                OnPropertyChanged("RefNumber");
            }
        }
    }
    private string _communityControlLengthCode;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public string CommunityControlLengthCode
    {
        get { return _communityControlLengthCode; }
        set
        {
            if (_communityControlLengthCode != value)
            {
                PublishChanged("CommunityControlLengthCode", _communityControlLengthCode, value);
                ChangeTracker.RecordOriginalValue("CommunityControlLengthCode", _communityControlLengthCode);
                _communityControlLengthCode = value;
    
                OnPropertyChanged("CommunityControlLengthCode");
            }
        }
    }
    private Nullable<System.DateTime> _probationStartDate;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<System.DateTime> ProbationStartDate
    {
        get { return _probationStartDate; }
        set
        {
            if (_probationStartDate != value)
            {
                PublishChanged("ProbationStartDate", _probationStartDate, value);
                ChangeTracker.RecordOriginalValue("ProbationStartDate", _probationStartDate);
                _probationStartDate = value;
    
                OnPropertyChanged("ProbationStartDate");
            }
        }
    }
    private Nullable<System.DateTime> _confinementStartDate;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<System.DateTime> ConfinementStartDate
    {
        get { return _confinementStartDate; }
        set
        {
            if (_confinementStartDate != value)
            {
                PublishChanged("ConfinementStartDate", _confinementStartDate, value);
                ChangeTracker.RecordOriginalValue("ConfinementStartDate", _confinementStartDate);
                _confinementStartDate = value;
    
                OnPropertyChanged("ConfinementStartDate");
            }
        }
    }
    private Nullable<bool> _waivedAttorney;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<bool> WaivedAttorney
    {
        get { return _waivedAttorney; }
        set
        {
            if (_waivedAttorney != value)
            {
                PublishChanged("WaivedAttorney", _waivedAttorney, value);
                ChangeTracker.RecordOriginalValue("WaivedAttorney", _waivedAttorney);
                _waivedAttorney = value;
    
                OnPropertyChanged("WaivedAttorney");
            }
        }
    }
    private Nullable<System.DateTime> _mandateDate;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<System.DateTime> MandateDate
    {
        get { return _mandateDate; }
        set
        {
            if (_mandateDate != value)
            {
                PublishChanged("MandateDate", _mandateDate, value);
                ChangeTracker.RecordOriginalValue("MandateDate", _mandateDate);
                _mandateDate = value;
    
                OnPropertyChanged("MandateDate");
            }
        }
    }
    private Nullable<decimal> _appealBondAmount;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<decimal> AppealBondAmount
    {
        get { return _appealBondAmount; }
        set
        {
            if (_appealBondAmount != value)
            {
                PublishChanged("AppealBondAmount", _appealBondAmount, value);
                ChangeTracker.RecordOriginalValue("AppealBondAmount", _appealBondAmount);
                _appealBondAmount = value;
    
                OnPropertyChanged("AppealBondAmount");
            }
        }
    }
    private Nullable<decimal> _amendedBondAmount;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<decimal> AmendedBondAmount
    {
        get { return _amendedBondAmount; }
        set
        {
            if (_amendedBondAmount != value)
            {
                PublishChanged("AmendedBondAmount", _amendedBondAmount, value);
                ChangeTracker.RecordOriginalValue("AmendedBondAmount", _amendedBondAmount);
                _amendedBondAmount = value;
    
                OnPropertyChanged("AmendedBondAmount");
            }
        }
    }
    private Nullable<bool> _directFiling;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<bool> DirectFiling
    {
        get { return _directFiling; }
        set
        {
            if (_directFiling != value)
            {
                PublishChanged("DirectFiling", _directFiling, value);
                ChangeTracker.RecordOriginalValue("DirectFiling", _directFiling);
                _directFiling = value;
    
                OnPropertyChanged("DirectFiling");
            }
        }
    }
    private Nullable<decimal> _restitutionAmountSentencing;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<decimal> RestitutionAmountSentencing
    {
        get { return _restitutionAmountSentencing; }
        set
        {
            if (_restitutionAmountSentencing != value)
            {
                PublishChanged("RestitutionAmountSentencing", _restitutionAmountSentencing, value);
                ChangeTracker.RecordOriginalValue("RestitutionAmountSentencing", _restitutionAmountSentencing);
                _restitutionAmountSentencing = value;
    
                OnPropertyChanged("RestitutionAmountSentencing");
            }
        }
    }
    private string _complaintNumber;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public string ComplaintNumber
    {
        get { return _complaintNumber; }
        set
        {
            if (_complaintNumber != value)
            {
                PublishChanged("ComplaintNumber", _complaintNumber, value);
                ChangeTracker.RecordOriginalValue("ComplaintNumber", _complaintNumber);
                _complaintNumber = value;
    
                OnPropertyChanged("ComplaintNumber");
            }
        }
    }
    private Nullable<int> _chargePoints;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<int> ChargePoints
    {
        get { return _chargePoints; }
        set
        {
            if (_chargePoints != value)
            {
                PublishChanged("ChargePoints", _chargePoints, value);
                ChangeTracker.RecordOriginalValue("ChargePoints", _chargePoints);
                _chargePoints = value;
    
                OnPropertyChanged("ChargePoints");
            }
        }
    }
    private Nullable<System.DateTime> _dLSuspensionStartDate;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<System.DateTime> DLSuspensionStartDate
    {
        get { return _dLSuspensionStartDate; }
        set
        {
            if (_dLSuspensionStartDate != value)
            {
                PublishChanged("DLSuspensionStartDate", _dLSuspensionStartDate, value);
                ChangeTracker.RecordOriginalValue("DLSuspensionStartDate", _dLSuspensionStartDate);
                _dLSuspensionStartDate = value;
    
                OnPropertyChanged("DLSuspensionStartDate");
            }
        }
    }
    private Nullable<System.DateTime> _dLSuspensionEndDate;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<System.DateTime> DLSuspensionEndDate
    {
        get { return _dLSuspensionEndDate; }
        set
        {
            if (_dLSuspensionEndDate != value)
            {
                PublishChanged("DLSuspensionEndDate", _dLSuspensionEndDate, value);
                ChangeTracker.RecordOriginalValue("DLSuspensionEndDate", _dLSuspensionEndDate);
                _dLSuspensionEndDate = value;
    
                OnPropertyChanged("DLSuspensionEndDate");
            }
        }
    }
    private Nullable<System.DateTime> _dLModifySuspensionStartDate;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<System.DateTime> DLModifySuspensionStartDate
    {
        get { return _dLModifySuspensionStartDate; }
        set
        {
            if (_dLModifySuspensionStartDate != value)
            {
                PublishChanged("DLModifySuspensionStartDate", _dLModifySuspensionStartDate, value);
                ChangeTracker.RecordOriginalValue("DLModifySuspensionStartDate", _dLModifySuspensionStartDate);
                _dLModifySuspensionStartDate = value;
    
                OnPropertyChanged("DLModifySuspensionStartDate");
            }
        }
    }
    private Nullable<System.DateTime> _dLModifySuspensionEndDate;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<System.DateTime> DLModifySuspensionEndDate
    {
        get { return _dLModifySuspensionEndDate; }
        set
        {
            if (_dLModifySuspensionEndDate != value)
            {
                PublishChanged("DLModifySuspensionEndDate", _dLModifySuspensionEndDate, value);
                ChangeTracker.RecordOriginalValue("DLModifySuspensionEndDate", _dLModifySuspensionEndDate);
                _dLModifySuspensionEndDate = value;
    
                OnPropertyChanged("DLModifySuspensionEndDate");
            }
        }
    }
    private string _dLModificationCode;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public string DLModificationCode
    {
        get { return _dLModificationCode; }
        set
        {
            if (_dLModificationCode != value)
            {
                PublishChanged("DLModificationCode", _dLModificationCode, value);
                ChangeTracker.RecordOriginalValue("DLModificationCode", _dLModificationCode);
                _dLModificationCode = value;
    
                OnPropertyChanged("DLModificationCode");
            }
        }
    }
    private string _courtStatuteModifiedReason;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public string CourtStatuteModifiedReason
    {
        get { return _courtStatuteModifiedReason; }
        set
        {
            if (_courtStatuteModifiedReason != value)
            {
                PublishChanged("CourtStatuteModifiedReason", _courtStatuteModifiedReason, value);
                ChangeTracker.RecordOriginalValue("CourtStatuteModifiedReason", _courtStatuteModifiedReason);
                _courtStatuteModifiedReason = value;
    
                OnPropertyChanged("CourtStatuteModifiedReason");
            }
        }
    }
    private string _initialEssentialFacts;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public string InitialEssentialFacts
    {
        get { return _initialEssentialFacts; }
        set
        {
            if (_initialEssentialFacts != value)
            {
                PublishChanged("InitialEssentialFacts", _initialEssentialFacts, value);
                ChangeTracker.RecordOriginalValue("InitialEssentialFacts", _initialEssentialFacts);
                _initialEssentialFacts = value;
    
                OnPropertyChanged("InitialEssentialFacts");
            }
        }
    }
    private string _prosecutorEssentialFacts;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public string ProsecutorEssentialFacts
    {
        get { return _prosecutorEssentialFacts; }
        set
        {
            if (_prosecutorEssentialFacts != value)
            {
                PublishChanged("ProsecutorEssentialFacts", _prosecutorEssentialFacts, value);
                ChangeTracker.RecordOriginalValue("ProsecutorEssentialFacts", _prosecutorEssentialFacts);
                _prosecutorEssentialFacts = value;
    
                OnPropertyChanged("ProsecutorEssentialFacts");
            }
        }
    }
    private string _courtEssentialFacts;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public string CourtEssentialFacts
    {
        get { return _courtEssentialFacts; }
        set
        {
            if (_courtEssentialFacts != value)
            {
                PublishChanged("CourtEssentialFacts", _courtEssentialFacts, value);
                ChangeTracker.RecordOriginalValue("CourtEssentialFacts", _courtEssentialFacts);
                _courtEssentialFacts = value;
    
                OnPropertyChanged("CourtEssentialFacts");
            }
        }
    }
    private Nullable<int> _initialEssentialFactID;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<int> InitialEssentialFactID
    {
        get { return _initialEssentialFactID; }
        set
        {
            if (_initialEssentialFactID != value)
            {
                PublishChanged("InitialEssentialFactID", _initialEssentialFactID, value);
                ChangeTracker.RecordOriginalValue("InitialEssentialFactID", _initialEssentialFactID);
                _initialEssentialFactID = value;
    
                OnPropertyChanged("InitialEssentialFactID");
            }
        }
    }
    private Nullable<int> _prosecutorEssentialFactID;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<int> ProsecutorEssentialFactID
    {
        get { return _prosecutorEssentialFactID; }
        set
        {
            if (_prosecutorEssentialFactID != value)
            {
                PublishChanged("ProsecutorEssentialFactID", _prosecutorEssentialFactID, value);
                ChangeTracker.RecordOriginalValue("ProsecutorEssentialFactID", _prosecutorEssentialFactID);
                _prosecutorEssentialFactID = value;
    
                OnPropertyChanged("ProsecutorEssentialFactID");
            }
        }
    }
    private Nullable<int> _courtEssentialFactID;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<int> CourtEssentialFactID
    {
        get { return _courtEssentialFactID; }
        set
        {
            if (_courtEssentialFactID != value)
            {
                PublishChanged("CourtEssentialFactID", _courtEssentialFactID, value);
                ChangeTracker.RecordOriginalValue("CourtEssentialFactID", _courtEssentialFactID);
                _courtEssentialFactID = value;
    
                OnPropertyChanged("CourtEssentialFactID");
            }
        }
    }
    private Nullable<System.DateTime> _probationEndDate;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<System.DateTime> ProbationEndDate
    {
        get { return _probationEndDate; }
        set
        {
            if (_probationEndDate != value)
            {
                PublishChanged("ProbationEndDate", _probationEndDate, value);
                ChangeTracker.RecordOriginalValue("ProbationEndDate", _probationEndDate);
                _probationEndDate = value;
    
                OnPropertyChanged("ProbationEndDate");
            }
        }
    }
    private string _prosecutorDefermentStatus;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public string ProsecutorDefermentStatus
    {
        get { return _prosecutorDefermentStatus; }
        set
        {
            if (_prosecutorDefermentStatus != value)
            {
                PublishChanged("ProsecutorDefermentStatus", _prosecutorDefermentStatus, value);
                ChangeTracker.RecordOriginalValue("ProsecutorDefermentStatus", _prosecutorDefermentStatus);
                _prosecutorDefermentStatus = value;
    
                OnPropertyChanged("ProsecutorDefermentStatus");
            }
        }
    }
    private Nullable<System.DateTime> _prosecutorDefermentEndDate;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public Nullable<System.DateTime> ProsecutorDefermentEndDate
    {
        get { return _prosecutorDefermentEndDate; }
        set
        {
            if (_prosecutorDefermentEndDate != value)
            {
                PublishChanged("ProsecutorDefermentEndDate", _prosecutorDefermentEndDate, value);
                ChangeTracker.RecordOriginalValue("ProsecutorDefermentEndDate", _prosecutorDefermentEndDate);
                _prosecutorDefermentEndDate = value;
    
                OnPropertyChanged("ProsecutorDefermentEndDate");
            }
        }
    }
    private string _textField1;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public string TextField1
    {
        get { return _textField1; }
        set
        {
            if (_textField1 != value)
            {
                PublishChanged("TextField1", _textField1, value);
                ChangeTracker.RecordOriginalValue("TextField1", _textField1);
                _textField1 = value;
    
                OnPropertyChanged("TextField1");
            }
        }
    }
    private string _textField2;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public string TextField2
    {
        get { return _textField2; }
        set
        {
            if (_textField2 != value)
            {
                PublishChanged("TextField2", _textField2, value);
                ChangeTracker.RecordOriginalValue("TextField2", _textField2);
                _textField2 = value;
    
                OnPropertyChanged("TextField2");
            }
        }
    }
    private string _textField3;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public string TextField3
    {
        get { return _textField3; }
        set
        {
            if (_textField3 != value)
            {
                PublishChanged("TextField3", _textField3, value);
                ChangeTracker.RecordOriginalValue("TextField3", _textField3);
                _textField3 = value;
    
                OnPropertyChanged("TextField3");
            }
        }
    }
    private string _textField4;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public string TextField4
    {
        get { return _textField4; }
        set
        {
            if (_textField4 != value)
            {
                PublishChanged("TextField4", _textField4, value);
                ChangeTracker.RecordOriginalValue("TextField4", _textField4);
                _textField4 = value;
    
                OnPropertyChanged("TextField4");
            }
        }
    }
    private string _textField5;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public string TextField5
    {
        get { return _textField5; }
        set
        {
            if (_textField5 != value)
            {
                PublishChanged("TextField5", _textField5, value);
                ChangeTracker.RecordOriginalValue("TextField5", _textField5);
                _textField5 = value;
    
                OnPropertyChanged("TextField5");
            }
        }
    }
    private string _textField6;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public string TextField6
    {
        get { return _textField6; }
        set
        {
            if (_textField6 != value)
            {
                PublishChanged("TextField6", _textField6, value);
                ChangeTracker.RecordOriginalValue("TextField6", _textField6);
                _textField6 = value;
    
                OnPropertyChanged("TextField6");
            }
        }
    }
    private string _textField7;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public string TextField7
    {
        get { return _textField7; }
        set
        {
            if (_textField7 != value)
            {
                PublishChanged("TextField7", _textField7, value);
                ChangeTracker.RecordOriginalValue("TextField7", _textField7);
                _textField7 = value;
    
                OnPropertyChanged("TextField7");
            }
        }
    }
    private string _textField8;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public string TextField8
    {
        get { return _textField8; }
        set
        {
            if (_textField8 != value)
            {
                PublishChanged("TextField8", _textField8, value);
                ChangeTracker.RecordOriginalValue("TextField8", _textField8);
                _textField8 = value;
    
                OnPropertyChanged("TextField8");
            }
        }
    }
    private string _textField9;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public string TextField9
    {
        get { return _textField9; }
        set
        {
            if (_textField9 != value)
            {
                PublishChanged("TextField9", _textField9, value);
                ChangeTracker.RecordOriginalValue("TextField9", _textField9);
                _textField9 = value;
    
                OnPropertyChanged("TextField9");
            }
        }
    }
    private string _textField10;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public string TextField10
    {
        get { return _textField10; }
        set
        {
            if (_textField10 != value)
            {
                PublishChanged("TextField10", _textField10, value);
                ChangeTracker.RecordOriginalValue("TextField10", _textField10);
                _textField10 = value;
    
                OnPropertyChanged("TextField10");
            }
        }
    }
    private string _textField11;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public string TextField11
    {
        get { return _textField11; }
        set
        {
            if (_textField11 != value)
            {
                PublishChanged("TextField11", _textField11, value);
                ChangeTracker.RecordOriginalValue("TextField11", _textField11);
                _textField11 = value;
    
                OnPropertyChanged("TextField11");
            }
        }
    }
    private string _textField12;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public string TextField12
    {
        get { return _textField12; }
        set
        {
            if (_textField12 != value)
            {
                PublishChanged("TextField12", _textField12, value);
                ChangeTracker.RecordOriginalValue("TextField12", _textField12);
                _textField12 = value;
    
                OnPropertyChanged("TextField12");
            }
        }
    }
    private string _textField13;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public string TextField13
    {
        get { return _textField13; }
        set
        {
            if (_textField13 != value)
            {
                PublishChanged("TextField13", _textField13, value);
                ChangeTracker.RecordOriginalValue("TextField13", _textField13);
                _textField13 = value;
    
                OnPropertyChanged("TextField13");
            }
        }
    }
    private string _textField14;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public string TextField14
    {
        get { return _textField14; }
        set
        {
            if (_textField14 != value)
            {
                PublishChanged("TextField14", _textField14, value);
                ChangeTracker.RecordOriginalValue("TextField14", _textField14);
                _textField14 = value;
    
                OnPropertyChanged("TextField14");
            }
        }
    }
    private string _textField15;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public string TextField15
    {
        get { return _textField15; }
        set
        {
            if (_textField15 != value)
            {
                PublishChanged("TextField15", _textField15, value);
                ChangeTracker.RecordOriginalValue("TextField15", _textField15);
                _textField15 = value;
    
                OnPropertyChanged("TextField15");
            }
        }
    }
    private string _textField16;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public string TextField16
    {
        get { return _textField16; }
        set
        {
            if (_textField16 != value)
            {
                PublishChanged("TextField16", _textField16, value);
                ChangeTracker.RecordOriginalValue("TextField16", _textField16);
                _textField16 = value;
    
                OnPropertyChanged("TextField16");
            }
        }
    }
    private string _textField17;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public string TextField17
    {
        get { return _textField17; }
        set
        {
            if (_textField17 != value)
            {
                PublishChanged("TextField17", _textField17, value);
                ChangeTracker.RecordOriginalValue("TextField17", _textField17);
                _textField17 = value;
    
                OnPropertyChanged("TextField17");
            }
        }
    }
    private string _textField18;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public string TextField18
    {
        get { return _textField18; }
        set
        {
            if (_textField18 != value)
            {
                PublishChanged("TextField18", _textField18, value);
                ChangeTracker.RecordOriginalValue("TextField18", _textField18);
                _textField18 = value;
    
                OnPropertyChanged("TextField18");
            }
        }
    }
    private string _textField19;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public string TextField19
    {
        get { return _textField19; }
        set
        {
            if (_textField19 != value)
            {
                PublishChanged("TextField19", _textField19, value);
                ChangeTracker.RecordOriginalValue("TextField19", _textField19);
                _textField19 = value;
    
                OnPropertyChanged("TextField19");
            }
        }
    }
    private string _textField20;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public string TextField20
    {
        get { return _textField20; }
        set
        {
            if (_textField20 != value)
            {
                PublishChanged("TextField20", _textField20, value);
                ChangeTracker.RecordOriginalValue("TextField20", _textField20);
                _textField20 = value;
    
                OnPropertyChanged("TextField20");
            }
        }
    }
    private string _textField21;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public string TextField21
    {
        get { return _textField21; }
        set
        {
            if (_textField21 != value)
            {
                PublishChanged("TextField21", _textField21, value);
                ChangeTracker.RecordOriginalValue("TextField21", _textField21);
                _textField21 = value;
    
                OnPropertyChanged("TextField21");
            }
        }
    }
    private string _textField22;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public string TextField22
    {
        get { return _textField22; }
        set
        {
            if (_textField22 != value)
            {
                PublishChanged("TextField22", _textField22, value);
                ChangeTracker.RecordOriginalValue("TextField22", _textField22);
                _textField22 = value;
    
                OnPropertyChanged("TextField22");
            }
        }
    }
    private string _textField23;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public string TextField23
    {
        get { return _textField23; }
        set
        {
            if (_textField23 != value)
            {
                PublishChanged("TextField23", _textField23, value);
                ChangeTracker.RecordOriginalValue("TextField23", _textField23);
                _textField23 = value;
    
                OnPropertyChanged("TextField23");
            }
        }
    }
    private string _textField24;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public string TextField24
    {
        get { return _textField24; }
        set
        {
            if (_textField24 != value)
            {
                PublishChanged("TextField24", _textField24, value);
                ChangeTracker.RecordOriginalValue("TextField24", _textField24);
                _textField24 = value;
    
                OnPropertyChanged("TextField24");
            }
        }
    }
    private string _textField25;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public string TextField25
    {
        get { return _textField25; }
        set
        {
            if (_textField25 != value)
            {
                PublishChanged("TextField25", _textField25, value);
                ChangeTracker.RecordOriginalValue("TextField25", _textField25);
                _textField25 = value;
    
                OnPropertyChanged("TextField25");
            }
        }
    }
    private cCase _courtCase;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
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
    private cStatute _initialStatute;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public cStatute InitialStatute
    {
        get
        {
            return _initialStatute;
        }
        set
        {
            if (!ReferenceEquals(_initialStatute, value))
            {
                var previousValue = _initialStatute;
                _initialStatute = value;
                FixupInitialStatute(previousValue);
                OnNavigationPropertyChanged("InitialStatute");
            }
        }
    }
    private cStatute _prosecutorStatute;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public cStatute ProsecutorStatute
    {
        get
        {
            return _prosecutorStatute;
        }
        set
        {
            if (!ReferenceEquals(_prosecutorStatute, value))
            {
                var previousValue = _prosecutorStatute;
                _prosecutorStatute = value;
                FixupProsecutorStatute(previousValue);
                OnNavigationPropertyChanged("ProsecutorStatute");
            }
        }
    }
    private cStatute _courtStatute;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public cStatute CourtStatute
    {
        get
        {
            return _courtStatute;
        }
        set
        {
            if (!ReferenceEquals(_courtStatute, value))
            {
                var previousValue = _courtStatute;
                _courtStatute = value;
                FixupCourtStatute(previousValue);
                OnNavigationPropertyChanged("CourtStatute");
            }
        }
    }
    private TrackableCollection<cPartyImage> _partyImages;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public TrackableCollection<cPartyImage> PartyImages
    {
        get
        {
            if (_partyImages == null)
            {
                _partyImages = new TrackableCollection<cPartyImage>();
                _partyImages.CollectionChanged += FixupPartyImages;
            }
            return _partyImages;
        }
        set
        {
            if (!ReferenceEquals(_partyImages, value))
            {
                if (ChangeTracker.ChangeTrackingEnabled)
                {
                    throw new InvalidOperationException("Cannot set the FixupChangeTrackingCollection when ChangeTracking is enabled");
                }

                if (_partyImages != null)
                {
                    _partyImages.CollectionChanged -= FixupPartyImages;
                }
                _partyImages = value;
                if (_partyImages != null)
                {
                    _partyImages.CollectionChanged += FixupPartyImages;
                }
                OnNavigationPropertyChanged("PartyImages");
            }
        }
    }
    private cParty _sentencingJudge;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public cParty SentencingJudge
    {
        get
        {
            return _sentencingJudge;
        }
        set
        {
            if (!ReferenceEquals(_sentencingJudge, value))
            {
                var previousValue = _sentencingJudge;
                _sentencingJudge = value;
                FixupSentencingJudge(previousValue);
                OnNavigationPropertyChanged("SentencingJudge");
            }
        }
    }
    private cParty _arrestingAgency;
    [global::System.Runtime.Serialization.DataMemberAttribute()]
    public cParty ArrestingAgency
    {
        get
        {
            return _arrestingAgency;
        }
        set
        {
            if (!ReferenceEquals(_arrestingAgency, value))
            {
                var previousValue = _arrestingAgency;
                _arrestingAgency = value;
                FixupArrestingAgency(previousValue);
                OnNavigationPropertyChanged("ArrestingAgency");
            }
        }
    }

    #region INotifyPropertyChanged Members

    protected virtual void OnPropertyChanged(String propertyName)
    {
        if (ChangeTracker.State != ObjectState.Added && ChangeTracker.State != ObjectState.Deleted)
        {
            ChangeTracker.State = ObjectState.Modified;
        }
        if (_propertyChanged != null)
        {
            _propertyChanged(this, new global::System.ComponentModel.PropertyChangedEventArgs(propertyName));
        }
    }
    protected virtual void OnNavigationPropertyChanged(String propertyName)
    {
        if (_propertyChanged != null)
        {
            _propertyChanged(this, new global::System.ComponentModel.PropertyChangedEventArgs(propertyName));
        }
    }
    
    event global::System.ComponentModel.PropertyChangedEventHandler _propertyChanged;
    event global::System.ComponentModel.PropertyChangedEventHandler global::System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    { add { _propertyChanged += value; } remove { _propertyChanged -= value; } }
    #endregion
    
    #region ChangeTracking
    
    [global::System.Runtime.Serialization.DataMemberAttribute()]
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
    private ObjectChangeTracker _changeTracker;
    
    /// <summary>
    /// Handles,ObjectStateChanging event 
    /// </summary>
    void HandleObjectStateChanging(object sender, ObjectStateChangingEventArgs e)
    {
        if (e.NewState == ObjectState.Deleted)
        {
            ClearNavigationProperties();
        }
    }

    #endregion
    
    #region Deserialization Methods
    
    [global::System.Runtime.Serialization.OnDeserializingAttribute()]
    public void OnDeserializingMethod(global::System.Runtime.Serialization.StreamingContext context)
    {
        IsDeserializing = true;
    }
    
    [global::System.Runtime.Serialization.OnDeserializedAttribute()]
    public void OnDeserializedMethod(global::System.Runtime.Serialization.StreamingContext context)
    {
        IsDeserializing = false;
        ChangeTracker.ChangeTrackingEnabled = true;
    }
    
    protected bool IsDeserializing { get; private set; }
    
    /// <summary>
    /// Clears the navigation properties when the entity becomes in Deleted state. 
    /// </summary>
    protected virtual void ClearNavigationProperties()
    {
        CourtCase = null;
        InitialStatute = null;
        ProsecutorStatute = null;
        CourtStatute = null;
        PartyImages.Clear();
        SentencingJudge = null;
        ArrestingAgency = null;
    }

    #endregion
    
    #region Association Fixup
    
    private void FixupCourtCase(cCase previousValue, bool skipKeys = false)
    {
        if (IsDeserializing)
        {
            return;
        }
    
        if (previousValue != null && previousValue.CaseCharges.Contains(this))
        {
            previousValue.CaseCharges.Remove(this);
        }
    
        if (CourtCase != null)
        {
            if (!CourtCase.CaseCharges.Contains(this))
            {
                CourtCase.CaseCharges.Add(this);
            }
            CaseID = CourtCase.CaseID;
        } 
        else if (!skipKeys)
        {
            CaseID = null;
        }
    
        if (ChangeTracker.ChangeTrackingEnabled)
        {
            if (ChangeTracker.OriginalValues.ContainsKey("CourtCase")
                && (ChangeTracker.OriginalValues["CourtCase"] == CourtCase))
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
    
    private void FixupInitialStatute(cStatute previousValue, bool skipKeys = false)
    {
        if (IsDeserializing)
        {
            return;
        }
    
        if (InitialStatute != null)
        {
            InitialStatuteID = InitialStatute.StatuteID;
        } 
        else if (!skipKeys)
        {
            InitialStatuteID = null;
        }
    
        if (ChangeTracker.ChangeTrackingEnabled)
        {
            if (ChangeTracker.OriginalValues.ContainsKey("InitialStatute")
                && (ChangeTracker.OriginalValues["InitialStatute"] == InitialStatute))
            {
                ChangeTracker.OriginalValues.Remove("InitialStatute");
            }
            else
            {
                ChangeTracker.RecordOriginalValue("InitialStatute", previousValue);
            }
            if (InitialStatute != null && !InitialStatute.ChangeTracker.ChangeTrackingEnabled)
            {
                InitialStatute.StartTracking();
            }
        }
    }
    
    private void FixupProsecutorStatute(cStatute previousValue, bool skipKeys = false)
    {
        if (IsDeserializing)
        {
            return;
        }
    
        if (ProsecutorStatute != null)
        {
            ProsecutorStatuteID = ProsecutorStatute.StatuteID;
        } 
        else if (!skipKeys)
        {
            ProsecutorStatuteID = null;
        }
    
        if (ChangeTracker.ChangeTrackingEnabled)
        {
            if (ChangeTracker.OriginalValues.ContainsKey("ProsecutorStatute")
                && (ChangeTracker.OriginalValues["ProsecutorStatute"] == ProsecutorStatute))
            {
                ChangeTracker.OriginalValues.Remove("ProsecutorStatute");
            }
            else
            {
                ChangeTracker.RecordOriginalValue("ProsecutorStatute", previousValue);
            }
            if (ProsecutorStatute != null && !ProsecutorStatute.ChangeTracker.ChangeTrackingEnabled)
            {
                ProsecutorStatute.StartTracking();
            }
        }
    }
    
    private void FixupCourtStatute(cStatute previousValue, bool skipKeys = false)
    {
        if (IsDeserializing)
        {
            return;
        }
    
        if (CourtStatute != null)
        {
            CourtStatuteID = CourtStatute.StatuteID;
        } 
        else if (!skipKeys)
        {
            CourtStatuteID = null;
        }
    
        if (ChangeTracker.ChangeTrackingEnabled)
        {
            if (ChangeTracker.OriginalValues.ContainsKey("CourtStatute")
                && (ChangeTracker.OriginalValues["CourtStatute"] == CourtStatute))
            {
                ChangeTracker.OriginalValues.Remove("CourtStatute");
            }
            else
            {
                ChangeTracker.RecordOriginalValue("CourtStatute", previousValue);
            }
            if (CourtStatute != null && !CourtStatute.ChangeTracker.ChangeTrackingEnabled)
            {
                CourtStatute.StartTracking();
            }
        }
    }
    
    private void FixupSentencingJudge(cParty previousValue, bool skipKeys = false)
    {
        if (IsDeserializing)
        {
            return;
        }
    
        if (SentencingJudge != null)
        {
            SentencingJudgeID = SentencingJudge.PartyID;
        } 
        else if (!skipKeys)
        {
            SentencingJudgeID = null;
        }
    
        if (ChangeTracker.ChangeTrackingEnabled)
        {
            if (ChangeTracker.OriginalValues.ContainsKey("SentencingJudge")
                && (ChangeTracker.OriginalValues["SentencingJudge"] == SentencingJudge))
            {
                ChangeTracker.OriginalValues.Remove("SentencingJudge");
            }
            else
            {
                ChangeTracker.RecordOriginalValue("SentencingJudge", previousValue);
            }
            if (SentencingJudge != null && !SentencingJudge.ChangeTracker.ChangeTrackingEnabled)
            {
                SentencingJudge.StartTracking();
            }
        }
    }
    
    private void FixupArrestingAgency(cParty previousValue, bool skipKeys = false)
    {
        if (IsDeserializing)
        {
            return;
        }
    
        if (ArrestingAgency != null)
        {
            ArrestingAgencyID = ArrestingAgency.PartyID;
        } 
        else if (!skipKeys)
        {
            ArrestingAgencyID = null;
        }
    
        if (ChangeTracker.ChangeTrackingEnabled)
        {
            if (ChangeTracker.OriginalValues.ContainsKey("ArrestingAgency")
                && (ChangeTracker.OriginalValues["ArrestingAgency"] == ArrestingAgency))
            {
                ChangeTracker.OriginalValues.Remove("ArrestingAgency");
            }
            else
            {
                ChangeTracker.RecordOriginalValue("ArrestingAgency", previousValue);
            }
            if (ArrestingAgency != null && !ArrestingAgency.ChangeTracker.ChangeTrackingEnabled)
            {
                ArrestingAgency.StartTracking();
            }
        }
    }
    
    private void FixupPartyImages(object sender, global::System.Collections.Specialized.NotifyCollectionChangedEventArgs e)
    {
        if (IsDeserializing)
        {
            return;
        }
    
        if (e.NewItems != null)
        {
            foreach (cPartyImage item in e.NewItems)
            {
                item.CaseCharge = this;
                if (ChangeTracker.ChangeTrackingEnabled)
                {
                    if (!item.ChangeTracker.ChangeTrackingEnabled)
                    {
                        item.StartTracking();
                    }
                    ChangeTracker.RecordAdditionToCollectionProperties("PartyImages", item);
                }
            }
        }
        if (e.OldItems != null)
        {
            foreach (cPartyImage item in e.OldItems)
            {
                if (ReferenceEquals(item.CaseCharge, this))
                {
                    item.CaseCharge = null;
                }
                if (ChangeTracker.ChangeTrackingEnabled)
                {
                    ChangeTracker.RecordRemovalFromCollectionProperties("PartyImages", item);
                }
            }
        }
    }

    #endregion

    public int ChargeCount
    {
        get {
            if (this.ProsecutorSequenceNumber.HasValue){
                return this.ProsecutorSequenceNumber.Value;
            } else {
                return 0;
            }
    }
}

#region Compatibility Properties

public string ProsecutorStatuteNumber
{
    get { return(ProsecutorStatute == null) ? "" : ProsecutorStatute.StatuteNumber; }
}

public string ProsecutorStatuteShortDescription
{
    get { return (ProsecutorStatute == null) ? "" : ProsecutorStatute.StatuteShortDescription; }
}

public string ProsecutorStatuteLongDescription
{
    get { return (ProsecutorStatute == null) ? "" : ProsecutorStatute.StatuteLongDescription; }
}

#endregion
#region Compatibility Properties

public string InitialStatuteNumber
{
    get { return (InitialStatute == null) ? "" : InitialStatute.StatuteNumber; }
}

public string InitialStatuteShortDescription
{
    get { return (InitialStatute == null) ? "" : InitialStatute.StatuteShortDescription; }
}

public string InitialStatuteLongDescription
{
    get { return (InitialStatute == null) ? "" : InitialStatute.StatuteLongDescription; }
}

#endregion
#region Compatibility Properties

public string CourtStatuteNumber
{
    get { return (CourtStatute == null) ? "" : CourtStatute.StatuteNumber; }
}

public string CourtStatuteShortDescription
{
    get { return (CourtStatute == null) ? "" : CourtStatute.StatuteShortDescription; }
}

public string CourtStatuteLongDescription
{
    get { return (CourtStatute == null) ? "" : CourtStatute.StatuteLongDescription; }
}

#region Compatibility Properties

public string ParentTableName { 
     get 
     { 
          return null; 
     }
     set { }
} 

public int? ParentTableID { 
     get 
     { 
          return 0; 
     }
     set { } 
} 

#endregion
#endregion

#region Compatibility Properties 
 
public cStatute CurrentPhaseStatute 
{ 
    get { 
        switch (this.ChargePhase) 
        { 
            case "I": 
                return InitialStatute; 
            case "P": 
                return ProsecutorStatute; 
            case "C": 
                return CourtStatute; 
            default: 
                return null; 
        } 
    } 
} 
#endregion
}
}
