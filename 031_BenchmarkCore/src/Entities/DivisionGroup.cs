/*
 * Serializable division group whose Items can hold nested division groups.
 */
using System;
using System.Runtime.Serialization;

namespace Benchmark.Core.Entities
{
    [Serializable]
    [DataContract]
    public class DivisionGroup : BaseItem<DivisionGroup>, ISearchGroup<DivisionGroups>
    {
		[DataMember]
		public string Description { get; set; }
		
		[DataMember]
		public int DivisionID { get; set; }
		
		[DataMember]
		public int DivisionGroupID { get; set; }

		[DataMember]
		public int DivisionGroupItemID { get; set; }

		[DataMember]
		public DivisionGroups Items { get; set; }

        /// <summary>
        /// Alias for DivisionGroupID. Without DataMember it is left out of data contract
        /// serialization.
        /// </summary>
        public int ID
        {
            get { return this.DivisionGroupID; }
        }
    }
}
