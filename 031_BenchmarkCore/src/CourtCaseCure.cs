using System;
using System.Runtime.Serialization;

namespace Benchmark.Core
{
    [Serializable]
    [DataContract]
    public partial class CourtCaseCure : BaseItem<CourtCaseCure>
    {

        /// <summary>
        /// None of these members has a DataMember attribute, so data contract serialization of this
        /// type carries only the inherited BaseItem members.
        /// </summary>
        public int CaseCureID { get; set; }

        public string IntentToCurePartyName { get; set; }

        public string IntentToCurePartyAddress { get; set; }

        public string IntentToCurePartyPhone { get; set; }

        public string IntentToCurePartyEmail { get; set; }

        /// <summary>
        /// Unset dates stay DateTime.MinValue because these are non-nullable.
        /// </summary>
        public System.DateTime IntentToCureDate { get; set; }

        public System.DateTime IntentToCureDeadline { get; set; }

        public string EntityType { get; set; }

        public System.DateTime CurrentSaleDate { get; set; }

        public System.DateTime ReconciledStatementDue { get; set; }

        public System.DateTime RequestFiguresDeadline { get; set; }

        public System.DateTime DateFiguresRequested { get; set; }

        public System.DateTime FiguresDueFromAttorney { get; set; }

        public System.DateTime NewSaleDate { get; set; }

        public System.DateTime FiguresReceivedDate { get; set; }

        public System.DateTime NewFiguresDueFromAttorney { get; set; }

        public System.DateTime CureGoodThroughDate { get; set; }

        public System.DateTime MinDueDate { get; set; }

        public System.DateTime MaxDueDate { get; set; }

        /// <summary>
        /// The amounts are decimal so currency values avoid binary rounding.
        /// </summary>
        public decimal CureAmountDue { get; set; }

        public System.DateTime PaymentReceivedDate { get; set; }

        public System.DateTime DateAttorneyNotified { get; set; }

        public decimal AmountOnStatement { get; set; }

        public decimal RemitToOwnerAmount { get; set; }

        public decimal AttorneyCureAmountDue { get; set; }

        public decimal EstimatedPTFeeAmount { get; set; }

        public decimal TotalCureAmountDue { get; set; }

        public string Comments { get; set; }
    }
}
