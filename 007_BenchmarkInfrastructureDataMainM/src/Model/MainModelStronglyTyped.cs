/*
 * Defines two Entity Framework entity classes, cErecord and cEvent, each a set of scalar
 * properties backed by private fields. Each property setter first tells the inherited change
 * tracker that the member is about to change, then stores the value through
 * StructuralObject.SetValidValue, then reports that the change is done. This lets an ObjectContext
 * record original and current values for updates. cEvent also exposes navigation properties that
 * read and write through the relationship manager: a collection of cCaseEvent and a single
 * cEventType, each keyed by a named association. The attributes on the classes and members drive
 * model mapping, data contract serialization and XML or SOAP serialization.
 */
namespace Benchmark.Infrastructure.Data.MainModule.Model
{
    using Benchmark.Domain.MainModule.Entities;
    using Benchmark.Infrastructure.Data.MainModule;
    using Benchmark.Infrastructure.Data.MainModule.Repositories;
    using FENRIZA.Infrastructure.CrossCutting;
    using System;
    using System.ComponentModel;
    using System.Data.Objects;
    using System.Data.Objects.DataClasses;
    using System.Runtime.Serialization;
    using System.Xml.Serialization;
    
    
    /// <summary>
    /// The Name in EdmEntityTypeAttribute must match the entity type name in the conceptual model,
    /// or the context cannot map this class at runtime. DataContract with IsReference=true makes
    /// the data contract serializer keep object identity, so an instance reached twice is written
    /// once and referenced after that.
    /// </summary>
    [EdmEntityTypeAttribute(NamespaceName="Benchmark.Infrastructure.Data.MainModule.Model", Name="cErecord")]
    [Serializable()]
    [DataContractAttribute(IsReference=true)]
    public class cErecord : EntityObject
    {
        #region Factory Method
        /// <summary>
        /// Create a new cErecord object.
        /// </summary>
        /// <param name="eRecordID">Initial value of the eRecordID property.</param>
        public static cErecord CreatecErecord(global::System.Int32 eRecordID)
        {
            // The new object starts with _eRecordID at 0, so the assignment below goes through the
            // setter's equality guard: CreatecErecord(0) raises no change notifications, while
            // CreatecErecord(12) raises one changing and changed pair for "eRecordID". Every other
            // property stays null.
            cErecord cErecord = new cErecord();
            cErecord.eRecordID = eRecordID;
            return cErecord;
        }
        #endregion
        #region Primitive Properties
        /// <summary>
        /// Backing field for the entity key, the only property marked EntityKeyProperty=true and
        /// IsNullable=false, so it is a plain int rather than a Nullable.
        /// </summary>
        private int _eRecordID;
        [EdmScalarPropertyAttribute(EntityKeyProperty=true, IsNullable=false)]
        [DataMemberAttribute()]
        public int eRecordID
        {
            get
            {
                return _eRecordID;
            }
            set
            {
                // The setter does nothing when the new key equals the stored one, so reassigning
                // the same key raises no notifications. An ObjectContext rejects changes to key
                // members of an entity it tracks, so without this guard even a same-value
                // assignment would go through that path.
                if (_eRecordID != value)
                {
                    // The changing notice must come before the field write so the tracker can
                    // capture the old value, and the changed notice must come after it. Swapping
                    // them, or writing the field directly, leaves the tracker with wrong or
                    // missing original values.
                    this.ReportPropertyChanging("eRecordID");
                    _eRecordID = StructuralObject.SetValidValue(value);
                    this.ReportPropertyChanged("eRecordID");
                }
            }
        }

        /// <summary>
        /// Non-key string columns declare IsNullable=true in both the attribute and the
        /// SetValidValue call, so null is a legal value and is stored as null rather than rejected.
        /// </summary>
        private string _PackageSubmitted;
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public string PackageSubmitted
        {
            get
            {
                return _PackageSubmitted;
            }
            set
            {
                this.ReportPropertyChanging("PackageSubmitted");
                // SetValidValue(value, true) returns the string unchanged and accepts null. If the
                // second argument were false, a null value would raise a constraint exception
                // instead. Unlike the key setter, this one has no equality check, so assigning the
                // same text still reports a change for "PackageSubmitted".
                _PackageSubmitted = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("PackageSubmitted");
            }
        }

