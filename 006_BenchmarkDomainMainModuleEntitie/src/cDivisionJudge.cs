namespace Benchmark.Domain.MainModule.Entities
{
    using FENRIZA.Domain.Core.Entities;
    using System;
    using System.Collections.Generic;
    using System.ComponentModel;
    using System.Runtime.Serialization;
    
    [DataContract(IsReference = true)]
    [KnownType(typeof(cDivision))]
    [KnownType(typeof(cParty))]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("STE-EF", ".NET 4.0")]
    [global::System.Diagnostics.CodeAnalysis.ExcludeFromCodeCoverageAttribute()]
    public class cDivisionJudge : Publisher, FENRIZA.Domain.Core.Entities.IObjectWithChangeTracker, System.ComponentModel.INotifyPropertyChanged, IPublisher
    {
        #region Primitive Properties
    
        g _globalClass;
        public g GlobalClass
        {
            get { return _globalClass; }
            set
            {
                _globalClass = value;
            }
        }
        
        public string TableName
        {
            get { return "tblDivisionJudge"; }
        }
        
    
        ///     
    	///Used mainly as a reference for the location of the object. 
    	///</summary>	
        public int ID { get {
            int id = 0;
            int.TryParse(DivisionJudgeID.ToString(), out id);
            return id;
        } }
    
        [DataMember]
        public int DivisionJudgeID
        {
            get { return _divisionJudgeID; }
            set
            {
                if (_divisionJudgeID != value)
                {
                    PublishChanged("DivisionJudgeID", _divisionJudgeID, value); 
                    if (ChangeTracker.ChangeTrackingEnabled && ChangeTracker.State != ObjectState.Added)
                    {
                        throw new InvalidOperationException("The property 'DivisionJudgeID' is part of the object's key and cannot be changed. Changes to key properties can only be made when the object is not being tracked or is in the Added state.");
                    }
                    _divisionJudgeID = value;
                    OnPropertyChanged("DivisionJudgeID");
                }
            }
        }
        private int _divisionJudgeID;
    
        [DataMember]
        public Nullable<int> DivisionID
        {
            get { return _divisionID; }
            set
            {
                if (_divisionID != value)
                {
                    PublishChanged("DivisionID", _divisionID, value); 
                    ChangeTracker.RecordOriginalValue("DivisionID", _divisionID);
                    if (!IsDeserializing)
                    {
                        if (Divison != null && Divison.DivisionID != value)
                        {
                            Divison = null;
                        }
                    }
                    _divisionID = value;
                    OnPropertyChanged("DivisionID");
                }
            }
        }
        private Nullable<int> _divisionID;
    
        [DataMember]
        public Nullable<int> JudgeID
        {
            get { return _judgeID; }
            set
            {
                if (_judgeID != value)
                {
                    PublishChanged("JudgeID", _judgeID, value); 
                    ChangeTracker.RecordOriginalValue("JudgeID", _judgeID);
                    if (!IsDeserializing)
                    {
                        if (Party != null && Party.PartyID != value)
                        {
                            Party = null;
                        }
                    }
                    _judgeID = value;
                    OnPropertyChanged("JudgeID");
                }
            }
        }
        private Nullable<int> _judgeID;
    
        [DataMember]
        public Nullable<decimal> CaseLoadPercent
        {
            get { return _caseLoadPercent; }
            set
            {
                if (_caseLoadPercent != value)
                {
                    PublishChanged("CaseLoadPercent", _caseLoadPercent, value); 
                    ChangeTracker.RecordOriginalValue("CaseLoadPercent", _caseLoadPercent);
                    _caseLoadPercent = value;
                    OnPropertyChanged("CaseLoadPercent");
                }
            }
        }
        private Nullable<decimal> _caseLoadPercent;
    
        [DataMember]
        public Nullable<short> EvenOdd
        {
            get { return _evenOdd; }
            set
            {
                if (_evenOdd != value)
                {
                    PublishChanged("EvenOdd", _evenOdd, value); 
                    ChangeTracker.RecordOriginalValue("EvenOdd", _evenOdd);
                    _evenOdd = value;
                    OnPropertyChanged("EvenOdd");
                }
            }
        }
        private Nullable<short> _evenOdd;
    
        [DataMember]
        public string AlphaValues
        {
            get { return _alphaValues; }
            set
            {
                if (_alphaValues != value)
                {
                    PublishChanged("AlphaValues", _alphaValues, value); 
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
                    PublishChanged("NumberCharacters", _numberCharacters, value); 
                    ChangeTracker.RecordOriginalValue("NumberCharacters", _numberCharacters);
                    _numberCharacters = value;
                    OnPropertyChanged("NumberCharacters");
                }
            }
        }
        private Nullable<int> _numberCharacters;
    
        [DataMember]
        public Nullable<int> AssignmentCounter
        {
            get { return _assignmentCounter; }
            set
            {
                if (_assignmentCounter != value)
                {
                    PublishChanged("AssignmentCounter", _assignmentCounter, value); 
                    ChangeTracker.RecordOriginalValue("AssignmentCounter", _assignmentCounter);
                    _assignmentCounter = value;
                    OnPropertyChanged("AssignmentCounter");
                }
            }
        }
        private Nullable<int> _assignmentCounter;
    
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
            get { return _createDate ?? DateTime.Now; }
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
            get { return _modifyDate ?? DateTime.Now; }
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
        public cDivision Divison
        {
            get { return _divison; }
            set
            {
                if (!ReferenceEquals(_divison, value))
                {
                    var previousValue = _divison;
                    _divison = value;
                    FixupDivison(previousValue);
                    OnNavigationPropertyChanged("Divison");
                }
            }
        }
        private cDivision _divison;
    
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
            Divison = null;
            Party = null;
        }

        #endregion

        #region Association Fixup
    
        private void FixupDivison(cDivision previousValue, bool skipKeys = false)
        {
            if (IsDeserializing)
            {
                // Deserialization of dependent objects is not guaranteed to be in order.
                // So we must wait for OnDeserialized() to do associations.
                return;
            }
    
            if (previousValue != null && previousValue.DivisionJudges.Contains(this))
            {
                previousValue.DivisionJudges.Remove(this);
            }
    
            if (Divison != null)
            {
                if (!Divison.DivisionJudges.Contains(this))
                {
                    Divison.DivisionJudges.Add(this);
                }
                DivisionID = Divison.DivisionID;
            }
            else if (!skipKeys)
            {
                DivisionID = null;
            }
    
            if (ChangeTracker.ChangeTrackingEnabled)
            {
                if (ChangeTracker.OriginalValues.ContainsKey("Divison")
                    && (ChangeTracker.OriginalValues["Divison"] == Divison))
                {
                    ChangeTracker.OriginalValues.Remove("Divison");
                }
                else
                {
                    ChangeTracker.RecordOriginalValue("Divison", previousValue);
                }
                if (Divison != null && !Divison.ChangeTracker.ChangeTrackingEnabled)
                {
                    Divison.StartTracking();
                }
            }
        }
    
        private void FixupParty(cParty previousValue, bool skipKeys = false)
        {
            if (IsDeserializing)
            {
                // Deserialization of dependent objects is not guaranteed to be in order.
                // So we must wait for OnDeserialized() to do associations.
                return;
            }
    
            if (previousValue != null && previousValue.DivisionJudges.Contains(this))
            {
                previousValue.DivisionJudges.Remove(this);
            }
    
            if (Party != null)
            {
                if (!Party.DivisionJudges.Contains(this))
                {
                    Party.DivisionJudges.Add(this);
                }
                JudgeID = Party.PartyID;
            }
            else if (!skipKeys)
            {
                JudgeID = null;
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

        #region Loose Coupled Properties
        public string ParentTableName { get { return null; } set { } }
        public int? ParentTableID { get { return 0; } set { } }
        #endregion
    }
}
