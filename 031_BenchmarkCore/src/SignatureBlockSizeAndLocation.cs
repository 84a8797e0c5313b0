// DataLayers/Shared/Data/CODE/Benchmark.Core/CaseMaintenance/SignatureBlockSizeAndLocation.cs
namespace Benchmark.Core
{
    using System;
    using System.Runtime.Serialization;

    /// <summary>
    /// Page position and size of a signature block, plus image resolution; no property has
    /// DataMember, so data contract serialization writes none of them.
    /// </summary>
    [Serializable]
    [DataContract]
    public class SignatureBlockSizeAndLocation
    {
        public string CaseNumber { get; set; }
        public int PageNumber { get; set; }
        public double Height { get; set; }
        public double Width { get; set; }
        public double X { get; set; }
        public double Y { get; set; }
        public float HorizontalResolution { get; set; }
        public float VerticalResolution { get; set; }
    }
}
