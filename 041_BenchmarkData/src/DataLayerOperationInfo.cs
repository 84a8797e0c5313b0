using System.Runtime.Serialization;

namespace Benchmark.Data
{
    /// <summary>
    /// The argument of IDataService.PerformDatalayerOperation: which data-layer class and method the remote
    /// data service runs, the calling user (as JSON) and the method's arguments in the order of its parameters.
    /// Written from its callers in BenchmarkDataServiceClass (the service's own copy is not in the suite).
    /// </summary>
    [DataContract]
    public class DataLayerOperationInfo
    {
        [DataMember]
        public string ClassName { get; set; }

        [DataMember]
        public string Method { get; set; }

        [DataMember]
        public string User { get; set; }

        [DataMember]
        public object[] Parameters { get; set; }
    }
}
