/*
 * Holds one case bond row as a self-tracking entity that can be serialized together with its
 * related case, bond type, action records and forfeiture realizations. Each scalar setter ignores
 * a value equal to the current one. Otherwise it passes the property name, old value and new value
 * to PublishChanged of the Publisher base, hands the old value to the ObjectChangeTracker, stores
 * the new value and calls OnPropertyChanged, which marks the entity Modified and raises
 * PropertyChanged. The Fixup methods keep the references CourtCase and tblBondType in step with
 * their keys CaseID and BondTypeID and with the inverse collections on the other side, while the
 * two child collections set each item's CaseBond from CollectionChanged handlers. While
 * IsDeserializing is true every fixup returns at once, and the OnDeserialized hook then switches
 * change tracking on.
 */
namespace Benchmark.Domain.MainModule.Entities
{
    using System;
    using System.Collections.Generic;
    using System.ComponentModel;
    using System.Runtime.Serialization;
    using FENRIZA.Domain.Core.Entities;
    
    /// <summary>
    /// IsReference=true makes the data contract serializer write each object once and refer back to
    /// it afterwards. Without it, the cycle between this bond, its CourtCase and that case's
    /// CaseBonds collection would make the graph recurse. The KnownType list names the related
    /// entity types that can appear inside the serialized graph.
    /// </summary>
    [DataContract(IsReference=true)]
    [KnownType(typeof(cCase))]
    [KnownType(typeof(cCaseBondActionTaken))]
    [KnownType(typeof(cCaseBondForfeitureRealization))]
    [KnownType(typeof(cBondType))]
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("STE-EF", ".NET 4.0")]
    [global::System.Diagnostics.CodeAnalysis.ExcludeFromCodeCoverage]
    public class cCaseBond : Publisher, IObjectWithChangeTracker, global::System.ComponentModel.INotifyPropertyChanged, IPublisher
    {
        #region Public Properties
    
        /// <summary>
        /// A plain pass-through to _globalClass with no change notification and no tracking. It
        /// carries no DataMember attribute, so it is not part of the serialized contract and is
        /// lost when the entity is sent over the wire.
        /// </summary>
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
        private g _globalClass;
        
        /// <summary>
        /// A fixed table name that the getter returns on every read; the property has no setter.
        /// </summary>
        public string TableName
        {
            get
            {
                return "tblCaseBond";
            }
        }
        
        /// <summary>
        /// Returns CaseBondID as a plain int by turning it into text and parsing it back, so a
        /// CaseBondID of 42 gives "42" and then 42. If the parse fails, id keeps its starting value
        /// of 0.
        /// </summary>
        public int ID
        {
            get
            {
                int id = 0;
                int.TryParse(this.CaseBondID.ToString(), out id);
                return id;
            }
        }
        /// <summary>
        /// The primary key. Unlike the other scalar properties, it records no original value,
        /// because a key is not meant to change once the entity is tracked.
        /// </summary>
        [DataMember]
        public int CaseBondID
        {
            get { return _caseBondID; }
            set
            {
                if (_caseBondID != value)
                {                
					PublishChanged("CaseBondID", _caseBondID, value);
	                // While tracking is on, the key may only change in the Added state, that is,
	                // before the row exists in the store. In the Unchanged, Modified or Deleted
	                // state the setter throws and _caseBondID keeps its old value.
	                if (ChangeTracker.ChangeTrackingEnabled && ChangeTracker.State != ObjectState.Added)
	                {
	                    throw new InvalidOperationException("The property 'CaseBondID' is part of the object's key and cannot be changed. Changes to key properties can only be made when the object is not being tracked or is in the Added state.");
	                }
                    _caseBondID = value;
                    OnPropertyChanged("CaseBondID");
                }
            }
        }
        private int _caseBondID;
        /// <summary>
        /// Foreign key to the related case. It is mirrored by the CourtCase reference, and the
        /// setter and FixupCourtCase keep the two in agreement.
        /// </summary>
        [DataMember]
        public Nullable<int> CaseID
        {
            get { return _caseID; }
            set
            {
                if (_caseID != value)
                {
					
                    // The publish step runs first, while _caseID still holds the old value, so
                    // subscribers receive the pair (old, new) before the field or the tracker
                    // changes.
                    PublishChanged("CaseID", _caseID, value);
					
					// Hands the value from before this assignment to the tracker so it can be kept
					// as the original for later change processing.
					ChangeTracker.RecordOriginalValue("CaseID", _caseID);
                    // During deserialization, members are restored one at a time, so the key and
                    // the reference may briefly disagree. Clearing the reference then would throw
                    // away a case that has just been read.
                    if (!IsDeserializing)
                    {
                        // When a loaded case no longer matches the new key, the reference is
                        // dropped. For example, with CourtCase.CaseID 5 and a new value of 7,
                        // setting CourtCase to null runs FixupCourtCase. That call removes this
                        // bond from the old case's CaseBonds and sets CaseID to null through this
                        // same setter, publishing 5 to null. Control then returns here, and 7 is
                        // stored below.
                        if (this.CourtCase != null && this.CourtCase.CaseID != value)
                        {
                            this.CourtCase = null;
                        }
                    }
                    // The field is written only after the reference check, so the nested CaseID =
                    // null from the fixup is overwritten by the value the caller asked for.
                    _caseID = value;
                    OnPropertyChanged("CaseID");
                }
            }
        }
        private Nullable<int> _caseID;
        /// <summary>
        /// A plain nullable key with no matching navigation property on this class, so the setter
        /// only publishes, records and stores the value.
        /// </summary>
        [DataMember]
        public Nullable<int> CaseChargeID
        {
            get { return _caseChargeID; }
            set
            {
                if (_caseChargeID != value)
                {
					
                    PublishChanged("CaseChargeID", _caseChargeID, value);
					
					ChangeTracker.RecordOriginalValue("CaseChargeID", _caseChargeID);
                    _caseChargeID = value;
                    OnPropertyChanged("CaseChargeID");
                }
            }
        }
        private Nullable<int> _caseChargeID;
        [DataMember]
        public Nullable<int> CaseProcessActionID
        {
            get { return _caseProcessActionID; }
            set
            {
                if (_caseProcessActionID != value)
                {
					
                    PublishChanged("CaseProcessActionID", _caseProcessActionID, value);
					
					ChangeTracker.RecordOriginalValue("CaseProcessActionID", _caseProcessActionID);
                    _caseProcessActionID = value;
                    OnPropertyChanged("CaseProcessActionID");
                }
            }
        }
        private Nullable<int> _caseProcessActionID;
        /// <summary>
        /// Foreign key to the bond type, mirrored by the tblBondType reference. It follows the same
        /// steps as CaseID.
        /// </summary>
        [DataMember]
        public Nullable<int> BondTypeID
        {
            get { return _bondTypeID; }
            set
            {
                if (_bondTypeID != value)
                {
					
                    PublishChanged("BondTypeID", _bondTypeID, value);
					
					ChangeTracker.RecordOriginalValue("BondTypeID", _bondTypeID);
                    // The same guard as for CaseID: the tblBondType reference is only dropped
                    // outside deserialization, and only when its BondTypeID differs from the new
                    // value.
                    if (!IsDeserializing)
                    {
                        if (this.tblBondType != null && this.tblBondType.BondTypeID != value)
                        {
                            this.tblBondType = null;
                        }
                    }
                    _bondTypeID = value;
                    OnPropertyChanged("BondTypeID");
                }
            }
        }
        private Nullable<int> _bondTypeID;
        /// <summary>
        /// Strings are compared with the string equality operator, so an equal text held in a
        /// different instance counts as no change, while a change of case, such as "a1" to "A1",
        /// does count.
        /// </summary>
        [DataMember]
        public string BookingNumber
        {
            get { return _bookingNumber; }
            set
            {
                if (_bookingNumber != value)
                {
					
                    PublishChanged("BookingNumber", _bookingNumber, value);
					
					ChangeTracker.RecordOriginalValue("BookingNumber", _bookingNumber);
                    _bookingNumber = value;
                    OnPropertyChanged("BookingNumber");
                }
            }
        }
        private string _bookingNumber;
        [DataMember]
        public string BondNumber
        {
            get { return _bondNumber; }
            set
            {
                if (_bondNumber != value)
                {
					
                    PublishChanged("BondNumber", _bondNumber, value);
					
					ChangeTracker.RecordOriginalValue("BondNumber", _bondNumber);
                    _bondNumber = value;
                    OnPropertyChanged("BondNumber");
                }
            }
        }
        private string _bondNumber;
        /// <summary>
        /// Nullable decimals compare by numeric value, so changing 100.0m to 100.00m is treated as
        /// equal and nothing is published or recorded. Going from null to 0 is a change.
        /// </summary>
        [DataMember]
        public Nullable<decimal> BondAmount
        {
            get { return _bondAmount; }
            set
            {
                if (_bondAmount != value)
                {
					
                    PublishChanged("BondAmount", _bondAmount, value);
					
					ChangeTracker.RecordOriginalValue("BondAmount", _bondAmount);
                    _bondAmount = value;
                    OnPropertyChanged("BondAmount");
                }
            }
        }
        private Nullable<decimal> _bondAmount;
        [DataMember]
        public Nullable<decimal> BondAmountPaid
        {
            get { return _bondAmountPaid; }
            set
            {
                if (_bondAmountPaid != value)
                {
					
                    PublishChanged("BondAmountPaid", _bondAmountPaid, value);
					
					ChangeTracker.RecordOriginalValue("BondAmountPaid", _bondAmountPaid);
                    _bondAmountPaid = value;
                    OnPropertyChanged("BondAmountPaid");
                }
            }
        }
        private Nullable<decimal> _bondAmountPaid;
        /// <summary>
        /// This class does not derive this amount from BondAmount, BondAmountPaid or the other
        /// amount fields. Every amount property is set on its own and stays whatever the caller
        /// last wrote.
        /// </summary>
        [DataMember]
        public Nullable<decimal> BondAmountAvailable
        {
            get { return _bondAmountAvailable; }
            set
            {
                if (_bondAmountAvailable != value)
                {
					
                    PublishChanged("BondAmountAvailable", _bondAmountAvailable, value);
					
					ChangeTracker.RecordOriginalValue("BondAmountAvailable", _bondAmountAvailable);
                    _bondAmountAvailable = value;
                    OnPropertyChanged("BondAmountAvailable");
                }
            }
        }
        private Nullable<decimal> _bondAmountAvailable;
        [DataMember]
        public Nullable<decimal> BondAmountReleased
        {
            get { return _bondAmountReleased; }
            set
            {
                if (_bondAmountReleased != value)
                {
					
                    PublishChanged("BondAmountReleased", _bondAmountReleased, value);
					
					ChangeTracker.RecordOriginalValue("BondAmountReleased", _bondAmountReleased);
                    _bondAmountReleased = value;
                    OnPropertyChanged("BondAmountReleased");
                }
            }
        }
        private Nullable<decimal> _bondAmountReleased;
        [DataMember]
        public Nullable<decimal> BondAmountRealized
        {
            get { return _bondAmountRealized; }
            set
            {
                if (_bondAmountRealized != value)
                {
					
                    PublishChanged("BondAmountRealized", _bondAmountRealized, value);
					
					ChangeTracker.RecordOriginalValue("BondAmountRealized", _bondAmountRealized);
                    _bondAmountRealized = value;
                    OnPropertyChanged("BondAmountRealized");
                }
            }
        }
        private Nullable<decimal> _bondAmountRealized;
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
        /// <summary>
        /// A three-state flag: null, true and false are all distinct values here, so moving from
        /// null to false is a recorded change.
        /// </summary>
        [DataMember]
        public Nullable<bool> Blanket
        {
            get { return _blanket; }
            set
            {
                if (_blanket != value)
                {
					
                    PublishChanged("Blanket", _blanket, value);
					
					ChangeTracker.RecordOriginalValue("Blanket", _blanket);
                    _blanket = value;
                    OnPropertyChanged("Blanket");
                }
            }
        }
        private Nullable<bool> _blanket;
        [DataMember]
        public Nullable<int> InsurancePartyID
        {
            get { return _insurancePartyID; }
            set
            {
                if (_insurancePartyID != value)
                {
					
                    PublishChanged("InsurancePartyID", _insurancePartyID, value);
					
					ChangeTracker.RecordOriginalValue("InsurancePartyID", _insurancePartyID);
                    _insurancePartyID = value;
                    OnPropertyChanged("InsurancePartyID");
                }
            }
        }
        private Nullable<int> _insurancePartyID;
        [DataMember]
        public Nullable<int> DepositorPartyID
        {
            get { return _depositorPartyID; }
            set
            {
                if (_depositorPartyID != value)
                {
					
                    PublishChanged("DepositorPartyID", _depositorPartyID, value);
					
					ChangeTracker.RecordOriginalValue("DepositorPartyID", _depositorPartyID);
                    _depositorPartyID = value;
                    OnPropertyChanged("DepositorPartyID");
                }
            }
        }
        private Nullable<int> _depositorPartyID;
        [DataMember]
        public string DepositorName
        {
            get { return _depositorName; }
            set
            {
                if (_depositorName != value)
                {
					
                    PublishChanged("DepositorName", _depositorName, value);
					
					ChangeTracker.RecordOriginalValue("DepositorName", _depositorName);
                    _depositorName = value;
                    OnPropertyChanged("DepositorName");
                }
            }
        }
        private string _depositorName;
        [DataMember]
        public string DepositorAddress1
        {
            get { return _depositorAddress1; }
            set
            {
                if (_depositorAddress1 != value)
                {
					
                    PublishChanged("DepositorAddress1", _depositorAddress1, value);
					
					ChangeTracker.RecordOriginalValue("DepositorAddress1", _depositorAddress1);
                    _depositorAddress1 = value;
                    OnPropertyChanged("DepositorAddress1");
                }
            }
        }
        private string _depositorAddress1;
        [DataMember]
        public string DepositorAddress2
        {
            get { return _depositorAddress2; }
            set
            {
                if (_depositorAddress2 != value)
                {
					
                    PublishChanged("DepositorAddress2", _depositorAddress2, value);
					
					ChangeTracker.RecordOriginalValue("DepositorAddress2", _depositorAddress2);
                    _depositorAddress2 = value;
                    OnPropertyChanged("DepositorAddress2");
                }
            }
        }
        private string _depositorAddress2;
        [DataMember]
        public string DepositorCity
        {
            get { return _depositorCity; }
            set
            {
                if (_depositorCity != value)
                {
					
                    PublishChanged("DepositorCity", _depositorCity, value);
					
					ChangeTracker.RecordOriginalValue("DepositorCity", _depositorCity);
                    _depositorCity = value;
                    OnPropertyChanged("DepositorCity");
                }
            }
        }
        private string _depositorCity;
        [DataMember]
        public string DepositorState
        {
            get { return _depositorState; }
            set
            {
                if (_depositorState != value)
                {
					
                    PublishChanged("DepositorState", _depositorState, value);
					
					ChangeTracker.RecordOriginalValue("DepositorState", _depositorState);
                    _depositorState = value;
                    OnPropertyChanged("DepositorState");
                }
            }
        }
        private string _depositorState;
        [DataMember]
        public string DepositorZip
        {
            get { return _depositorZip; }
            set
            {
                if (_depositorZip != value)
                {
					
                    PublishChanged("DepositorZip", _depositorZip, value);
					
					ChangeTracker.RecordOriginalValue("DepositorZip", _depositorZip);
                    _depositorZip = value;
                    OnPropertyChanged("DepositorZip");
                }
            }
        }
        private string _depositorZip;
        [DataMember]
        public string DepositorCountry
        {
            get { return _depositorCountry; }
            set
            {
                if (_depositorCountry != value)
                {
					
                    PublishChanged("DepositorCountry", _depositorCountry, value);
					
					ChangeTracker.RecordOriginalValue("DepositorCountry", _depositorCountry);
                    _depositorCountry = value;
                    OnPropertyChanged("DepositorCountry");
                }
            }
        }
        private string _depositorCountry;
        [DataMember]
        public Nullable<int> DefendantPartyID
        {
            get { return _defendantPartyID; }
            set
            {
                if (_defendantPartyID != value)
                {
					
                    PublishChanged("DefendantPartyID", _defendantPartyID, value);
					
					ChangeTracker.RecordOriginalValue("DefendantPartyID", _defendantPartyID);
                    _defendantPartyID = value;
                    OnPropertyChanged("DefendantPartyID");
                }
            }
        }
        private Nullable<int> _defendantPartyID;
        [DataMember]
        public string DefendantName
        {
            get { return _defendantName; }
            set
            {
                if (_defendantName != value)
                {
					
                    PublishChanged("DefendantName", _defendantName, value);
					
					ChangeTracker.RecordOriginalValue("DefendantName", _defendantName);
                    _defendantName = value;
                    OnPropertyChanged("DefendantName");
                }
            }
        }
        private string _defendantName;
        [DataMember]
        public string DefendantAddress1
        {
            get { return _defendantAddress1; }
            set
            {
                if (_defendantAddress1 != value)
                {
					
                    PublishChanged("DefendantAddress1", _defendantAddress1, value);
					
					ChangeTracker.RecordOriginalValue("DefendantAddress1", _defendantAddress1);
                    _defendantAddress1 = value;
                    OnPropertyChanged("DefendantAddress1");
                }
            }
        }
        private string _defendantAddress1;
        [DataMember]
        public string DefendantAddress2
        {
            get { return _defendantAddress2; }
            set
            {
                if (_defendantAddress2 != value)
                {
					
                    PublishChanged("DefendantAddress2", _defendantAddress2, value);
					
					ChangeTracker.RecordOriginalValue("DefendantAddress2", _defendantAddress2);
                    _defendantAddress2 = value;
                    OnPropertyChanged("DefendantAddress2");
                }
            }
        }
        private string _defendantAddress2;
        [DataMember]
        public string DefendantCity
        {
            get { return _defendantCity; }
            set
            {
                if (_defendantCity != value)
                {
					
                    PublishChanged("DefendantCity", _defendantCity, value);
					
					ChangeTracker.RecordOriginalValue("DefendantCity", _defendantCity);
                    _defendantCity = value;
                    OnPropertyChanged("DefendantCity");
                }
            }
        }
        private string _defendantCity;
        [DataMember]
        public string DefendantState
        {
            get { return _defendantState; }
            set
            {
                if (_defendantState != value)
                {
					
                    PublishChanged("DefendantState", _defendantState, value);
					
					ChangeTracker.RecordOriginalValue("DefendantState", _defendantState);
                    _defendantState = value;
                    OnPropertyChanged("DefendantState");
                }
            }
        }
        private string _defendantState;
        [DataMember]
        public string DefendantZip
        {
            get { return _defendantZip; }
            set
            {
                if (_defendantZip != value)
                {
					
                    PublishChanged("DefendantZip", _defendantZip, value);
					
					ChangeTracker.RecordOriginalValue("DefendantZip", _defendantZip);
                    _defendantZip = value;
                    OnPropertyChanged("DefendantZip");
                }
            }
        }
        private string _defendantZip;
        [DataMember]
        public string DefendantCountry
        {
            get { return _defendantCountry; }
            set
            {
                if (_defendantCountry != value)
                {
					
                    PublishChanged("DefendantCountry", _defendantCountry, value);
					
					ChangeTracker.RecordOriginalValue("DefendantCountry", _defendantCountry);
                    _defendantCountry = value;
                    OnPropertyChanged("DefendantCountry");
                }
            }
        }
        private string _defendantCountry;
        [DataMember]
        public Nullable<int> AssignedToPartyID
        {
            get { return _assignedToPartyID; }
            set
            {
                if (_assignedToPartyID != value)
                {
					
                    PublishChanged("AssignedToPartyID", _assignedToPartyID, value);
					
					ChangeTracker.RecordOriginalValue("AssignedToPartyID", _assignedToPartyID);
                    _assignedToPartyID = value;
                    OnPropertyChanged("AssignedToPartyID");
                }
            }
        }
        private Nullable<int> _assignedToPartyID;
        [DataMember]
        public string AssignedToName
        {
            get { return _assignedToName; }
            set
            {
                if (_assignedToName != value)
                {
					
                    PublishChanged("AssignedToName", _assignedToName, value);
					
					ChangeTracker.RecordOriginalValue("AssignedToName", _assignedToName);
                    _assignedToName = value;
                    OnPropertyChanged("AssignedToName");
                }
            }
        }
        private string _assignedToName;
        [DataMember]
        public string AssignedToAddress1
        {
            get { return _assignedToAddress1; }
            set
            {
                if (_assignedToAddress1 != value)
                {
					
                    PublishChanged("AssignedToAddress1", _assignedToAddress1, value);
					
					ChangeTracker.RecordOriginalValue("AssignedToAddress1", _assignedToAddress1);
                    _assignedToAddress1 = value;
                    OnPropertyChanged("AssignedToAddress1");
                }
            }
        }
        private string _assignedToAddress1;
        [DataMember]
        public string AssignedToAddress2
        {
            get { return _assignedToAddress2; }
            set
            {
                if (_assignedToAddress2 != value)
                {
					
                    PublishChanged("AssignedToAddress2", _assignedToAddress2, value);
					
					ChangeTracker.RecordOriginalValue("AssignedToAddress2", _assignedToAddress2);
                    _assignedToAddress2 = value;
                    OnPropertyChanged("AssignedToAddress2");
                }
            }
        }
        private string _assignedToAddress2;
        [DataMember]
        public string AssignedToCity
        {
            get { return _assignedToCity; }
            set
            {
                if (_assignedToCity != value)
                {
					
                    PublishChanged("AssignedToCity", _assignedToCity, value);
					
					ChangeTracker.RecordOriginalValue("AssignedToCity", _assignedToCity);
                    _assignedToCity = value;
                    OnPropertyChanged("AssignedToCity");
                }
            }
        }
        private string _assignedToCity;
        [DataMember]
        public string AssignedToState
        {
            get { return _assignedToState; }
            set
            {
                if (_assignedToState != value)
                {
					
                    PublishChanged("AssignedToState", _assignedToState, value);
					
					ChangeTracker.RecordOriginalValue("AssignedToState", _assignedToState);
                    _assignedToState = value;
                    OnPropertyChanged("AssignedToState");
                }
            }
        }
        private string _assignedToState;
        [DataMember]
        public string AssignedToZip
        {
            get { return _assignedToZip; }
            set
            {
                if (_assignedToZip != value)
                {
					
                    PublishChanged("AssignedToZip", _assignedToZip, value);
					
					ChangeTracker.RecordOriginalValue("AssignedToZip", _assignedToZip);
                    _assignedToZip = value;
                    OnPropertyChanged("AssignedToZip");
                }
            }
        }
        private string _assignedToZip;
        [DataMember]
        public string AssignedToCountry
        {
            get { return _assignedToCountry; }
            set
            {
                if (_assignedToCountry != value)
                {
					
                    PublishChanged("AssignedToCountry", _assignedToCountry, value);
					
					ChangeTracker.RecordOriginalValue("AssignedToCountry", _assignedToCountry);
                    _assignedToCountry = value;
                    OnPropertyChanged("AssignedToCountry");
                }
            }
        }
        private string _assignedToCountry;
        [DataMember]
        public Nullable<int> PostCaseDocketID
        {
            get { return _postCaseDocketID; }
            set
            {
                if (_postCaseDocketID != value)
                {
					
                    PublishChanged("PostCaseDocketID", _postCaseDocketID, value);
					
					ChangeTracker.RecordOriginalValue("PostCaseDocketID", _postCaseDocketID);
                    _postCaseDocketID = value;
                    OnPropertyChanged("PostCaseDocketID");
                }
            }
        }
        private Nullable<int> _postCaseDocketID;
        [DataMember]
        public Nullable<bool> CanReleaseEstreated
        {
            get { return _canReleaseEstreated; }
            set
            {
                if (_canReleaseEstreated != value)
                {
					
                    PublishChanged("CanReleaseEstreated", _canReleaseEstreated, value);
					
					ChangeTracker.RecordOriginalValue("CanReleaseEstreated", _canReleaseEstreated);
                    _canReleaseEstreated = value;
                    OnPropertyChanged("CanReleaseEstreated");
                }
            }
        }
        private Nullable<bool> _canReleaseEstreated;
        /// <summary>
        /// Nullable DateTime values compare by ticks only, so two values with the same ticks but a
        /// different DateTimeKind count as equal and no change is recorded.
        /// </summary>
        [DataMember]
        public Nullable<System.DateTime> BondHearingDate
        {
            get { return _bondHearingDate; }
            set
            {
                if (_bondHearingDate != value)
                {
					
                    PublishChanged("BondHearingDate", _bondHearingDate, value);
					
					ChangeTracker.RecordOriginalValue("BondHearingDate", _bondHearingDate);
                    _bondHearingDate = value;
                    OnPropertyChanged("BondHearingDate");
                }
            }
        }
        private Nullable<System.DateTime> _bondHearingDate;
        [DataMember]
        public Nullable<System.DateTime> DateIssued
        {
            get { return _dateIssued; }
            set
            {
                if (_dateIssued != value)
                {
					
                    PublishChanged("DateIssued", _dateIssued, value);
					
					ChangeTracker.RecordOriginalValue("DateIssued", _dateIssued);
                    _dateIssued = value;
                    OnPropertyChanged("DateIssued");
                }
            }
        }
        private Nullable<System.DateTime> _dateIssued;
        [DataMember]
        public Nullable<System.DateTime> PostDate
        {
            get { return _postDate; }
            set
            {
                if (_postDate != value)
                {
					
                    PublishChanged("PostDate", _postDate, value);
					
					ChangeTracker.RecordOriginalValue("PostDate", _postDate);
                    _postDate = value;
                    OnPropertyChanged("PostDate");
                }
            }
        }
        private Nullable<System.DateTime> _postDate;
        [DataMember]
        public Nullable<int> PostByUserID
        {
            get { return _postByUserID; }
            set
            {
                if (_postByUserID != value)
                {
					
                    PublishChanged("PostByUserID", _postByUserID, value);
					
					ChangeTracker.RecordOriginalValue("PostByUserID", _postByUserID);
                    _postByUserID = value;
                    OnPropertyChanged("PostByUserID");
                }
            }
        }
        private Nullable<int> _postByUserID;
        [DataMember]
        public Nullable<int> PostTransactionID
        {
            get { return _postTransactionID; }
            set
            {
                if (_postTransactionID != value)
                {
					
                    PublishChanged("PostTransactionID", _postTransactionID, value);
					
					ChangeTracker.RecordOriginalValue("PostTransactionID", _postTransactionID);
                    _postTransactionID = value;
                    OnPropertyChanged("PostTransactionID");
                }
            }
        }
        private Nullable<int> _postTransactionID;
        /// <summary>
        /// Held as a nullable long, unlike the int-based identifiers around it, so values above
        /// int.MaxValue fit.
        /// </summary>
        [DataMember]
        public Nullable<long> HoldFeeReceiptNumber
        {
            get { return _holdFeeReceiptNumber; }
            set
            {
                if (_holdFeeReceiptNumber != value)
                {
					
                    PublishChanged("HoldFeeReceiptNumber", _holdFeeReceiptNumber, value);
					
					ChangeTracker.RecordOriginalValue("HoldFeeReceiptNumber", _holdFeeReceiptNumber);
                    _holdFeeReceiptNumber = value;
                    OnPropertyChanged("HoldFeeReceiptNumber");
                }
            }
        }
        private Nullable<long> _holdFeeReceiptNumber;
        [DataMember]
        public Nullable<int> MasterGLID
        {
            get { return _masterGLID; }
            set
            {
                if (_masterGLID != value)
                {
					
                    PublishChanged("MasterGLID", _masterGLID, value);
					
					ChangeTracker.RecordOriginalValue("MasterGLID", _masterGLID);
                    _masterGLID = value;
                    OnPropertyChanged("MasterGLID");
                }
            }
        }
        private Nullable<int> _masterGLID;
        [DataMember]
        public Nullable<System.DateTime> ForfeitDate
        {
            get { return _forfeitDate; }
            set
            {
                if (_forfeitDate != value)
                {
					
                    PublishChanged("ForfeitDate", _forfeitDate, value);
					
					ChangeTracker.RecordOriginalValue("ForfeitDate", _forfeitDate);
                    _forfeitDate = value;
                    OnPropertyChanged("ForfeitDate");
                }
            }
        }
        private Nullable<System.DateTime> _forfeitDate;
        [DataMember]
        public Nullable<int> ForfeitByUserID
        {
            get { return _forfeitByUserID; }
            set
            {
                if (_forfeitByUserID != value)
                {
					
                    PublishChanged("ForfeitByUserID", _forfeitByUserID, value);
					
					ChangeTracker.RecordOriginalValue("ForfeitByUserID", _forfeitByUserID);
                    _forfeitByUserID = value;
                    OnPropertyChanged("ForfeitByUserID");
                }
            }
        }
        private Nullable<int> _forfeitByUserID;
        [DataMember]
        public Nullable<int> ForfeitTransactionID
        {
            get { return _forfeitTransactionID; }
            set
            {
                if (_forfeitTransactionID != value)
                {
					
                    PublishChanged("ForfeitTransactionID", _forfeitTransactionID, value);
					
					ChangeTracker.RecordOriginalValue("ForfeitTransactionID", _forfeitTransactionID);
                    _forfeitTransactionID = value;
                    OnPropertyChanged("ForfeitTransactionID");
                }
            }
        }
        private Nullable<int> _forfeitTransactionID;
        [DataMember]
        public Nullable<System.DateTime> FinalJudgementSentDate
        {
            get { return _finalJudgementSentDate; }
            set
            {
                if (_finalJudgementSentDate != value)
                {
					
                    PublishChanged("FinalJudgementSentDate", _finalJudgementSentDate, value);
					
					ChangeTracker.RecordOriginalValue("FinalJudgementSentDate", _finalJudgementSentDate);
                    _finalJudgementSentDate = value;
                    OnPropertyChanged("FinalJudgementSentDate");
                }
            }
        }
        private Nullable<System.DateTime> _finalJudgementSentDate;
        [DataMember]
        public Nullable<int> FinalJudgementSentByUserID
        {
            get { return _finalJudgementSentByUserID; }
            set
            {
                if (_finalJudgementSentByUserID != value)
                {
					
                    PublishChanged("FinalJudgementSentByUserID", _finalJudgementSentByUserID, value);
					
					ChangeTracker.RecordOriginalValue("FinalJudgementSentByUserID", _finalJudgementSentByUserID);
                    _finalJudgementSentByUserID = value;
                    OnPropertyChanged("FinalJudgementSentByUserID");
                }
            }
        }
        private Nullable<int> _finalJudgementSentByUserID;
        [DataMember]
        public Nullable<System.DateTime> ReleasedDate
        {
            get { return _releasedDate; }
            set
            {
                if (_releasedDate != value)
                {
					
                    PublishChanged("ReleasedDate", _releasedDate, value);
					
					ChangeTracker.RecordOriginalValue("ReleasedDate", _releasedDate);
                    _releasedDate = value;
                    OnPropertyChanged("ReleasedDate");
                }
            }
        }
        private Nullable<System.DateTime> _releasedDate;
        [DataMember]
        public Nullable<int> ReleaseByUserID
        {
            get { return _releaseByUserID; }
            set
            {
                if (_releaseByUserID != value)
                {
					
                    PublishChanged("ReleaseByUserID", _releaseByUserID, value);
					
					ChangeTracker.RecordOriginalValue("ReleaseByUserID", _releaseByUserID);
                    _releaseByUserID = value;
                    OnPropertyChanged("ReleaseByUserID");
                }
            }
        }
        private Nullable<int> _releaseByUserID;
        [DataMember]
        public Nullable<int> CheckID
        {
            get { return _checkID; }
            set
            {
                if (_checkID != value)
                {
					
                    PublishChanged("CheckID", _checkID, value);
					
					ChangeTracker.RecordOriginalValue("CheckID", _checkID);
                    _checkID = value;
                    OnPropertyChanged("CheckID");
                }
            }
        }
        private Nullable<int> _checkID;
        [DataMember]
        public string Comment
        {
            get { return _comment; }
            set
            {
                if (_comment != value)
                {
					
                    PublishChanged("Comment", _comment, value);
					
					ChangeTracker.RecordOriginalValue("Comment", _comment);
                    _comment = value;
                    OnPropertyChanged("Comment");
                }
            }
        }
        private string _comment;
        [DataMember]
        public Nullable<bool> NonCase
        {
            get { return _nonCase; }
            set
            {
                if (_nonCase != value)
                {
					
                    PublishChanged("NonCase", _nonCase, value);
					
					ChangeTracker.RecordOriginalValue("NonCase", _nonCase);
                    _nonCase = value;
                    OnPropertyChanged("NonCase");
                }
            }
        }
        private Nullable<bool> _nonCase;
        [DataMember]
        public Nullable<int> IssuedBondTransactionID
        {
            get { return _issuedBondTransactionID; }
            set
            {
                if (_issuedBondTransactionID != value)
                {
					
                    PublishChanged("IssuedBondTransactionID", _issuedBondTransactionID, value);
					
					ChangeTracker.RecordOriginalValue("IssuedBondTransactionID", _issuedBondTransactionID);
                    _issuedBondTransactionID = value;
                    OnPropertyChanged("IssuedBondTransactionID");
                }
            }
        }
        private Nullable<int> _issuedBondTransactionID;
        [DataMember]
        public Nullable<decimal> BondAmountMotioned
        {
            get { return _bondAmountMotioned; }
            set
            {
                if (_bondAmountMotioned != value)
                {
					
                    PublishChanged("BondAmountMotioned", _bondAmountMotioned, value);
					
					ChangeTracker.RecordOriginalValue("BondAmountMotioned", _bondAmountMotioned);
                    _bondAmountMotioned = value;
                    OnPropertyChanged("BondAmountMotioned");
                }
            }
        }
        private Nullable<decimal> _bondAmountMotioned;
        [DataMember]
        public string OriginalCaseNumber
        {
            get { return _originalCaseNumber; }
            set
            {
                if (_originalCaseNumber != value)
                {
					
                    PublishChanged("OriginalCaseNumber", _originalCaseNumber, value);
					
					ChangeTracker.RecordOriginalValue("OriginalCaseNumber", _originalCaseNumber);
                    _originalCaseNumber = value;
                    OnPropertyChanged("OriginalCaseNumber");
                }
            }
        }
        private string _originalCaseNumber;
        [DataMember]
        public string OriginalCharge
        {
            get { return _originalCharge; }
            set
            {
                if (_originalCharge != value)
                {
					
                    PublishChanged("OriginalCharge", _originalCharge, value);
					
					ChangeTracker.RecordOriginalValue("OriginalCharge", _originalCharge);
                    _originalCharge = value;
                    OnPropertyChanged("OriginalCharge");
                }
            }
        }
        private string _originalCharge;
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
        /// <summary>
        /// Reading this property never yields null.
        /// </summary>
        [DataMember]
        public Nullable<System.DateTime> CreateDate
        {
            get
            {
                // When no date has been stored, each read returns the current local time without
                // saving it, so two reads can differ. Because the property itself is the
                // DataMember, serialization writes that current time out as well.
                if (!_createDate.HasValue)
                {
                    return DateTime.Now;
                }
                return _createDate;
            }
            set
            {
                // The comparison uses the raw field, not the getter. With an unset field,
                // assigning null is therefore a no-op, while assigning the time just read stores
                // it for good.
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
        /// <summary>
        /// Behaves like CreateDate: an unset value reads as the current local time and is not
        /// stored by the read.
        /// </summary>
        [DataMember]
        public Nullable<System.DateTime> ModifyDate
        {
            get
            {
                if (!_modifyDate.HasValue)
                {
                    // A fresh DateTime.Now on every call. The backing field stays null until
                    // something is assigned.
                    return DateTime.Now;
                }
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
        private Nullable<System.DateTime> _modifyDate;
        [DataMember]
        public Nullable<int> CaseEventID
        {
            get { return _caseEventID; }
            set
            {
                if (_caseEventID != value)
                {
					
                    PublishChanged("CaseEventID", _caseEventID, value);
					
					ChangeTracker.RecordOriginalValue("CaseEventID", _caseEventID);
                    _caseEventID = value;
                    OnPropertyChanged("CaseEventID");
                }
            }
        }
        private Nullable<int> _caseEventID;
        /// <summary>
        /// Reference to the owning case. Assigning it updates CaseID and both cases' CaseBonds
        /// collections through FixupCourtCase.
        /// </summary>
        [DataMember]
        public cCase CourtCase
        {
            get { return _courtCase; }
            set
            {
                // Reference comparison, so assigning a different object that represents the same
                // case still counts as a change and runs the fixup.
                if (!ReferenceEquals(_courtCase, value))
                {
                    var previousValue = _courtCase;
                    // The new value is stored before the fixup runs, because FixupCourtCase reads
                    // the current reference through CourtCase and receives only the old one as its
                    // argument.
                    _courtCase = value;
                    FixupCourtCase(previousValue);
                    // Navigation changes raise PropertyChanged without moving the entity to
                    // Modified. Any key change that follows already does that through the CaseID
                    // setter.
                    OnNavigationPropertyChanged("CourtCase");
                }
            }
        }
        private cCase _courtCase;
        /// <summary>
        /// Child action records. The collection is created on first read so callers never see null,
        /// and every change to it reaches FixupCaseBondActionTakens.
        /// </summary>
        [DataMember]
        public TrackableCollection<cCaseBondActionTaken> CaseBondActionTakens
        {
            get
            {
                if (_caseBondActionTakens == null)
                {
                    _caseBondActionTakens = new TrackableCollection<cCaseBondActionTaken>();
                    // Hooking the handler at creation is what gives items added later their
                    // CaseBond back-reference and their tracking records.
                    _caseBondActionTakens.CollectionChanged += FixupCaseBondActionTakens;
                }
                return _caseBondActionTakens;
            }
            set
            {
                if (!ReferenceEquals(_caseBondActionTakens, value))
                {
					// Replacing the whole collection is only allowed while tracking is off, for
					// example while the graph is being built or deserialized. With tracking on,
					// the setter throws and the current collection stays.
					if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        throw new InvalidOperationException("Cannot set the FixupChangeTrackingCollection when ChangeTracking is enabled");
                    }
				
                    // The handler moves from the old collection to the new one, so edits to a
                    // detached collection no longer affect this bond.
                    if (_caseBondActionTakens != null)
                    {
                        _caseBondActionTakens.CollectionChanged -= FixupCaseBondActionTakens;
                    }
                    _caseBondActionTakens = value;
                    // Assigning a collection raises no CollectionChanged event, so items already
                    // inside it do not get their CaseBond set here.
                    if (_caseBondActionTakens != null)
                    {
                        _caseBondActionTakens.CollectionChanged += FixupCaseBondActionTakens;
                    }
                    OnNavigationPropertyChanged("CaseBondActionTakens");
                }
            }
        }
        private TrackableCollection<cCaseBondActionTaken> _caseBondActionTakens;
        /// <summary>
        /// Child forfeiture realization records, managed the same way as CaseBondActionTakens:
        /// created on first read, guarded against replacement while tracking, and fixed up through
        /// FixupCaseBondForfeitureRealizations.
        /// </summary>
        [DataMember]
        public TrackableCollection<cCaseBondForfeitureRealization> CaseBondForfeitureRealizations
        {
            get
            {
                if (_caseBondForfeitureRealizations == null)
                {
                    _caseBondForfeitureRealizations = new TrackableCollection<cCaseBondForfeitureRealization>();
                    _caseBondForfeitureRealizations.CollectionChanged += FixupCaseBondForfeitureRealizations;
                }
                return _caseBondForfeitureRealizations;
            }
            set
            {
                if (!ReferenceEquals(_caseBondForfeitureRealizations, value))
                {
					// The same rule as for CaseBondActionTakens: with tracking on, the collection
					// cannot be swapped.
					if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        throw new InvalidOperationException("Cannot set the FixupChangeTrackingCollection when ChangeTracking is enabled");
                    }
				
                    if (_caseBondForfeitureRealizations != null)
                    {
                        _caseBondForfeitureRealizations.CollectionChanged -= FixupCaseBondForfeitureRealizations;
                    }
                    _caseBondForfeitureRealizations = value;
                    if (_caseBondForfeitureRealizations != null)
                    {
                        _caseBondForfeitureRealizations.CollectionChanged += FixupCaseBondForfeitureRealizations;
                    }
                    OnNavigationPropertyChanged("CaseBondForfeitureRealizations");
                }
            }
        }
        private TrackableCollection<cCaseBondForfeitureRealization> _caseBondForfeitureRealizations;
        /// <summary>
        /// Reference to the bond type. Assigning it updates BondTypeID and the tblCaseBonds
        /// collections of the old and new types through FixuptblBondType.
        /// </summary>
        [DataMember]
        public cBondType tblBondType
        {
            get { return _tblBondType; }
            set
            {
                if (!ReferenceEquals(_tblBondType, value))
                {
                    // The old value is kept so the fixup can detach this bond from the previous
                    // bond type after the new one is stored.
                    var previousValue = _tblBondType;
                    _tblBondType = value;
                    FixuptblBondType(previousValue);
                    OnNavigationPropertyChanged("tblBondType");
                }
            }
        }
        private cBondType _tblBondType;
        #endregion
        #region ChangeTracking
    	
        /// <summary>
        /// A scalar change moves an Unchanged or Modified entity to Modified. Added stays Added so
        /// that a new row is still inserted rather than updated, and Deleted stays Deleted.
        /// </summary>
        protected virtual void OnPropertyChanged(String propertyName)
        {
            if (ChangeTracker.State != ObjectState.Added && ChangeTracker.State != ObjectState.Deleted)
            {
                ChangeTracker.State = ObjectState.Modified;
            }
            // Raised only when someone has subscribed through the INotifyPropertyChanged
            // interface.
            if (_propertyChanged != null)
            {
                _propertyChanged(this, new PropertyChangedEventArgs(propertyName));
            }
        }
        
        /// <summary>
        /// Used for reference and collection properties. It only notifies listeners and leaves the
        /// tracker state alone.
        /// </summary>
        protected virtual void OnNavigationPropertyChanged(String propertyName)
        {
            if (_propertyChanged != null)
            {
                _propertyChanged(this, new PropertyChangedEventArgs(propertyName));
            }
        }
        /// <summary>
        /// An explicit interface implementation, so the event is reachable only through an
        /// INotifyPropertyChanged reference, and it forwards to the private _propertyChanged event.
        /// </summary>
        event global::System.ComponentModel.PropertyChangedEventHandler global::System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        {
            add { _propertyChanged += value; }
            remove { _propertyChanged -= value; }
        }
        private event global::System.ComponentModel.PropertyChangedEventHandler _propertyChanged;
        /// <summary>
        /// Serialized with the entity, so state and original values travel with the object.
        /// </summary>
        [DataMember]
        public ObjectChangeTracker ChangeTracker
        {
            get
            {
                // Created lazily, with the state-change handler attached, so any property setter
                // can use ChangeTracker without a null check.
                if (_changeTracker == null)
                {
                    _changeTracker = new ObjectChangeTracker();
                    _changeTracker.ObjectStateChanging += HandleObjectStateChanging;
                }
                return _changeTracker;
            }
            // Swapping trackers moves the ObjectStateChanging subscription, so only the current
            // tracker can trigger ClearNavigationProperties. Assigning null is allowed, and the
            // next read creates a fresh tracker.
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
        private ObjectChangeTracker _changeTracker;
        /// <summary>
        /// Reacts before the state becomes Deleted by detaching the bond from its case, bond type
        /// and child collections.
        /// </summary>
        private void HandleObjectStateChanging(object sender, ObjectStateChangingEventArgs e)
        {
            if (e.NewState == ObjectState.Deleted)
            {
                ClearNavigationProperties();
            }
        }
        /// <summary>
        /// True only between the OnDeserializing and OnDeserialized hooks. The setter is private,
        /// so only those two hooks change it.
        /// </summary>
        protected bool IsDeserializing
        {
            get; private set;
        }
        /// <summary>
        /// Called by the serializer before any member is read. From here on, the key setters skip
        /// reference clearing and the Fixup methods return at once.
        /// </summary>
        [OnDeserializing]
        public void OnDeserializingMethod(StreamingContext context)
        {
            IsDeserializing = true;
        }
        /// <summary>
        /// Tracking is switched on only after the whole object has been read, so values restored
        /// during deserialization are not recorded as changes.
        /// </summary>
        [OnDeserialized]
        public void OnDeserializedMethod(StreamingContext context)
        {
            IsDeserializing = false;
			ChangeTracker.ChangeTrackingEnabled = true;
        }
        
        /// <summary>
        /// Setting each reference to null runs its fixup, which also nulls CaseID and BondTypeID.
        /// Clearing each collection goes through its CollectionChanged handler. Both references are
        /// cleared by assignment, so a bond being deleted is taken out of the other side's
        /// collections too.
        /// </summary>
        protected virtual void ClearNavigationProperties()
        {
            CourtCase = null;
            CaseBondActionTakens.Clear();
            CaseBondForfeitureRealizations.Clear();
            tblBondType = null;
        }
        /// <summary>
        /// Keeps the case side in step after CourtCase changes: it removes this bond from the
        /// previous case, adds it to the new one, copies the key, and records or drops the original
        /// reference for tracking. Callers in this file pass only previousValue, so skipKeys stays
        /// false.
        /// </summary>
        private void FixupCourtCase(cCase previousValue, bool skipKeys = false)
        {
            if (IsDeserializing)
            {
                return;
            }
    
            // The Contains check keeps Remove from running when the bond is already gone, for
            // example when the case's own collection fixup started this change.
            if (previousValue != null && previousValue.CaseBonds.Contains(this))
            {
                previousValue.CaseBonds.Remove(this);
            }
    
            if (CourtCase != null)
            {
			
                // The check avoids adding the bond twice when the change started from the case's
                // CaseBonds collection, which already holds it.
                if (!CourtCase.CaseBonds.Contains(this))
                {
                    CourtCase.CaseBonds.Add(this);
                }
                // Copies the case key through the CaseID setter. Since CourtCase.CaseID now equals
                // the value, that setter keeps the reference. For a case with CaseID 12, CaseID
                // becomes 12.
                CaseID = CourtCase.CaseID;
            }
            else if (!skipKeys)
            {
                // Clearing the reference also clears the key unless skipKeys is true, in which
                // case CaseID keeps its last value.
                CaseID = null;
            }
			// The original-value bookkeeping runs only while tracking is on.
			if (ChangeTracker.ChangeTrackingEnabled)
            {
                // If the reference has come back to the one recorded as original, the entry is
                // removed so no change is reported. For example, switching from case A to B and
                // back to A leaves no original-value entry for CourtCase. The == comparison here
                // works on object references.
                if (ChangeTracker.OriginalValues.ContainsKey("CourtCase")
                    && (ChangeTracker.OriginalValues["CourtCase"] == CourtCase))
                {
                    ChangeTracker.OriginalValues.Remove("CourtCase");
                }
                else
                {
                    // Otherwise the reference held before this assignment is handed to the tracker
                    // as the original.
                    ChangeTracker.RecordOriginalValue("CourtCase", previousValue);
                }
                // A newly attached case that is not yet tracking is made to start, so its own
                // later changes are recorded alongside this bond's.
                if (CourtCase != null && !CourtCase.ChangeTracker.ChangeTrackingEnabled)
                {
                    CourtCase.StartTracking();
                }
            }
        }
        
        /// <summary>
        /// Does for tblBondType and BondTypeID what FixupCourtCase does for CourtCase and CaseID.
        /// It uses the bond type's tblCaseBonds collection as the inverse side and the key
        /// "tblBondType" in the tracker's original values.
        /// </summary>
        private void FixuptblBondType(cBondType previousValue, bool skipKeys = false)
        {
            if (IsDeserializing)
            {
                return;
            }
    
            // The Contains check avoids removing a bond that the old bond type's collection no
            // longer holds.
            if (previousValue != null && previousValue.tblCaseBonds.Contains(this))
            {
                previousValue.tblCaseBonds.Remove(this);
            }
    
            if (tblBondType != null)
            {
			
                if (!tblBondType.tblCaseBonds.Contains(this))
                {
                    tblBondType.tblCaseBonds.Add(this);
                }
                // For a bond type with BondTypeID 3, the key becomes 3. The setter sees a matching
                // reference and leaves it in place.
                BondTypeID = tblBondType.BondTypeID;
            }
            else if (!skipKeys)
            {
                BondTypeID = null;
            }
			if (ChangeTracker.ChangeTrackingEnabled)
            {
                // Returning to the originally recorded bond type removes the original-value entry.
                // Any other change records the previous reference.
                if (ChangeTracker.OriginalValues.ContainsKey("tblBondType")
                    && (ChangeTracker.OriginalValues["tblBondType"] == tblBondType))
                {
                    ChangeTracker.OriginalValues.Remove("tblBondType");
                }
                else
                {
                    ChangeTracker.RecordOriginalValue("tblBondType", previousValue);
                }
                // The new bond type starts tracking too if it was not already.
                if (tblBondType != null && !tblBondType.ChangeTracker.ChangeTrackingEnabled)
                {
                    tblBondType.StartTracking();
                }
            }
        }
        
        /// <summary>
        /// Runs on every CollectionChanged of CaseBondActionTakens. Added items are pointed at this
        /// bond, and removed items are detached only if they still point here. When tracking is on,
        /// both kinds are reported to the tracker under the collection name.
        /// </summary>
        private void FixupCaseBondActionTakens(object sender, global::System.Collections.Specialized.NotifyCollectionChangedEventArgs e)
        {
            if (IsDeserializing)
            {
                return;
            }
    
            // NewItems is null for pure removals, so the guard lets the same handler serve adds,
            // removes and replacements.
            if (e.NewItems != null)
            {
                foreach (cCaseBondActionTaken item in e.NewItems)
                {
				
                    // Assigning the back-reference on the child keeps both sides consistent when
                    // the add started from this collection.
                    item.CaseBond = this;
					
					if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        // An added child that is not tracking yet starts now, so edits made to it
                        // after the add are recorded.
                        if (!item.ChangeTracker.ChangeTrackingEnabled)
                        {
                            item.StartTracking();
                        }
                        // The child is recorded as added to this collection so the change can be
                        // applied later.
                        ChangeTracker.RecordAdditionToCollectionProperties("CaseBondActionTakens", item);
                    }
                }
            }
    
            // OldItems is filled for removals and replacements. For a replace, the old item is
            // detached after the new one has been attached above.
            if (e.OldItems != null)
            {
                foreach (cCaseBondActionTaken item in e.OldItems)
                {
				
                    // The reference check leaves alone an item that has already been moved to
                    // another bond, so removing it here does not undo that move.
                    if (ReferenceEquals(item.CaseBond, this))
                    {
                        item.CaseBond = null;
                    }
                    
						// The removal is recorded under the collection name whether or not the
						// item still pointed at this bond.
						if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        ChangeTracker.RecordRemovalFromCollectionProperties("CaseBondActionTakens", item);
                    }
                }
            }
        }
        
        /// <summary>
        /// Same steps as FixupCaseBondActionTakens, applied to CaseBondForfeitureRealizations:
        /// added items get CaseBond = this and start tracking, and removed items are detached only
        /// if they still point here. Additions and removals are recorded only while tracking is on.
        /// </summary>
        private void FixupCaseBondForfeitureRealizations(object sender, global::System.Collections.Specialized.NotifyCollectionChangedEventArgs e)
        {
            if (IsDeserializing)
            {
                return;
            }
    
            if (e.NewItems != null)
            {
                foreach (cCaseBondForfeitureRealization item in e.NewItems)
                {
				
                    // The back-reference is set for every added realization, even when tracking is
                    // off.
                    item.CaseBond = this;
					
					if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        if (!item.ChangeTracker.ChangeTrackingEnabled)
                        {
                            item.StartTracking();
                        }
                        // Recorded under "CaseBondForfeitureRealizations" so the tracker can tell
                        // it apart from the action-taken collection.
                        ChangeTracker.RecordAdditionToCollectionProperties("CaseBondForfeitureRealizations", item);
                    }
                }
            }
    
            if (e.OldItems != null)
            {
                foreach (cCaseBondForfeitureRealization item in e.OldItems)
                {
				
                    // An item already moved to another bond keeps its new CaseBond.
                    if (ReferenceEquals(item.CaseBond, this))
                    {
                        item.CaseBond = null;
                    }
                    
						if (ChangeTracker.ChangeTrackingEnabled)
                    {
                        ChangeTracker.RecordRemovalFromCollectionProperties("CaseBondForfeitureRealizations", item);
                    }
                }
            }
        }
        #endregion
    
        /// <summary>
        /// Always reads as null, and assignments are discarded.
        /// </summary>
        public string ParentTableName
        {
            get { return null; }
            set { }
        }
        
        /// <summary>
        /// Always reads as 0, which is a value and not null, and assignments are discarded.
        /// </summary>
        public Nullable<int> ParentTableID
        {
            get
            {
                return 0;
            }
            set { }
        }
    }
}
