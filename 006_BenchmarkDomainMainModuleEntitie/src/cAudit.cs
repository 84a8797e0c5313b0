namespace Benchmark.Domain.MainModule.Entities
{
    #region Namespace Dependencies

    using System;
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
    [GeneratedCode("STE-EF", ".NET 4.0")]
    [ExcludeFromCodeCoverage]
    public class cAudit : Publisher, IObjectWithChangeTracker, INotifyPropertyChanged, IPublisher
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
                return "tblAudit";
            }
        }
        #endregion
        #region ID Implementation
        public int ID
        {
            get
            {
                int id = 0;
                int.TryParse(this.AuditID.ToString(), out id);
                return id;
            }
        }
        #endregion
        #region Primitive Properties

        [DataMember]
        public int AuditID
        {
            get { return _auditID; }
            set
            {
                if (_auditID != value)
                {
                    this.PublishChanged("AuditID", _auditID, value);
                    if (ChangeTracker.ChangeTrackingEnabled && ChangeTracker.State != ObjectState.Added)
                    {
                        throw new InvalidOperationException("The property 'AuditID' is part of the object's key and cannot be changed. Changes to key properties can only be made when the object is not being tracked or is in the Added state.");
                    }
                    _auditID = value;
                    OnPropertyChanged("AuditID");
                }
            }
        }
        private int _auditID;
    
        [DataMember]
        public string SourceTableName
        {
            get { return _sourceTableName; }
            set
            {
                if (_sourceTableName != value)
                {
                    this.PublishChanged("SourceTableName", _sourceTableName, value);
                    ChangeTracker.RecordOriginalValue("SourceTableName", _sourceTableName);
                    _sourceTableName = value;
                    OnPropertyChanged("SourceTableName");
                }
            }
        }
        private string _sourceTableName;
    
        [DataMember]
        public Nullable<int> SourceTableID
        {
            get { return _sourceTableID; }
            set
            {
                if (_sourceTableID != value)
                {
                    this.PublishChanged("SourceTableID", _sourceTableID, value);
                    ChangeTracker.RecordOriginalValue("SourceTableID", _sourceTableID);
                    _sourceTableID = value;
                    OnPropertyChanged("SourceTableID");
                }
            }
        }
        private Nullable<int> _sourceTableID;
    
        [DataMember]
        public string ParentTableName
        {
            get { return _parentTableName; }
            set
            {
                if (_parentTableName != value)
                {
                    this.PublishChanged("ParentTableName", _parentTableName, value);
                    ChangeTracker.RecordOriginalValue("ParentTableName", _parentTableName);
                    _parentTableName = value;
                    OnPropertyChanged("ParentTableName");
                }
            }
        }
        private string _parentTableName;
    
        [DataMember]
        public Nullable<int> ParentTableID
        {
            get { return _parentTableID; }
            set
            {
                if (_parentTableID != value)
                {
                    this.PublishChanged("ParentTableID", _parentTableID, value);
                    ChangeTracker.RecordOriginalValue("ParentTableID", _parentTableID);
                    _parentTableID = value;
                    OnPropertyChanged("ParentTableID");
                }
            }
        }
        private Nullable<int> _parentTableID;

        [DataMember]
        public string Action
        {
            get { return _action; }
            set
            {
                if (_action != value)
                {
                    this.PublishChanged("Action", _action, value);
                    ChangeTracker.RecordOriginalValue("Action", _action);
                    _action = value;
                    OnPropertyChanged("Action");
                }
            }
        }
        private string _action;

        [DataMember]
        public string OldXml
        {
            get { return _oldXml; }
            set
            {
                if (_oldXml != value)
                {
                    this.PublishChanged("OldXml", _oldXml, value);
                    ChangeTracker.RecordOriginalValue("OldXml", _oldXml);
                    _oldXml = value;
                    OnPropertyChanged("OldXml");
                }
            }
        }
        private string _oldXml;
    
        [DataMember]
        public string NewXml
        {
            get { return _newXml; }
            set
            {
                if (_newXml != value)
                {
                    this.PublishChanged("NewXml", _newXml, value);
                    ChangeTracker.RecordOriginalValue("NewXml", _newXml);
                    _newXml = value;
                    OnPropertyChanged("NewXml");
                }
            }
        }
        private string _newXml;
    
        [DataMember]
        public Nullable<int> LoginHistoryID
        {
            get { return _loginHistoryID; }
            set
            {
                if (_loginHistoryID != value)
                {
                    this.PublishChanged("LoginHistoryID", _loginHistoryID, value);
                    ChangeTracker.RecordOriginalValue("LoginHistoryID", _loginHistoryID);
                    _loginHistoryID = value;
                    OnPropertyChanged("LoginHistoryID");
                }
            }
        }
        private Nullable<int> _loginHistoryID;

        [DataMember]
        public Nullable<bool> OBTS
        {
            get { return _oBTS; }
            set
            {
                if (_oBTS != value)
                {
                    this.PublishChanged("OBTS", _oBTS, value);
                    ChangeTracker.RecordOriginalValue("OBTS", _oBTS);
                    _oBTS = value;
                    OnPropertyChanged("OBTS");
                }
            }
        }
        private Nullable<bool> _oBTS;
    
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
        }

        #endregion

        #region IPublisher Members

        public Nullable<int> ModifyByUserID
        {
            get { return 0; }
            set { }
        }

        public Nullable<DateTime> ModifyDate
        {
            get { return default(Nullable<DateTime>); }
            set { }
        }

        #endregion
    }
}
