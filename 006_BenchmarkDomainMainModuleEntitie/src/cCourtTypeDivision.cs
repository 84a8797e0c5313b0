using System;
using System.Runtime.Serialization;
using System.CodeDom.Compiler;
using System.Diagnostics.CodeAnalysis;
using FENRIZA.Utilities;
using FENRIZA.Domain.Core.Entities;
using System.ComponentModel; 


namespace Benchmark.Domain.MainModule.Entities
{
    
    [KnownType(typeof(cCaseType))]
    [KnownType(typeof(cCourtType))]
    [KnownType(typeof(cDivision))]
    [DataContract(IsReference=true)] 
    [GeneratedCode("STE-EF", ".NET 4.0")]
    [ExcludeFromCodeCoverage]
    public class cCourtTypeDivision : Publisher, IObjectWithChangeTracker, INotifyPropertyChanged, IPublisher
    {
    	private g _globalClass;
    	
    	public g GlobalClass { get { return _globalClass; } set { _globalClass = value; } }

        #region Entity properties

        public string TableName
        {
            get { return "tblCourtTypeDivision"; }
        }

        public int ID
        {
            get { int newID; Int32.TryParse(this.CourtTypeDivisionID.ToString(), out newID); return newID; }
        }

        
        [DataMember]
        public int CourtTypeDivisionID
        {
            get { return _courtTypeDivisionID; }
            set
            {
                if (_courtTypeDivisionID != value)
                {
                	PublishChanged("CourtTypeDivisionID",_courtTypeDivisionID,value);
                    if (ChangeTracker.ChangeTrackingEnabled && ChangeTracker.State != ObjectState.Added)
                    {
                        throw new InvalidOperationException("The property 'CourtTypeDivisionID' is part of the object's key and cannot be changed. Changes to key properties can only be made when the object is not being tracked or is in the Added state.");
                    }
                    _courtTypeDivisionID = value;
                    OnPropertyChanged("CourtTypeDivisionID");
                }
            }
        }
        private int _courtTypeDivisionID;
        
        [DataMember]
        public Nullable<int> CourtTypeID
        {
            get { return _courtTypeID; }
            set
            {
                if (_courtTypeID != value)
                {
                	PublishChanged("CourtTypeID",_courtTypeID,value);
                    ChangeTracker.RecordOriginalValue("CourtTypeID", _courtTypeID);
                    if (!IsDeserializing)
                    {
                        if (CourtType != null && CourtType.CourtTypeID != value)
                        {
                            CourtType = null;
                        }
                    }
                    _courtTypeID = value;
                    OnPropertyChanged("CourtTypeID");
                }
            }
        }
        private Nullable<int> _courtTypeID;
        
        [DataMember]
        public Nullable<int> CaseTypeID
        {
            get { return _caseTypeID; }
            set
            {
                if (_caseTypeID != value)
                {
                	PublishChanged("CaseTypeID",_caseTypeID,value);
                    ChangeTracker.RecordOriginalValue("CaseTypeID", _caseTypeID);
                    if (!IsDeserializing)
                    {
                        if (CaseType != null && CaseType.CaseTypeID != value)
                        {
                            CaseType = null;
                        }
                    }
                    _caseTypeID = value;
                    OnPropertyChanged("CaseTypeID");
                }
            }
        }
        private Nullable<int> _caseTypeID;
        
        [DataMember]
        public Nullable<int> DivisionID
        {
            get { return _divisionID; }
            set
            {
                if (_divisionID != value)
                {
                	PublishChanged("DivisionID",_divisionID,value);
                    ChangeTracker.RecordOriginalValue("DivisionID", _divisionID);
                    if (!IsDeserializing)
                    {
                        if (Division != null && Division.DivisionID != value)
                        {
                            Division = null;
                        }
                    }
                    _divisionID = value;
                    OnPropertyChanged("DivisionID");
                }
            }
        }
        private Nullable<int> _divisionID;
        
