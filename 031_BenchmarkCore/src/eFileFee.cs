// DataLayers/Shared/Data/CODE/Benchmark.Core/CaseMaintenance/eFileFee.cs
namespace Benchmark.Core
{
    using System;
    using System.Runtime.Serialization;

    /// <summary>
    /// Wraps one CourtCaseFee; KnownType registers that type with the data contract serializer.
    /// </summary>
    [Serializable]
    [DataContract]
    [KnownType(typeof(CourtCaseFee))]
    public class eFileFee : BaseItem<eFileFee>
    {
        [DataMember]
        public CourtCaseFee CaseFee { get; set; }
    }

}
