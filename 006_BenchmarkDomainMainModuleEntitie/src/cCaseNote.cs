using System;
using FENRIZA.Domain.Core.Entities;

namespace Benchmark.Domain.MainModule.Entities
{
    [System.Runtime.Serialization.DataContractAttribute(IsReference=true)]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(Benchmark.Domain.MainModule.Entities.cCase))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(Benchmark.Domain.MainModule.Entities.cCaseDocket))]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("STE-EF", ".NET 4.0")]
    [System.Diagnostics.CodeAnalysis.ExcludeFromCodeCoverageAttribute()]
    public class cCaseNote : Publisher, FENRIZA.Domain.Core.Entities.IObjectWithChangeTracker, System.ComponentModel.INotifyPropertyChanged, IPublisher
    {
        private g _globalClass;
        private int _caseNoteID;
        private Nullable<int> _caseID;
        private Nullable<int> _caseDocketID;
        private Nullable<System.DateTime> _noteDate;
        private string _noteText;
        private Nullable<short> _privateNote;
        private Nullable<int> _createByUserID;
        private Nullable<System.DateTime> _createDate;
        private Nullable<int> _modifyByUserID;
        private Nullable<System.DateTime> _modifyDate;
        private Benchmark.Domain.MainModule.Entities.cCase _courtCase;
        private Benchmark.Domain.MainModule.Entities.cCaseDocket _caseDocket;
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
            get
            {
                return "tblCaseNote";
            }
        }
        
        public int ID
        {
            get
            {
                int id = 0;
                int.TryParse(this.CaseNoteID.ToString(), out id);
                return id;
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public int CaseNoteID
        {
            get
            {
                return _caseNoteID;
            }
            set
            {
                if ((_caseNoteID != value))
                {
                    this.PublishChanged("CaseNoteID", _caseNoteID, value);
                    if ((this.ChangeTracker.ChangeTrackingEnabled && (this.ChangeTracker.State != FENRIZA.Domain.Core.Entities.ObjectState.Added)))
                    {
                        throw new System.InvalidOperationException("The property \'CaseNoteID\' is part of the object\'s key and cannot be changed. Changes to key propertie" +
                                "s can only be made when the object is not being tracked or is in the Added state." +
                                "");
                    }
                    _caseNoteID = value;
                    this.OnPropertyChanged("CaseNoteID");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<int> CaseID
        {
            get
            {
                return _caseID;
            }
            set
            {
                if ((_caseID != value))
                {
                    this.PublishChanged("CaseID", _caseID, value);
                    this.ChangeTracker.RecordOriginalValue("CaseID", _caseID);
                    if ((!this.IsDeserializing && (this.CourtCase != null)))
                    {
                        if ((this.CourtCase.CaseID != value))
                        {
                            this.CourtCase = null;
                        }
                    }
                    _caseID = value;
                    this.OnPropertyChanged("CaseID");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<int> CaseDocketID
        {
            get
            {
                return _caseDocketID;
            }
            set
            {
                if ((_caseDocketID != value))
                {
                    this.PublishChanged("CaseDocketID", _caseDocketID, value);
                    this.ChangeTracker.RecordOriginalValue("CaseDocketID", _caseDocketID);
                    if ((!this.IsDeserializing && (this.CaseDocket != null)))
                    {
                        if ((this.CaseDocket.CaseDocketID != value))
                        {
                            this.CaseDocket = null;
                        }
                    }
                    _caseDocketID = value;
                    this.OnPropertyChanged("CaseDocketID");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<System.DateTime> NoteDate
        {
            get
            {
                return _noteDate;
            }
            set
            {
                if ((_noteDate != value))
                {
                    this.PublishChanged("NoteDate", _noteDate, value);
                    this.ChangeTracker.RecordOriginalValue("NoteDate", _noteDate);
                    _noteDate = value;
                    this.OnPropertyChanged("NoteDate");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public string NoteText
        {
            get
            {
                return _noteText;
            }
            set
            {
                if ((_noteText != value))
                {
                    this.PublishChanged("NoteText", _noteText, value);
                    this.ChangeTracker.RecordOriginalValue("NoteText", _noteText);
                    _noteText = value;
                    this.OnPropertyChanged("NoteText");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<short> PrivateNote
        {
            get
            {
                return _privateNote;
            }
            set
            {
                if ((_privateNote != value))
                {
                    this.PublishChanged("PrivateNote", _privateNote, value);
                    this.ChangeTracker.RecordOriginalValue("PrivateNote", _privateNote);
                    _privateNote = value;
                    this.OnPropertyChanged("PrivateNote");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<int> CreateByUserID
        {
            get
            {
                return _createByUserID;
            }
            set
            {
                if ((_createByUserID != value))
                {
                    this.PublishChanged("CreateByUserID", _createByUserID, value);
                    this.ChangeTracker.RecordOriginalValue("CreateByUserID", _createByUserID);
                    _createByUserID = value;
                    this.OnPropertyChanged("CreateByUserID");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<System.DateTime> CreateDate
        {
            get
            {
                if ((_createDate.HasValue == false))
                {
                    return System.DateTime.Now;
                }
                else
                {
                    return _createDate;
                }
            }
            set
            {
                if ((_createDate != value))
                {
                    this.PublishChanged("CreateDate", _createDate, value);
                    this.ChangeTracker.RecordOriginalValue("CreateDate", _createDate);
                    _createDate = value;
                    this.OnPropertyChanged("CreateDate");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<int> ModifyByUserID
        {
            get
            {
                return _modifyByUserID;
            }
            set
            {
                if ((_modifyByUserID != value))
                {
                    this.PublishChanged("ModifyByUserID", _modifyByUserID, value);
                    this.ChangeTracker.RecordOriginalValue("ModifyByUserID", _modifyByUserID);
                    _modifyByUserID = value;
                    this.OnPropertyChanged("ModifyByUserID");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<System.DateTime> ModifyDate
        {
            get
            {
                if ((_modifyDate.HasValue == false))
                {
                    return System.DateTime.Now;
                }
                else
                {
                    return _modifyDate;
                }
            }
            set
            {
                if ((_modifyDate != value))
                {
                    this.PublishChanged("ModifyDate", _modifyDate, value);
                    this.ChangeTracker.RecordOriginalValue("ModifyDate", _modifyDate);
                    _modifyDate = value;
                    this.OnPropertyChanged("ModifyDate");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public Benchmark.Domain.MainModule.Entities.cCase CourtCase
        {
            get
            {
                return _courtCase;
            }
            set
            {
                if ((_courtCase != value))
                {
                    Benchmark.Domain.MainModule.Entities.cCase previousValue = this._courtCase;
                    _courtCase = value;
                    this.FixupCourtCase(previousValue);
                    this.OnNavigationPropertyChanged("CourtCase");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute()]
        public Benchmark.Domain.MainModule.Entities.cCaseDocket CaseDocket
        {
            get
            {
                return _caseDocket;
            }
            set
            {
                if ((_caseDocket != value))
                {
                    Benchmark.Domain.MainModule.Entities.cCaseDocket previousValue = this._caseDocket;
                    _caseDocket = value;
                    this.FixupCaseDocket(previousValue);
                    this.OnNavigationPropertyChanged("CaseDocket");
                }
            }
        }

        protected virtual void OnPropertyChanged(string propertyName)
        {
            if (((this.ChangeTracker.State != FENRIZA.Domain.Core.Entities.ObjectState.Added) 
                        && (this.ChangeTracker.State != FENRIZA.Domain.Core.Entities.ObjectState.Deleted)))
            {
                this.ChangeTracker.State = FENRIZA.Domain.Core.Entities.ObjectState.Modified;
            }
            if ((this._propertyChanged != null))
            {
                this._propertyChanged(this, new System.ComponentModel.PropertyChangedEventArgs(propertyName));
            }
        }
        
        protected virtual void OnNavigationPropertyChanged(string propertyName)
        {
            if ((this._propertyChanged != null))
            {
                this._propertyChanged(this, new System.ComponentModel.PropertyChangedEventArgs(propertyName));
            }
        }
        
        event System.ComponentModel.PropertyChangedEventHandler System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        {
            add
            {
                this._propertyChanged = (System.ComponentModel.PropertyChangedEventHandler)System.Delegate.Combine(this._propertyChanged, value);
            }
            remove
            {
                this._propertyChanged = (System.ComponentModel.PropertyChangedEventHandler)System.Delegate.Remove(this._propertyChanged, value);
            }
        }
        
        private System.ComponentModel.PropertyChangedEventHandler _propertyChanged;
        private FENRIZA.Domain.Core.Entities.ObjectChangeTracker _changeTracker;
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public FENRIZA.Domain.Core.Entities.ObjectChangeTracker ChangeTracker
        {
            get
            {
                if ((this._changeTracker == null))
                {
                    this._changeTracker = new FENRIZA.Domain.Core.Entities.ObjectChangeTracker();
                    this._changeTracker.ObjectStateChanging += new System.EventHandler<FENRIZA.Domain.Core.Entities.ObjectStateChangingEventArgs>(this.HandleObjectStateChanging);
                }
                return this._changeTracker;
            }
            set
            {
                if ((this._changeTracker != null))
                {
                    this._changeTracker.ObjectStateChanging -= new System.EventHandler<FENRIZA.Domain.Core.Entities.ObjectStateChangingEventArgs>(this.HandleObjectStateChanging);
                }
                this._changeTracker = value;
                if ((this._changeTracker != null))
                {
                    this._changeTracker.ObjectStateChanging += new System.EventHandler<FENRIZA.Domain.Core.Entities.ObjectStateChangingEventArgs>(this.HandleObjectStateChanging);
                }
            }
        }
        
        private void HandleObjectStateChanging(object sender, FENRIZA.Domain.Core.Entities.ObjectStateChangingEventArgs e)
        {
            if ((e.NewState == FENRIZA.Domain.Core.Entities.ObjectState.Deleted))
            {
                this.ClearNavigationProperties();
            }
        }

        protected bool IsDeserializing
        {
            get;
            private set;
        }
        
        [System.Runtime.Serialization.OnDeserializingAttribute()]
        public void OnDeserializingMethod(System.Runtime.Serialization.StreamingContext context)
        {
            this.IsDeserializing = true;
        }
        
        [System.Runtime.Serialization.OnDeserializedAttribute()]
        public void OnDeserializedMethod(System.Runtime.Serialization.StreamingContext context)
        {
            this.IsDeserializing = false;
            this.ChangeTracker.ChangeTrackingEnabled = true;
        }
        
        protected virtual void ClearNavigationProperties()
        {
            this.CourtCase = null;
            this.CaseDocket = null;
        }
        
        private void FixupCourtCase(Benchmark.Domain.MainModule.Entities.cCase previousValue, bool skipKeys = false)
        {
            if (this.IsDeserializing)
            {
                return;
            }
            if ((previousValue != null))
            {
                if (previousValue.CaseNotes.Contains(this))
                {
                    previousValue.CaseNotes.Remove(this);
                }
            }
            if ((this.CourtCase != null))
            {
                if ((this.CourtCase.CaseNotes.Contains(this) != true))
                {
                    this.CourtCase.CaseNotes.Add(this);
                }
                this.CaseID = this.CourtCase.CaseID;
            }
            else
            {
                if ((skipKeys == false))
                {
                    this.CaseID = null;
                }
            }
            if (this.ChangeTracker.ChangeTrackingEnabled)
            {
                if ((this.ChangeTracker.OriginalValues.ContainsKey("CourtCase") 
                            && (this.ChangeTracker.OriginalValues["CourtCase"] == ((object)(this.CourtCase)))))
                {
                    this.ChangeTracker.OriginalValues.Remove("CourtCase");
                }
                else
                {
                    this.ChangeTracker.RecordOriginalValue("CourtCase", previousValue);
                }
                if (((this.CourtCase != null) 
                            && (this.CourtCase.ChangeTracker.ChangeTrackingEnabled == false)))
                {
                    this.CourtCase.StartTracking();
                }
            }
        }
        
        private void FixupCaseDocket(Benchmark.Domain.MainModule.Entities.cCaseDocket previousValue, bool skipKeys = false)
        {
            if (this.IsDeserializing)
            {
                return;
            }
            if ((previousValue != null))
            {
                if (previousValue.tblCaseNotes.Contains(this))
                {
                    previousValue.tblCaseNotes.Remove(this);
                }
            }
            if ((this.CaseDocket != null))
            {
                if ((this.CaseDocket.tblCaseNotes.Contains(this) != true))
                {
                    this.CaseDocket.tblCaseNotes.Add(this);
                }
                this.CaseDocketID = this.CaseDocket.CaseDocketID;
            }
            else
            {
                if ((skipKeys == false))
                {
                    this.CaseDocketID = null;
                }
            }
            if (this.ChangeTracker.ChangeTrackingEnabled)
            {
                if ((this.ChangeTracker.OriginalValues.ContainsKey("CaseDocket") 
                            && (this.ChangeTracker.OriginalValues["CaseDocket"] == ((object)(this.CaseDocket)))))
                {
                    this.ChangeTracker.OriginalValues.Remove("CaseDocket");
                }
                else
                {
                    this.ChangeTracker.RecordOriginalValue("CaseDocket", previousValue);
                }
                if (((this.CaseDocket != null) 
                            && (this.CaseDocket.ChangeTracker.ChangeTrackingEnabled == false)))
                {
                    this.CaseDocket.StartTracking();
                }
            }
        }
        public string ParentTableName
        {
            get
            {
                return "tblCase";
            }
            set
            {
            }
        }
        
        public Nullable<int> ParentTableID
        {
            get
            {
                return this.CaseID;
            }
            set
            {
            }
        }
    }
}
