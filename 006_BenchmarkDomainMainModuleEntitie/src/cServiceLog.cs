/*
 * Holds one service log row as a self-tracking entity. Each data setter skips equal values, calls
 * PublishChanged, records the old value with the ChangeTracker (except the ServiceLogID key),
 * stores the new value and then marks the entity Modified and raises PropertyChanged. It has no
 * navigation properties, so a move to Deleted runs an empty ClearNavigationProperties. The static
 * NewJailServiceLog factory fills a new entry for the jail service with the deployment assembly
 * version, base directory, machine name and OS version, read through four helpers that each return
 * an error description instead of throwing. The deserialization hooks raise IsDeserializing while
 * the serializer populates members and enable tracking afterwards.
 */
namespace Benchmark.Domain.MainModule.Entities
{
    using System;
    using System.Collections.Generic;
    using FENRIZA.Domain.Core.Entities;
    using System.Runtime.Serialization;
    using System.Reflection;
    using System.Runtime.Serialization;

    /// <summary>
    /// No Metadata Documentation available.
    /// </summary>
    [DataContract(IsReference=true)]
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("STE-EF", ".NET 4.0")]
    [global::System.Diagnostics.CodeAnalysis.ExcludeFromCodeCoverage()]
    public class cServiceLog : Publisher, IObjectWithChangeTracker, global::System.ComponentModel.INotifyPropertyChanged, IPublisher
    {
        #region Private Fields

        /// <summary>
        /// Backs GlobalClass only and is not read anywhere else in this class.
        /// </summary>
        private g _globalClass;
        private int _serviceLogID;
        private string _serviceName;
        private string _serviceAction;
        private string _actionParameters;
        private string _actionResult;
        private string _info;
        private string _errorInfo;
        private string _serviceVersion;
        private string _serviceApplicationPath;
        private string _machineName;
        private string _oSVersion;
        private string _iPAddress;
        private Nullable<int> _createByUserID;
        private Nullable<global::System.DateTime> _createDate;
        private Nullable<int> _modifyByUserID;
        private Nullable<global::System.DateTime> _modifyDate;

        #endregion
        #region GlobalClass
        /// <summary>
        /// Plain accessor without change notification; lacking DataMember, it is not part of the
        /// serialized contract.
        /// </summary>
        public g GlobalClass
        {
            get { return _globalClass; }
            set { _globalClass = value;}
        }
        #endregion 
        #region TableName

        /// <summary>
        /// Fixed table name shared by every instance.
        /// </summary>
        public string TableName
        {
            get { return "tblServiceLog";}
        }

        #endregion        
        #region ID
        /// <summary>
        /// Returns ServiceLogID by formatting it and parsing it back, so 7 becomes "7" and then 7.
        /// A failed parse would leave num at 0.
        /// </summary>
        public int ID
        {
            get
            {
                int num = 0;
                Int32.TryParse(ServiceLogID.ToString(), out num);
                return num;
            }

        }
        #endregion 
        #region Primitive Properties
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [DataMember()]
        public int ServiceLogID
        {
            get
            {
                return _serviceLogID;
            }
            set
            {
                // Equal values return early, so re-assigning the same key never throws even when
                // tracking is on.
                if (_serviceLogID != value)
                {
                    // PublishChanged fires before the key check, so it runs even for an assignment
                    // that is then rejected.
                    PublishChanged("ServiceLogID", _serviceLogID, value);
                    // The key may change only while tracking is off or the entry is Added.
                    // NewJailServiceLog does not enable tracking, so its entries stay assignable
                    // until tracking starts.
                    if (ChangeTracker.ChangeTrackingEnabled && ChangeTracker.State != ObjectState.Added)
                    {
                        throw new InvalidOperationException("The property 'ServiceLogID' is part of the object's key and cannot be changed. Changes to key properties can only be made when the object is not being tracked or is in the Added state.");
                    }
                    _serviceLogID = value;
                    OnPropertyChanged("ServiceLogID");
                }
            }
        }
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [DataMember()]
        public string ServiceName
        {
            get
            {
                return _serviceName;
            }
            set
            {
                if (_serviceName != value)
                {
                    PublishChanged("ServiceName", _serviceName, value);
                    // The tracker gets the previous value before the field changes. The
                    // ChangeTracker getter creates the tracker on first use, so this line never
                    // meets a null tracker.
                    ChangeTracker.RecordOriginalValue("ServiceName", _serviceName);
                    _serviceName = value;
                    // Runs after the field is stored, so PropertyChanged handlers read the new
                    // value.
                    OnPropertyChanged("ServiceName");
                }
            }
        }
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [DataMember()]
        public string ServiceAction
        {
            get
            {
                return _serviceAction;
            }
            set
            {
                if (_serviceAction != value)
                {
                    PublishChanged("ServiceAction", _serviceAction, value);
                    ChangeTracker.RecordOriginalValue("ServiceAction", _serviceAction);
                    _serviceAction = value;
                    OnPropertyChanged("ServiceAction");
                }
            }
        }
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [DataMember()]
        public string ActionParameters
        {
            get
            {
                return _actionParameters;
            }
            set
            {
                if (_actionParameters != value)
                {
                    PublishChanged("ActionParameters", _actionParameters, value);
                    ChangeTracker.RecordOriginalValue("ActionParameters", _actionParameters);
                    _actionParameters = value;
                    OnPropertyChanged("ActionParameters");
                }
            }
        }
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [DataMember()]
        public string ActionResult
        {
            get
            {
                return _actionResult;
            }
            set
            {
                if (_actionResult != value)
                {
                    PublishChanged("ActionResult", _actionResult, value);
                    ChangeTracker.RecordOriginalValue("ActionResult", _actionResult);
                    _actionResult = value;
                    OnPropertyChanged("ActionResult");
                }
            }
        }
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [DataMember()]
        public string Info
        {
            get
            {
                return _info;
            }
            set
            {
                if (_info != value)
                {
                    PublishChanged("Info", _info, value);
                    ChangeTracker.RecordOriginalValue("Info", _info);
                    _info = value;
                    OnPropertyChanged("Info");
                }
            }
        }
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [DataMember()]
        public string ErrorInfo
        {
            get
            {
                return _errorInfo;
            }
            set
            {
                if (_errorInfo != value)
                {
                    PublishChanged("ErrorInfo", _errorInfo, value);
                    ChangeTracker.RecordOriginalValue("ErrorInfo", _errorInfo);
                    _errorInfo = value;
                    OnPropertyChanged("ErrorInfo");
                }
            }
        }
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [DataMember()]
        public string ServiceVersion
        {
            get
            {
                return _serviceVersion;
            }
            set
            {
                if (_serviceVersion != value)
                {
                    PublishChanged("ServiceVersion", _serviceVersion, value);
                    ChangeTracker.RecordOriginalValue("ServiceVersion", _serviceVersion);
                    _serviceVersion = value;
                    OnPropertyChanged("ServiceVersion");
                }
            }
        }
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [DataMember()]
        public string ServiceApplicationPath
        {
            get
            {
                return _serviceApplicationPath;
            }
            set
            {
                if (_serviceApplicationPath != value)
                {
                    PublishChanged("ServiceApplicationPath", _serviceApplicationPath, value);
                    ChangeTracker.RecordOriginalValue("ServiceApplicationPath", _serviceApplicationPath);
                    _serviceApplicationPath = value;
                    OnPropertyChanged("ServiceApplicationPath");
                }
            }
        }
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [DataMember()]
        public string MachineName
        {
            get
            {
                return _machineName;
            }
            set
            {
                if (_machineName != value)
                {
                    PublishChanged("MachineName", _machineName, value);
                    ChangeTracker.RecordOriginalValue("MachineName", _machineName);
                    _machineName = value;
                    OnPropertyChanged("MachineName");
                }
            }
        }
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [DataMember()]
        public string OSVersion
        {
            get
            {
                return _oSVersion;
            }
            set
            {
                if (_oSVersion != value)
                {
                    PublishChanged("OSVersion", _oSVersion, value);
                    ChangeTracker.RecordOriginalValue("OSVersion", _oSVersion);
                    _oSVersion = value;
                    OnPropertyChanged("OSVersion");
                }
            }
        }
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [DataMember()]
        public string IPAddress
        {
            get
            {
                return _iPAddress;
            }
            set
            {
                if (_iPAddress != value)
                {
                    PublishChanged("IPAddress", _iPAddress, value);
                    ChangeTracker.RecordOriginalValue("IPAddress", _iPAddress);
                    _iPAddress = value;
                    OnPropertyChanged("IPAddress");
                }
            }
        }
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [DataMember()]
        public Nullable<int> CreateByUserID
        {
            get
            {
                return _createByUserID;
            }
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
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [DataMember()]
        public Nullable<global::System.DateTime> CreateDate
        {
            get
            {
                // An unset creation date reads as the current time, so the getter never yields
                // null and two reads of an unset field can differ.
                if (!_createDate.HasValue) return DateTime.Now;
                return _createDate;
            }
            set
            {
                // The comparison uses the stored field, not the getter, so assigning null to an
                // unset date does nothing.
                if (_createDate != value)
                {
                    PublishChanged("CreateDate", _createDate, value);
                    ChangeTracker.RecordOriginalValue("CreateDate", _createDate);
                    _createDate = value;
                    OnPropertyChanged("CreateDate");
                }
            }
        }
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [DataMember()]
        public Nullable<int> ModifyByUserID
        {
            get
            {
                return _modifyByUserID;
            }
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
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [DataMember()]
        public Nullable<global::System.DateTime> ModifyDate
        {
            get
            {
                // Same fallback as CreateDate: a null field reads as DateTime.Now while staying
                // null in storage.
                if (!_modifyDate.HasValue) return DateTime.Now;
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

        #endregion
        #region ChangeTracking
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        protected virtual void OnPropertyChanged(String propertyName)
        {
            // Any state other than Added or Deleted becomes Modified, so an Added entry keeps its
            // state through the factory's assignments.
            if (ChangeTracker.State != ObjectState.Added && ChangeTracker.State != ObjectState.Deleted)
            {
                ChangeTracker.State = ObjectState.Modified;
            }
            if (_propertyChanged != null)
            {
               _propertyChanged(this, new global::System.ComponentModel.PropertyChangedEventArgs(propertyName));
            }
        }
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        protected virtual void OnNavigationPropertyChanged(String propertyName)
        {
            // Raises the event without touching the tracker state; no property of this class calls
            // it.
            if (_propertyChanged != null)
            {
               _propertyChanged(this, new global::System.ComponentModel.PropertyChangedEventArgs(propertyName));
            }
        }
        /// <summary>
        /// Explicit interface event; subscribers must cast to INotifyPropertyChanged, and handlers
        /// land in the private _propertyChanged field.
        /// </summary>
        event global::System.ComponentModel.PropertyChangedEventHandler global::System.ComponentModel.INotifyPropertyChanged.PropertyChanged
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
        private event global::System.ComponentModel.PropertyChangedEventHandler _propertyChanged;
        private ObjectChangeTracker _changeTracker;
        
        [DataMember()]
        public ObjectChangeTracker ChangeTracker
        {
            get
            {
                // The tracker is created lazily and subscribed to state changes the first time any
                // member reads it.
                if (_changeTracker == null)
                {
                    _changeTracker = new ObjectChangeTracker();
                    _changeTracker.ObjectStateChanging += HandleObjectStateChanging;
                }
                return _changeTracker;
            }
            set
            {
                // Unsubscribes from the previous tracker before storing the new one, so a replaced
                // tracker's state changes no longer reach this entry. A null value leaves the next
                // read to create a new tracker.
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
			// Only a move to Deleted reacts, and it calls ClearNavigationProperties, which has
			// nothing to clear in this class.
			if (e.NewState == ObjectState.Deleted)
            {
                ClearNavigationProperties();
            }
        }

        protected bool IsDeserializing { get; private set;  }
        [OnDeserializing()]
        public void OnDeserializingMethod(StreamingContext context)
        {
            // Raised when deserialization starts. No member of this class reads IsDeserializing,
            // but derived types can through the protected getter.
            this.IsDeserializing = true;
        }
        [OnDeserialized()]
        public void OnDeserializedMethod(StreamingContext context)
        {
            // Ends the deserializing phase and then enables tracking, so a deserialized entry
            // records edits while one built by NewJailServiceLog does not until tracking is turned
            // on.
            this.IsDeserializing = false;
            this.ChangeTracker.ChangeTrackingEnabled = true;
        }


        /// <summary>
        /// Clears the ICollection, IList and object navigation properties currently populated in the POCO graph
        /// </summary>
        protected virtual void ClearNavigationProperties()
        {
        }

        #endregion
        #region Convenience Methods
        /// <summary>
        /// Builds the entry through the public setters, so each assignment passes through
        /// PublishChanged, the tracker and OnPropertyChanged. The first assignment creates the
        /// tracker.
        /// </summary>
        public static cServiceLog NewJailServiceLog(string serviceAction, int jailServiceUserPartyID, string bookingNumber)
        {
            cServiceLog clNew = new cServiceLog();
            // Every entry from this factory carries the same service name.
            clNew.ServiceName = "Jail Service";
            clNew.ServiceAction = serviceAction;
            // A null or empty booking number gives an empty string; otherwise the value is
            // labelled, so "B123" becomes "Booking Number: B123".
            clNew.ActionParameters = string.IsNullOrEmpty(bookingNumber) ? "" : "Booking Number: " + bookingNumber;
            // Fields without input are set to empty strings, not left null.
            clNew.ActionResult = "";
            clNew.Info = "";
            clNew.ErrorInfo = "";
            // Each helper returns either the value or an error description, so these four fields
            // may hold error text instead of the expected data.
            clNew.ServiceVersion = GetServiceVersion();
            clNew.ServiceApplicationPath = GetServiceApplicationPath();
            clNew.MachineName = GetMachineName();
            clNew.OSVersion = GetOSVersion();
            clNew.IPAddress = "";
            // The same ID is stored as both creator and modifier.
            clNew.CreateByUserID = jailServiceUserPartyID;
            // DateTime.Now is read separately for each date, so CreateDate and ModifyDate can
            // differ by a few ticks.
            clNew.CreateDate = DateTime.Now;
            clNew.ModifyByUserID = jailServiceUserPartyID;
            clNew.ModifyDate = DateTime.Now;
            return clNew;
        }

        private static string GetServiceVersion()
        {
            // Returned unchanged only if both steps below succeed without assigning, which they do
            // not; each path assigns a value.
            string serviceVersion = string.Empty;
            try
            {
                // RelativeSearchPath is null when the domain has no private bin path. Path.Combine
                // then throws ArgumentNullException and the catch below supplies the message.
                var versionInfo = System.IO.Path.Combine(AppDomain.CurrentDomain.RelativeSearchPath, "Benchmark.DistributedServices.Deployment.dll");
                serviceVersion = AssemblyName.GetAssemblyName(versionInfo).Version.ToString();
            }
            catch (Exception ex)
            {
                // The full exception text, stack trace included, replaces the version, so callers
                // get a string in every case.
                serviceVersion = string.Format("Could not determine ServiceVersion! Error: {0}", ex.ToString());
            }
            return serviceVersion;
        }

        private static string GetMachineName()
        {
            string machineName = string.Empty;
            try
            {
                // Environment.MachineName throws InvalidOperationException when the name cannot be
                // obtained; that and any other exception are turned into text below.
                machineName = Environment.MachineName;
            }
            catch (Exception ex)
            {
                // Uses the same error-text pattern as the other helpers, so the MachineName field
                // is never left empty because of a failure.
                machineName = string.Format("Could not determine MachineName! Error: {0}", ex.ToString());
            }
            return machineName;
        }

        private static string GetOSVersion()
        {
            string osVersion = string.Empty;
            try
            {
                // VersionString combines platform, version and service pack into one string.
                osVersion = Environment.OSVersion.VersionString;
            }
            catch (Exception ex)
            {
                osVersion = string.Format("Could not determine OSVersion! Error: {0}", ex.ToString());
            }
            return osVersion;
        }

        private static string GetServiceApplicationPath()
        {
            string appPath = string.Empty;
            try
            {
                // The base directory that the assembly resolver probes; it can differ from the
                // RelativeSearchPath used for the version lookup.
                appPath = AppDomain.CurrentDomain.BaseDirectory;
            }
            catch (Exception ex)
            {
                // Any exception is reported as text in ServiceApplicationPath rather than escaping
                // the factory.
                appPath = string.Format("Could not determine ServiceApplicationPath! Error: {0}", ex.ToString());
            }
            return appPath;
        }
        #endregion 
        #region Parent, TableName, ID
        /// <summary>
        /// Always null; values assigned to the setter are dropped.
        /// </summary>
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
        /// <summary>
        /// Always returns 0 rather than null, and the setter ignores its value.
        /// </summary>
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