        [DataMember]
        public Nullable<decimal> CaseLoadPercent
        {
            get { return _caseLoadPercent; }
            set
            {
                if (_caseLoadPercent != value)
                {
                	PublishChanged("CaseLoadPercent",_caseLoadPercent,value);
                    ChangeTracker.RecordOriginalValue("CaseLoadPercent", _caseLoadPercent);
                    _caseLoadPercent = value;
                    OnPropertyChanged("CaseLoadPercent");
                }
            }
        }
        private Nullable<decimal> _caseLoadPercent;
        
        [DataMember]
        public Nullable<Int16> EvenOdd
        {
            get { return _evenOdd; }
            set
            {
                if (_evenOdd != value)
                {
                	PublishChanged("EvenOdd",_evenOdd,value);
                    ChangeTracker.RecordOriginalValue("EvenOdd", _evenOdd);
                    _evenOdd = value;
                    OnPropertyChanged("EvenOdd");
                }
            }
        }
        private Nullable<Int16> _evenOdd;
        
        [DataMember]
        public string AlphaValues
        {
            get { return _alphaValues; }
            set
            {
                if (_alphaValues != value)
                {
                	PublishChanged("AlphaValues",_alphaValues,value);
                    ChangeTracker.RecordOriginalValue("AlphaValues", _alphaValues);
                    _alphaValues = value;
                    OnPropertyChanged("AlphaValues");
                }
            }
        }
        private string _alphaValues;
        
        [DataMember]
        public Nullable<int> NumberCharacters
        {
            get { return _numberCharacters; }
            set
            {
                if (_numberCharacters != value)
                {
                	PublishChanged("NumberCharacters",_numberCharacters,value);
                    ChangeTracker.RecordOriginalValue("NumberCharacters", _numberCharacters);
                    _numberCharacters = value;
                    OnPropertyChanged("NumberCharacters");
                }
            }
        }
        private Nullable<int> _numberCharacters;
        
        [DataMember]
        public Nullable<Int16> MultiJudgeAssignMethod
        {
            get { return _multiJudgeAssignMethod; }
            set
            {
                if (_multiJudgeAssignMethod != value)
                {
                	PublishChanged("MultiJudgeAssignMethod",_multiJudgeAssignMethod,value);
                    ChangeTracker.RecordOriginalValue("MultiJudgeAssignMethod", _multiJudgeAssignMethod);
                    _multiJudgeAssignMethod = value;
                    OnPropertyChanged("MultiJudgeAssignMethod");
                }
            }
        }
        private Nullable<Int16> _multiJudgeAssignMethod;
        
        [DataMember]
        public Nullable<int> AssignmentCounter
        {
            get { return _assignmentCounter; }
            set
            {
                if (_assignmentCounter != value)
                {
                	PublishChanged("AssignmentCounter",_assignmentCounter,value);
                    ChangeTracker.RecordOriginalValue("AssignmentCounter", _assignmentCounter);
                    _assignmentCounter = value;
                    OnPropertyChanged("AssignmentCounter");
                }
            }
        }
        private Nullable<int> _assignmentCounter;
        
        [DataMember]
        public Nullable<bool> CountOnFirstReopen
        {
            get { return _countOnFirstReopen; }
            set
            {
                if (_countOnFirstReopen != value)
                {
                	PublishChanged("CountOnFirstReopen",_countOnFirstReopen,value);
                    ChangeTracker.RecordOriginalValue("CountOnFirstReopen", _countOnFirstReopen);
                    _countOnFirstReopen = value;
                    OnPropertyChanged("CountOnFirstReopen");
                }
            }
        }
        private Nullable<bool> _countOnFirstReopen;
        
