using System;
using System.Runtime.Serialization;

namespace Benchmark.Core
{
    /// <summary>
    /// Page zone coordinates. The properties carry no [DataMember], so DataContractSerializer sends
    /// none of them. Each edge and size is stored on its own; nothing here keeps them consistent.
    /// </summary>
    [Serializable]
    [DataContract]
    public class NitrousRegion : BaseItem<NitrousRegion>
    {
        public int ZoneBottom { get; set; }

        public int ZoneHeight { get; set; }

        public int ZoneLeft { get; set; }

        public int ZoneRight { get; set; }

        public int ZoneTop { get; set; }

        public int ZoneWidth { get; set; }
    }
}