        /// <summary>
        /// Nullable DateTime columns keep null as "no value". Nothing in this class sets them
        /// automatically; callers assign them.
        /// </summary>
        private Nullable<global::System.DateTime> _DateSubmitted;
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.DateTime> DateSubmitted
        {
            get
            {
                return _DateSubmitted;
            }
            set
            {
                this.ReportPropertyChanging("DateSubmitted");
                // For a Nullable<DateTime>, SetValidValue hands back the value it was given, so
                // for example null stays null and a set date is stored as is.
                _DateSubmitted = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("DateSubmitted");
            }
        }

        private string _PackageRecorded;
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public string PackageRecorded
        {
            get
            {
                return _PackageRecorded;
            }
            set
            {
                this.ReportPropertyChanging("PackageRecorded");
                _PackageRecorded = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("PackageRecorded");
            }
        }

        /// <summary>
        /// NumberOfPages is a nullable int with no range check here. Zero, negative numbers and
        /// null are all stored as given.
        /// </summary>
        private Nullable<global::System.Int32> _NumberOfPages;
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.Int32> NumberOfPages
        {
            get
            {
                return _NumberOfPages;
            }
            set
            {
                // The string passed to ReportPropertyChanging and ReportPropertyChanged must match
                // the property name exactly. A mismatch makes the tracker fail to find the member
                // at runtime.
                this.ReportPropertyChanging("NumberOfPages");
                _NumberOfPages = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("NumberOfPages");
            }
        }

        private Nullable<global::System.DateTime> _RecordDate;
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.DateTime> RecordDate
        {
            get
            {
                return _RecordDate;
            }
            set
            {
                this.ReportPropertyChanging("RecordDate");
                _RecordDate = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("RecordDate");
            }
        }

        private string _ClerkNumber;
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public string ClerkNumber
        {
            get
            {
                return _ClerkNumber;
            }
            set
            {
                this.ReportPropertyChanging("ClerkNumber");
                _ClerkNumber = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("ClerkNumber");
            }
        }

        private string _BookType;
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public string BookType
        {
            get
            {
                return _BookType;
            }
            set
            {
                this.ReportPropertyChanging("BookType");
                _BookType = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("BookType");
            }
        }

        /// <summary>
        /// BookNumber and PageNumber are strings, not numbers, so values such as leading zeros are
        /// kept exactly as assigned and no numeric check is applied.
        /// </summary>
        private string _BookNumber;
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public string BookNumber
        {
            get
            {
                return _BookNumber;
            }
            set
            {
                this.ReportPropertyChanging("BookNumber");
                _BookNumber = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("BookNumber");
            }
        }

        private string _PageNumber;
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public string PageNumber
        {
            get
            {
                return _PageNumber;
            }
            set
            {
                this.ReportPropertyChanging("PageNumber");
                _PageNumber = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("PageNumber");
            }
        }

        /// <summary>
        /// TransactionID is a nullable int with no navigation property in this class. Only the
        /// number is held, and nothing here checks that it points at an existing row.
        /// </summary>
        private Nullable<global::System.Int32> _TransactionID;
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.Int32> TransactionID
        {
            get
            {
                return _TransactionID;
            }
            set
            {
                this.ReportPropertyChanging("TransactionID");
                _TransactionID = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("TransactionID");
            }
        }

        private string _ReceiptNumber;
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public string ReceiptNumber
        {
            get
            {
                return _ReceiptNumber;
            }
            set
            {
                this.ReportPropertyChanging("ReceiptNumber");
                _ReceiptNumber = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("ReceiptNumber");
            }
        }

        /// <summary>
        /// RecordingFees uses Nullable&lt;decimal&gt;, so amounts keep exact decimal digits. Null
        /// means no fee has been recorded, which is different from 0.
        /// </summary>
        private Nullable<global::System.Decimal> _RecordingFees;
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.Decimal> RecordingFees
        {
            get
            {
                return _RecordingFees;
            }
            set
            {
                this.ReportPropertyChanging("RecordingFees");
                // SetValidValue on a Nullable<decimal> returns its argument, so 12.50m is stored
                // as 12.50m and no rounding happens in this setter.
                _RecordingFees = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("RecordingFees");
            }
        }

