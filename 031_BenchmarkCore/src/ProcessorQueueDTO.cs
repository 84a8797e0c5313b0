/*
 * Carries one processor queue entry as a data contract: its IDs, a data string, an integer state
 * with its timestamp, a result string and creation details. ServiceId is nullable, so an entry may
 * have no service.
 */
using System;
using System.Runtime.Serialization;

namespace Benchmark.Core
{
    [Serializable]
    [DataContract]
    public class ProcessorQueueDTO : BaseItem<ProcessorQueueDTO>
    {
        [DataMember]
        public int QueueId { get; set; }
        [DataMember]
        public Guid UniqueId { get; set; }
        [DataMember]
        public int? ServiceId { get; set; }
        [DataMember]
        public int ProcessorId { get; set; }
        [DataMember]
        public string Data { get; set; }
        [DataMember]
        public int State { get; set; }
        [DataMember]
        public DateTime StateTS { get; set; }
        [DataMember]
        public string Result { get; set; }
        [DataMember]
        public DateTime CreateTS { get; set; }
        [DataMember]
        public int CreateAppUserId { get; set; }
    }
}