        [DataMember]
        public Nullable<int> CreateByUserID
        {
            get { return _createByUserID; }
            set
            {
                if (_createByUserID != value)
                {
                	PublishChanged("CreateByUserID",_createByUserID,value);
                    ChangeTracker.RecordOriginalValue("CreateByUserID", _createByUserID);
                    _createByUserID = value;
                    OnPropertyChanged("CreateByUserID");
                }
            }
        }
        private Nullable<int> _createByUserID;
        
        [DataMember]
        public Nullable<DateTime> CreateDate
        {
            get { if (_createDate == null) { return System.DateTime.Now; } else { return _createDate; } }
            set
            {
                if (_createDate != value)
                {
                	PublishChanged("CreateDate",_createDate,value);
                    ChangeTracker.RecordOriginalValue("CreateDate", _createDate);
                    _createDate = value;
                    OnPropertyChanged("CreateDate");
                }
            }
        }
        private Nullable<DateTime> _createDate;
        
        [DataMember]
        public Nullable<int> ModifyByUserID
        {
            get { return _modifyByUserID; }
            set
            {
                if (_modifyByUserID != value)
                {
                	PublishChanged("ModifyByUserID",_modifyByUserID,value);
                    ChangeTracker.RecordOriginalValue("ModifyByUserID", _modifyByUserID);
                    _modifyByUserID = value;
                    OnPropertyChanged("ModifyByUserID");
                }
            }
        }
        private Nullable<int> _modifyByUserID;
        
        [DataMember]
        public Nullable<DateTime> ModifyDate
        {
            get { if (_modifyDate == null) { return System.DateTime.Now; } else { return _modifyDate; } }
            set
            {
                if (_modifyDate != value)
                {
                	PublishChanged("ModifyDate",_modifyDate,value);
                    ChangeTracker.RecordOriginalValue("ModifyDate", _modifyDate);
                    _modifyDate = value;
                    OnPropertyChanged("ModifyDate");
                }
            }
        }
        private Nullable<DateTime> _modifyDate;

        #endregion
        #region Navigation Collections

        #endregion

        #region Navigation properties
        
        [DataMember]
        public cCaseType CaseType
        {
            get { return _caseType; }
            set
            {
                if (!ReferenceEquals(_caseType, value))
                {
                    var previousValue = _caseType;
                    _caseType = value;
                    FixupCaseType(previousValue);
                    OnNavigationPropertyChanged("CaseType");
                }
            }
        }
        private cCaseType _caseType;
        
        [DataMember]
        public cCourtType CourtType
        {
            get { return _courtType; }
            set
            {
                if (!ReferenceEquals(_courtType, value))
                {
                    var previousValue = _courtType;
                    _courtType = value;
                    FixupCourtType(previousValue);
                    OnNavigationPropertyChanged("CourtType");
                }
            }
        }
        private cCourtType _courtType;
        
        [DataMember]
        public cDivision Division
        {
            get { return _division; }
            set
            {
                if (!ReferenceEquals(_division, value))
                {
                    var previousValue = _division;
                    _division = value;
                    FixupDivision(previousValue);
                    OnNavigationPropertyChanged("Division");
                }
            }
        }
        private cDivision _division;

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
        
        #endregion
        #region INotifyPropertyChanged Members
    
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
        
        #endregion
        #region ChangeTracking methods
    
