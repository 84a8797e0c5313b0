using System;
using System.Collections.Generic;
using System.Linq;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;
using FENRIZA.Domain.Core.Entities;
using System.Runtime.Serialization;
using System.Collections.Specialized;
using System.CodeDom.Compiler;
using System.Diagnostics.CodeAnalysis;

namespace Benchmark.Domain.MainModule.Entities
{
    [DataContract( IsReference=true )]
    [KnownType(typeof(cCountyBranch))]
    [KnownType(typeof(cDivisionJudge))]
    [KnownType(typeof(cCourtTypeDivision))]
    [GeneratedCode("STE-EF", ".NET 4.0")]
    [ExcludeFromCodeCoverage]
    public class cDivision : Publisher, IObjectWithChangeTracker, INotifyPropertyChanged, IPublisher
    {
        public g GlobalClass
        {
            get { return this._globalClass; }
            set { this._globalClass = value; }
        }
        private g _globalClass;

        #region Primitive Properties
    
        public string TableName
        {
            get{ return "tblDivision"; }
        }

        public Int32 ID
        {
            get{ Int32 id =0; Int32.TryParse(DivisionID.ToString(), out id); return id ; }
        }

        [DataMember]
        public int DivisionID
        {
            get { return _divisionID; }
            set
            {
                if (_divisionID != value)
                {
                    PublishChanged( "DivisionID", _divisionID, value );
                    if (ChangeTracker.ChangeTrackingEnabled && ChangeTracker.State != ObjectState.Added)
                    {
                        throw new InvalidOperationException("The property 'DivisionID' is part of the object's key and cannot be changed. Changes to key properties can only be made when the object is not being tracked or is in the Added state.");
                    }
                    _divisionID = value;
                    OnPropertyChanged("DivisionID");
                }
            }
        }
        private int _divisionID;
    
        [DataMember]
        public string DivisionCode
        {
            get { return _divisionCode; }
            set
            {
                if (_divisionCode != value)
                {
                    PublishChanged("DivisionCode", _divisionCode, value); 
                    ChangeTracker.RecordOriginalValue("DivisionCode", _divisionCode);
                    _divisionCode = value;
                    OnPropertyChanged("DivisionCode");
                }
            }
        }
        private string _divisionCode;
    
        [DataMember]
        public string DivisionName
        {
            get { return _divisionName; }
            set
            {
                if (_divisionName != value)
                {
                    PublishChanged("DivisionName", _divisionName, value); 
                    ChangeTracker.RecordOriginalValue("DivisionName", _divisionName);
                    _divisionName = value;
                    OnPropertyChanged("DivisionName");
                }
            }
        }
        private string _divisionName;
    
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
        public Nullable<int> CountyBranchID
        {
            get { return _countyBranchID; }
            set
            {
                if (_countyBranchID != value)
                {
                    PublishChanged("CountyBranchID", _countyBranchID, value); 
                    ChangeTracker.RecordOriginalValue("CountyBranchID", _countyBranchID);
                    if (!IsDeserializing)
                    {
                        if (CountyBranch != null && CountyBranch.CountyBranchID != value)
                        {
                            CountyBranch = null;
                        }
                    }
                    _countyBranchID = value;
                    OnPropertyChanged("CountyBranchID");
                }
            }
        }
        private Nullable<int> _countyBranchID;
    
        [DataMember]
        public Nullable<short> AssignJudgeMethod
        {
            get { return _assignJudgeMethod; }
            set
            {
                if (_assignJudgeMethod != value)
                {
                    PublishChanged("AssignJudgeMethod", _assignJudgeMethod, value); 
                    ChangeTracker.RecordOriginalValue("AssignJudgeMethod", _assignJudgeMethod);
                    _assignJudgeMethod = value;
                    OnPropertyChanged("AssignJudgeMethod");
                }
            }
        }
        private Nullable<short> _assignJudgeMethod;
    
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
        public cCountyBranch CountyBranch
        {
            get { return _countyBranch; }
            set
            {
                if (!ReferenceEquals(_countyBranch, value))
                {
                    var previousValue = _countyBranch;
                    _countyBranch = value;
                    FixupCountyBranch(previousValue);
                    OnNavigationPropertyChanged("CountyBranch");
                }
            }
        }
        private cCountyBranch _countyBranch;
    
        [DataMember]
        public TrackableCollection<cDivisionJudge> DivisionJudges
        {
            get
            {
                if (_divisionJudges == null)
                {
                    _divisionJudges = new TrackableCollection<cDivisionJudge>();
                    _divisionJudges.CollectionChanged += FixupDivisionJudges;
                }
                return _divisionJudges;
            }
            set
            {
                if (!ReferenceEquals(_divisionJudges, value))
                {
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        throw new InvalidOperationException("Cannot set the FixupChangeTrackingCollection when ChangeTracking is enabled");
                    }
                    if (_divisionJudges != null)
                    {
                        _divisionJudges.CollectionChanged -= FixupDivisionJudges;
                    }
                    _divisionJudges = value;
                    if (_divisionJudges != null)
                    {
                        _divisionJudges.CollectionChanged += FixupDivisionJudges;
                    }
                    OnNavigationPropertyChanged("DivisionJudges");
                }
            }
        }
        private TrackableCollection<cDivisionJudge> _divisionJudges;
    
