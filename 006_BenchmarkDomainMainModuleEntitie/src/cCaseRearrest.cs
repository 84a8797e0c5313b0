/*
 * Holds one row of tblCaseRearrest, including a rearrest date, several related IDs, case, OBTS and
 * booking numbers and audit fields, as a self-tracking entity that the data contract serializer
 * can carry. Each non-key scalar setter returns on an unchanged value, otherwise calls
 * PublishChanged with old and new values, records the old value in ChangeTracker, stores the new
 * one and calls OnPropertyChanged to move the entity to Modified. Of the ID fields, only CaseID is
 * bound to a navigation reference, CourtCase. FixupCourtCase keeps that pair consistent, and the
 * CaseID setter drops a CourtCase whose key no longer matches. The deserialization callbacks
 * suspend fixup until the whole graph is read and then enable tracking.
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
    /// IsReference keeps shared objects and the cycle between a rearrest and its case as single
    /// instances across serialization, and KnownType lets the serializer resolve the cCase behind
    /// CourtCase.
    /// </summary>
    [DataContract(IsReference = true)]
    [KnownType(typeof(cCase))]
    [global::System.CodeDom.Compiler.GeneratedCode("STE-EF", ".NET 4.0")]
    [global::System.Diagnostics.CodeAnalysis.ExcludeFromCodeCoverage]
    public class cCaseRearrest : Publisher, IObjectWithChangeTracker, INotifyPropertyChanged, IPublisher
    {
        #region Private Fields

        private g _globalClass;
        private int _caseRearrestID;
        private int? _caseID;
        private int? _caseProcessActionID;
        private int? _caseReopenID;
        private DateTime? _rearrestDate;
        private int? _rearrestPartyNameID;
        private int? _rearrestAgencyID;
        private string _rearrestCaseNumber;
        private string _rearrestOBTSNumber;
        private string _rearrestReasonCode;
        private int? _createByUserID;
        private DateTime? _createDate;
        private int? _modifyByUserID;
        private DateTime? _modifyDate;
        private string _rearrestBookingNumber;
        private cCase _courtCase;

        #endregion
        #region Exposed Properties

        /// <summary>
        /// Not a [DataMember], so GlobalClass is left out of the data contract; its setter bypasses
        /// PublishChanged, original-value recording and state changes.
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
            // Fixed table name for this type; read-only and not serialized.
            get
            {
                return "tblCaseRearrest";
            }
        }

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        public int ID
        {
            get
            {
                // Round-trips the int key through text, so for CaseRearrestID 17 the text "17"
                // parses back to 17; 0 is the fallback TryParse writes into i.
                int i = 0;

                int.TryParse(this.CaseRearrestID.ToString(), out i);

                return i;
            }
        }

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [DataMember]
        public int CaseRearrestID
        {
            get
            {
                return _caseRearrestID;
            }
            set
            {
                if (_caseRearrestID != value)
                {
                    PublishChanged("CaseRearrestID", (object)_caseRearrestID, (object)value);

                    // With tracking on, the key can change only in the Added state; otherwise the
                    // setter throws and the field keeps its old value.
                    if (ChangeTracker.ChangeTrackingEnabled && ChangeTracker.State != ObjectState.Added)
                    {
                        throw new InvalidOperationException("The property 'CaseRearrestID' is part of the object's key and cannot be changed. Changes to key properties can only be made when the object is not being tracked or is in the Added state.");
                    }

                    _caseRearrestID = value;
                    OnPropertyChanged("CaseRearrestID");
                }
            }
        }

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [DataMember]
        public int? CaseID
        {
            get
            {
                return _caseID;
            }
            set
            {
                if (_caseID != value)
                {
                    PublishChanged("CaseID", (object)_caseID, (object)value);
                    // Must precede the assignment below so the tracker is given the value being
                    // replaced.
                    ChangeTracker.RecordOriginalValue("CaseID", _caseID);
                    if (!IsDeserializing)
                    {
                        // Worked example: CourtCase has CaseID 10 and CaseID is set to 12.
                        // Clearing CourtCase runs FixupCourtCase, which removes this object from
                        // the case's CaseRearrests and re-enters this setter with null, which
                        // records 10 and marks the entity Modified. Control returns here, the
                        // field becomes 12, and CourtCase stays null. Setting CaseID to 10 would
                        // keep the reference, and while deserializing neither side is touched.
                        if (CourtCase != null && CourtCase.CaseID != value)
                        {
                            CourtCase = null;
                        }
                    }
                    _caseID = value;
                    OnPropertyChanged("CaseID");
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
                    // Unlike CaseID, this key has no navigation property bound to it, so a change
                    // here never clears a reference or touches any collection.
                    ChangeTracker.RecordOriginalValue("CaseProcessActionID", _caseProcessActionID);
                    _caseProcessActionID = value;
                    OnPropertyChanged("CaseProcessActionID");
                }
            }
        }


        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [DataMember]
        public int? CaseReopenID
        {
            get
            {
                return _caseReopenID;
            }
            set
            {
                if (_caseReopenID != value)
                {
                    PublishChanged("CaseReopenID", (object)_caseReopenID, (object)value);
                    // Plain key value with no navigation reference; it is tracked like any other
                    // scalar.
                    ChangeTracker.RecordOriginalValue("CaseReopenID", _caseReopenID);
                    _caseReopenID = value;
                    OnPropertyChanged("CaseReopenID");
                }
            }
        }

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [DataMember]
        public DateTime? RearrestDate
        {
            get
            {
                return _rearrestDate;
            }
            set
            {
                if (_rearrestDate != value)
                {
                    PublishChanged("RearrestDate", (object)_rearrestDate, (object)value);
                    ChangeTracker.RecordOriginalValue("RearrestDate", _rearrestDate);
                    _rearrestDate = value;
                    OnPropertyChanged("RearrestDate");
                }
            }
        }

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [DataMember]
        public int? RearrestPartyNameID
        {
            get
            {
                return _rearrestPartyNameID;
            }
            set
            {
                if (_rearrestPartyNameID != value)
                {
                    PublishChanged("RearrestPartyNameID", (object)_rearrestPartyNameID, (object)value);
                    ChangeTracker.RecordOriginalValue("RearrestPartyNameID", _rearrestPartyNameID);
                    _rearrestPartyNameID = value;
                    OnPropertyChanged("RearrestPartyNameID");
                }
            }
        }

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [DataMember]
        public int? RearrestAgencyID
        {
            get
            {
                return _rearrestAgencyID;
            }
            set
            {
                if (_rearrestAgencyID != value)
                {
                    PublishChanged("RearrestAgencyID", (object)_rearrestAgencyID, (object)value);
                    ChangeTracker.RecordOriginalValue("RearrestAgencyID", _rearrestAgencyID);
                    _rearrestAgencyID = value;
                    OnPropertyChanged("RearrestAgencyID");
                }
            }
        }

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [DataMember]
        public string RearrestCaseNumber
        {
            get
            {
                return _rearrestCaseNumber;
            }
            set
            {
                if (_rearrestCaseNumber != value)
                {
                    PublishChanged("RearrestCaseNumber", _rearrestCaseNumber, value);
                    ChangeTracker.RecordOriginalValue("RearrestCaseNumber", _rearrestCaseNumber);
                    _rearrestCaseNumber = value;
                    OnPropertyChanged("RearrestCaseNumber");
                }
            }
        }

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [DataMember]
        public string RearrestOBTSNumber
        {
            get
            {
                return _rearrestOBTSNumber;
            }
            set
            {
                if (_rearrestOBTSNumber != value)
                {
                    PublishChanged("RearrestOBTSNumber", _rearrestOBTSNumber, value);
                    ChangeTracker.RecordOriginalValue("RearrestOBTSNumber", _rearrestOBTSNumber);
                    _rearrestOBTSNumber = value;
                    OnPropertyChanged("RearrestOBTSNumber");
                }
            }
        }

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [DataMember]
        public string RearrestReasonCode
        {
            get
            {
                return _rearrestReasonCode;
            }
            set
            {
                if (_rearrestReasonCode != value)
                {
                    PublishChanged("RearrestReasonCode", _rearrestReasonCode, value);
                    ChangeTracker.RecordOriginalValue("RearrestReasonCode", _rearrestReasonCode);
                    _rearrestReasonCode = value;
                    OnPropertyChanged("RearrestReasonCode");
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
                // While the stored date is unset, every read returns the current time, which also
                // goes out when the object is serialized. The setter compares against the stored
                // field, so setting null when nothing is stored is a no-op.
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
                // As with CreateDate, an unset ModifyDate reads as DateTime.Now.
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

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [DataMember]
        public string RearrestBookingNumber
        {
            get
            {
                return _rearrestBookingNumber;
            }
            set
            {
                if (_rearrestBookingNumber != value)
                {
                    PublishChanged("RearrestBookingNumber", _rearrestBookingNumber, value);
                    ChangeTracker.RecordOriginalValue("RearrestBookingNumber", _rearrestBookingNumber);
                    _rearrestBookingNumber = value;
                    OnPropertyChanged("RearrestBookingNumber");
                }
            }
        }

        #region Navigation Properties

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [DataMember]
        public cCase CourtCase
        {
            get
            {
                return _courtCase;
            }
            set
            {
                // Swaps are detected by reference, and the old case is saved first so
                // FixupCourtCase can remove this object from its CaseRearrests after the field
                // changes.
                if (!ReferenceEquals(_courtCase, value))
                {
                    var previousValue = _courtCase;
                    _courtCase = value;
                    FixupCourtCase(previousValue);
                    OnNavigationPropertyChanged("CourtCase");
                }
            }
        }


        protected virtual void OnPropertyChanged(String propertyName)
        {
            // An Added entity must stay Added and a Deleted one Deleted; only other states, such
            // as Unchanged, move to Modified when a scalar changes.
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
            // Raises the event without touching state; a CourtCase swap changes state through the
            // CaseID assignment made in FixupCourtCase.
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
        /// Backing delegate for the explicit INotifyPropertyChanged.PropertyChanged event, which
        /// subscribers reach only through the interface.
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
                // Lazily creates the tracker so setters can use it freely, wiring
                // HandleObjectStateChanging to the new instance.
                if (_changeTracker == null)
                {
                    _changeTracker = new ObjectChangeTracker();
                    _changeTracker.ObjectStateChanging += HandleObjectStateChanging;
                }
                return _changeTracker;
            }
            set
            {
                // Rewires the state-change handler when the tracker is replaced, so an old tracker
                // can no longer clear this object's navigation. After null is assigned, the next
                // read creates a new tracker.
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
            // On deletion the CourtCase reference is cleared, and through FixupCourtCase this
            // object leaves the case's CaseRearrests and CaseID becomes null.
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
            // Marks the start of serializer population so CaseID and CourtCase can be filled
            // independently without fixup undoing either.
            IsDeserializing = true;
        }

        [OnDeserialized]
        public void OnDeserializedMethod(StreamingContext context)
        {
            // Clears the flag first and then enables tracking, so later edits to a received object
            // are recorded.
            IsDeserializing = false;
            ChangeTracker.ChangeTrackingEnabled = true;
        }

        protected virtual void ClearNavigationProperties()
        {
            CourtCase = null;
        }

        /// <summary>
        /// Called from the CourtCase setter with skipKeys left false, so removing the case also
        /// nulls CaseID.
        /// </summary>
        private void FixupCourtCase(cCase previousValue, bool skipKeys = false)
        {
            if (IsDeserializing)
            {
                return;
            }

            // Detaches from the previous case only if the collection still holds this object, and
            // the Contains check below stops a duplicate entry in the new case's list.
            if (previousValue != null && previousValue.CaseRearrests.Contains(this))
            {
                previousValue.CaseRearrests.Remove(this);
            }

            if (CourtCase != null)
            {
                if (!CourtCase.CaseRearrests.Contains(this))
                {
                    CourtCase.CaseRearrests.Add(this);
                }
                // CaseID follows the attached case, so assigning a case with CaseID 10 sets CaseID
                // to 10; the CaseID setter then sees a match and keeps CourtCase.
                if (CaseID != CourtCase.CaseID)
                {
                    CaseID = CourtCase.CaseID;
                }
            }
            else if (!skipKeys)
            {
                CaseID = null;
            }

            if (ChangeTracker.ChangeTrackingEnabled)
            {
                // Restoring the originally recorded case removes the entry so the reference reads
                // as unchanged; any other swap records previousValue.
                if (ChangeTracker.OriginalValues.ContainsKey("CourtCase") && (ChangeTracker.OriginalValues["CourtCase"] == CourtCase))
                {
                    ChangeTracker.OriginalValues.Remove("CourtCase");
                }
                else
                {
                    ChangeTracker.RecordOriginalValue("CourtCase", previousValue);
                }
                // Starts tracking on a newly attached case that is not tracking, so edits on both
                // sides are captured.
                if (CourtCase != null && !CourtCase.ChangeTracker.ChangeTrackingEnabled)
                {
                    CourtCase.StartTracking();
                }
            }
        }

        #endregion

        #region IPublisher Members
        public string ParentTableName
        {
            // No parent table is reported for this entity; assigned values are discarded.
            get
            {
                return null;
            }
            set
            {
            }
        }
        public int? ParentTableID
        {
            get
            {
                // Always reports 0 and ignores assignments, regardless of CaseID or CourtCase.
                return 0;
            }
            set
            {
            }
        }
        #endregion

        #endregion

    }

    #endregion
}
