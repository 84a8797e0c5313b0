/*
 * Carries one probation sanction or incentive record tied to a case charge, along with the
 * officer's id and name. It adds two read-only text forms of its dates that show an unset date as
 * blank.
 */
using System;
using System.Runtime.Serialization;
// using Benchmark.Common; (declared nowhere in the suite)
using System.Data.SqlClient;

namespace Benchmark.Core
{
    [DataContract]
    public class CaseChargeProbationSanction : BaseItem<CaseChargeProbationSanction>
    {
          /// <summary>
          /// With EmitDefaultValue true, zero ids, null strings and unset dates are still written
          /// out when serialized.
          /// </summary>
          [DataMember(EmitDefaultValue = true)]
        public int CaseChargeProbationSanctionID { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public int CaseChargeID { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public DateTime IncentiveDate { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public DateTime SanctionDate { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public int ProbationOfficerID { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string Notes { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string OfficerName { get; set; }

        /// <summary>
        /// Text form of IncentiveDate.
        /// </summary>
        public string IncentiveDateText
        {
            get
            {
                string returnDate = string.Empty;

                // DateTime.MinValue is the default of an unset DateTime, so an unset date gives an
                // empty string. Otherwise the short date format of the current culture is used.
                if (IncentiveDate > DateTime.MinValue)
                {
                    returnDate = IncentiveDate.ToShortDateString();
                }

                return returnDate;
            }
        }
        /// <summary>
        /// Text form of SanctionDate
        /// </summary>
        public string SanctionDateText
        {
            get
            {
                string returnDate = string.Empty;

                // Uses the same rule as IncentiveDateText: a default date gives an empty string,
                // and any later date gives its culture-dependent short form.
                if (SanctionDate > DateTime.MinValue)
                {
                    returnDate = SanctionDate.ToShortDateString();
                }

                return returnDate;
            }
        }
    }
}
