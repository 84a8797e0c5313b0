/*
 * Records one amount received against a compliance requirement, with a received date, an amount,
 * an optional period given by start and end dates, and a comment. Three read-only properties turn
 * the dates into display text, each showing an unset date as blank.
 */
using System;
using System.Runtime.Serialization;
// using Benchmark.Common; (declared nowhere in the suite)
using System.Data.SqlClient;

namespace Benchmark.Core
{
    [DataContract]
    public class CaseComplianceRequiredAmount : BaseItem<CaseComplianceRequiredAmount>
    {
          /// <summary>
          /// CaseComplianceID links this row to a CaseCompliance. EmitDefaultValue true keeps
          /// default values in serialized output.
          /// </summary>
          [DataMember(EmitDefaultValue = true)]
        public int CaseComplianceRequiredAmountID { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public int CaseComplianceID { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public DateTime ReceivedDate { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public decimal ReceivedAmount { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public DateTime StartDate { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public DateTime EndDate { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string Comment { get; set; }

        /// <summary>
        /// Text form of ReceivedDate.
        /// </summary>
        public string ReceivedDateText
        {
            get
            {
                string returnDate = string.Empty;

                // ReceivedDate at DateTime.MinValue means it was never set, so an empty string is
                // returned. Otherwise the date is shown in the current culture's short form.
                if (ReceivedDate > DateTime.MinValue)
                {
                    returnDate = ReceivedDate.ToShortDateString();
                }

                return returnDate;
            }
        }
        /// <summary>
        /// Text form of StartDate
        /// </summary>
        public string StartDateText
        {
            get
            {
                string returnDate = string.Empty;

                // StartDate follows the same blank-when-default rule, so a payment without a
                // period shows empty start text.
                if (StartDate > DateTime.MinValue)
                {
                    returnDate = StartDate.ToShortDateString();
                }

                return returnDate;
            }
        }
        /// <summary>
        /// Text form of EndDate
        /// </summary>
        public string EndDateText
        {
            get
            {
                string returnDate = string.Empty;

                // EndDate is checked on its own, so a record can show a start date with a blank
                // end date. Nothing here checks that EndDate falls after StartDate.
                if (EndDate > DateTime.MinValue)
                {
                    returnDate = EndDate.ToShortDateString();
                }

                return returnDate;
            }
        }
    }
}
