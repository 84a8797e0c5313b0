/*
 * Holds a county branch office's contact and address details, and a collection that can list the
 * branch IDs as strings.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Runtime.Serialization;

namespace Benchmark.Core {
    [DataContract, Serializable]
    public class CountyBranch : BaseItem<CountyBranch> {
        [DataMember]
        public string Address1 { get; set; }
        [DataMember]
        public string Address2 { get; set; }
        [DataMember]
        public string City { get; set; }
        [DataMember]
        public string ContactName { get; set; }
        [DataMember]
        public string CountyBranchCode { get; set; }
        [DataMember]
        public string CountyBranchDescription { get; set; }
        [DataMember]
        public int CountyBranchId { get; set; }
        [DataMember]
        public string EmailAddress { get; set; }
        [DataMember]
        public string Fax { get; set; }
        [DataMember]
        public string Mobile { get; set; }
        [DataMember]
        public string Phone1 { get; set; }
        [DataMember]
        public string Phone2 { get; set; }
        [DataMember]
        public string State { get; set; }
        [DataMember]
        public string Zip { get; set; }
    }

    [CollectionDataContract, Serializable]
    public class CountyBranches : BaseItemCollection<CountyBranch> {
        /// <summary>
        /// Builds a new array on every read by walking the collection in order and converting each
        /// CountyBranchId to text. Branches with IDs 3 and 7 give {"3", "7"}. An empty collection
        /// gives an empty array, and duplicate IDs are kept.
        /// </summary>
        public string[] Ids {
            get {
                List<string> ids = new List<string>();
                foreach (CountyBranch branch in this) {
                    ids.Add(branch.CountyBranchId.ToString());
                }
                return ids.ToArray();
            }
        }
    }
}
