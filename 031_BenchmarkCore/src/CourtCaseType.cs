/*
 * Describes a court case type with its code, description, ids, web visibility flag and a
 * permission value, and formats it for drop-down lists.
 */
using System;
using System.Runtime.Serialization;
using System.Web;
using Benchmark.Core.Entities;
using System.ComponentModel.DataAnnotations;


namespace Benchmark.Core
{
    [Serializable]
    [DataContract]
    public class CourtCaseType :BaseItem<CourtCaseType>
    {
        #region Properties
        [DataMember]
        public string CaseType { get; set; }
        [DataMember]
        public string CaseTypeDescription { get; set; }
        /// <summary>
        /// Joins code and description, so "CV" and "Civil" give "CV - Civil"; a null part becomes
        /// empty text.
        /// </summary>
        public string ToDropDownDisplayString()
        {
            return CaseType + " - " + CaseTypeDescription;
        }


        [DataMember]
        public int CaseTypeId {get;set;}
        [DataMember]
        public int CourtTypeId {get;set;}

        [DataMember]
        public bool HideOnWeb { get; set; }

        [DataMember]
        public int RightPermission { get; set; }
        #endregion
    }
}
