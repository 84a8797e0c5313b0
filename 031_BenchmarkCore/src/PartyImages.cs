/*
 * Serializable collection of PartyImage records, held by Party.Images.
 */
using System;
using System.Runtime.Serialization;
using System.Xml.Serialization;

namespace Benchmark.Core
{
    [Serializable]
    [CollectionDataContract]
    public class PartyImages : BaseItemCollection<PartyImage>
    {
        public PartyImages() { }
    }
}
