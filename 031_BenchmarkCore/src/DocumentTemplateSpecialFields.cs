// DataLayers/Shared/Data/CODE/Benchmark.Core/CaseMaintenance/DocumentTemplateSpecialFields.cs
namespace Benchmark.Core
{
    using System;
    using System.Runtime.Serialization;

    /// <summary>
    /// Holds a party id, a case event id and a signature date; none has DataMember, so data
    /// contract serialization carries none of them.
    /// </summary>
    [Serializable]
    [DataContract]
    public class DocumentTemplateSpecialFields
    {
        public int PartyId { get; set; }
        public int CaseEventId { get; set; }
        public DateTime SignatureDate { get; set; }
    }
}
