namespace Benchmark.Domain.MainModule.Entities
{
    #region Namespace Dependencies

	using System;
	using System.Collections.Generic;
	using System.Runtime.Serialization;
	using System.ComponentModel;
	using System.CodeDom.Compiler;
	using System.Diagnostics.CodeAnalysis;

    using FENRIZA.Utilities;
    using FENRIZA.Domain.Core;
    using FENRIZA.Domain.Core.Entities;

    using Benchmark.Domain.MainModule.Entities;

    
    #endregion

    [DataContract(IsReference = true)]
    [KnownType(typeof(cStatute))]
    [GeneratedCode("STE-EF", ".NET 4.0")]
    [ExcludeFromCodeCoverage]
	public class cAgencyStatute : Publisher, IObjectWithChangeTracker, INotifyPropertyChanged, IPublisher
	{
        #region GlobalClass Implementation

        private g _globalClass;
        public g GlobalClass
        {
            get { return _globalClass; }
            set { _globalClass = value; }
        }

        #endregion

        #region Table Name Implementation
        public string TableName
        {
            get
            {
                return "tblAgencyStatute";
            }
        }
        #endregion
        #region ID Implementation
        public int ID
        {
            get
            {
                int id = 0;
                int.TryParse(this.AgencyStatuteID.ToString(), out id);
                return id;
            }
        }
        #endregion
        #region Primitive Properties

        [DataMember]
        public int AgencyStatuteID
        {
            get { return _agencyStatuteID; }
            set
            {
                if (_agencyStatuteID != value)
                {
                    this.PublishChanged("AgencyStatuteID", _agencyStatuteID, value);
                    if (ChangeTracker.ChangeTrackingEnabled && ChangeTracker.State != ObjectState.Added)
                    {
                        throw new InvalidOperationException("The property 'AgencyStatuteID' is part of the object's key and cannot be changed. Changes to key properties can only be made when the object is not being tracked or is in the Added state.");
                    }
                    _agencyStatuteID = value;
                    OnPropertyChanged("AgencyStatuteID");
                }
            }
        }
        private int _agencyStatuteID;
    
        [DataMember]
        public Nullable<int> AgencyID
        {
            get { return _agencyID; }
            set
            {
                if (_agencyID != value)
                {
                    this.PublishChanged("AgencyID", _agencyID, value);
                    ChangeTracker.RecordOriginalValue("AgencyID", _agencyID);
                    _agencyID = value;
                    OnPropertyChanged("AgencyID");
                }
            }
        }
        private Nullable<int> _agencyID;
    
        [DataMember]
        public string AgencyStatuteCode
        {
            get { return _agencyStatuteCode; }
            set
            {
                if (_agencyStatuteCode != value)
                {
                    this.PublishChanged("AgencyStatuteCode", _agencyStatuteCode, value);
                    ChangeTracker.RecordOriginalValue("AgencyStatuteCode", _agencyStatuteCode);
                    _agencyStatuteCode = value;
                    OnPropertyChanged("AgencyStatuteCode");
                }
            }
        }
        private string _agencyStatuteCode;
    
        [DataMember]
        public string AgencyStatuteDescription
        {
            get { return _agencyStatuteDescription; }
            set
            {
                if (_agencyStatuteDescription != value)
                {
                    this.PublishChanged("AgencyStatuteDescription", _agencyStatuteDescription, value);
                    ChangeTracker.RecordOriginalValue("AgencyStatuteDescription", _agencyStatuteDescription);
                    _agencyStatuteDescription = value;
                    OnPropertyChanged("AgencyStatuteDescription");
                }
            }
        }
        private string _agencyStatuteDescription;
    
        [DataMember]
        public Nullable<int> StatuteID
        {
            get { return _statuteID; }
            set
            {
                if (_statuteID != value)
                {
                    this.PublishChanged("StatuteID", _statuteID, value);
                    ChangeTracker.RecordOriginalValue("StatuteID", _statuteID);
                    if (!IsDeserializing)
                    {
                        if (Statute != null && Statute.StatuteID != value)
                        {
                            Statute = null;
                        }
                    }
                    _statuteID = value;
                    OnPropertyChanged("StatuteID");
                }
            }
        }
        private Nullable<int> _statuteID;
    