        /// <summary>
        /// Status is free text. This class does not restrict which strings are allowed, so any
        /// check on its values has to happen elsewhere.
        /// </summary>
        private string _Status;
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public string Status
        {
            get
            {
                return _Status;
            }
            set
            {
                this.ReportPropertyChanging("Status");
                _Status = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("Status");
            }
        }

        /// <summary>
        /// Errors is a nullable string with no length limit in this code, so any text, including an
        /// empty string, is stored as given.
        /// </summary>
        private string _Errors;
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public string Errors
        {
            get
            {
                return _Errors;
            }
            set
            {
                this.ReportPropertyChanging("Errors");
                _Errors = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("Errors");
            }
        }

        private string _UserName;
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public string UserName
        {
            get
            {
                return _UserName;
            }
            set
            {
                this.ReportPropertyChanging("UserName");
                _UserName = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("UserName");
            }
        }

        private string _Password;
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public string Password
        {
            get
            {
                return _Password;
            }
            set
            {
                this.ReportPropertyChanging("Password");
                _Password = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("Password");
            }
        }

        /// <summary>
        /// The four fields that follow, CreateByUserID, CreateDate, ModifyByUserID and ModifyDate,
        /// are ordinary settable properties. Nothing in this class fills them when the entity is
        /// added or changed.
        /// </summary>
        private Nullable<global::System.Int32> _CreateByUserID;
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.Int32> CreateByUserID
        {
            get
            {
                return _CreateByUserID;
            }
            set
            {
                this.ReportPropertyChanging("CreateByUserID");
                _CreateByUserID = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("CreateByUserID");
            }
        }

        private Nullable<global::System.DateTime> _CreateDate;
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.DateTime> CreateDate
        {
            get
            {
                return _CreateDate;
            }
            set
            {
                this.ReportPropertyChanging("CreateDate");
                _CreateDate = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("CreateDate");
            }
        }

        private Nullable<global::System.Int32> _ModifyByUserID;
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.Int32> ModifyByUserID
        {
            get
            {
                return _ModifyByUserID;
            }
            set
            {
                this.ReportPropertyChanging("ModifyByUserID");
                _ModifyByUserID = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("ModifyByUserID");
            }
        }

        private Nullable<global::System.DateTime> _ModifyDate;
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.DateTime> ModifyDate
        {
            get
            {
                return _ModifyDate;
            }
            set
            {
                this.ReportPropertyChanging("ModifyDate");
                _ModifyDate = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("ModifyDate");
            }
        }

        /// <summary>
        /// PackageID is a nullable Guid. Null and Guid.Empty are two different stored values, and
        /// the setter treats both like any other.
        /// </summary>
        private Nullable<global::System.Guid> _PackageID;
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.Guid> PackageID
        {
            get
            {
                return _PackageID;
            }
            set
            {
                this.ReportPropertyChanging("PackageID");
                _PackageID = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("PackageID");
            }
        }

        /// <summary>
        /// This is the last scalar property of cErecord. cErecord declares no navigation
        /// properties, so it exposes no related entities through the relationship manager.
        /// </summary>
        private string _DocumentTypeCode;
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public string DocumentTypeCode
        {
            get
            {
                return _DocumentTypeCode;
            }
            set
            {
                this.ReportPropertyChanging("DocumentTypeCode");
                _DocumentTypeCode = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("DocumentTypeCode");
            }
        }

        #endregion
    


    }
    
