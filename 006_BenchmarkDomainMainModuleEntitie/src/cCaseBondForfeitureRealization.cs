using FENRIZA.Domain.Core.Entities;
using System;
using System.Collections.Generic;
using System.Linq;
using System.ComponentModel;
using System.Runtime.Serialization;
using System.CodeDom.Compiler;
using System.Diagnostics.CodeAnalysis;

namespace Benchmark.Domain.MainModule.Entities
{
    [DataContract(IsReference = true)]
    [GeneratedCode("STE-EF", ".NET 4.0")]
    [ExcludeFromCodeCoverage]
    [KnownType(typeof(cCaseBond))]
    public class cCaseBondForfeitureRealization : Publisher, IObjectWithChangeTracker, INotifyPropertyChanged, IPublisher
    {
        private g _globalClass;
        private int _caseBondForfeitureRealizationID;
        private int? _caseBondID;
        private int? _bondTypeForfeitureRealizationScheduleID;
        private int? _sequence;
        private DateTime? _realizationDate;
        private decimal? _realizationAmount;
        private decimal? _scheduledAmount;
        private decimal? _actualAmount;
        private DateTime? _actualDate;
        private int? _transactionID;
        private int? _createByUserID;
        private DateTime? _createDate;
        private int? _modifyByUserID;
        private DateTime? _modifyDate;

        public g GlobalClass
        {
            get { return _globalClass; }
            set { _globalClass = value; }
        }

        public string TableName
        {
            get { return "tblCasebondForfeitureRealization"; }
        }

        public int ID
        {
            get
            {
                int rVal = 0;
                int.TryParse(this.CaseBondForfeitureRealizationID.ToString(), out rVal);
                return rVal;
            }
        }

        [DataMember]
        public int CaseBondForfeitureRealizationID
        {
            get { return _caseBondForfeitureRealizationID; }
            set
            {
                if (_caseBondForfeitureRealizationID != value)
                {
                    PublishChanged("CaseBondForfeitureRealizationID", _caseBondForfeitureRealizationID, value);
                    if (ChangeTracker.ChangeTrackingEnabled && ChangeTracker.State != ObjectState.Added)
                    {
                        throw new InvalidOperationException("The property 'CaseBondForfeitureRealizationID' is part of the object's key and cannot be changed. Changes to key properties can only be made when the object is not being tracked or is in the Added state.");
                    }
                    _caseBondForfeitureRealizationID = value;
                    OnPropertyChanged("CaseBondForfeitureRealizationID");
                }
            }
        }

        [DataMember]
        public int? CaseBondID
        {
            get { return _caseBondID; }
            set
            {
                if (_caseBondID != value)
                {
                    PublishChanged("CaseBondID", _caseBondID, value);
                    ChangeTracker.RecordOriginalValue("CaseBondID", _caseBondID);
                    if (!IsDeserializing)
                    {
                        if (this.CaseBond != null && this.CaseBond.CaseBondID != value)
                        {
                            this.CaseBond = null;
                        }
                    }
                    _caseBondID = value;
                    OnPropertyChanged("CaseBondID");
                }
            }
        }

        [DataMember]
        public int? BondTypeForfeitureRealizationScheduleID
        {
            get { return _bondTypeForfeitureRealizationScheduleID; }
            set
            {
                if (_bondTypeForfeitureRealizationScheduleID != value)
                {
                    PublishChanged("BondTypeForfeitureRealizationScheduleID", _bondTypeForfeitureRealizationScheduleID, value);
                    ChangeTracker.RecordOriginalValue("BondTypeForfeitureRealizationScheduleID", _bondTypeForfeitureRealizationScheduleID);
                    _bondTypeForfeitureRealizationScheduleID = value;
                    OnPropertyChanged("BondTypeForfeitureRealizationScheduleID");
                }
            }
        }

        [DataMember]
        public int? Sequence
        {
            get { return _sequence; }
            set
            {
                if (_sequence != value)
                {
                    PublishChanged("Sequence", _sequence, value);
                    ChangeTracker.RecordOriginalValue("Sequence", _sequence);
                    _sequence = value;
                    OnPropertyChanged("Sequence");
                }
            }
        }

        [DataMember]
        public DateTime? RealizationDate
        {
            get { return _realizationDate; }
            set
            {
                if (_realizationDate != value)
                {
                    PublishChanged("RealizationDate", _realizationDate, value);
                    ChangeTracker.RecordOriginalValue("RealizationDate", _realizationDate);
                    _realizationDate = value;
                    OnPropertyChanged("RealizationDate");
                }
            }
        }

