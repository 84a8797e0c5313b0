/*
 * Record of one lien redemption on a case: lien amounts, recording details and lienor contacts,
 * redemption dates, interest inputs, and amounts due, paid and outstanding. The class is a
 * DataContract with no DataMember of its own, so data contract serialization carries only the
 * inherited BaseItem members, while ToJson writes every public property.
 */
using System;
using System.Runtime.Serialization;

namespace Benchmark.Core
{
    [Serializable]
    [DataContract]
    public partial class CourtCaseRedemption : BaseItem<CourtCaseRedemption>
    {

        public int CaseRedemptionID { get; set; }

        public int RowNumber { get; set; }

        public decimal LienAmount { get; set; }

        public DateTime LienFirstRecordDate { get; set; }

        public DateTime LienLastRecordDate { get; set; }

        public string LienReceptionNumber { get; set; }

        public string LienorName { get; set; }

        public string LienorAddress { get; set; }

        public string LienoPhone { get; set; }

        public string LienorEmail { get; set; }

        public DateTime IntentFiledDate { get; set; }

        public decimal InterestPerDiem { get; set; }

        public string LienRecordingDetails { get; set; }

        public DateTime FirstRedemptionDate { get; set; }

        public DateTime RedemptionEndDate { get; set; }

        public DateTime CORRecordDate { get; set; }

        public string CORReceptionNumber { get; set; }

        public decimal REDAmountDue { get; set; }

        public decimal REDAmountPaid { get; set; }

        /// <summary>
        /// Stored, not computed from REDAmountDue and REDAmountPaid; the interest, estimated and
        /// final amounts are likewise plain values.
        /// </summary>
        public decimal REDAmountBalance { get; set; }

        public DateTime REDPaymentReceivedDate { get; set; }

        public string LienType { get; set; }

        public decimal  InterestRate { get; set; }


        public int InterestDays { get; set; }


        public decimal  PurchaseAmount { get; set; }


        public decimal  AccruedInterestAmount { get; set; }


        public decimal  PublicTrusteeFees { get; set; }


        public decimal  EstimatedRedemptionAmountDue { get; set; }


        public decimal  FinalRedemptionAmountDue { get; set; }

        /// <summary>
        /// A string, unlike the decimal fee and amount members.
        /// </summary>
        public string   COPCORHolderFees { get; set; }
    }
}
