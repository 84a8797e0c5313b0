/*
 * Serializable case type group that can nest child groups in Items, which forms a tree.
 */
using System;
using System.Runtime.Serialization;

namespace Benchmark.Core.Entities
{
    [Serializable]
    [DataContract]
    public class CaseTypeGroup : BaseItem<CaseTypeGroup>, ISearchGroup<CaseTypeGroups>
    {
		[DataMember]
		public string Description { get; set; }
		
		[DataMember]
		public int CourtTypeGroupID { get; set; }
		
		[DataMember]
		public int CaseTypeID { get; set; }
		
		[DataMember]
		public int CaseTypeGroupID { get; set; }

		[DataMember]
		public int CaseTypeGroupItemID { get; set; }

		[DataMember]
		public CaseTypeGroups Items { get; set; }

        /// <summary>
        /// Read-only alias for CaseTypeGroupID. It has no DataMember attribute, so the data
        /// contract serializer skips it.
        /// </summary>
        public int ID
        {
            get { return this.CaseTypeGroupID; }
        }
    }
}
