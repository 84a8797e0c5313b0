/*
 * Holds one presentence investigation entry for a case. It includes the interviewer, interview
 * date, consent flag and category, plus read-only text forms of the date and the consent flag for
 * display.
 */
using System;
using System.Runtime.Serialization;
// using Benchmark.Common; (declared nowhere in the suite)
using System.Data.SqlClient;

namespace Benchmark.Core
{
    [DataContract]
    public class CasePSI : BaseItem<CasePSI>
    {
          /// <summary>
          /// EmitDefaultValue true writes zero ids, false Consent and unset dates into serialized
          /// output.
          /// </summary>
          [DataMember(EmitDefaultValue = true)]
        public int CasePsiID { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public int CaseID { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public int InterviewerPartyID { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public DateTime InterviewDate { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public bool Consent { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string PsiCategory { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string CategoryDescription { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string InterviewerName { get; set; }

        /// <summary>
        /// Text form of InterviewDate.
        /// </summary>
        public string InterviewDateText
        {
            get
            {
                string returnDate = string.Empty;

                // An interview date left at DateTime.MinValue displays as an empty string. Any
                // other date uses the current culture's short date form.
                if (InterviewDate > DateTime.MinValue)
                {
                    returnDate = InterviewDate.ToShortDateString();
                }

                return returnDate;
            }
        }
        /// <summary>
        /// Text form of Consent
        /// </summary>
        public string ConsentText
        {
            get
            {
                string returnDate = string.Empty;

                // The local variable holds text, not a date. The result is always "True" or
                // "False", matching Consent.ToString().
                if (Consent)
                {
                    returnDate = "True";
                }
                else
                {
                    returnDate = "False";
                }

                return returnDate;
            }
        }
    }
}
