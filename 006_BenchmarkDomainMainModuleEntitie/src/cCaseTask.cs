using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Runtime.Serialization;
using System.ServiceModel;
using System.Linq.Expressions;
using System.Security.Cryptography;
using FENRIZA.Utilities;
using FENRIZA.Domain;
using Benchmark.Domain.MainModule.Entities;
using System.CodeDom.Compiler;
using System.Diagnostics.CodeAnalysis;
using FENRIZA.Domain.Core.Entities;

namespace Benchmark.Domain.MainModule.Entities
{
    [DataContract(IsReference = true)]
    [KnownType(typeof(cCase))]
    [KnownType(typeof(cCaseDocket))]
    [KnownType(typeof(cParty))]
    [GeneratedCode("STE-EF", ".NET 4.0")]
    [ExcludeFromCodeCoverage]
    public class cCaseTask : Publisher, IObjectWithChangeTracker, INotifyPropertyChanged, IPublisher
    {

        #region Private Fields
    
        private g _globalClass;
        private int _caseTaskID;
        private int? _caseID;
        private string _sourceTableName;
        private int? _sourceTableID;
        private int? _taskTypeID;
        private string _taskType;
        private string _taskDescription;
        private DateTime? _startDate;
        private DateTime? _dueDate;
        private int? _assignedToPartyID;
        private int? _caseDocketID;
        private bool? _complete;
        private bool? _waived;
        private DateTime? _completeDate;
        private decimal? _amount;
        private int? _createByUserID;
        private DateTime? _createDate;
        private int? _modifyByUserID;
        private DateTime? _modifyDate;
        private int? _completeByUserID;
        private cCase _courtCase;
        private cCaseDocket _caseDocket;
        private cParty _party;
        private ObjectChangeTracker _changeTracker;

        #endregion
        public g GlobalClass { get { return this._globalClass; } set { this._globalClass = value; } }
        public string TableName { get { return "tblCaseTask"; } }
        public int ID { get { int id = 0; int.TryParse(CaseTaskID.ToString(), out id); return id; } }
        #region Primitive Properties
    
        [DataMember]
        public int CaseTaskID
        {
            get { return _caseTaskID; }
            set
            {
                if (_caseTaskID != value)
                {
                    PublishChanged("CaseTaskID", (object)_caseTaskID, (object)value);
                    if (ChangeTracker.ChangeTrackingEnabled && ChangeTracker.State != ObjectState.Added)
                    {
                        throw new InvalidOperationException("The property 'CaseTaskID' is part of the object's key and cannot be changed. Changes to key properties can only be made when the object is not being tracked or is in the Added state.");
                    }
                    _caseTaskID = value;
                    OnPropertyChanged("CaseTaskID");
                }
            }
        }
    
