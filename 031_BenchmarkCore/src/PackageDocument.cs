/*
 * Represents one document inside a package as a serializable DataContract record, carrying its
 * case docket entry, its sign, review and reject state, and a reference back to its Package.
 * Complete and CompleteDateInfo compute their values on each read from those state fields, with
 * the same rules as the matching members of Package, and their empty setters drop any assigned
 * value. PackageDocuments is the serializable collection held by Package.Documents, and
 * Package.DocumentsToSign counts its items through each document's Sign flag.
 */
using System;
using System.Runtime.Serialization;

namespace Benchmark.Core
{
    [Serializable]
    [DataContract]
    public class PackageDocument : BaseItem<PackageDocument>
    {
        /// <summary>
        /// Starts as a new CourtCaseDocket, so CaseDocket is non-null until null is assigned.
        /// </summary>
        CourtCaseDocket _caseDocket = new CourtCaseDocket();

        public PackageDocument() { }

        #region Aliases

        [DataMember]
        public string CaseNumber { get; set; }

        [DataMember]
        public int CommentCount { get; set; }

        [DataMember]
        public int CaseID { get; set; }

        [DataMember]
        public string Description { get; set; }

        [DataMember]
        public CourtCaseDocket CaseDocket
        {
            get { return _caseDocket; }
            set { _caseDocket = value; }
        }

        [DataMember]
        public int CaseDocketId { get; set; }

        /// <summary>
        /// True when any of the three party IDs is positive; for example, RejectPartyID 3 with the
        /// other two at 0 gives true.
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
        /// A rejection with a set date takes priority. Otherwise the signed and reviewed lines
        /// combine as in Package, giving "Not Complete" when neither Sign nor Review has a date
        /// other than DateTime.MinValue.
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
        public bool Review { get; set; }

        [DataMember]
        public DateTime ReviewDate { get; set; }

        [DataMember]
        public string ReviewedBy { get; set; }

        [DataMember]
        public int ReviewPartyId { get; set; }

        /// <summary>
        /// Package.DocumentsToSign counts the documents where this is true.
        /// </summary>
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

        /// <summary>
        /// The constructor does not initialize this, so it is null until assigned.
        /// </summary>
        [DataMember]
        public Package Package { get; set; }

        [DataMember]
        public Audits Audits { get; set; }

        [DataMember]
        public int WorkQueueTypeID { get; set; }

        [DataMember]
        public string WorkQueueTypeDescription { get; set; }

        #endregion
    }

    /// <summary>
    /// Serializable collection of PackageDocument records, with PackageDocument declared as a known
    /// type.
    /// </summary>
    [Serializable]
    [CollectionDataContract]
    [KnownType(typeof(PackageDocument))]
    public class PackageDocuments : BaseItemCollection<PackageDocument>
    {
        public PackageDocuments() { }
    }
}
