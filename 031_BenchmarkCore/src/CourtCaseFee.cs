/*
 * A serializable fee charged on a court case, with amounts assessed, paid, waived and outstanding,
 * plus payment-plan and lien details. Its base identity comes from FeeID, and one member builds a
 * display label from the plan and lien fields.
 */
using System;
using System.Runtime.Serialization;

namespace Benchmark.Core {
    [DataContract, Serializable]
    public class CourtCaseFee : BaseItem<CourtCaseFee> {
        /// <summary>
        /// The base identity always mirrors FeeID; the empty setter ignores writes, so only FeeID
        /// can change it.
        /// </summary>
        public override int BaseItemID {
            get {
                return FeeID;
            }
            set { }
        }

        [DataMember]
        public decimal Amount { get; set; }

        [DataMember]
        public string FeeCategory { get; set; }

        [DataMember]
        public bool Assessed { get; set; }

        [DataMember]
        public int CaseID { get; set; }

        [DataMember]
        public string FeeCode { get; set; }

        [DataMember]
        public string ChgCnt { get; set; }

        [DataMember]
        public string Description { get; set; }

        [DataMember]
        public DateTime DueDate { get; set; }

        [DataMember]
        public DateTime EffectiveDate { get; set; }

        [DataMember]
        public string Fee { get; set; }

        [DataMember]
        public int FeeID { get; set; }

        [DataMember]
        public decimal InterestDue { get; set; }

        [DataMember]
        public DateTime LienDate { get; set; }

        [DataMember]
        public bool LienExist { get; set; }

        [DataMember]
        public decimal LienPercentage { get; set; }

        [DataMember]
        public decimal Outstanding { get; set; }

        [DataMember]
        public bool DrawDown { get; set; }

        [DataMember]
        public decimal Paid { get; set; }

        [DataMember]
        public bool PaymentPlanActive { get; set; }

        [DataMember]
        public int PaymentPlanID { get; set; }

        [DataMember]
        public string PaymentPlanOrLien {
            // Builds a label from two independent conditions; the setter below discards input.
            get {
                string display = "";
                // A plan counts only when it has a positive ID and is active. An inactive plan, or
                // one with ID 0, adds nothing.
                if (PaymentPlanID > 0 && PaymentPlanActive) {
                    display += "Payment Plan ";
                }
                if (LienExist) {
                    // The comma is added only when the plan text is already present. With an
                    // active plan 5 and a lien the result is "Payment Plan , Judgment". A lien
                    // alone gives "Judgment", and neither gives an empty string.
                    if (display.Trim().Length > 0) {
                        display += ", ";
                    }
                    display += "Judgment";
                }
                return display;
            }
            set { }
        }

        [DataMember]
        public decimal TotalFee { get; set; }

        [DataMember]
        public decimal Waived { get; set; }

        [DataMember]
        public string CaseNumber { get; set; }
    }

    /// <summary>
    /// Adds nothing to the base collection; it gives fees a named collection type for
    /// serialization.
    /// </summary>
    [CollectionDataContract, Serializable]
    public class CourtCaseFees : BaseItemCollection<CourtCaseFee> {

    }
}
