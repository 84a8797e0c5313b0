/*
 * Extends CourtCaseFee with serializable aliases: AmountOutstanding, AmountPaid and CaseId read
 * the inherited Outstanding, Paid and CaseID and ignore assignments.
 */
using System;
using System.Runtime.Serialization;
using System.Xml.Serialization;

namespace Benchmark.Core
{
    [Serializable]
    [DataContract]
    public class PartyCaseFee : CourtCaseFee
    {

        #region Aliases

        [DataMember]
        public decimal AmountOutstanding
        {
            get { return Outstanding; }
            set { }
        }

        [DataMember]
        public decimal AmountPaid
        {
            get { return Paid; }
            set { }
        }

        [DataMember]
        public int CaseId
        {
            get { return CaseID; }
            set { }
        }

        /// <summary>
        /// Formats DueDate as two-digit month, two-digit day and four-digit year, and the / in the
        /// pattern is replaced by the current culture's date separator. An unset DueDate equal to
        /// DateTime.MinValue gives empty text. It has no setter and no DataMember, so it is not
        /// serialized.
        /// </summary>
        public string DueDateDisplay
        {
            get
            {
                if (DueDate == DateTime.MinValue)
                {
                    return string.Empty;
                }
                return DueDate.ToString("MM/dd/yyyy");
            }
        }

        #endregion Aliases

        public PartyCaseFee() { }
    }
}
