using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
// using Benchmark.Common; (declared nowhere in the suite)

namespace Benchmark.Core
{
    /// <summary>
    /// Class containing Audit collection.
    /// </summary>
    [CollectionDataContract]
    [Serializable]
    public class Audits : BaseItemCollection<Audit>
    {
        /// <summary>
        /// Copies the given audits into the new collection.
        /// </summary>
        public Audits(IEnumerable<Audit> audits)
        {
            this.AddRange(audits);
        }
        public Audits()
        {
        }

        /// <summary>
        /// Name is a new GUID per instance, so two collections never share a name.
        /// </summary>
        private string _name = Guid.NewGuid().ToString();
        public string Name { get { return _name; } }
        public string Group { get; set; }
    }
}