    /// <summary>
    /// cEvent follows the same property pattern as cErecord and adds two associations:
    /// FK_tblCaseEvent_tblEvent, reached through CaseEvents, and FK_tblEvent_tblEventType, reached
    /// through EventType and EventTypeReference.
    /// </summary>
    [EdmEntityTypeAttribute(NamespaceName="Benchmark.Infrastructure.Data.MainModule.Model", Name="cEvent")]
    [Serializable()]
    [DataContractAttribute(IsReference=true)]
    public class cEvent : EntityObject
    {
        #region Factory Method
        /// <summary>
        /// Create a new cEvent object.
        /// </summary>
        /// <param name="eventID">Initial value of the EventID property.</param>
        public static cEvent CreatecEvent(global::System.Int32 eventID)
        {
            // As with cErecord, only the key is set. CreatecEvent(0) leaves the default key
            // untouched with no notifications, and any other value raises one changing and changed
            // pair for "EventID".
            cEvent cEvent = new cEvent();
            cEvent.EventID = eventID;
            return cEvent;
        }
        #endregion
        #region Primitive Properties
        private int _EventID;
        [EdmScalarPropertyAttribute(EntityKeyProperty=true, IsNullable=false)]
        [DataMemberAttribute()]
        public int EventID
        {
            get
            {
                return _EventID;
            }
            set
            {
                // The same-value guard here works as on cErecord.eRecordID: assigning the current
                // EventID is a no-op, while a different value raises notifications that a tracking
                // context rejects for a key.
                if (_EventID != value)
                {
                    this.ReportPropertyChanging("EventID");
                    _EventID = StructuralObject.SetValidValue(value);
                    this.ReportPropertyChanged("EventID");
                }
            }
        }

        /// <summary>
        /// StartDateTime and EndDateTime are set on their own. Nothing here checks that the end
        /// follows the start, so any pair, including one or both null, is accepted.
        /// </summary>
        private Nullable<global::System.DateTime> _StartDateTime;
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.DateTime> StartDateTime
        {
            get
            {
                return _StartDateTime;
            }
            set
            {
                this.ReportPropertyChanging("StartDateTime");
                _StartDateTime = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("StartDateTime");
            }
        }

        private Nullable<global::System.DateTime> _EndDateTime;
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.DateTime> EndDateTime
        {
            get
            {
                return _EndDateTime;
            }
            set
            {
                this.ReportPropertyChanging("EndDateTime");
                _EndDateTime = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("EndDateTime");
            }
        }

        private Nullable<global::System.Int32> _EventTypeID;
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.Int32> EventTypeID
        {
            get
            {
                return _EventTypeID;
            }
            set
            {
                this.ReportPropertyChanging("EventTypeID");
                _EventTypeID = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("EventTypeID");
            }
        }

        /// <summary>
        /// EventCountMax and EventCountScheduled are independent nullable ints. The setters do not
        /// compare them, so a scheduled count above the maximum, for example 12 against 10, is
        /// stored without complaint.
        /// </summary>
        private Nullable<global::System.Int32> _EventCountMax;
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.Int32> EventCountMax
        {
            get
            {
                return _EventCountMax;
            }
            set
            {
                this.ReportPropertyChanging("EventCountMax");
                _EventCountMax = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("EventCountMax");
            }
        }

        private Nullable<global::System.Int32> _EventCountScheduled;
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.Int32> EventCountScheduled
        {
            get
            {
                return _EventCountScheduled;
            }
            set
            {
                this.ReportPropertyChanging("EventCountScheduled");
                _EventCountScheduled = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("EventCountScheduled");
            }
        }

        /// <summary>
        /// DefendantCountScheduled is another nullable int with no range or sign check in its
        /// setter.
        /// </summary>
        private Nullable<global::System.Int32> _DefendantCountScheduled;
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.Int32> DefendantCountScheduled
        {
            get
            {
                return _DefendantCountScheduled;
            }
            set
            {
                this.ReportPropertyChanging("DefendantCountScheduled");
                _DefendantCountScheduled = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("DefendantCountScheduled");
            }
        }

        private Nullable<global::System.Int32> _JudgeID;
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.Int32> JudgeID
        {
            get
            {
                return _JudgeID;
            }
            set
            {
                this.ReportPropertyChanging("JudgeID");
                _JudgeID = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("JudgeID");
            }
        }

        /// <summary>
        /// CourtRoomCode is the only string column on cEvent. Like the string columns of cErecord,
        /// it allows null through SetValidValue(value, true).
        /// </summary>
        private string _CourtRoomCode;
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public string CourtRoomCode
        {
            get
            {
                return _CourtRoomCode;
            }
            set
            {
                this.ReportPropertyChanging("CourtRoomCode");
                _CourtRoomCode = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("CourtRoomCode");
            }
        }

