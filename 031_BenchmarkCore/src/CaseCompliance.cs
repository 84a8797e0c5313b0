/*
 * Describes one compliance requirement on a case, which may be linked to a fee or a charge. It
 * holds a required amount, units and balance, a due date and a completion state. Read-only helpers
 * turn dates into display text and choose between two description fields. Those helpers carry no
 * DataMember, so they are derived on each read and never serialized.
 */
using System;
using System.Runtime.Serialization;
// using Benchmark.Common; (declared nowhere in the suite)
using System.Data.SqlClient;

namespace Benchmark.Core
{
    [DataContract]
    public class CaseCompliance : BaseItem<CaseCompliance>
    {
          /// <summary>
          /// Every serialized member sets EmitDefaultValue true, so zeros, nulls and unset dates
          /// still appear in the output.
          /// </summary>
          [DataMember(EmitDefaultValue = true)]
        public int CaseComplianceID { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string ComplianceType { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public int CaseID { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public int CaseFeeID { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public int CaseChargeID { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public int ComplianceTypeID { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public DateTime RequiredBy { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public DateTime CreateDate { get; set; }

        /// <summary>
        /// Text form of RequiredBy.
        /// </summary>
        public string RequiredByDateText
        {
            get
            {
                string returnDate = string.Empty;

                // An unset RequiredBy, equal to DateTime.MinValue, shows as an empty string
                // instead of the earliest possible date.
                if (RequiredBy > DateTime.MinValue)
                {
                    returnDate = RequiredBy.ToShortDateString();
                }

                return returnDate;
            }
        }
        /// <summary>
        /// Text form of CreateDate
        /// </summary>
        public string CreateDateText
        {
            get
            {
                string returnDate = string.Empty;

                // Same rule for CreateDate: a default value gives an empty string, and anything
                // else gives a culture-dependent short date.
                if (CreateDate > DateTime.MinValue)
                {
                    returnDate = CreateDate.ToShortDateString();
                }

                return returnDate;
            }
        }

        /// <summary>
        /// RequiredAmount and RequiredBalance are independent settable values. Nothing in this
        /// class computes the balance from the amount or from received payments.
        /// </summary>
        [DataMember(EmitDefaultValue = true)]
        public decimal RequiredAmount { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string RequiredUnits { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public decimal RequiredBalance { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string ComplianceTypeDescription1 { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string ComplianceTypeDescription2 { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string RequiredUnitsDescription { get; set; }

        public string ComplianceTypeDescription
        {
            get
            {
                string description = string.Empty;
                // Description1 wins whenever it has any characters, even whitespace only.
                // Description2 is used only if Description1 is null or empty. For example, "" and
                // "Fine" give "Fine", and null and null give an empty string.
                if (ComplianceTypeDescription1 != null && ComplianceTypeDescription1.Length > 0) { description = ComplianceTypeDescription1; }
                else if (ComplianceTypeDescription2 != null && ComplianceTypeDescription2.Length > 0) { description = ComplianceTypeDescription2; }

                return description;
            }
        }
    
        /// <summary>
        /// CompleteDate and Complete are set separately, and this class does not derive one from
        /// the other.
        /// </summary>
        [DataMember(EmitDefaultValue = true)]
        public DateTime CompleteDate { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public bool Complete { get; set; }
    }
}
