using System;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace BenchmarkCreditCardSvc
{
    /// <summary>
    /// Business entity for Payment Plan Schedule.
    /// </summary>
    [DataContract]
    public class PaymentPlanScheduleEntity
    {
        /// <summary>
        /// Payment Plan Due Date.
        /// </summary>
        [DataMember]
        public DateTime PaymentDueDate { get; set; }

        /// <summary>
        /// Amount Due.
        /// </summary>
        [DataMember]
        public Decimal AmountDue { get; set; }

        /// <summary>
        /// Paid Amount.
        /// </summary>
        [DataMember]
        public Decimal AmountPaid { get; set; }
    }


    /// <summary>
    /// Business entity for Payment Plan Schedule Collection.
    /// </summary>
    [DataContract]
    public class PaymentPlanScheduleCollectionEntity
    {
        /// <summary>
        /// Constructor.
        /// </summary>
        public PaymentPlanScheduleCollectionEntity()
        {
            // Entries are compared by reference, so two schedule rows with the same due date and
            // amounts are both kept.
            PaymentPlanSchedules = new HashSet<PaymentPlanScheduleEntity>();
        }

        /// <summary>
        /// Constructor With paymentPlanSchedules.
        /// </summary>
        /// <param name="paymentPlanSchedules">PaymentPlan Collections.</param>
        public PaymentPlanScheduleCollectionEntity(ICollection<PaymentPlanScheduleEntity> paymentPlanSchedules)
        {
            // The collection passed in is stored as it is, without copying; a null argument leaves
            // PaymentPlanSchedules null, and later changes to the caller's collection show up
            // here.
            PaymentPlanSchedules = paymentPlanSchedules;
        }

        /// <summary>
        /// payment plan schedule collection.
        /// </summary>
        public ICollection<PaymentPlanScheduleEntity> PaymentPlanSchedules { get; set; }
    }
}
