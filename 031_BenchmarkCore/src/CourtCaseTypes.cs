/*
 * Adds lookup by CaseTypeId to the case type collection and defines a holder that pairs a case
 * type and a group with a selected flag.
 */
using System;
using System.Runtime.Serialization;
using System.Web;
using Benchmark.Core.Entities;

namespace Benchmark.Core
{
    [Serializable]
    [CollectionDataContract]
    public class CourtCaseTypes : BaseItemCollection<CourtCaseType>
    {
        /// <summary>
        /// returns the index of the given object
        /// returns -1 if not found
        /// </summary>
        public int IndexOf(int p)
        {
            // Starts at -1 and is bumped before each test, so the first item is position 0. With
            // ids 5, 8, 8, looking up 8 returns 1, the first match.
            int iReturn = -1;
            
            foreach (CourtCaseType courtCaseType in this)
            {
                iReturn++;
                if (courtCaseType.CaseTypeId == p)
                {
                    return iReturn;
                }
            }


            return -1;
        }
    }
    /// <summary>
    /// Its properties carry no DataMember, so data contract serialization writes none of them.
    /// </summary>
    [Serializable]
    [DataContract]
    public class CaseTypeSelected
    {
        public CourtCaseType CaseType { get; set; }
        public CaseTypeGroup CaseTypeGroup { get; set; }
        public bool Selected { get; set; }
    }
}
