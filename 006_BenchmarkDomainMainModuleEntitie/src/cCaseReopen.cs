namespace Benchmark.Domain.MainModule.Entities
{
    using System;
    using System.Collections.Generic;
    using System.ComponentModel;
    using System.Runtime.Serialization;
    using FENRIZA.Domain.Core.Entities; 
    using Benchmark.Domain.MainModule.Entities; 
	
    [DataContract(IsReference = true)]
    [KnownType(typeof(Benchmark.Domain.MainModule.Entities.cCase))]
	[System.CodeDom.Compiler.GeneratedCodeAttribute("STE-EF", ".NET 4.0")]
	[System.Diagnostics.CodeAnalysis.ExcludeFromCodeCoverage]
	
	    public class cCaseReopen: Publisher, IObjectWithChangeTracker, INotifyPropertyChanged, IPublisher
    {
        #region Private Fields
        private g _globalClass;
        private int _caseReopenID;
        private Nullable<int> _caseID;
        private Nullable<System.DateTime> _reopenDate;
        private string _reopenReason;
        private Nullable<System.DateTime> _reopenCloseDate;
        private Nullable<int> _createByUserID;
        private Nullable<System.DateTime> _createDate;
        private Nullable<int> _modifyByUserID;
        private Nullable<System.DateTime> _modifyDate;
        private Nullable<int> _dispositionJudgeID;
        private string _reopenComment;
        private string _dispositionCode;
        private Nullable<System.DateTime> _dispositionDate;
        private string _sRSCategory;
        private cCase _courtCase;

        #endregion
        public g GlobalClass
        {
            get
            {
                return _globalClass;
            }
            set
            {
                _globalClass = value;
            }
        }

        public string TableName
        {
            get { return "tblCaseReopen"; }
        }
        public int ID
        {
            get
            {
                int id = 0;
                int.TryParse(this.CaseReopenID.ToString(), out id);
                return id;
            }
        }
        #region Primitive Properties
    
        [DataMember]
        public int CaseReopenID
        {
            get { return _caseReopenID; }
            set
            {
                if (_caseReopenID != value)
                {
                    PublishChanged("CaseReopenID", _caseReopenID, value);
                    if (ChangeTracker.ChangeTrackingEnabled && ChangeTracker.State != ObjectState.Added)
                    {
                        throw new InvalidOperationException("The property 'CaseReopenID' is part of the object's key and cannot be changed. Changes to key properties can only be made when the object is not being tracked or is in the Added state.");
                    }
                    _caseReopenID = value;
                    OnPropertyChanged("CaseReopenID");
                }
            }
        }
        [DataMember]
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
                        if (this.CourtCase != null && this.CourtCase.CaseID != value)
                        {
                            this.CourtCase = null;
                        }
                    }
                    _caseID = value;
                    OnPropertyChanged("CaseID");
                }
            }
        }
        [DataMember]
        public Nullable<System.DateTime> ReopenDate
        {
            get { return _reopenDate; }
            set
            {
                if (_reopenDate != value)
                {
                    PublishChanged("ReopenDate", _reopenDate, value);
                    ChangeTracker.RecordOriginalValue("ReopenDate", _reopenDate);
                    _reopenDate = value;
                    OnPropertyChanged("ReopenDate");
                }
            }
        }
        [DataMember]
        public string ReopenReason
        {
            get { return _reopenReason; }
            set
            {
                if (_reopenReason != value)
                {
                    PublishChanged("ReopenReason", _reopenReason, value);
                    ChangeTracker.RecordOriginalValue("ReopenReason", _reopenReason);
                    _reopenReason = value;
                    OnPropertyChanged("ReopenReason");
                }
            }
        }
        [DataMember]
        public Nullable<System.DateTime> ReopenCloseDate
        {
            get { return _reopenCloseDate; }
            set
            {
                if (_reopenCloseDate != value)
                {
                    PublishChanged("ReopenCloseDate", _reopenCloseDate, value);
                    ChangeTracker.RecordOriginalValue("ReopenCloseDate", _reopenCloseDate);
                    _reopenCloseDate = value;
                    OnPropertyChanged("ReopenCloseDate");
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
                if (!(_createDate != null))
                    return System.DateTime.Now;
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
                if (!(_modifyDate != null))
                    return System.DateTime.Now;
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
        [DataMember]
        public string ReopenComment
        {
            get { return _reopenComment; }
            set
            {
                if (_reopenComment != value)
                {
                    PublishChanged("ReopenComment", _reopenComment, value);
                    ChangeTracker.RecordOriginalValue("ReopenComment", _reopenComment);
                    _reopenComment = value;
                    OnPropertyChanged("ReopenComment");
                }
            }
        }
        [DataMember]
        public string DispositionCode
        {
            get { return _dispositionCode; }
            set
            {
                if (_dispositionCode != value)
                {
                    PublishChanged("DispositionCode", _dispositionCode, value);
                    ChangeTracker.RecordOriginalValue("DispositionCode", _dispositionCode);
                    _dispositionCode = value;
                    OnPropertyChanged("DispositionCode");
                }
            }
        }
        [DataMember]
        public Nullable<System.DateTime> DispositionDate
        {
            get { return _dispositionDate; }
            set
            {
                if (_dispositionDate != value)
                {
                    PublishChanged("DispositionDate", _dispositionDate, value);
                    ChangeTracker.RecordOriginalValue("DispositionDate", _dispositionDate);
                    _dispositionDate = value;
                    OnPropertyChanged("DispositionDate");
                }
            }
        }
        [DataMember]
        public string SRSCategory
        {
            get { return _sRSCategory; }
            set
            {
                if (_sRSCategory != value)
                {
                    PublishChanged("SRSCategory", _sRSCategory, value);
                    ChangeTracker.RecordOriginalValue("SRSCategory", _sRSCategory);
                    _sRSCategory = value;
                    OnPropertyChanged("SRSCategory");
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

        #endregion
        #region ChangeTracking
        #region INotifyPropertyChanged Members
    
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

        #endregion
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
            this.CourtCase = null;
        }

        #endregion
        #region Association Fixup
        
        private void FixupCourtCase(cCase previousValue, bool skipKeys = false)
        {
            if (IsDeserializing)
            {
                return;
            }
    
            if (previousValue != null && previousValue.CaseReopens.Contains(this))
            {
                previousValue.CaseReopens.Remove(this);
            }
    
            if (CourtCase != null)
            {
                if (!CourtCase.CaseReopens.Contains(this))
                {
                    CourtCase.CaseReopens.Add(this);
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

        #endregion



        public string ParentTableName
        {
            get
            {
                return null;
            }
            set 
            {  
                //nop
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
                //nop
            }
        }
    }
}
