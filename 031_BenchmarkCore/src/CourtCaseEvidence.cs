/*
 * Data contract record of one evidence item on a case. It holds the description, submit and
 * collect parties, security, retention, purge, release and exhibit details, the linked case event
 * and document information. Three members are computed from others and discard assignment.
 * CaseEventDescription builds a label from the event date and type, DocumentIds renders Documents
 * as JSON through Json.NET, and DownloadExtension normalizes DocumentExtension using the type sets
 * on CourtCaseEvidences.
 */
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using System.ComponentModel.DataAnnotations;
using Newtonsoft.Json;

namespace Benchmark.Core
{
    [Serializable]
	[DataContract]
	public partial class CourtCaseEvidence :  BaseItem<CourtCaseEvidence>
	{
		[DataMember]
		public int CaseID{ get; set; }
		
		[DataMember]
		public int CaseEvidenceID{ get; set; }
		
		[DataMember]
		public int EvidenceID{ get; set; }
		
		[DataMember]
		public string AgencyCaseNumber{ get; set; }
		
		[DataMember]
		public int EvidenceTypeID{ get; set; }
		
		[DataMember]
		public string EvidenceTypeDescription{ get; set; }
		
		[DataMember]
		public string Description{ get; set; }
		
		[DataMember]
		public string Comment{ get; set; }
		
		[DataMember]
		public bool Biohazard{ get; set; }
		
		[DataMember]
		public DateTime SubmitDate{ get; set; }
		
		[DataMember]
		public int SubmitByPartyID{ get; set; }
		
		[DataMember]
		public string SubmitByPartyName{ get; set; }
		
		[DataMember]
		public DateTime CollectDate{ get; set; }
		
		[DataMember]
		public int CollectByPartyID{ get; set; }
		
		[DataMember]
		public string CollectByPartyName{ get; set; }
		
		[DataMember]
		public int EvidenceSecurity{ get; set; }
		
		[DataMember]
		public string EvidenceSecurityDescription{ get; set; }
		
		[DataMember]
		public DateTime RetentionDate{ get; set; }
		
		[DataMember]
		public int PurgeID{ get; set; }
		
		[DataMember]
		public DateTime PurgeDate{ get; set; }
		
		[DataMember]
		public bool PurgeDocumentationComplete{ get; set; }
		
		[DataMember]
		public bool Hold{ get; set; }
		
		[DataMember]
		public DateTime ReleaseDate{ get; set; }
		
		[DataMember]
		public int ReleaseByUserID{ get; set; }
		
		[DataMember]
		public string ReleaseByUserName{ get; set; }
		
		[DataMember]
		public string Exhibit{ get; set; }
		
		[DataMember]
		public DateTime ExhibitDate{ get; set; }
		
		[DataMember]
		public string ExhibitID{ get; set; }
		
		[DataMember]
		public DateTime ExhibitIDDate{ get; set; }
		
		[DataMember]
		public bool Admitted{ get; set; }
		
		[DataMember]
		public int CaseEventID{ get; set; }


		[DataMember]
		public DateTime CaseEventDate { get; set; }

		[DataMember]
		public string CaseEventTypeDescription { get; set; }

		[DataMember]
		public string CaseEventDescription {
			get {
				var result = string.Empty;
				// DateTime.MinValue counts as no date, so the date and time are left out; both
				// parts use the current culture's short formats.
				if (CaseEventDate > DateTime.MinValue) result = $"{CaseEventDate.ToShortDateString()} {CaseEventDate.ToShortTimeString()}";
				if (!string.IsNullOrWhiteSpace(CaseEventTypeDescription)) {
					// The ": " separator is added only when a date part exists, giving "date time:
					// type", just the type, just the date and time, or an empty string.
					if (!string.IsNullOrWhiteSpace(result)) result += ": ";
					result = $"{result}{CaseEventTypeDescription}";
				}
				return result;
			}
			set { }
		}

		[DataMember]
		public string SubmitFor {get;set;}
		[DataMember]
		public string SubmitForDescription {get;set;}

		[DataMember]
		public int DocumentID{ get; set; }
		[DataMember]
		public string DocumentExtension { get; set; }
		[DataMember]
		public int PageSequence{ get; set; }

		[DataMember]
		public List<EvidenceDocument> Documents { get; set; }

		[DataMember]
		public string  DocumentIds
		{
			get
			{
				if (Documents is null) return null;
				// Null Documents yields null; an empty list yields "[]".
				return JsonConvert.SerializeObject(Documents);
			}
			set { }
		}

		[DataMember]
		public string DownloadExtension
		{
			get
			{
				// Replace is case-sensitive: "MEDIA.jpg" becomes "jpg", then "JPG", which is in
				// PDFTypes, so "PDF" is returned, while "media.jpg" keeps its prefix and comes
				// back as "MEDIA.JPG". A null extension stays null and is returned unchanged.
				string result = this.DocumentExtension?.Replace("MEDIA.", "").ToUpper();
				if (CourtCaseEvidences.PDFTypes.Contains(result)) return "PDF";
				return result;
			}
			set { }
		}

	}

    [Serializable]
	[DataContract]
	public partial class EvidenceDocument : BaseItem<EvidenceDocument>
	{
		/// <summary>
		/// Per-document counterpart of the DocumentID, DocumentExtension and PageSequence members
		/// on CourtCaseEvidence, used as the elements of Documents.
		/// </summary>
		[DataMember]
		public int DocumentID { get; set; }
		[DataMember]
		public string DocumentExtension { get; set; }
		[DataMember]
		public int PageSequence { get; set; }
	}
}
