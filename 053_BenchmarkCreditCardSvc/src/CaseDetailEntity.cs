using System;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace BenchmarkCreditCardSvc
{
    /// <summary>
    /// Business entity class for case.
    /// </summary>
    [DataContract]
    public class CaseDetailEntity
    {
        /// <summary>
        /// Constructor for CaseDetailEntity
        /// </summary>
        public CaseDetailEntity()
        {
            // These defaults mirror CaseChargeDetailEntity but describe a single charge in flat
            // form: Charge, Code, ViolationDate and CitationNumber sit directly on the case.
            Address = string.Empty;
            City = string.Empty;
            State = string.Empty;
            Zip = string.Empty;
            // FineAmountWithSchool is not set here and starts at 0 whatever FineAmount holds, so
            // it has to be filled separately when AllowSchool applies.
            FineAmount = 0;
            MustAppear = false;
            Charge = string.Empty;
            Code = string.Empty;
            CourtDate = DateTime.MinValue;
            ViolationDate = DateTime.MinValue;
            // As in the other entities, the serializer skips this constructor, so deserialized
            // instances may hold null strings and default dates.
            DateofBirth = DateTime.MinValue;
            MiddleName = string.Empty;
            FirstName = string.Empty;
            LastName = string.Empty;
            CaseNumber = string.Empty;
            CitationNumber = string.Empty;
            AllowSchool = 0;
            // PartialPaymentPlan and PartialPaymentAmount are set independently; nothing here
            // keeps the amount at 0 when the flag is false.
            PartialPaymentPlan = false;
            PartialPaymentAmount = 0;
            PaymentPlanServiceFee = 0;
            // Fund, D6Clearance and PaymentPlanIds are left unset, so they start as null, false
            // and null.
            CollectionCompany = string.Empty;
        }
        /// <summary>
        /// Address
        /// </summary>
        [DataMember]
        public string Address { get; set; }

        /// <summary>
        /// City
        /// </summary>
        [DataMember]
        public string City { get; set; }

        /// <summary>
        /// State
        /// </summary>
        [DataMember]
        public string State { get; set; }

        /// <summary>
        /// Zip
        /// </summary>
        [DataMember]
        public string Zip { get; set; }

        /// <summary>
        /// Fine amount
        /// </summary>
        [DataMember]
        public Decimal FineAmount { get; set; }

        /// <summary>
        /// Must appear flag
        /// </summary>
        [DataMember]
        public bool MustAppear { get; set; }

        /// <summary>
        /// Charge
        /// </summary>
        [DataMember]
        public string Charge { get; set; }

        /// <summary>
        /// Code
        /// </summary>
        [DataMember]
        public string Code { get; set; }

        /// <summary>
        /// Court date
        /// </summary>
        [DataMember]
        public DateTime CourtDate { get; set; }

        /// <summary>
        /// Violation date
        /// </summary>
        [DataMember]
        public DateTime ViolationDate { get; set; }

        /// <summary>
        /// Date of birth
        /// </summary>
        [DataMember]
        public DateTime DateofBirth { get; set; }

        /// <summary>
        /// Middle name
        /// </summary>
        [DataMember]
        public string MiddleName { get; set; }

        /// <summary>
        /// First name
        /// </summary>
        [DataMember]
        public string FirstName { get; set; }

        /// <summary>
        /// Last name
        /// </summary>
        [DataMember]
        public string LastName { get; set; }

        /// <summary>
        /// Case number
        /// </summary>
        [DataMember]
        public string CaseNumber { get; set; }

        /// <summary>
        /// Citation number
        /// </summary>
        [DataMember]
        public string CitationNumber { get; set; }

        /// <summary>
        /// Allow school
        /// </summary>
        [DataMember]
        public int AllowSchool { get; set; }

        /// <summary>
        /// Partial payment amount
        /// </summary>
        [DataMember]
        public decimal PartialPaymentAmount { get; set; }

        /// <summary>
        /// Partial payment plan flag
        /// </summary>
        [DataMember]
        public bool PartialPaymentPlan { get; set; }

        /// <summary>
        /// D6 clearance flag
        /// </summary>
        [DataMember]
        public bool D6Clearance { get; set; }

        /// <summary>
        /// Fund
        /// </summary>
        [DataMember]
        public string Fund { get; set; }

        /// <summary>
        /// Service fee for payment plan
        /// </summary>
        [DataMember]
        public decimal PaymentPlanServiceFee
        {
            get;
            set;
        }

        /// <summary>
        /// Collection Company
        /// </summary>
        [DataMember]
        public string CollectionCompany { get; set; }

        /// <summary>
        /// Payment Plan Ids List
        /// </summary>
        [DataMember]
        public ICollection<int> PaymentPlanIds { get; set; }

        /// <summary>
        /// Fine amount with school credit
        /// </summary>
        [DataMember]
        public decimal FineAmountWithSchool { get; set; }
    }
}