        /// <summary>
        /// The clerk, attorney and defender party IDs from here on are bare nullable ints. cEvent
        /// declares no navigation properties for them, so they are not linked to any entity here.
        /// </summary>
        private Nullable<global::System.Int32> _PrimaryClerkID;
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.Int32> PrimaryClerkID
        {
            get
            {
                return _PrimaryClerkID;
            }
            set
            {
                this.ReportPropertyChanging("PrimaryClerkID");
                _PrimaryClerkID = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("PrimaryClerkID");
            }
        }

        private Nullable<global::System.Int32> _SecondaryClerkID;
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.Int32> SecondaryClerkID
        {
            get
            {
                return _SecondaryClerkID;
            }
            set
            {
                this.ReportPropertyChanging("SecondaryClerkID");
                _SecondaryClerkID = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("SecondaryClerkID");
            }
        }

        private Nullable<global::System.Int32> _SAOAttorneyPartyID;
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.Int32> SAOAttorneyPartyID
        {
            get
            {
                return _SAOAttorneyPartyID;
            }
            set
            {
                this.ReportPropertyChanging("SAOAttorneyPartyID");
                _SAOAttorneyPartyID = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("SAOAttorneyPartyID");
            }
        }

        private Nullable<global::System.Int32> _PublicDefenderPartyID;
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.Int32> PublicDefenderPartyID
        {
            get
            {
                return _PublicDefenderPartyID;
            }
            set
            {
                this.ReportPropertyChanging("PublicDefenderPartyID");
                _PublicDefenderPartyID = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("PublicDefenderPartyID");
            }
        }

        /// <summary>
        /// Active is a three-state Nullable&lt;bool&gt;. Null is distinct from false, so code that
        /// reads it has to decide how to treat a missing value.
        /// </summary>
        private Nullable<global::System.Boolean> _Active;
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.Boolean> Active
        {
            get
            {
                return _Active;
            }
            set
            {
                this.ReportPropertyChanging("Active");
                _Active = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("Active");
            }
        }

        /// <summary>
        /// cEvent has its own set of creation and modification fields, separate from those of
        /// cErecord. As there, the caller must assign them.
        /// </summary>
        private Nullable<global::System.Int32> _CreateByUserID;
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.Int32> CreateByUserID
        {
            get
            {
                return _CreateByUserID;
            }
            set
            {
                this.ReportPropertyChanging("CreateByUserID");
                _CreateByUserID = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("CreateByUserID");
            }
        }

        private Nullable<global::System.DateTime> _CreateDate;
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.DateTime> CreateDate
        {
            get
            {
                return _CreateDate;
            }
            set
            {
                this.ReportPropertyChanging("CreateDate");
                _CreateDate = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("CreateDate");
            }
        }

        private Nullable<global::System.Int32> _ModifyByUserID;
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.Int32> ModifyByUserID
        {
            get
            {
                return _ModifyByUserID;
            }
            set
            {
                this.ReportPropertyChanging("ModifyByUserID");
                _ModifyByUserID = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("ModifyByUserID");
            }
        }

        private Nullable<global::System.DateTime> _ModifyDate;
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.DateTime> ModifyDate
        {
            get
            {
                return _ModifyDate;
            }
            set
            {
                this.ReportPropertyChanging("ModifyDate");
                _ModifyDate = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("ModifyDate");
            }
        }

        /// <summary>
        /// Arraignment, Closed, DirectBooking, TimedBlock and DisallowAttorneySchedule are all
        /// Nullable&lt;bool&gt; flags. Each can be true, false or null, and no setter makes them
        /// depend on one another.
        /// </summary>
        private Nullable<global::System.Boolean> _Arraignment;
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.Boolean> Arraignment
        {
            get
            {
                return _Arraignment;
            }
            set
            {
                this.ReportPropertyChanging("Arraignment");
                _Arraignment = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("Arraignment");
            }
        }

        private Nullable<global::System.Boolean> _Closed;
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.Boolean> Closed
        {
            get
            {
                return _Closed;
            }
            set
            {
                this.ReportPropertyChanging("Closed");
                _Closed = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("Closed");
            }
        }

