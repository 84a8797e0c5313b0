/*
 * Holds one personal calendar entry for a party, with its start, end, title and availability and
 * edit flags, and a serializable list of such entries. The KnownType attribute on the list names
 * the entry type for the data contract serializer.
 */
using System;
using System.Runtime.Serialization;

// using Axis.Database; (declared nowhere in the suite)

namespace Benchmark.Core
{
    [Serializable, DataContract]
    public class CourtPersonalEvent : BaseItem<CourtPersonalEvent>
    {
        [DataMember]
        public string Description { get; set; }

        [DataMember]
        public string PartyName { get; set; }

        [DataMember]
        public System.DateTime End { get; set; }

        [DataMember]
        public int ID { get; set; }

        [DataMember]
        public System.DateTime Start { get; set; }

        [DataMember]
        public string Title { get; set; }

        [DataMember]
        public bool Unavailable { get; set; }

        [DataMember]
        public int PartyId { get; set; }

        [DataMember]
        public bool Edit { get; set; }
    }

    [Serializable, KnownType(typeof(CourtPersonalEvent)), CollectionDataContract]
    public class CourtPersonalEvents : BaseItemCollection<CourtPersonalEvent>
    {
        /// <summary>
        /// Implicitly calls the base parameterless constructor and adds nothing.
        /// </summary>
        public CourtPersonalEvents()
        {
        }
    }
}
