/*
 * Holds one row of tblCaseProcessActionCaseCharge as a self-tracking, data-contract-serializable
 * entity that records original values and its own state as fields change. Each non-key scalar
 * setter follows one path: return if the value is unchanged, call PublishChanged with old and new
 * values, record the old value in ChangeTracker, store the new value, then call OnPropertyChanged,
 * which marks the entity Modified unless it is Added or Deleted. The CaseProcessAction reference
 * and the CaseProcessActionID key are kept in step in both directions. Setting the reference runs
 * FixupCaseProcessAction, which moves this object between parents' CaseProcessActionCaseCharges
 * collections and copies the parent's key. Setting the key to a value the loaded parent does not
 * have drops the reference. The deserialization callbacks suspend that fixup while the graph is
 * being read and switch tracking on once it is complete.
 */
namespace Benchmark.Domain.MainModule.Entities
{
    using System;
    using System.Collections.Generic;
    using System.ComponentModel;
    using System.Diagnostics.CodeAnalysis;
    using System.Runtime.Serialization;
    using FENRIZA.Domain.Core.Entities;

    #region Contexts

    /// <summary>
    /// No Metadata Documentation available.
    /// </summary>
    [DataContract(IsReference = true)]
    [KnownType(typeof(cCaseProcessAction))]
    [global::System.CodeDom.Compiler.GeneratedCode("STE-EF", ".NET 4.0")]
    [global::System.Diagnostics.CodeAnalysis.ExcludeFromCodeCoverage]
    public class cCaseProcessActionCaseCharge : Publisher, IObjectWithChangeTracker, INotifyPropertyChanged, IPublisher
    {
        #region Private Fields

        private g _globalClass;
        private int _caseProcessActionCaseChargeID;
        private int? _caseProcessActionID;
        private int? _caseChargeID;
        private decimal? _bondAmount;
        private string _releaseOptionCode;
        private string _extraditionRadiusCode;
        private int? _createByUserID;
        private DateTime? _createDate;
        private int? _modifyByUserID;
        private DateTime? _modifyDate;
        private cCaseProcessAction _caseProcessAction;

        #endregion


        #region Exposed Properties
        /// <summary>
        /// GlobalClass carries no [DataMember], so it is left out of the data contract, and its
        /// setter stores the value directly with no PublishChanged call, original-value record or
        /// state change.
        /// </summary>
        public g GlobalClass
        {
            get
            {
                return this._globalClass;
            }
            set
            {
                this._globalClass = value;
            }
        }

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        public string TableName
        {
            // Fixed table name for this entity type; it has no setter and is not serialized.
            get
            {
                return "tblCaseProcessActionCaseCharge";
            }
        }

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        public int ID
        {
            get
            {
                // Converts the int key to text and parses it back, so for a key of 42 the text
                // "42" yields 42; i starts at 0 as the fallback for TryParse.
                int i = 0;

                int.TryParse(this.CaseProcessActionCaseChargeID.ToString(), out i);

                return i;
            }
        }

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [DataMember]
        public int CaseProcessActionCaseChargeID
        {
            get
            {
                return _caseProcessActionCaseChargeID;
            }
            set
            {
                if (_caseProcessActionCaseChargeID != value)
                {
                    PublishChanged("CaseProcessActionCaseChargeID", (object)_caseProcessActionCaseChargeID, (object)value);

                    // Key guard: once tracking is on, the key may change only while the entity is
                    // in the Added state, while an untracked object can take any new key.
                    if (ChangeTracker.ChangeTrackingEnabled && ChangeTracker.State != ObjectState.Added)
                    {
                        throw new InvalidOperationException("The property 'CaseProcessActionCaseChargeID' is part of the object's key and cannot be changed. Changes to key properties can only be made when the object is not being tracked or is in the Added state.");
                    }

                    _caseProcessActionCaseChargeID = value;
                    OnPropertyChanged("CaseProcessActionCaseChargeID");
                }
            }
        }

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [DataMember]
        public int? CaseProcessActionID
        {
            get
            {
                return _caseProcessActionID;
            }
            set
            {
                if (_caseProcessActionID != value)
                {
                    PublishChanged("CaseProcessActionID", (object)_caseProcessActionID, (object)value);
                    // The value still in the field is the one recorded, so this call must come
                    // before the assignment below.
                    ChangeTracker.RecordOriginalValue("CaseProcessActionID", _caseProcessActionID);
                    if (!IsDeserializing)
                    {
                        // Worked example: the loaded parent has key 5 and the key is set to 7. The
                        // mismatch clears CaseProcessAction, and its fixup detaches this object
                        // from the parent and re-enters this setter with null. The field passes
                        // through null and then ends at 7 after the assignment below, leaving no
                        // parent reference. During deserialization this step is skipped, so the
                        // key and reference can arrive in either order.
                        if (CaseProcessAction != null && CaseProcessAction.CaseProcessActionID != value)
                        {
                            CaseProcessAction = null;
                        }
                    }
                    _caseProcessActionID = value;
                    OnPropertyChanged("CaseProcessActionID");
                }
            }
        }

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [DataMember]
        public int? CaseChargeID
        {
            get
            {
                return _caseChargeID;
            }
            set
            {
                if (_caseChargeID != value)
                {
                    PublishChanged("CaseChargeID", (object)_caseChargeID, (object)value);
                    ChangeTracker.RecordOriginalValue("CaseChargeID", _caseChargeID);
                    _caseChargeID = value;
                    OnPropertyChanged("CaseChargeID");
                }
            }
        }

