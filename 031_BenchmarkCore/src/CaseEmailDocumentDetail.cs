/*
 * Carries one emailed case document between layers as a data contract, with its case, docket and
 * recipient fields, plus a list type for sets of them. Two read-only text properties render the
 * stored dates as short date strings for display, so callers set CreateDate and
 * ServiceCompletedDate and read the S variants.
 */
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Benchmark.Core
{
    [Serializable]
    [DataContract]
    public class CaseEmailDocumentDetail : BaseItem<CaseEmailDocumentDetail>
    {
        [DataMember]
        public int CaseEmailDocumentID { get; set; }
        [DataMember]
        public int? CaseDocketID { get; set; }
        [DataMember]
        public string DocumentName { get; set; }
        [DataMember]
        public DateTime CreateDate { get; set; }
        /// <summary>
        /// Derived from CreateDate in the current culture's short date format. An unset CreateDate
        /// equals DateTime.MinValue, so it fails the comparison and yields an empty string. The
        /// empty setter gives the serializer a set accessor and drops whatever value arrives.
        /// </summary>
        [DataMember]
        public string CreateDateS 
        { 
            get 
            { 
                if(CreateDate > DateTime.MinValue)
                {
                    return CreateDate.ToShortDateString();
                }
                return "";
            } 
            set 
            { 
                // disabled setter 
            } 
        }
        [DataMember]
        public bool IsServiceable { get; set; }
        [DataMember]
        public string IsServiceableS { get; set; }
        [DataMember]
        public int CaseID { get; set; }
        [DataMember]
        public DateTime? ServiceCompletedDate { get; set; }
        /// <summary>
        /// A null ServiceCompletedDate makes the lifted comparison false, so null and MinValue both
        /// give an empty string, and .Value is only read when a date is present.
        /// </summary>
        [DataMember]
        public string ServiceCompletedDateS 
        { 
            get 
            {
                if (ServiceCompletedDate > DateTime.MinValue)
                {
                    return ServiceCompletedDate.Value.ToShortDateString();
                }
                return "";
            }
            set 
            {
                // disabled setter 
            } 
        }
        [DataMember]
        public string CaseNumber { get; set; }
        [DataMember]
        public string CaseNumberS { get; set; }
        [DataMember]
        public string To { get; set; }
        [DataMember]
        public string From { get; set; }
        [DataMember]
        public string IsServiceableImgSrc { get; set; }
        [DataMember]
        public string Party { get; set; }
    }

    [Serializable]
    [CollectionDataContract]
    [KnownType(typeof(CaseEmailDocumentDetail))]
    public class CaseEmailDocumentDetails : BaseItemCollection<CaseEmailDocumentDetail> 
    {
        public CaseEmailDocumentDetails() : base() { }
        public CaseEmailDocumentDetails(IEnumerable<CaseEmailDocumentDetail> items) : base(items) { }
    }
}
