using System;
using System.Runtime.Serialization;

namespace Benchmark.Core
{
    /// <summary>
    /// The class is a DataContract, but its properties carry no [DataMember], so
    /// DataContractSerializer sends none of them.
    /// </summary>
    [Serializable]
    [DataContract]
    public class WebLink : BaseItem<WebLink>
    {
        public string Description { get; set; }

        public string LinkGroup { get; set; }

        public string Name { get; set; }

        public string URL { get; set; }

        public int WebLinkID { get; set; }
    }
}