        [DataMember]
        public ObjectChangeTracker ChangeTracker
        {
            get
            {
                if (_changeTracker == null)
                {
                    var tracker = new ObjectChangeTracker();
                    tracker.ObjectStateChanging += HandleObjectStateChanging;
                    _changeTracker = tracker;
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

        void HandleObjectStateChanging(object sender, ObjectStateChangingEventArgs e)
        {
            if (e.NewState == ObjectState.Deleted)
            {
                ClearNavigationProperties();
            }
        }
        #endregion

        #region Deserialization Methods
        
        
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
            CaseType = null;
            CourtType = null;
            Division = null;
        }
        
        private void FixupCaseType(cCaseType previousValue, bool skipKeys=false)
        {
            if (IsDeserializing)
            {
                return;
            }
    
            if (previousValue != null && previousValue.CourtTypeDivisions.Contains(this))
            {
                previousValue.CourtTypeDivisions.Remove(this);
            }

            if (CaseType != null)
            {
                if (!CaseType.CourtTypeDivisions.Contains(this))
                {
                    CaseType.CourtTypeDivisions.Add(this);
                }
                if (CaseTypeID != CaseType.CaseTypeID)
                {
                    CaseTypeID = CaseType.CaseTypeID;
                }
            }
            else if (!skipKeys)
            {
                CaseTypeID = null;
            }

            if (ChangeTracker.ChangeTrackingEnabled)
            {
                if (ChangeTracker.OriginalValues.ContainsKey("CaseType")
                    && (ChangeTracker.OriginalValues["CaseType"] == CaseType))
                {
                    ChangeTracker.OriginalValues.Remove("CaseType");
                }
                else
                {
                    ChangeTracker.RecordOriginalValue("CaseType", previousValue);
                }
                if (CaseType != null && !CaseType.ChangeTracker.ChangeTrackingEnabled)
                {
                    CaseType.StartTracking();
                }
            }
        }
        
        private void FixupCourtType(cCourtType previousValue, bool skipKeys=false)
        {
            if (IsDeserializing)
            {
                return;
            }
    
            if (previousValue != null && previousValue.CourtTypeDivisions.Contains(this))
            {
                previousValue.CourtTypeDivisions.Remove(this);
            }

            if (CourtType != null)
            {
                if (!CourtType.CourtTypeDivisions.Contains(this))
                {
                    CourtType.CourtTypeDivisions.Add(this);
                }
                if (CourtTypeID != CourtType.CourtTypeID)
                {
                    CourtTypeID = CourtType.CourtTypeID;
                }
            }
            else if (!skipKeys)
            {
                CourtTypeID = null;
            }

            if (ChangeTracker.ChangeTrackingEnabled)
            {
                if (ChangeTracker.OriginalValues.ContainsKey("CourtType")
                    && (ChangeTracker.OriginalValues["CourtType"] == CourtType))
                {
                    ChangeTracker.OriginalValues.Remove("CourtType");
                }
                else
                {
                    ChangeTracker.RecordOriginalValue("CourtType", previousValue);
                }
                if (CourtType != null && !CourtType.ChangeTracker.ChangeTrackingEnabled)
                {
                    CourtType.StartTracking();
                }
            }
        }
        
        private void FixupDivision(cDivision previousValue, bool skipKeys=false)
        {
            if (IsDeserializing)
            {
                return;
            }
    
            if (previousValue != null && previousValue.CourtTypeDivisions.Contains(this))
            {
                previousValue.CourtTypeDivisions.Remove(this);
            }

            if (Division != null)
            {
                if (!Division.CourtTypeDivisions.Contains(this))
                {
                    Division.CourtTypeDivisions.Add(this);
                }
                if (DivisionID != Division.DivisionID)
                {
                    DivisionID = Division.DivisionID;
                }
            }
            else if (!skipKeys)
            {
                DivisionID = null;
            }

            if (ChangeTracker.ChangeTrackingEnabled)
            {
                if (ChangeTracker.OriginalValues.ContainsKey("Division")
                    && (ChangeTracker.OriginalValues["Division"] == Division))
                {
                    ChangeTracker.OriginalValues.Remove("Division");
                }
                else
                {
                    ChangeTracker.RecordOriginalValue("Division", previousValue);
                }
                if (Division != null && !Division.ChangeTracker.ChangeTrackingEnabled)
                {
                    Division.StartTracking();
                }
            }
        }
        
        #endregion

    	public string ParentTableName { get{ return null; } set{ } }
    	
    	public Nullable<int> ParentTableID { get{ return 0; } set{ } }
    }
}
