using System;
using System.Runtime.Serialization;

namespace Benchmark.Core
{
    /// <summary>
    /// The class is a DataContract, and each of its properties carries [DataMember], so
    /// DataContractSerializer sends all of them.
    /// </summary>
    [Serializable]
    [DataContract]
    public class WebLink : BaseItem<WebLink>
    {
        [DataMember]
        public string Description { get; set; }

        [DataMember]
        public string LinkGroup { get; set; }

        [DataMember]
        public string Name { get; set; }

        [DataMember]
        public string URL { get; set; }

        [DataMember]
        public int WebLinkID { get; set; }
    }
}