        [DataMember]
        public TrackableCollection<cCourtTypeDivision> CourtTypeDivisions
        {
            get
            {
                if (_courtTypeDivisions == null)
                {
                    _courtTypeDivisions = new TrackableCollection<cCourtTypeDivision>();
                    _courtTypeDivisions.CollectionChanged += FixupCourtTypeDivisions;
                }
                return _courtTypeDivisions;
            }
            set
            {
                if (!ReferenceEquals(_courtTypeDivisions, value))
                {
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        throw new InvalidOperationException("Cannot set the FixupChangeTrackingCollection when ChangeTracking is enabled");
                    }
                    if (_courtTypeDivisions != null)
                    {
                        _courtTypeDivisions.CollectionChanged -= FixupCourtTypeDivisions;
                    }
                    _courtTypeDivisions = value;
                    if (_courtTypeDivisions != null)
                    {
                        _courtTypeDivisions.CollectionChanged += FixupCourtTypeDivisions;
                    }
                    OnNavigationPropertyChanged("CourtTypeDivisions");
                }
            }
        }
        private TrackableCollection<cCourtTypeDivision> _courtTypeDivisions;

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
    
        protected virtual void ClearNavigationProperties()
        {
            CountyBranch = null;
            DivisionJudges.Clear();
            CourtTypeDivisions.Clear();
        }

        #endregion
        #region Association Fixup
    
        private void FixupCountyBranch(cCountyBranch previousValue, bool skipKeys = false)
        {
            if (IsDeserializing)
            {
                return;
            }
    
            if (previousValue != null && previousValue.Divisions.Contains(this))
            {
                previousValue.Divisions.Remove(this);
            }
    
            if (CountyBranch != null)
            {
                if (!CountyBranch.Divisions.Contains(this))
                {
                    CountyBranch.Divisions.Add(this);
                }
                CountyBranchID = CountyBranch.CountyBranchID;
            }
            else if (!skipKeys)
            {
                CountyBranchID = null;
            }
    
            if (ChangeTracker.ChangeTrackingEnabled)
            {
                if (ChangeTracker.OriginalValues.ContainsKey("CountyBranch")
                    && (ChangeTracker.OriginalValues["CountyBranch"] == (object)CountyBranch))
                {
                    ChangeTracker.OriginalValues.Remove("CountyBranch");
                }
                else
                {
                    ChangeTracker.RecordOriginalValue("CountyBranch", previousValue);
                }
                if (CountyBranch != null && !CountyBranch.ChangeTracker.ChangeTrackingEnabled)
                {
                    CountyBranch.StartTracking();
                }
            }
        }
    
        private void FixupDivisionJudges(object sender, NotifyCollectionChangedEventArgs e)
        {
            if (IsDeserializing)
            {
                return;
            }
    
            if (e.NewItems != null)
            {
                foreach (cDivisionJudge item in e.NewItems)
                {
                    item.Divison = this;
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        if (!item.ChangeTracker.ChangeTrackingEnabled)
                        {
                            item.StartTracking();
                        }
                        ChangeTracker.RecordAdditionToCollectionProperties("DivisionJudges", item);
                    }
                }
            }
    
            if (e.OldItems != null)
            {
                foreach (cDivisionJudge item in e.OldItems)
                {
                    if (ReferenceEquals(item.Divison, this))
                    {
                        item.Divison = null;
                    }
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        ChangeTracker.RecordRemovalFromCollectionProperties("DivisionJudges", item);
                    }
                }
            }
        }
    
        private void FixupCourtTypeDivisions(object sender, NotifyCollectionChangedEventArgs e)
        {
            if (IsDeserializing)
            {
                return;
            }
    
            if (e.NewItems != null)
            {
                foreach (cCourtTypeDivision item in e.NewItems)
                {
                    item.Division = this;
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        if (!item.ChangeTracker.ChangeTrackingEnabled)
                        {
                            item.StartTracking();
                        }
                        ChangeTracker.RecordAdditionToCollectionProperties("CourtTypeDivisions", item);
                    }
                }
            }
    
            if (e.OldItems != null)
            {
                foreach (cCourtTypeDivision item in e.OldItems)
                {
                    if (ReferenceEquals(item.Division, this))
                    {
                        item.Division = null;
                    }
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        ChangeTracker.RecordRemovalFromCollectionProperties("CourtTypeDivisions", item);
                    }
                }
            }
        }

        #endregion

        public String ParentTableName
        {
            get { return null; }
            set {  } // Do nothing
        }

        public Int32? ParentTableID
        {
            get { return 0; }
            set {  } // Do nothing
        }
    }
}
