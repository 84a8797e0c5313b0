/*
 * Holds one party on a court case, with its attorney, contact, claim and disposition details, and
 * a serializable collection of parties. The base item identifier comes from PartyId rather than
 * CasePartyId, so code that keys items by that identifier sees the party, and assigning the
 * identifier has no effect. The attorney display name and the two attorney status flags are
 * derived on every read from AttorneyDeactivateDate and AttorneyPartySequence, using the same
 * rules as case party attorney records. A deactivate date of DateTime.MinValue means active, and
 * sequence 1 means main attorney. Attorneys can hold the full attorney list alongside these
 * single-attorney fields.
 */
using System;
using System.Runtime.Serialization;

// using Axis.Database; (declared nowhere in the suite)
// using Axis.Database.DataController; (declared nowhere in the suite)
// using Axis.Database.DataController.Sql; (declared nowhere in the suite)
using System.Security.Principal;

namespace Benchmark.Core
{
    [Serializable, CollectionDataContract]
	public class CourtCaseParties : BaseItemCollection<CourtCaseParty>
	{
		public CourtCaseParties()
			: base()
		{ }
	}

    [Serializable, DataContract]
    public class CourtCaseParty : BaseItem<CourtCaseParty>
    {
        /// <summary>
        /// Returns PartyId, so two case-party rows for the same party report the same identifier;
        /// the setter discards any assigned value.
        /// </summary>
        public override int BaseItemID
        {
            get
            {
                return PartyId;
            }
            set
            {
            }
        }

        public int CasePartyId { get; set; }

        [DataMember]
        public bool AllowAttorney { get; set; }

        [DataMember]
        public DateTime AttorneyDeactivateDate { get; set; }

        [DataMember]
        public Party Party { get; set; }

        [DataMember]
        public Party AttParty { get; set; }

        [DataMember]
        public string OriginalPartyName { get; set; }

        [DataMember]
        public int OriginalPartyID { get; set; }

        [DataMember]
        public int PartySecurity { get; set; }

        [DataMember]
        public DateTime AttorneyAppointDate { get; set; }

        [DataMember]
        public string AttorneyDisplayName
        {
            get
            {
                // Checked first, so a deactivated main attorney shows "(Deactivated: ...)" with
                // the date in the "MM/dd/yyyy" pattern rather than the main-attorney suffix.
                if (AttorneyDeactivateDate != DateTime.MinValue)
                {
                    return AttorneyName + "(Deactivated: " + AttorneyDeactivateDate.ToString("MM/dd/yyyy") + ")";
                }
                else if (AttorneyPartySequence == 1)
                {
                    // A blank name for the main attorney gives an empty string, which avoids a
                    // lone "(Main Attorney)"; the name "X" gives "X(Main Attorney)".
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

        /// <summary>
        /// Not marked DataMember, so the data contract serializer omits the attorney list; that
        /// contract carries only the single-attorney fields.
        /// </summary>
        public CasePartyAttorneys Attorneys { get; set; }

        public bool ShowCasePartyAttributes { get; set; }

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
                // True only when both tests hold: the attorney is not deactivated and has sequence
                // 1. An active attorney with sequence 2 gives false here, while AttorneyIsActive
                // gives true.
                return (AttorneyDeactivateDate == DateTime.MinValue && AttorneyPartySequence == 1);
            }
            set
            {
            }
        }

        [DataMember]
        public string AttorneyEmailAddress { get; set; }

        [DataMember]
        public string AttorneyName { get; set; }

        [DataMember]
        public int AttorneyPartySequence { get; set; }

        public string CaseNumber { get; set; }
        [DataMember]
        public int CaseId { get; set; }
        [DataMember]
        public string CasePartySubType { get; set; }
        [DataMember]
        public string CasePartyType { get; set; }
        [DataMember]
        public string CasePartyTypeShort { get; set; }

        [DataMember]
        public string EMailAddress { get; set; }
        [DataMember]
        public string Address1 { get; set; }
        [DataMember]
        public bool ConfidentialAddress { get; set; }
        [DataMember]
        public string Address2 { get; set; }
        [DataMember]
        public string City { get; set; }
        [DataMember]
        public string State { get; set; }
        [DataMember]
        public string Zip { get; set; }
        [DataMember]
        public string PhoneNumber { get; set; }

        [DataMember]
        public string PartyDescription { get; set; }

        [DataMember]
        public string PhoneType { get; set; }

        [DataMember]
        public bool FilingParty { get; set; }
        [DataMember]
        public int PartyId { get; set; }
        [DataMember]
        public string PartyName { get; set; }
        [DataMember]
        public string PartyType { get; set; }

        [DataMember]
        public bool RespondingParty { get; set; }

        [DataMember]
        public int PartySequence { get; set; }

        [DataMember]
        public bool Disposed { get; set; }

        [DataMember]
        public string DispositionDescription { get; set; }

        [DataMember]
        public DateTime DispositionDate { get; set; }

        [DataMember]
        public DateTime ClaimDate { get; set; }

        [DataMember]
        public decimal ClaimAmount { get; set; }

        [DataMember]
        public bool Defendant { get; set; }

        [DataMember]
        public bool Plaintiff { get; set; }

        [DataMember]
        public DateTime DOD { get; set; }
    }
}
