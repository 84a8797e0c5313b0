using System;
using System.Runtime.Serialization;

namespace Benchmark.Core
{
    /// <summary>
    /// Page zone coordinates. The properties carry [DataMember], so DataContractSerializer sends
    /// each of them. Each edge and size is stored on its own; nothing here keeps them consistent.
    /// </summary>
    [Serializable]
    [DataContract]
    public class NitrousRegion : BaseItem<NitrousRegion>
    {
        [DataMember]
        public int ZoneBottom { get; set; }

        [DataMember]
        public int ZoneHeight { get; set; }

        [DataMember]
        public int ZoneLeft { get; set; }

        [DataMember]
        public int ZoneRight { get; set; }

        [DataMember]
        public int ZoneTop { get; set; }

        [DataMember]
        public int ZoneWidth { get; set; }
    }
}
