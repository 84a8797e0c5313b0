/*
 * Serializable data-contract record of one purchase history entry. It holds case, docket, party,
 * page count and an in-cart flag.
 */
using System;
using System.Runtime.Serialization;

namespace Benchmark.Core.Entities
{
    [Serializable]
    [DataContract]
    public class WebPurchaseHistory : BaseItem<WebPurchaseHistory>
    {
		[DataMember]
		public int WebPurchaseHistoryID { get; set; }

		[DataMember]
		public int CaseDocketID { get; set; }

        /// <summary>
        /// The dates are non-nullable, so unset values hold DateTime.MinValue.
        /// </summary>
        [DataMember]
        public DateTime PurchaseDate { get; set; }

        [DataMember]
        public DateTime CreateDate { get; set; }

        [DataMember]
        public string CaseStyle { get; set; }

        [DataMember]
        public string DocketDigest { get; set; }

		[DataMember]
		public string Digest { get; set; }

		[DataMember]
		public string CaseNumber { get; set; }

		[DataMember]
		public int CaseID { get; set; }

		/// <summary>
		/// Pages is an integer count that defaults to 0 when unset.
		/// </summary>
		[DataMember]
		public int Pages { get; set; }

		[DataMember]
		public DateTime DocketDate { get; set; }

		[DataMember]
		public string DocketText { get; set; }

        [DataMember]
        public int PartyID { get; set; }

        [DataMember]
        public bool InCart { get; set; }
    }
}
