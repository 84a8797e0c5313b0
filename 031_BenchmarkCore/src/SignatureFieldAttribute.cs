// DataLayers/Shared/Data/CODE/Benchmark.Core/CaseMaintenance/SignatureFieldAttribute.cs
namespace Benchmark.Core
{
    using System;
    using System.Runtime.Serialization;

    /// <summary>
    /// Marker attribute with no members; the default AttributeUsage lets it go on any target.
    /// </summary>
    [Serializable]
    [DataContract]
    public class SignatureFieldAttribute : System.Attribute
    {
    }
}
