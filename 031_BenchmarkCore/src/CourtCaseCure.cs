/*
 * Data contract record of a cure on a court case. It holds the party intending to cure with
 * contact details, a series of deadlines and event dates, decimal amounts and free-text comments.
 * The record stores values only: no member computes, checks or limits another, so any rule linking
 * these dates or amounts has to be applied by the code that fills them.
 */
using System;
using System.Runtime.Serialization;

namespace Benchmark.Core
{
    [Serializable]
    [DataContract]
    public partial class CourtCaseCure : BaseItem<CourtCaseCure>
    {

        /// <summary>
        /// Each of these members has a DataMember attribute, so data contract serialization of this
        /// type carries them along with the inherited BaseItem members.
        /// </summary>
        [DataMember]
        public int CaseCureID { get; set; }

        [DataMember]
        public string IntentToCurePartyName { get; set; }

        [DataMember]
        public string IntentToCurePartyAddress { get; set; }

        [DataMember]
        public string IntentToCurePartyPhone { get; set; }

        [DataMember]
        public string IntentToCurePartyEmail { get; set; }

        /// <summary>
        /// Dates are non-nullable DateTime, so a date that was never set reads as DateTime.MinValue
        /// and is serialized as that value.
        /// </summary>
        [DataMember]
        public System.DateTime IntentToCureDate { get; set; }

        [DataMember]
        public System.DateTime IntentToCureDeadline { get; set; }

        /// <summary>
        /// Free text; no set of allowed values is enforced.
        /// </summary>
        [DataMember]
        public string EntityType { get; set; }

        [DataMember]
        public System.DateTime CurrentSaleDate { get; set; }

        [DataMember]
        public System.DateTime ReconciledStatementDue { get; set; }

        [DataMember]
        public System.DateTime RequestFiguresDeadline { get; set; }

        [DataMember]
        public System.DateTime DateFiguresRequested { get; set; }

        [DataMember]
        public System.DateTime FiguresDueFromAttorney { get; set; }

        [DataMember]
        public System.DateTime NewSaleDate { get; set; }

        [DataMember]
        public System.DateTime FiguresReceivedDate { get; set; }

        [DataMember]
        public System.DateTime NewFiguresDueFromAttorney { get; set; }

        [DataMember]
        public System.DateTime CureGoodThroughDate { get; set; }

        /// <summary>
        /// Nothing here requires MinDueDate to come before MaxDueDate.
        /// </summary>
        [DataMember]
        public System.DateTime MinDueDate { get; set; }

        [DataMember]
        public System.DateTime MaxDueDate { get; set; }

        /// <summary>
        /// Amounts use decimal, which keeps base-ten values exact; TotalCureAmountDue is stored as
        /// given, not summed from the other amounts.
        /// </summary>
        [DataMember]
        public decimal CureAmountDue { get; set; }

        [DataMember]
        public System.DateTime PaymentReceivedDate { get; set; }

        [DataMember]
        public System.DateTime DateAttorneyNotified { get; set; }

        [DataMember]
        public decimal AmountOnStatement { get; set; }

        [DataMember]
        public decimal RemitToOwnerAmount { get; set; }

        [DataMember]
        public decimal AttorneyCureAmountDue { get; set; }

        [DataMember]
        public decimal EstimatedPTFeeAmount { get; set; }

        [DataMember]
        public decimal TotalCureAmountDue { get; set; }

        [DataMember]
        public string Comments { get; set; }
    }
}
