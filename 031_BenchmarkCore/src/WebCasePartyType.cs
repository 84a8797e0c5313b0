/*
 * Holds the court and case party type codes with their descriptions, and builds display strings
 * from them by joining chosen fields with " - ". The default constructor forwards nulls to the
 * full one, so a new object has no IDs or text until they are set.
 */
using System;
using System.Runtime.Serialization;

namespace Benchmark.Core
{
    /// <summary>
    /// WebCasePartyType represents a many to many relationship between WebCaseType and WebCasePartyType tables
    /// </summary>
    [Serializable]
    [DataContract]
    public class WebCasePartyType : Benchmark.Core.BaseItem<WebCasePartyType>
    {
        /// <summary>
        /// Nullable IDs let a missing value stay null instead of reading as 0.
        /// </summary>
        [DataMember] public int? CasePartyTypeID { get; set; }
        [DataMember] public int? CourtTypeID { get; set; }
        [DataMember] public int? CaseTypeID { get; set; }
        [DataMember] public string CourtType { get; set; }
        [DataMember] public string CourtTypeDescription { get; set; }
        [DataMember] public string CasePartyType { get; set; }
        [DataMember] public string CasePartyTypeDescription { get; set; }

        /// <summary>
        /// A const is static and unmarked, so it never serializes; only the display methods use it.
        /// </summary>
        private const string FieldDropDownSeparator = " - ";

        /// <summary>
        /// Constructor
        /// </summary>
        public WebCasePartyType() : this(null, null, null, null, null, null, null) { }
        /// <summary>
        /// Constructor
        /// </summary>
        public WebCasePartyType(int? casePartyTypeID, int? courtTypeID, int? caseTypeID, string courtType, string courtTypeDescription,
            string casePartyType, string casePartyTypeDescription)
        {
            this.CasePartyTypeID = casePartyTypeID;
            this.CourtTypeID = courtTypeID;
            this.CaseTypeID = caseTypeID;
            this.CasePartyType = casePartyType;
            this.CasePartyTypeDescription = casePartyTypeDescription;
            this.CourtType = courtType;
            this.CourtTypeDescription = courtTypeDescription;
        }

        /// <summary>
        /// Example: CourtType "CR", CourtTypeDescription "Criminal", CasePartyType "DEF" and
        /// CasePartyTypeDescription "Defendant" give "CR - Criminal - DEF - Defendant". Null fields
        /// concatenate as empty, so a default object yields the separators alone.
        /// </summary>
        public string ToFullDropDownDisplayString()
        {
            return this.CourtType + FieldDropDownSeparator + this.CourtTypeDescription + FieldDropDownSeparator + this.CasePartyType + FieldDropDownSeparator + this.CasePartyTypeDescription;
        }
        public string ToLongDropDownDisplayString()
        {
            return this.CourtTypeDescription + FieldDropDownSeparator + this.CasePartyTypeDescription;
        }
        public string ToShortDropDownDisplayString()
        {
            return this.CourtType + FieldDropDownSeparator + this.CasePartyType;
        }
        /// <summary>
        /// Mixes the court code with the party description, so the example gives "CR - Defendant".
        /// </summary>
        public string ToDropDownDisplayString()
        {
            return this.CourtType + FieldDropDownSeparator + this.CasePartyTypeDescription;
        }

        public string ToDropDownPartyTypeString()
        {
            return this.CasePartyType + FieldDropDownSeparator + this.CasePartyTypeDescription;
        }
    }
}
