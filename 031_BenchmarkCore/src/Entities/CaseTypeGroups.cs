/*
 * Serializable collection of CaseTypeGroup items, built empty or copied from a sequence.
 */
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Benchmark.Core.Entities
{
    [Serializable]
    [CollectionDataContract]
    public class CaseTypeGroups : BaseItemCollection<CaseTypeGroup>
    {
        public CaseTypeGroups() { }
        public CaseTypeGroups(IEnumerable<CaseTypeGroup> groups) : base(groups) { }
    }
}
