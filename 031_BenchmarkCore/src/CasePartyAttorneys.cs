/*
 * Describes one attorney linked to a case party, and a list of such records. Display name, active
 * flag and main-active flag are computed on every read from the deactivate date and the party
 * sequence, so their setters discard any assigned value, including values written during
 * deserialization. A deactivate date of DateTime.MinValue means the attorney is still active, and
 * sequence 1 marks the main attorney.
 */
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;

// using Axis.Database; (declared nowhere in the suite)
// using Axis.Database.DataController; (declared nowhere in the suite)
// using Axis.Database.DataController.Sql; (declared nowhere in the suite)
using System.Security.Principal;

namespace Benchmark.Core
{
    public class CasePartyAttorney : BaseItem<CasePartyAttorney>
    {
        public Party AttParty { get; set; }

        [DataMember]
        public DateTime AttorneyAppointDate { get; set; }

        [DataMember]
        public string AttorneyDisplayName
        {
            get
            {
                // Deactivation is checked first, so a deactivated sequence-1 attorney shows the
                // deactivation date rather than "(Main Attorney)".
                if (AttorneyDeactivateDate != DateTime.MinValue)
                {
                    return AttorneyName + "(Deactivated: " + AttorneyDeactivateDate.ToString("MM/dd/yyyy") + ")";
                }
                else if (AttorneyPartySequence == 1)
                {
                    // A blank main attorney yields an empty string rather than a bare "(Main
                    // Attorney)" suffix; for the name "X" the result is "X(Main Attorney)", with
                    // no space.
                    if (AttorneyName == null || AttorneyName.Trim() == string.Empty)
                        return string.Empty;
                    else
                        return AttorneyName + "(Main Attorney)";
                }
                else
                {
                    return AttorneyName;
                }
            }
            set
            {
            }
        }

        [DataMember]
        public int CaseId { get; set; }
        [DataMember]
        public int AttorneyId { get; set; }

        [DataMember]
        public bool AttorneyIsActive
        {
            get
            {
                return AttorneyDeactivateDate == DateTime.MinValue;
            }
            set
            {
            }
        }

        [DataMember]
        public bool AttorneyIsMainActive
        {
            get
            {
                return (AttorneyDeactivateDate == DateTime.MinValue && AttorneyPartySequence == 1);
            }
            set
            {
            }
        }

        [DataMember]
        public string AttorneyName { get; set; }

        [DataMember]
        public int AttorneyPartySequence { get; set; }

        [DataMember]
        public DateTime AttorneyDeactivateDate { get; set; }
        [DataMember]
        public string AttorneyEmailAddress { get; set; }
    }

    public class CasePartyAttorneys : BaseItemCollection<CasePartyAttorney>
    {
        public CasePartyAttorneys()
            : base()
        {
        }

        /// <summary>
        /// Starts empty through the default constructor, then hands the sequence to AddRange.
        /// </summary>
        public CasePartyAttorneys(IEnumerable<CasePartyAttorney> items)
            : this()
        {

            this.AddRange(items);
        }
    }
}
