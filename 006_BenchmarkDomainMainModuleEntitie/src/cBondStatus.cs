using System;
using System.ComponentModel;
using System.Diagnostics.CodeAnalysis;
using System.Runtime.Serialization;
using System.CodeDom.Compiler;

namespace Benchmark.Domain.MainModule.Entities
{
    [DataContract(IsReference = true)]
    [GeneratedCode("STE-EF", ".NET 4.0")]
    [ExcludeFromCodeCoverage]
    public class cBondStatus : Publisher, FENRIZA.Domain.Core.Entities.IObjectWithChangeTracker, INotifyPropertyChanged, IPublisher
    {
        private g _globalClass;
        public g GlobalClass
        {
            get { return _globalClass; }
            set { _globalClass = value; }
        }
        public string TableName
        {
            get { return "tblBondStatus"; }
        }

        public int ID
        {

            get
            {
                int rv = 0;
                int.TryParse(this.BondStatusID.ToString(), out rv);
                return rv;
            }
        }

        
        #region Primitive Properties
    
        [DataMember]
        public int BondStatusID
        {
            get { return _bondStatusID; }
            set
            {
                if (_bondStatusID != value)
                {
                    PublishChanged("BondStatusID", _bondStatusID, value);

                    if (ChangeTracker.ChangeTrackingEnabled && ChangeTracker.State != FENRIZA.Domain.Core.Entities.ObjectState.Added)
                    {
                        throw new InvalidOperationException("The property 'BondStatusID' is part of the object's key and cannot be changed. Changes to key properties can only be made when the object is not being tracked or is in the Added state.");
                    }
                    _bondStatusID = value;
                    OnPropertyChanged("BondStatusID");
                }
            }
        }
        private int _bondStatusID;
    
        [DataMember]
        public Nullable<int> EnumBondStatus
        {
            get { return _enumBondStatus; }
            set
            {
                if (_enumBondStatus != value)
                {
                    PublishChanged("EnumBondStatus", _enumBondStatus, value);
                    ChangeTracker.RecordOriginalValue("EnumBondStatus", _enumBondStatus);
                    _enumBondStatus = value;
                    OnPropertyChanged("EnumBondStatus");
                }
            }
        }
        private Nullable<int> _enumBondStatus;
    
        [DataMember]
        public string BondStatus
        {
            get { return _bondStatus; }
            set
            {
                if (_bondStatus != value)
                {
                    PublishChanged("BondStatus", _bondStatus, value);

                    ChangeTracker.RecordOriginalValue("BondStatus", _bondStatus);
                    _bondStatus = value;
                    OnPropertyChanged("BondStatus");
                }
            }
        }
        private string _bondStatus;
    
        [DataMember]
        public string StatusDescription
        {
            get { return _statusDescription; }
            set
            {
                if (_statusDescription != value)
                {
                    PublishChanged("StatusDescription", _statusDescription, value);
                    ChangeTracker.RecordOriginalValue("StatusDescription", _statusDescription);
                    _statusDescription = value;
                    OnPropertyChanged("StatusDescription");
                }
            }
        }
        private string _statusDescription;
    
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

        #region ChangeTracking
    
        #region INotifyPropertyChanged Members
    
        protected virtual void OnPropertyChanged(String propertyName)
        {
            if (ChangeTracker.State != FENRIZA.Domain.Core.Entities.ObjectState.Added && ChangeTracker.State != FENRIZA.Domain.Core.Entities.ObjectState.Deleted)
            {
                ChangeTracker.State = FENRIZA.Domain.Core.Entities.ObjectState.Modified;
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
        [DataMember]
        public FENRIZA.Domain.Core.Entities.ObjectChangeTracker ChangeTracker
        {
            get
            {
                if (_changeTracker == null)
                {
                    _changeTracker = new FENRIZA.Domain.Core.Entities.ObjectChangeTracker();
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
        private FENRIZA.Domain.Core.Entities.ObjectChangeTracker _changeTracker;
    
        private void HandleObjectStateChanging(object sender, FENRIZA.Domain.Core.Entities.ObjectStateChangingEventArgs e)
        {
            if (e.NewState == FENRIZA.Domain.Core.Entities.ObjectState.Deleted)
            {
                ClearNavigationProperties();
            }
        }

        [OnDeserializing()]
        public void OnDeserializingMethod(StreamingContext context)
        {
            IsDeserializing = true;
        }
    
        [OnDeserialized()]
        public void OnDeserializedMethod(StreamingContext context)
        {
            IsDeserializing = false;
            ChangeTracker.ChangeTrackingEnabled = true;
        }

        protected bool IsDeserializing { get; private set; }

        protected virtual void ClearNavigationProperties()
        {
        }
        #endregion

        public string ParentTableName { get { return null; } set { } }
        public int? ParentTableID { get { return 0; } set { } }
    }
}
