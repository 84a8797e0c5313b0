/*
 * Data-contract record that combines transaction, check and transaction-detail columns into one
 * flat object. Every property is marked as a DataMember.
 */
using System;
using System.Runtime.Serialization;

namespace Benchmark.Core.Entities
{
	[DataContract]
    public class CaseRegistryGarnishment : BaseItem<CaseRegistryGarnishment>
	{
        [DataMember]
        public string TransactionName { get; set; }
        [DataMember]
        public int TransactionID { get; set; }
        [DataMember]
        public string TransactionComment { get; set; }
        /// <summary>
        /// All dates here are non-nullable, so an unset create, void or cashier date holds
        /// DateTime.MinValue, not null.
        /// </summary>
        [DataMember]
        public DateTime TransactionCreateDate { get; set; }
        [DataMember]
        public DateTime TransactionVoidDate { get; set; }
        [DataMember]
        public DateTime TransactionCashierDate { get; set; }
        [DataMember]
        public string TransactionStatus { get; set; }
        /// <summary>
        /// Integer IDs and numbers default to 0 when unset, so 0 cannot be told apart from a stored
        /// zero.
        /// </summary>
        [DataMember]
        public int CheckID { get; set; }
        [DataMember]
        public int CheckNumber { get; set; }
        [DataMember]
        public DateTime CheckReconcileDate { get; set; }
        [DataMember]
        public DateTime CheckVoidDate { get; set; }
        [DataMember]
        public int CheckReIssueCheckID { get; set; }
        [DataMember]
        public int CheckCombineToCheckID { get; set; }
        [DataMember]
        public string CheckNativeCheckNumber { get; set; }
        [DataMember]
        public int TransactionDetailID { get; set; }
        /// <summary>
        /// The amount uses decimal, so money values keep exact base-10 digits.
        /// </summary>
        [DataMember]
        public decimal TransactionDetailAmountPaid { get; set; }
        [DataMember]
        public int CaseFeeID { get; set; }
        [DataMember]
        public int TransactionDetailEntryType { get; set; }
        /// <summary>
        /// These are two independent flags, and nothing in the type stops both from being true.
        /// </summary>
        [DataMember]
        public bool TransactionDetailCaseFee { get; set; }
        [DataMember]
        public bool TransactionDetailRegistryFee { get; set; }

	}
}
