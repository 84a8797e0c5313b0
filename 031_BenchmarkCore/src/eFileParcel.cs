/*
 * Holds an e-filing's property details: address, county, legal description, property type,
 * subdivision, county and state parcel numbers, and a Portion flag. eFile creates one of these in
 * its constructor.
 */
using Benchmark.Core.Model;
using FastMember;
using System;
using System.Runtime.Serialization;

namespace Benchmark.Core
{
    [Serializable]
    [DataContract()]
    public class eFileParcel
    {
        public string PropertyAddress { get; set; }
        public string PropertyAddress2 { get; set; }
        public string City { get; set; }
        public string State { get; set; }
        public string Zip { get; set; }
        public string County { get; set; }
        public string LegalDescription { get; set; }
        public string PropertyType { get; set; }
        public string Subdivision { get; set; }
        public string CountyParcelNumber { get; set; }
        public string StateParcelNumber { get; set; }
        public bool Portion { get; set; }
    }
}
