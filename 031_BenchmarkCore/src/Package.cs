/*
 * Holds one package of court documents for a case as a serializable DataContract record, together
 * with the case docket state for signing, reviewing and rejecting. Most members are plain stored
 * values. A few are computed on each read: the signature count comes from the document collection,
 * the next-event text from the event fields, and the completion flag and text from the sign,
 * review and reject fields. Those computed members have empty setters, so an assigned value,
 * including one written during deserialization, is dropped and the getter recomputes from current
 * state. Packages is the matching serializable collection.
 */
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Benchmark.Core
{
    [Serializable]
    [DataContract]
    public class Package : BaseItem<Package>
    {
        /// <summary>
        /// Starts as an empty collection, so DocumentsToSign can iterate it at once; assigning null
        /// through Documents makes that iteration throw.
        /// </summary>
        private PackageDocuments _documents = new PackageDocuments();
        /// <summary>
        /// Starts as empty text, not "(No Subject)"; the placeholder appears only after the Subject
        /// setter runs.
        /// </summary>
        private string _subject = string.Empty;
        public Package() { }

        #region Aliases

        [DataMember]
        public string SentBy { get; set; }

        [DataMember]
        public int CaseId { get; set; }

        [DataMember]
        public string CaseNumber { get; set; }

        [DataMember]
        public string DefendantName { get; set; }

        [DataMember]
        public string DocketText { get; set; }

        [DataMember]
        public string AttorneyName { get; set; }

        [DataMember(EmitDefaultValue = true)]
        public DateTime CaseStartDateTime { get; set; }

        [DataMember]
        public string CaseStyle { get; set; }

        [DataMember]
        public string Comments { get; set; }

        [DataMember]
        public DateTime CreateDate { get; set; }

        [DataMember]
        public int DocumentCount { get; set; }

        [DataMember]
        public PackageDocuments Documents
        {
            get { return _documents; }
            set { _documents = value; }
        }

        /// <summary>
        /// Walks Documents on every read and counts those whose Sign flag is set; for example,
        /// three documents with two marked Sign give 2, and an empty collection gives 0.
        /// </summary>
        [DataMember(EmitDefaultValue = true)]
        public int DocumentsToSign
        {
            get
            {
                int returnValue = 0;

                foreach (PackageDocument doc in Documents)
                {
                    if (doc.Sign)
                    {
                        returnValue++;
                    }
                }
                return returnValue;
            }
            set { }
        }

        [DataMember(EmitDefaultValue = true)]
        public int EventId { get; set; }

        [DataMember(EmitDefaultValue = true)]
        public string EventTypeDescription { get; set; }

        [DataMember]
        public int FromPartyId { get; set; }

        [DataMember]
        public string FromPartyName { get; set; }

        /// <summary>
        /// Gives "&lt;EventTypeDescription&gt; &lt;short date&gt; &lt;short time&gt;" from
        /// CaseStartDateTime, using the current culture's patterns, but only when EventId is
        /// positive; an EventId of 0 or below gives an empty string.
        /// </summary>
        [DataMember(EmitDefaultValue = true)]
        public string NextEvent
        {
            get
            {
                string returnValue = string.Empty;
                if (EventId > 0)
                {
                    returnValue = string.Format("{0} {1} {2}", EventTypeDescription, CaseStartDateTime.ToShortDateString(),
                                                CaseStartDateTime.ToShortTimeString());
                }
                return returnValue;
            }
            set { }
        }

        [DataMember]
        public int PackageId { get; set; }

        [DataMember]
        public int Status { get; set; }

        /// <summary>
        /// The setter trims the value and stores "(No Subject)" when nothing is left, so "  Motion
        /// " is stored as "Motion" and "   " becomes the placeholder; a null value throws
        /// NullReferenceException from Trim.
        /// </summary>
        [DataMember]
        public string Subject
        {
            get { return _subject; }
            set
            {
                if (value.Trim().Length == 0)
                {
                    _subject = "(No Subject)";
                }
                else
                {
                    _subject = value.Trim();
                }
            }
        }

        [DataMember]
        public string FollowUpToolTip { get; set; }

        [DataMember]
        public string FollowUpImgSrc { get; set; }

        [DataMember]
        public bool Edit { get; set; }

        [DataMember]
        public int CommentCount { get; set; }

        #endregion

        #region Case Docket

        /// <summary>
        /// Stored separately from CaseId above; setting one leaves the other unchanged.
        /// </summary>
        [DataMember]
        public int CaseID { get; set; }

        [DataMember]
        public string Description { get; set; }

        [DataMember]
        public int CaseDocketId { get; set; }

        /// <summary>
        /// True when any of SignPartyId, ReviewPartyId or RejectPartyID is positive, so all three
        /// at their default 0 give false, and ReviewPartyId 7 alone gives true. The
        /// non-short-circuit | evaluates all three comparisons with the same result as ||.
        /// </summary>
        [DataMember(EmitDefaultValue = true)]
        public bool Complete
        {
            get
            {
                if ((SignPartyId > 0) | (ReviewPartyId > 0) | (RejectPartyID > 0))
                {
                    return true;
                }
                else
                {
                    return false;
                }
            }
            set { }
        }

        /// <summary>
        /// Built from the flags and their dates, not from the party IDs that Complete checks, and a
        /// date counts as set when it differs from DateTime.MinValue. A rejection with a set date
        /// wins outright. Otherwise the text starts as "Not Complete" and becomes the signed line
        /// when Sign has a date. The reviewed line is appended after a newline when both Sign and
        /// Review have dates. It replaces the text when only Review has a date. {0:g} uses the
        /// current culture's short date and time.
        /// </summary>
        [DataMember]
        public string CompleteDateInfo
        {
            get
            {
                if ((Reject) && (RejectDate != DateTime.MinValue))
                {
                    return string.Format("Rejected By: {0} - ", RejectedBy) + string.Format("{0:g}", RejectDate);
                }
                else
                {
                    string finalBy = "Not Complete";
                    string reviewedBy = string.Format("Reviewed By: {0} - ", ReviewedBy) +
                                        string.Format("{0:g}", ReviewDate);

                    if ((Sign) && (SignDate != DateTime.MinValue))
                    {
                        finalBy = string.Format("Signed By: {0} - ", SignedBy) + string.Format("{0:g}", SignDate);
                    }

                    // Example: Sign and Review both true, both dated, gives "Signed By: S -
                    // <date>\nReviewed By: R - <date>"; with Sign true but SignDate unset, the
                    // else branch shows only the reviewed line.
                    if ((Review) && (Sign) && (ReviewDate != DateTime.MinValue) && (SignDate != DateTime.MinValue))
                    {
                        finalBy += "\n" + reviewedBy;
                    }
                    else if ((Review) && (ReviewDate != DateTime.MinValue))
                    {
                        finalBy = reviewedBy;
                    }

                    return finalBy;
                }
            }
            set { }
        }

        [DataMember]
        public string ActionType { get; set; }

        [DataMember]
        public DateTime ActionTypeDate { get; set; }

        [DataMember]
        public string ActionTypeParty { get; set; }

        [DataMember]
        public bool Finalized { get; set; }

        [DataMember]
        public string FinalizedBy { get; set; }

        [DataMember]
        public int PackageCaseDocketId { get; set; }

        [DataMember]
        public bool Reject { get; set; }

        [DataMember]
        public DateTime RejectDate { get; set; }

        [DataMember]
        public string RejectedBy { get; set; }

        [DataMember]
        public int RejectPartyID { get; set; }

        [DataMember]
        public string RejectReason { get; set; }

        [DataMember]
        public string ServiceSentBy { get; set; }

        [DataMember]
        public DateTime ServiceSentDate { get; set; }

        [DataMember]
        public bool Review { get; set; }

        [DataMember]
        public DateTime ReviewDate { get; set; }

        [DataMember]
        public string ReviewedBy { get; set; }

        [DataMember]
        public int ReviewPartyId { get; set; }

        [DataMember]
        public bool Sign { get; set; }

        [DataMember]
        public DateTime SignDate { get; set; }

        [DataMember]
        public string SignedBy { get; set; }

        [DataMember]
        public int SignPartyId { get; set; }

        [DataMember]
        public DateTime? ActionRequiredBy { get; set; }

        [DataMember]
        public bool? FollowUp { get; set; }
        
        [DataMember]
        public bool Reviewed { get; set; }

        [DataMember]
        public Audits Audits { get; set; }

        [DataMember]
        public int WorkQueueTypeID { get; set; }

        [DataMember]
        public string WorkQueueTypeDescription { get; set; }

        [DataMember]
        public int WorkQueueOrder { get; set; }

        [DataMember]
        public bool PromptEmail { get; set; }

        [DataMember]
        public bool Annotation { get; set; }
        
        #endregion Case Docket
    }

    /// <summary>
    /// Serializable collection of Package records; the second constructor passes an existing
    /// sequence to the base collection's constructor.
    /// </summary>
    [Serializable]
    [CollectionDataContract]
    [KnownType(typeof(Package))]
    public class Packages : BaseItemCollection<Package>
    {
        public Packages()
        {}

        public Packages(IEnumerable<Package> items) : base(items)
        {}
    }
}