        [DataMember]
        public decimal? RealizationAmount
        {
            get { return _realizationAmount; }
            set
            {
                if (_realizationAmount != value)
                {
                    PublishChanged("RealizationAmount", _realizationAmount, value);
                    ChangeTracker.RecordOriginalValue("RealizationAmount", _realizationAmount);
                    _realizationAmount = value;
                    OnPropertyChanged("RealizationAmount");
                }
            }
        }

        [DataMember]
        public decimal? ScheduledAmount
        {
            get { return _scheduledAmount; }
            set
            {
                if (_scheduledAmount != value)
                {
                    PublishChanged("ScheduledAmount", _scheduledAmount, value);
                    ChangeTracker.RecordOriginalValue("ScheduledAmount", _scheduledAmount);
                    _scheduledAmount = value;
                    OnPropertyChanged("ScheduledAmount");
                }
            }
        }

        [DataMember]
        public decimal? ActualAmount
        {
            get { return _actualAmount; }
            set
            {
                if (_actualAmount != value)
                {
                    PublishChanged("ActualAmount", _actualAmount, value);
                    ChangeTracker.RecordOriginalValue("ActualAmount", _actualAmount);
                    _actualAmount = value;
                    OnPropertyChanged("ActualAmount");
                }
            }
        }

        [DataMember]
        public DateTime? ActualDate
        {
            get { return _actualDate; }
            set
            {
                if (_actualDate != value)
                {
                    PublishChanged("ActualDate", _actualDate, value);
                    ChangeTracker.RecordOriginalValue("ActualDate", _actualDate);
                    _actualDate = value;
                    OnPropertyChanged("ActualDate");
                }
            }
        }

        [DataMember]
        public int? TransactionID
        {
            get { return _transactionID; }
            set
            {
                if (_transactionID != value)
                {
                    PublishChanged("TransactionID", _transactionID, value);
                    ChangeTracker.RecordOriginalValue("TransactionID", _transactionID);
                    _transactionID = value;
                    OnPropertyChanged("TransactionID");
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
                    PublishChanged("CreateByUserID", _createByUserID, value);
                    ChangeTracker.RecordOriginalValue("CreateByUserID", _createByUserID);
                    _createByUserID = value;
                    OnPropertyChanged("CreateByUserID");
                }
            }
        }

        [DataMember]
        public DateTime? CreateDate
        {
            get { if (_createDate == null) { return DateTime.Now; } else { return _createDate; } }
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
        public int? ModifyByUserID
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
        public DateTime? ModifyDate
        {
            get { if (_modifyDate == null) { return DateTime.Now; } else { return _modifyDate; } }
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

        #region Navigation Properties

        private cCaseBond _caseBond;

        [DataMember]
        public cCaseBond CaseBond
        {
            get { return _caseBond; }
            set
            {
                if (!ReferenceEquals(_caseBond, value))
                {
                    var previousValue = _caseBond;
                    _caseBond = value;
                    FixupCaseBond(previousValue);
                    OnNavigationPropertyChanged("CaseBond");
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

        // This entity implements an internal change tracker directly instead of inheriting from EntityBase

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
            CaseBond = null;
        }

        #endregion

        #region Association Fixup
    
        private void FixupCaseBond(cCaseBond previousValue, bool skipKeys = false)
        {
            if (IsDeserializing)
            {
                return;
            }

            if (previousValue != null && previousValue.CaseBondForfeitureRealizations.Contains(this))
            {
                previousValue.CaseBondForfeitureRealizations.Remove(this);
            }

            if (CaseBond != null)
            {
                if (!CaseBond.CaseBondForfeitureRealizations.Contains(this))
                {
                    CaseBond.CaseBondForfeitureRealizations.Add(this);
                }
                if (CaseBondID != CaseBond.CaseBondID)
                {
                    CaseBondID = CaseBond.CaseBondID;
                }
            }
            else if (!skipKeys)
            {
                CaseBondID = null;
            }

            if (ChangeTracker.ChangeTrackingEnabled)
            {
                if (ChangeTracker.OriginalValues.ContainsKey("CaseBond")
                    && (ChangeTracker.OriginalValues["CaseBond"] == CaseBond))
                {
                    ChangeTracker.OriginalValues.Remove("CaseBond");
                }
                else
                {
                    ChangeTracker.RecordOriginalValue("CaseBond", previousValue);
                }
                if (CaseBond != null && !CaseBond.ChangeTracker.ChangeTrackingEnabled)
                {
                    CaseBond.StartTracking();
                }
            }
        }

        #endregion

        public string ParentTableName
        {
            get { return null; }
            set { /* NOP */ }
        }

        public int? ParentTableID
        {
            get { return 0; }
            set { /* NOP */ }
        }
    }
}