        [DataMember]
        public decimal? BondAmount
        {
            get
            {
                return _bondAmount;
            }
            set
            {
                if (_bondAmount != value)
                {
                    PublishChanged("BondAmount", (object)_bondAmount, (object)value);
                    ChangeTracker.RecordOriginalValue("BondAmount", _bondAmount);
                    _bondAmount = value;
                    OnPropertyChanged("BondAmount");
                }
            }
        }
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [DataMember]
        public string ReleaseOptionCode
        {
            get
            {
                return _releaseOptionCode;
            }
            set
            {
                if (_releaseOptionCode != value)
                {
                    PublishChanged("ReleaseOptionCode", _releaseOptionCode, value);
                    ChangeTracker.RecordOriginalValue("ReleaseOptionCode", _releaseOptionCode);
                    _releaseOptionCode = value;
                    OnPropertyChanged("ReleaseOptionCode");
                }
            }
        }

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [DataMember]
        public string ExtraditionRadiusCode
        {
            get
            {
                return _extraditionRadiusCode;
            }
            set
            {
                if (_extraditionRadiusCode != value)
                {
                    PublishChanged("ExtraditionRadiusCode", _extraditionRadiusCode, value);
                    ChangeTracker.RecordOriginalValue("ExtraditionRadiusCode", _extraditionRadiusCode);
                    _extraditionRadiusCode = value;
                    OnPropertyChanged("ExtraditionRadiusCode");
                }
            }
        }

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [DataMember]
        public int? CreateByUserID
        {
            get
            {
                return _createByUserID;
            }
            set
            {
                if (_createByUserID != value)
                {
                    PublishChanged("CreateByUserID", (object)_createByUserID, (object)value);
                    ChangeTracker.RecordOriginalValue("CreateByUserID", _createByUserID);
                    _createByUserID = value;
                    OnPropertyChanged("CreateByUserID");
                }
            }
        }

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [DataMember]
        public DateTime? CreateDate
        {
            get
            {
                // With no stored date the getter returns the current time, so repeated reads of an
                // unset value differ, and the serializer, which reads through the getter, sends a
                // timestamp rather than null. The setter compares against the stored field, so
                // assigning null while it is unset does nothing.
                if (_createDate == null)
                {
                    return DateTime.Now;
                }

                return this._createDate;
            }
            set
            {
                if (_createDate != value)
                {
                    PublishChanged("CreateDate", (object)_createDate, (object)value);
                    ChangeTracker.RecordOriginalValue("CreateDate", _createDate);
                    _createDate = value;
                    OnPropertyChanged("CreateDate");
                }
            }
        }

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [DataMember]
        public int? ModifyByUserID
        {
            get
            {
                return _modifyByUserID;
            }
            set
            {
                if (_modifyByUserID != value)
                {
                    PublishChanged("ModifyByUserID", (object)_modifyByUserID, (object)value);
                    ChangeTracker.RecordOriginalValue("ModifyByUserID", _modifyByUserID);
                    _modifyByUserID = value;
                    OnPropertyChanged("ModifyByUserID");
                }
            }
        }

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [DataMember]
        public DateTime? ModifyDate
        {
            get
            {
                // Same fallback as CreateDate: an unset ModifyDate reads as DateTime.Now on every
                // access.
                if (_modifyDate == null)
                {
                    return DateTime.Now;
                }

                return this._modifyDate;
            }
            set
            {
                if (_modifyDate != value)
                {
                    PublishChanged("ModifyDate", (object)_modifyDate, (object)value);
                    ChangeTracker.RecordOriginalValue("ModifyDate", _modifyDate);
                    _modifyDate = value;
                    OnPropertyChanged("ModifyDate");
                }
            }
        }