        [DataMember]
        public Nullable<int> CreateByUserID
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
        private Nullable<int> _createByUserID;
    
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
                    this.PublishChanged("CreateDate", _createDate, value);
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
                    this.PublishChanged("ModifyByUserID", _modifyByUserID, value);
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
                    this.PublishChanged("ModifyDate", _modifyDate, value);
                    ChangeTracker.RecordOriginalValue("ModifyDate", _modifyDate);
                    _modifyDate = value;
                    OnPropertyChanged("ModifyDate");
                }
            }
        }
        private Nullable<System.DateTime> _modifyDate;
    
        [DataMember]
        public string ViolationCode
        {
            get { return _violationCode; }
            set
            {
                if (_violationCode != value)
                {
                    this.PublishChanged("ViolationCode", _violationCode, value);
                    ChangeTracker.RecordOriginalValue("ViolationCode", _violationCode);
                    _violationCode = value;
                    OnPropertyChanged("ViolationCode");
                }
            }
        }
        private string _violationCode;

        #endregion
        #region Navigation Properties
    
        [DataMember]
        public cStatute Statute
        {
            get { return _statute; }
            set
            {
                if (!ReferenceEquals(_statute, value))
                {
                    var previousValue = _statute;
                    _statute = value;
                    FixupStatute(previousValue);
                    OnNavigationPropertyChanged("Statute");
                }
            }
        }
        private cStatute _statute;

        #endregion
        #region Change Tracking
    
        #region Private
    
        private FENRIZA.Domain.Core.Entities.ObjectChangeTracker changeTracker;

        private  event PropertyChangedEventHandler _propertyChanged;
        #endregion


        #region ChangeTracking Methods
    
        protected virtual void OnPropertyChanged(string propertyName)
        {
            if (this.ChangeTracker.State != ObjectState.Added && this.ChangeTracker.State != ObjectState.Deleted)
            {
                this.ChangeTracker.State = ObjectState.Modified;
            }
            if (_propertyChanged != null)
            {
                _propertyChanged(this, new PropertyChangedEventArgs(propertyName));
            }
        }

        protected virtual void OnNavigationPropertyChanged(String propertyName)
        {
            if (this._propertyChanged != null)
            {
                this._propertyChanged(this, new PropertyChangedEventArgs(propertyName));
            }
        }
    
        #endregion

        #region INotifyPropertyChanged Members
    
        /// <summary>
        /// Occurs when a property value changes.
        /// </summary>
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

        #endregion

        [DataMember]
        public FENRIZA.Domain.Core.Entities.ObjectChangeTracker ChangeTracker
        {
            get
            {
				if (this.changeTracker == null)
				{
					this.changeTracker = new FENRIZA.Domain.Core.Entities.ObjectChangeTracker();
					this.changeTracker.ObjectStateChanging += HandleObjectStateChanging;
				}
				return this.changeTracker;
            }
            set
            {
				if (this.changeTracker != null)
				{
					this.changeTracker.ObjectStateChanging -= HandleObjectStateChanging;
				}
				this.changeTracker = value;
				if (this.changeTracker != null)
				{
					this.changeTracker.ObjectStateChanging += HandleObjectStateChanging;
				}
            }
        }
    
        private void HandleObjectStateChanging(object sender, FENRIZA.Domain.Core.Entities.ObjectStateChangingEventArgs e)
        {
            if (e.NewState == ObjectState.Deleted)
            {
                ClearNavigationProperties();
            }
        }
        #endregion


        #region Deserialization Implementation
    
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
            Statute = null;
        }

        private void FixupStatute(cStatute previousValue, bool skipKeys = false)
        {
            if (IsDeserializing)
            {
                return;
            }
    
            if (Statute != null)
            {
                StatuteID = Statute.StatuteID;
            }
            else if (!skipKeys)
            {
                StatuteID = null;
            }
    
            if (ChangeTracker.ChangeTrackingEnabled)
            {
                if (ChangeTracker.OriginalValues.ContainsKey("Statute")
                    && ChangeTracker.OriginalValues["Statute"] == Statute)
                {
                    ChangeTracker.OriginalValues.Remove("Statute");
                }
                else
                {
                    ChangeTracker.RecordOriginalValue("Statute", previousValue);
                }

                
                if (Statute != null && !Statute.ChangeTracker.ChangeTrackingEnabled)
                {
                    Statute.StartTracking();
                }
            }
        }
    
        #endregion
        #region IPublisher Members

        public string ParentTableName
        {
            // This record has no parent record. So, this is left purposely blank.
            get { return null; }
            set { }
        }

        public Nullable<int> ParentTableID
        {
            // This record has no parent record. So, this is set = 0 purposely.
            get { return 0; }
            set { }
        }

        #endregion
    }
}
