/*
 * Holds one charge attached to a bond record: arrest and offence details, statute, bond amount,
 * court and sentencing fields, and import-tracking values. The constructor sets most strings to
 * empty and most dates to DateTime.MinValue, but leaves OffenseDate, ChargeCount, ChargeCode,
 * StatuteID, ComplaintNumber, ArrestingCaseNumber, CitationNumber and InitialChargeStatus at their
 * type defaults. Two helpers split ArrestingOfficer on its first comma into a last and a first
 * name, and HasWarrantNumber tests for a non-blank warrant. BondEntities' pipe export reads
 * OffenseDescription, Statute and BondAmount from each charge.
 */
using System;

namespace SydeRen
{
    public class ChargeDTO
    {

        /// <summary>
        /// ArrestingOfficer starts empty rather than null, which the officer-name methods depend
        /// on, since they call Trim on it with no null check.
        /// </summary>
        public ChargeDTO()
        {
            this.ChargeImportID = 0;
            this.AgencyCaseNumber = string.Empty;
            this.ArrestDate = DateTime.MinValue;
            this.ArrestingAgency = string.Empty;
            this.ArrestingOfficer = string.Empty;
            this.OffenseDescription = string.Empty;
            this.Statute = string.Empty;
            this.Weapons = string.Empty;
            this.Drugs = string.Empty;
            this.BondAmount = decimal.Zero;
            this.OBTS = string.Empty;
            this.Comments = string.Empty;

            this.ArrestingOfficerBadge = string.Empty;
            this.AssistingOfficer = string.Empty;
            this.AssistingOfficerBadge = string.Empty;
            this.FinalChargeStatuteNumber = string.Empty;
            this.FinalChargeStatuteDescription = string.Empty;
            this.ArraignmentDate = DateTime.MinValue;
            this.PreliminaryDate = DateTime.MinValue;
            this.CourtDate = DateTime.MinValue;

            this.HearingType = string.Empty;
            this.Disposition = string.Empty;
            this.DispositionDate = DateTime.MinValue;
            this.CourtSentence = string.Empty;
            this.CourtSentenceDate = DateTime.MinValue;
            this.CourtSentenceJudge = string.Empty;

            this.YouthfulOffenderDOB = false;
            this.Concurrent = false;
            this.JailTime = false;
            this.Probation = false;
            this.SentenceLengthY = 0;
            this.SentenceLengthM = 0;
            this.SentenceLengthD = 0;
            this.DaysHeldToDate = 0;
            this.StartedServing = DateTime.MinValue;
            this.CreditDays = 0;
            this.ScheduledRelease = DateTime.MinValue;
            this.SentenceDescription = string.Empty;
            this.SendBackStatus = 0;

            this.WarrantNumber = string.Empty;

            this.AgencyORINumber = string.Empty;

            this.CaseID = 0;
            this.CaseNumber = string.Empty;
            this.CaseChargeID = 0;

            this.UpdateType = string.Empty;

            this.ReadyToProcess = 0;
            this.UnableToProcessReason = string.Empty;
            this.RefNumber = string.Empty;
            this.Court = string.Empty;
            this.FelMisdTrafficHold = string.Empty;
        }

        public int ChargeImportID { get; set; }
        public string AgencyCaseNumber { get; set; }
        public DateTime ArrestDate { get; set; }
        /// <summary>
        /// OffenseDate is not set in the constructor but still equals DateTime.MinValue, because
        /// that is DateTime's default value.
        /// </summary>
        public DateTime OffenseDate { get; set; }
        public string ArrestingAgency { get; set; }
        public string ArrestingOfficer { get; set; }
        public string OffenseDescription { get; set; }
        public string Statute { get; set; }
        public string Weapons { get; set; }
        public string Drugs { get; set; }
        public decimal BondAmount { get; set; }
        public string OBTS { get; set; }
        public string Comments { get; set; }