        #region Navigation Properties

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [DataMember]
        public cCaseProcessAction CaseProcessAction
        {
            get
            {
                return _caseProcessAction;
            }
            set
            {
                // Reference identity decides whether the parent changed. The old parent is
                // captured before the field is overwritten so FixupCaseProcessAction can detach
                // this object from it afterwards.
                if (!ReferenceEquals(_caseProcessAction, value))
                {
                    var previousValue = _caseProcessAction;
                    _caseProcessAction = value;
                    FixupCaseProcessAction(previousValue);
                    OnNavigationPropertyChanged("CaseProcessAction");
                }
            }
        }

        protected virtual void OnPropertyChanged(String propertyName)
        {
            // Added stays Added so the object is still treated as new, and Deleted stays Deleted;
            // any other state becomes Modified. For example, an Unchanged entity whose BondAmount
            // changes turns Modified.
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
            // Unlike OnPropertyChanged this leaves the state alone; a parent swap reaches the
            // state through the CaseProcessActionID change that FixupCaseProcessAction makes.
            if (_propertyChanged != null)
            {
                _propertyChanged(this, new PropertyChangedEventArgs(propertyName));
            }
        }

        #endregion

        #endregion

        #region ChangeTracking

        #region INotifyPropertyChanged Members

        /// <summary>
        /// Backing delegate for the explicitly implemented PropertyChanged event, so handlers
        /// attach only through an INotifyPropertyChanged reference and are raised by the two
        /// notification methods above.
        /// </summary>
        event PropertyChangedEventHandler _propertyChanged;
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

        #region IObjectWithChangeTracker Members

        /// <summary>
        /// The ChangeTracker gets initialized by the OnDeserializedMethod, after 
        /// the object travels across the wire.
        /// </summary>
        [DataMember]
        public ObjectChangeTracker ChangeTracker
        {
            get
            {
                // Created lazily on first read, so any setter can use ChangeTracker without a null
                // check, and each new tracker is hooked to HandleObjectStateChanging at once.
                if (_changeTracker == null)
                {
                    _changeTracker = new ObjectChangeTracker();
                    _changeTracker.ObjectStateChanging += HandleObjectStateChanging;
                }
                return _changeTracker;
            }
            set
            {
                // Moves the handler from the outgoing tracker to the incoming one, so only the
                // current tracker can trigger navigation clearing. Assigning null leaves no
                // tracker until the next read creates a fresh one.
                if (_changeTracker != null)
                {
                    _changeTracker.ObjectStateChanging -= HandleObjectStateChanging;
                }
                this._changeTracker = value;
                if (_changeTracker != null)
                {
                    _changeTracker.ObjectStateChanging += HandleObjectStateChanging;
                }
            }
        }

