/*
 * Serializable court type group that nests child court groups in Items and case type groups in
 * CaseTypes.
 */
using System;
using System.Runtime.Serialization;

namespace Benchmark.Core.Entities
{
    [Serializable]
    [DataContract]
    public class CourtTypeGroup : BaseItem<CourtTypeGroup>, ISearchGroup<CourtTypeGroups>
    {
		[DataMember]
		public string Description { get; set; }

        [DataMember]
        public int CourtTypeID { get; set; }

		[DataMember]
		public int CourtTypeGroupID { get; set; }

        [DataMember]
        public int CourtTypeGroupItemID { get; set; }

        [DataMember]
        public CourtTypeGroups Items { get; set; }

        [DataMember]
        public CaseTypeGroups CaseTypes { get; set; }

        /// <summary>
        /// Read-only alias for CourtTypeGroupID. It is not a DataMember, so the data contract
        /// serializer omits it.
        /// </summary>
        public int ID
        {
            get { return this.CourtTypeGroupID; }
        }
    }
}