        private Nullable<global::System.Boolean> _DirectBooking;
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.Boolean> DirectBooking
        {
            get
            {
                return _DirectBooking;
            }
            set
            {
                this.ReportPropertyChanging("DirectBooking");
                _DirectBooking = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("DirectBooking");
            }
        }

        private Nullable<global::System.Boolean> _TimedBlock;
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.Boolean> TimedBlock
        {
            get
            {
                return _TimedBlock;
            }
            set
            {
                this.ReportPropertyChanging("TimedBlock");
                _TimedBlock = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("TimedBlock");
            }
        }

        private Nullable<global::System.Boolean> _DisallowAttorneySchedule;
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.Boolean> DisallowAttorneySchedule
        {
            get
            {
                return _DisallowAttorneySchedule;
            }
            set
            {
                this.ReportPropertyChanging("DisallowAttorneySchedule");
                _DisallowAttorneySchedule = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("DisallowAttorneySchedule");
            }
        }

        #endregion
        #region Navigation Properties
    
        /// <summary>
        /// XmlIgnore and SoapIgnore keep XML and SOAP serializers from walking into related
        /// entities, while DataMember still lets the data contract serializer include them.
        /// IsReference on the class keeps cycles through these links from repeating objects.
        /// </summary>
        [XmlIgnoreAttribute()]
        [SoapIgnore()]
        [DataMemberAttribute()]
        [EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblCaseEvent_tblEvent", "CaseEvent")]
        public EntityCollection<cCaseEvent> CaseEvents
        {
            get
            {
                // The relationship name and the role "CaseEvent" must match the
                // EdmRelationshipNavigationPropertyAttribute above and the model metadata. The
                // relationship manager keeps the collection for that role and hands it back on
                // each get.
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedCollection<cCaseEvent>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseEvent_tblEvent", "CaseEvent");
            }
            set
            {
                // A null assignment is ignored, so the existing collection stays in place. A
                // non-null collection is handed to InitializeRelatedCollection, which attaches it
                // as this end of the association, for example after deserialization.
                if ((value != null))
                {
                    ((IEntityWithRelationships)this).RelationshipManager.InitializeRelatedCollection<cCaseEvent>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseEvent_tblEvent", "CaseEvent", value);
                }
            }
        }
    
        /// <summary>
        /// EventType is the single end of FK_tblEvent_tblEventType. cEvent also carries a separate
        /// EventTypeID scalar, and this property does not read or write that field.
        /// </summary>
        [XmlIgnoreAttribute()]
        [SoapIgnore()]
        [DataMemberAttribute()]
        [EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblEvent_tblEventType", "EventType")]
        public cEventType EventType
        {
            get
            {
                // The getter returns the Value of the EntityReference for role "EventType". It is
                // null when the reference holds no cEventType, for example when the related object
                // has not been loaded or attached.
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cEventType>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblEvent_tblEventType", "EventType").Value;
            }
            set
            {
                ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cEventType>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblEvent_tblEventType", "EventType").Value = value;
            }
        }

        /// <summary>
        /// EventTypeReference exposes the same EntityReference object that the EventType property
        /// reads through. Callers use it when they need the reference itself, for example to load
        /// it or inspect its key, rather than only the related object. Browsable(false) hides it
        /// from designer property grids.
        /// </summary>
        [BrowsableAttribute(false)]
        [DataMemberAttribute()]
        public EntityReference<cEventType> EventTypeReference
        {
            get
            {
                // This must use the same relationship name and role string as the EventType
                // getter, so that both properties work on one reference.
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cEventType>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblEvent_tblEventType", "EventType");
            }
            set
            {
                // As with CaseEvents, a null value is skipped. Only a non-null EntityReference is
                // passed to InitializeRelatedReference, which attaches that reference as the
                // EventType end of this entity.
                if ((value != null))
                {
                    ((IEntityWithRelationships)this).RelationshipManager.InitializeRelatedReference<cEventType>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblEvent_tblEventType", "EventType", value);
                }
            }
        }

        #endregion

    }

}
