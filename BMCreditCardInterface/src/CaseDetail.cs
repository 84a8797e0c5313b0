// One case (or a non-case receipt) handed to a payment provider.
using System;
using System.Collections.Generic;

namespace BMCreditCardInterface
{
    [Serializable]
    public class CaseDetail
    {
        /// <summary>Set for a non-case receipt: the court's card account.</summary>
        public string JurisFolder { get; set; }
        public string LastName { get; set; }
        public string FirstName { get; set; }
        public string MiddleName { get; set; }
        public string Address { get; set; }
        public string City { get; set; }
        public string State { get; set; }
        public string Zip { get; set; }
        public double FineAmount { get; set; }
        public string Charge { get; set; }
        public string Code { get; set; }
        public string CaseNumber { get; set; }
        public string CitationNumber { get; set; }
        public string Fund { get; set; }
        public string ClerkID { get; set; }
        public string PaymentLocation { get; set; }
        public DateTime DateOfBirth { get; set; }
        public DateTime CourtDate { get; set; }
        public DateTime ViolationDate { get; set; }
        public bool MustAppear { get; set; }

        /// <summary>The sum of the fine amounts of the cases; 0 for none.</summary>
        public static double GetTotal(List<CaseDetail> caseDetails)
        {
            double total = 0;
            if (caseDetails != null)
            {
                foreach (CaseDetail c in caseDetails)
                {
                    if (c != null) total += c.FineAmount;
                }
            }
            return total;
        }
    }
}