        private void HandleObjectStateChanging(object sender, ObjectStateChangingEventArgs e)
        {
            // Entering Deleted clears the parent reference, which, through FixupCaseProcessAction,
            // removes this object from the parent's collection and sets CaseProcessActionID to
            // null.
            if (e.NewState == ObjectState.Deleted)
            {
                ClearNavigationProperties();
            }
        }

        #endregion

        #region Private

        private ObjectChangeTracker _changeTracker;


        /// <summary>
        /// true if the entity has been deserialized and the object graph is still being deserialized
        /// false if the instance was not deserialized
        /// </summary>
        protected bool IsDeserializing { get; private set; }

        [OnDeserializing]
        public void OnDeserializingMethod(StreamingContext context)
        {
            // Raised before any member is filled, so setters skip navigation cleanup and fixup
            // against a half-built graph.
            IsDeserializing = true;
        }

        [OnDeserialized]
        public void OnDeserializedMethod(StreamingContext context)
        {
            // The flag is cleared before tracking is enabled, so an object that arrives over the
            // wire is tracked from here on.
            IsDeserializing = false;
            ChangeTracker.ChangeTrackingEnabled = true;
        }

        protected virtual void ClearNavigationProperties()
        {
            CaseProcessAction = null;
        }

        /// <summary>
        /// The navigation setter passes only previousValue, so skipKeys is false on that path and a
        /// null parent clears CaseProcessActionID.
        /// </summary>
        private void FixupCaseProcessAction(cCaseProcessAction previousValue, bool skipKeys = false)
        {
            if (IsDeserializing)
            {
                return;
            }

            // The Contains checks keep the parent collections free of a second entry for this
            // object and skip work when a collection already matches.
            if (previousValue != null && previousValue.CaseProcessActionCaseCharges.Contains(this))
            {
                previousValue.CaseProcessActionCaseCharges.Remove(this);
            }

            if (CaseProcessAction != null)
            {
                if (!CaseProcessAction.CaseProcessActionCaseCharges.Contains(this))
                {
                    CaseProcessAction.CaseProcessActionCaseCharges.Add(this);
                }
                // The key is copied only when it differs, so its setter runs only for a real
                // change, and because the parent now matches, that setter keeps the reference.
                if (CaseProcessActionID != CaseProcessAction.CaseProcessActionID)
                {
                    CaseProcessActionID = CaseProcessAction.CaseProcessActionID;
                }
            }
            else if (!skipKeys)
            {
                CaseProcessActionID = null;
            }

            if (ChangeTracker.ChangeTrackingEnabled)
            {
                // Setting the parent back to the one recorded as original drops the entry, so the
                // reference no longer counts as changed; otherwise previousValue is recorded as
                // the original.
                if (ChangeTracker.OriginalValues.ContainsKey("CaseProcessAction") && (ChangeTracker.OriginalValues["CaseProcessAction"] == CaseProcessAction))
                {
                    ChangeTracker.OriginalValues.Remove("CaseProcessAction");
                }
                else
                {
                    ChangeTracker.RecordOriginalValue("CaseProcessAction", previousValue);
                }
                // A newly attached parent that is not yet tracking starts tracking here, so
                // changes at both ends of the link are recorded.
                if (CaseProcessAction != null && !CaseProcessAction.ChangeTracker.ChangeTrackingEnabled)
                {
                    CaseProcessAction.StartTracking();
                }
            }
        }

        #endregion

        #region IPublisher Members
        /// <summary>
        /// Fixed parent table name; the setter discards anything assigned.
        /// </summary>
        public string ParentTableName
        {
            get
            {
                return "tblCaseProcessAction";
            }
            set
            {
            }
        }
        public int? ParentTableID
        {
            get
            {
                // Reports the parent's key when CaseProcessAction is loaded, otherwise the
                // CaseProcessActionID field.
                return CaseProcessAction != null ? (int?)CaseProcessAction.CaseProcessActionID : CaseProcessActionID;
            }
            // Assignments are discarded; the getter always derives the value.
            set
            {
            }
        }
        #endregion

        #endregion

    }

    #endregion
}