        [DataMember]
        public int? CaseID
        {
            get { return _caseID; }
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
    
        [DataMember]
        public string SourceTableName
        {
            get { return _sourceTableName; }
            set
            {
                if (_sourceTableName != value)
                {
                    PublishChanged("SourceTableName", (object)_sourceTableName, (object)value);
                    ChangeTracker.RecordOriginalValue("SourceTableName", _sourceTableName);
                    _sourceTableName = value;
                    OnPropertyChanged("SourceTableName");
                }
            }
        }
    
        [DataMember]
        public int? SourceTableID
        {
            get { return _sourceTableID; }
            set
            {
                if (_sourceTableID != value)
                {
                    PublishChanged("SourceTableID", (object)_sourceTableID, (object)value);
                    ChangeTracker.RecordOriginalValue("SourceTableID", _sourceTableID);
                    _sourceTableID = value;
                    OnPropertyChanged("SourceTableID");
                }
            }
        }
    
        [DataMember]
        public int? TaskTypeID
        {
            get { return _taskTypeID; }
            set
            {
                if (_taskTypeID != value)
                {
                    PublishChanged("TaskTypeID", (object)_taskTypeID, (object)value);
                    ChangeTracker.RecordOriginalValue("TaskTypeID", _taskTypeID);
                    _taskTypeID = value;
                    OnPropertyChanged("TaskTypeID");
                }
            }
        }
    
        [DataMember]
        public string TaskType
        {
            get { return _taskType; }
            set
            {
                if (_taskType != value)
                {
                    PublishChanged("TaskType", (object)_taskType, (object)value);
                    ChangeTracker.RecordOriginalValue("TaskType", _taskType);
                    _taskType = value;
                    OnPropertyChanged("TaskType");
                }
            }
        }
    
        [DataMember]
        public string TaskDescription
        {
            get { return _taskDescription; }
            set
            {
                if (_taskDescription != value)
                {
                    PublishChanged("TaskDescription", (object)_taskDescription, (object)value);
                    ChangeTracker.RecordOriginalValue("TaskDescription", _taskDescription);
                    _taskDescription = value;
                    OnPropertyChanged("TaskDescription");
                }
            }
        }
    
        [DataMember]
        public DateTime? StartDate
        {
            get { return _startDate; }
            set
            {
                if (_startDate != value)
                {
                    PublishChanged("StartDate", (object)_startDate, (object)value);
                    ChangeTracker.RecordOriginalValue("StartDate", _startDate);
                    _startDate = value;
                    OnPropertyChanged("StartDate");
                }
            }
        }
    
        [DataMember]
        public DateTime? DueDate
        {
            get { return _dueDate; }
            set
            {
                if (_dueDate != value)
                {
                    PublishChanged("DueDate", (object)_dueDate, (object)value);
                    ChangeTracker.RecordOriginalValue("DueDate", _dueDate);
                    _dueDate = value;
                    OnPropertyChanged("DueDate");
                }
            }
        }
    
        [DataMember]
        public int? AssignedToPartyID
        {
            get { return _assignedToPartyID; }
            set
            {
                if (_assignedToPartyID != value)
                {
                    PublishChanged("AssignedToPartyID", (object)_assignedToPartyID, (object)value);
                    ChangeTracker.RecordOriginalValue("AssignedToPartyID", _assignedToPartyID);
                    if (!IsDeserializing)
                    {
                        if (Party != null && Party.PartyID != value)
                        {
                            Party = null;
                        }
                    }
                    _assignedToPartyID = value;
                    OnPropertyChanged("AssignedToPartyID");
                }
            }
        }
    
        [DataMember]
        public int? CaseDocketID
        {
            get { return _caseDocketID; }
            set
            {
                if (_caseDocketID != value)
                {
                    PublishChanged("CaseDocketID", (object)_caseDocketID, (object)value);
                    ChangeTracker.RecordOriginalValue("CaseDocketID", _caseDocketID);
                    if (!IsDeserializing)
                    {
                        if (CaseDocket != null && CaseDocket.CaseDocketID != value)
                        {
                            CaseDocket = null;
                        }
                    }
                    _caseDocketID = value;
                    OnPropertyChanged("CaseDocketID");
                }
            }
        }
    
        [DataMember]
        public bool? Complete
        {
            get { return _complete; }
            set
            {
                if (_complete != value)
                {
                    PublishChanged("Complete", (object)_complete, (object)value);
                    ChangeTracker.RecordOriginalValue("Complete", _complete);
                    _complete = value;
                    OnPropertyChanged("Complete");
                }
            }
        }
    
        [DataMember]
        public bool? Waived
        {
            get { return _waived; }
            set
            {
                if (_waived != value)
                {
                    PublishChanged("Waived", (object)_waived, (object)value);
                    ChangeTracker.RecordOriginalValue("Waived", _waived);
                    _waived = value;
                    OnPropertyChanged("Waived");
                }
            }
        }
    
        [DataMember]
        public DateTime? CompleteDate
        {
            get { return _completeDate; }
            set
            {
                if (_completeDate != value)
                {
                    PublishChanged("CompleteDate", (object)_completeDate, (object)value);
                    ChangeTracker.RecordOriginalValue("CompleteDate", _completeDate);
                    _completeDate = value;
                    OnPropertyChanged("CompleteDate");
                }
            }
        }
    
        [DataMember]
        public decimal? Amount
        {
            get { return _amount; }
            set
            {
                if (_amount != value)
                {
                    PublishChanged("Amount", (object)_amount, (object)value);
                    ChangeTracker.RecordOriginalValue("Amount", _amount);
                    _amount = value;
                    OnPropertyChanged("Amount");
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
                    PublishChanged("CreateByUserID", (object)_createByUserID, (object)value);
                    ChangeTracker.RecordOriginalValue("CreateByUserID", _createByUserID);
                    _createByUserID = value;
                    OnPropertyChanged("CreateByUserID");
                }
            }
        }
    
        [DataMember]
        public DateTime? CreateDate
        {
            get { return !_createDate.HasValue ? DateTime.Now : _createDate; }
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
    
        [DataMember]
        public int? ModifyByUserID
        {
            get { return _modifyByUserID; }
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
    
        [DataMember]
        public DateTime? ModifyDate
        {
            get { return !_modifyDate.HasValue ? DateTime.Now : _modifyDate; }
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
    
        [DataMember]
        public int? CompleteByUserID
        {
            get { return _completeByUserID; }
            set
            {
                if (_completeByUserID != value)
                {
                    PublishChanged("CompleteByUserID", (object)_completeByUserID, (object)value);
                    ChangeTracker.RecordOriginalValue("CompleteByUserID", _completeByUserID);
                    _completeByUserID = value;
                    OnPropertyChanged("CompleteByUserID");
                }
            }
        }

        #endregion
        #region Navigation Properties
    
        [DataMember]
        public cCase CourtCase
        {
            get { return _courtCase; }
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
    
        [DataMember]
        public cCaseDocket CaseDocket
        {
            get { return _caseDocket; }
            set
            {
                if (!ReferenceEquals(_caseDocket, value))
                {
                    var previousValue = _caseDocket;
                    _caseDocket = value;
                    FixupCaseDocket(previousValue);
                    OnNavigationPropertyChanged("CaseDocket");
                }
            }
        }
    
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

        #endregion
        #region ChangeTracking
    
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
    
        #region INotifyPropertyChanged Members
    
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
            CourtCase = null;
            CaseDocket = null;
            Party = null;
        }

        #endregion
        #region Association Fixup
    
        private void FixupCourtCase(cCase previousValue, bool skipKeys = false)
        {
            if (IsDeserializing)
            {
                return;
            }
    
            if (previousValue != null && previousValue.CaseTasks.Contains(this))
            {
                previousValue.CaseTasks.Remove(this);
            }
    
            if (CourtCase != null)
            {
                if (!CourtCase.CaseTasks.Contains(this))
                {
                    CourtCase.CaseTasks.Add(this);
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
    
        private void FixupCaseDocket(cCaseDocket previousValue, bool skipKeys = false)
        {
            if (IsDeserializing)
            {
                return;
            }
    
            if (previousValue != null && previousValue.CaseTasks.Contains(this))
            {
                previousValue.CaseTasks.Remove(this);
            }
    
            if (CaseDocket != null)
            {
                if (!CaseDocket.CaseTasks.Contains(this))
                {
                    CaseDocket.CaseTasks.Add(this);
                }
    
                CaseDocketID = CaseDocket.CaseDocketID;
            }
            else if (!skipKeys)
            {
                CaseDocketID = null;
            }
    
            if (ChangeTracker.ChangeTrackingEnabled)
            {
                if (ChangeTracker.OriginalValues.ContainsKey("CaseDocket")
                    && (ChangeTracker.OriginalValues["CaseDocket"] == CaseDocket))
                {
                    ChangeTracker.OriginalValues.Remove("CaseDocket");
                }
                else
                {
                    ChangeTracker.RecordOriginalValue("CaseDocket", previousValue);
                }
                if (CaseDocket != null && !CaseDocket.ChangeTracker.ChangeTrackingEnabled)
                {
                    CaseDocket.StartTracking();
                }
            }
        }
    
        private void FixupParty(cParty previousValue, bool skipKeys = false)
        {
            if (IsDeserializing)
            {
                return;
            }
    
            if (previousValue != null && previousValue.CaseTasks.Contains(this))
            {
                previousValue.CaseTasks.Remove(this);
            }
    
            if (Party != null)
            {
                if (!Party.CaseTasks.Contains(this))
                {
                    Party.CaseTasks.Add(this);
                }
    
                AssignedToPartyID = Party.PartyID;
            }
            else if (!skipKeys)
            {
                AssignedToPartyID = null;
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

        #region IPublisher Members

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

        #endregion
    }
}