        public string ArrestingOfficerBadge { get; set; }
        public string AssistingOfficer { get; set; }
        public string AssistingOfficerBadge { get; set; }
        public string FinalChargeStatuteNumber { get; set; }
        public string FinalChargeStatuteDescription { get; set; }
        public DateTime ArraignmentDate { get; set; }
        public DateTime PreliminaryDate { get; set; }
        public DateTime CourtDate { get; set; }


        public string HearingType { get; set; }
        public string Disposition { get; set; }
        public DateTime DispositionDate { get; set; }
        public string CourtSentence { get; set; }
        public DateTime CourtSentenceDate { get; set; }
        public string CourtSentenceJudge { get; set; }
        public bool YouthfulOffenderDOB { get; set; }
        public bool Concurrent { get; set; }
        public bool JailTime { get; set; }
        public bool Probation { get; set; }
        public int SentenceLengthY { get; set; }
        public int SentenceLengthM { get; set; }
        public int SentenceLengthD { get; set; }
        public int DaysHeldToDate { get; set; }
        public int CreditDays { get; set; }
        public DateTime StartedServing { get; set; }
        public DateTime ScheduledRelease { get; set; }
        public string SentenceDescription { get; set; }
        public int SendBackStatus { get; set; }


        public string WarrantNumber { get; set; }


        public string AgencyORINumber { get; set; }


        public int CaseID { get; set; }
        public string CaseNumber { get; set; }
        public int CaseChargeID { get; set; }


        /// <summary>
        /// UpdateType starts empty; unlike BondEntity, this class has no methods that interpret it.
        /// </summary>
        public string UpdateType { get; set; }

        public int ReadyToProcess { get; set; }
        public string UnableToProcessReason { get; set; }


        public string RefNumber { get; set; }
        public string Court { get; set; }
        public string FelMisdTrafficHold { get; set; }

        /// <summary>
        /// ChargeCount through InitialChargeStatus are not set in the constructor, so the ints
        /// start at 0 and the strings at null, and callers must check for null before calling
        /// string methods on them.
        /// </summary>
        public int ChargeCount { get; set; }

        public string ChargeCode { get; set; }

        public int StatuteID { get; set; }
        public string ComplaintNumber { get; set; }
        public string ArrestingCaseNumber { get; set; }
        public string CitationNumber { get; set; }
        public string InitialChargeStatus { get; set; }


        /// <summary>
        /// Returns the trimmed text before the first comma, so "Last, First" gives "Last". A comma
        /// at index 0 fails the i &gt; 0 test, so ", First" comes back whole; with no comma, or a
        /// blank value, the value is returned untrimmed. ArrestingOfficer must not be null, or Trim
        /// throws a NullReferenceException.
        /// </summary>
        public string OfficerParsedLastName()
        {
            if (ArrestingOfficer.Trim() != string.Empty)
            {
                int i = ArrestingOfficer.IndexOf(",");
                if (i > 0)
                {
                    return ArrestingOfficer.Substring(0, i).Trim();
                }
                else
                {
                    return ArrestingOfficer;
                }
            }
            else
            {
                return ArrestingOfficer;
            }
        }

        /// <summary>
        /// Returns the trimmed text after the first comma, so "Last, First" gives "First", and a
        /// leading comma also works because i &gt; -1 accepts index 0. No comma, or a comma as the
        /// last character as in "Last,", yields an empty string, so a name without a comma counts
        /// wholly as a last name. A blank value is returned as is, so "  " stays "  "; the null
        /// precondition is the same as for OfficerParsedLastName.
        /// </summary>
        public string OfficerParsedFirstName()
        {
            if (ArrestingOfficer.Trim() != string.Empty)
            {
                int i = ArrestingOfficer.IndexOf(",");
                if (i > -1 && i < ArrestingOfficer.Length - 1)
                {
                    return ArrestingOfficer.Substring(i + 1).Trim();
                }
                else
                {
                    return string.Empty;
                }
            }
            else
            {
                return ArrestingOfficer;
            }
        }

        /// <summary>
        /// Null, empty and whitespace-only warrant numbers all count as absent.
        /// </summary>
        public bool HasWarrantNumber()
        {
            return (WarrantNumber ?? "").Trim().Length > 0;
        }
    }
}
