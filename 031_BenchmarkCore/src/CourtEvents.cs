using System;
using System.Collections.Generic;

// using Axis.Database; (declared nowhere in the suite)
// using Axis.Database.DataController; (declared nowhere in the suite)
// using Axis.Database.DataController.Sql; (declared nowhere in the suite)
// using super = Axis.Database.BaseItemCollection<Benchmark.Core.CourtEvent>; (declared nowhere in the suite)
using System.Runtime.Serialization;

namespace Benchmark.Core
{
    [Serializable, DataContract]
    public class CourtEvent : BaseItem<CourtEvent>
    {
        private int _cannotAccessCaseCount;

        [DataMember]
        public int CannotAccessCaseCount
        {
            get
            {
                return _cannotAccessCaseCount;
            }
            set
            {
                _cannotAccessCaseCount = value;
            }
        }

        [DataMember]
        public int CaseCount { get; set; }

        [DataMember]
        public int ContinuancesCount { get; set; }

        [DataMember]
        public decimal BondAmountAvailable { get; set; }

        [DataMember]
        public String CourtDocketReportKey { get; set; }

        [DataMember, OfflineExport]
        public DateTime End { get; set; }

        [DataMember]
        public Int32 EventId { get; set; }

        [DataMember]
        public Int32 JudgeId { get; set; }

        [DataMember, OfflineExport]
        public String Judge { get; set; }

        [DataMember]
        public int JuvenileCaseEventCount { get; set; }

        [DataMember, OfflineExport]
        public String Location { get; set; } //room description

        [DataMember]
        public bool DirectBooking { get; set; }

        [DataMember]
        public bool DisallowAttorneySchedule { get; set; }

        [DataMember]
        public int EventTypeID { get; set; }

        [DataMember]
        public int LocationID { get; set; }

        [DataMember]
        public String LocationCode { get; set; }

        /// <summary>
        /// Constant 1; the setter discards input so the value survives deserialization unchanged.
        /// </summary>
        [DataMember]
        public int PDF { get { return 1; } set { } }  // implements a field that Telerik scheduler uses.

        [DataMember]
        public bool ShowReport { get; set; }

        [DataMember, OfflineExport]
        public DateTime Start { get; set; }

        /// <summary>
        /// Date and time both follow the current culture, so the text differs between machines.
        /// </summary>
        public string StartString
        {
            get
            {
                return Start.ToShortDateString() + " " + Start.ToShortTimeString();
            }
        }

        public string EndString
        {
            get
            {
                return End.ToShortDateString() + " " + End.ToShortTimeString();
            }
        }

        [DataMember, OfflineExport]
        public String Type { get; set; }    // event type description

        public String TypeCode { get; set; }      // event type code

        [DataMember]
        public int MaxCaseLoad { get; set; }

        //Implement a field that Telerik scheduler uses to add an additional row in the html "cell" that describes
        // the event.  Telerik scheduler has no notion of the court "room".  Benchmark's Court Admin creates rooms per
        // court for scheduling court events.  Instead of manipulating the Telerik scheduler to work with the rooms, 
        // this code takes advantage of adding the field to provide what appears to be a new field in the event to
        // show what room the event is in.  It breaks the Telerik naming convention, but they were already planning on
        // improving their product with respect to fields.

        [DataMember]
        public int Word { get { return 1; } set { } }

        [DataMember]
        public EventCases Cases { get; set; }

        [DataMember]
        public Audits Audits { get; set; }

        [DataMember]
        public int CaseId { get; set; }

        [DataMember]
        public string CourtResult { get; set; }

        [DataMember]
        public bool Public { get; set; }

        [DataMember]
        public string AddedBy { get; set; }

        [DataMember]
        public string ModifiedBy { get; set; }

        [DataMember]
        public String Remark { get; set; }

        [DataMember]
        public int CaseEventId { get; set; }
    }

    /// <summary>
    /// KnownType lets the serializer accept CourtEvent items inside this collection.
    /// </summary>
    [Serializable, CollectionDataContract,
    KnownType(typeof(CourtEvent))
    ]
    public class CourtEvents : BaseItemCollection<CourtEvent>
    {
        public CourtEvents()
            : base()
        {
        }

        /// <summary>
        /// Items are added in the order of the given sequence.
        /// </summary>
        public CourtEvents(IEnumerable<CourtEvent> events)
            : this()
        {
            this.AddRange(events);
        }
    }
}
