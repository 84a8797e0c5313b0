using System;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace BenchmarkCreditCardSvc
{
    /// <summary>
    /// Business entity for Case charge detail.
    /// </summary>
    [DataContract]
    public class CaseChargeDetailEntity
    {
        /// <summary>
        /// Constructor for CaseChargeDetailEntity class.
        /// </summary>
        public CaseChargeDetailEntity()
        {
            // DataContractSerializer does not run this constructor when deserializing, so these
            // defaults apply only to objects built in code; a received message can still carry
            // null strings.
            Address = string.Empty;
            City = string.Empty;
            State = string.Empty;
            Zip = string.Empty;
            FineAmount = 0;
            CourtCostAmount = 0;
            // HashSet uses reference equality here because CaseChargeEntity does not override
            // Equals, so two charges with identical values are both kept.
            Charges = new HashSet<CaseChargeEntity>();
            // DateTime.MinValue stands for "no date" in these defaults; consumers have to test for
            // it rather than for null.
            CourtDate = DateTime.MinValue;
            DateofBirth = DateTime.MinValue;
            MiddleName = string.Empty;
            FirstName = string.Empty;
            LastName = string.Empty;
            CaseNumber = string.Empty;
            // AllowSchool is an int rather than a flag, so values other than 0 and 1 are possible;
            // 0 is the default.
            AllowSchool = 0;
            PartialPaymentPlan = false;
            PartialPaymentAmount = 0;
            PaymentPlanServiceFee = 0;
            // PaymentPlanIds is not set here and stays null until assigned, unlike Charges, which
            // starts empty.
            CollectionCompany = "";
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
        /// Court cost amount
        /// </summary>
        [DataMember]
        public Decimal CourtCostAmount { get; set; }

        /// <summary>
        /// Charges
        /// </summary>
        [DataMember]
        public ICollection<CaseChargeEntity> Charges { get; set; }

        /// <summary>
        /// Court date
        /// </summary>
        [DataMember]
        public DateTime CourtDate { get; set; }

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
        /// Payment plan service fee
        /// </summary>
        [DataMember]
        public decimal PaymentPlanServiceFee
        {
            get;
            set;
        }

        /// <summary>
        /// CollectionCompany
        /// </summary>
        [DataMember]
        public String CollectionCompany { get; set; }

        /// <summary>
        /// Payment Plan Ids List
        /// </summary>
        [DataMember]
        public ICollection<int> PaymentPlanIds { get; set; }
    }

    /// <summary>
    /// Business entity class for Case charge
    /// </summary>
    public class CaseChargeEntity
    {
        /// <summary>
        /// Constructor for case charge class
        /// </summary>
        public CaseChargeEntity()
        {
            // Unlike the detail entity, this type has no DataContract attribute of its own, so its
            // members are only in the contract as items of Charges.
            FineAmount = 0;
            CourtCostAmount = 0;
            Code = string.Empty;
            CitationNumber = string.Empty;
            ViolationDate = DateTime.MinValue;
            Charge = string.Empty;
            // MustAppear defaults to false, so a charge counts as payable unless a caller sets it.
            MustAppear = false;
        }

        /// <summary>
        /// Fine amount
        /// </summary>
        [DataMember]
        public Decimal FineAmount { get; set; }

        /// <summary>
        /// Court cost amount
        /// </summary>
        [DataMember]
        public Decimal CourtCostAmount { get; set; }

        /// <summary>
        /// Code
        /// </summary>
        [DataMember]
        public string Code { get; set; }

        /// <summary>
        /// Citation number
        /// </summary>
        [DataMember]
        public string CitationNumber { get; set; }

        /// <summary>
        /// Violation date
        /// </summary>
        [DataMember]
        public DateTime ViolationDate { get; set; }

        /// <summary>
        /// Charge
        /// </summary>
        [DataMember]
        public string Charge { get; set; }

        /// <summary>
        /// Must appear flag
        /// </summary>
        [DataMember]
        public bool MustAppear { get; set; }
    }
}
