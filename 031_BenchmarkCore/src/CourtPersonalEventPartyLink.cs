/*
 * Describes one party-to-party link with edit and view flags and the event types it covers, as a
 * data contract with a matching list type. The event types are stored as a comma-separated string
 * and exposed again as a set of integers.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Runtime.Serialization;

namespace Benchmark.Core
{
    [Serializable]
    [DataContract]
    public class CourtPersonalEventPartyLink : BaseItem<CourtPersonalEventPartyLink>
    {
        [DataMember]
        public int PersonalEventPartyLinkId { get; set; }
        [DataMember]
        public int EditorPartyId { get; set; }
        [DataMember]
        public int EditingPartyId { get; set; }
        [DataMember]
        public bool AllowEdit { get; set; }
        [DataMember]
        public string EditingPartyType { get; set; }
        [DataMember]
        public string EditorPartyType { get; set; }
        [DataMember]
        public bool QueueAccess { get; set; }
        [DataMember]
        public string EventTypes { get; set; }
        /// <summary>
        /// Rebuilt from EventTypes on every read, so changing the returned set does not change
        /// EventTypes. Empty pieces are skipped and duplicates collapse: "3,,7,3" gives {3, 7}. A
        /// piece that is not an integer makes Convert.ToInt32 throw. Assigned values are ignored.
        /// </summary>
        [DataMember]
        public HashSet<int> EventTypesItems
        {
            get
            {
                if(string.IsNullOrEmpty(EventTypes))
                {
                    return new HashSet<int>();
                }
                return new HashSet<int>(EventTypes.Split(new string[] { "," }, StringSplitOptions.RemoveEmptyEntries)
                    .Select(x => Convert.ToInt32(x)));
            }
            set { }
        }
        [DataMember]
        public string EditingPartyDisplayName { get; set; }
        [DataMember]
        public string EditorPartyDisplayName { get; set; }
        [DataMember]
        public int WebRoleID { get; set; }
        [DataMember]
        public string RoleName { get; set; }
        [DataMember]
        public bool CourtEdit { get; set; }
        [DataMember]
        public bool CourtView { get; set; }
        [DataMember]
        public bool PersonalEdit { get; set; }
        [DataMember]
        public bool PersonalView { get; set; }
    }

    [Serializable]
    [CollectionDataContract]
    [KnownType(typeof(CourtPersonalEventPartyLink))]
    public class CourtPersonalEventPartyLinks : BaseItemCollection<CourtPersonalEventPartyLink>
    { }
}
