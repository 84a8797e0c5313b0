/*
 * Data contract record of a queued calendar request on a case event. It carries the request and
 * action parties, case identifiers, dates, and the dismissed and reject details. AddCase and
 * RemoveCase are read-only views of Type.
 */
using System;
using System.Runtime.Serialization;
using System.ComponentModel.DataAnnotations;

namespace Benchmark.Core
{
    [Serializable]
	[DataContract]
	public partial class CalendarQueue : BaseItem<CalendarQueue>
	{

		[DataMember]
		public int CalendarQueueId{ get; set; } 

		[DataMember]
		public int RequestPartyId{ get; set; } 

		[DataMember]
		public int Type{ get; set; } 

		[DataMember]
		public DateTime ActionTakenDate{ get; set; } 

		[DataMember]
		public int ActionPartyId{ get; set; } 

		[DataMember]
		public string ActionPartyName{ get; set; } 

		[DataMember]
		public int EventId{ get; set; } 

		[DataMember]
		public int ActionTakenPartyId{ get; set; } 

		[DataMember]
		public DateTime RequestDate{ get; set; } 

		[DataMember]
		public string RequestPartyName{ get; set; } 
		
		[DataMember]
		public int CaseId{ get; set; } 

		[DataMember]
		public string CaseNumber{ get; set; } 

		[DataMember]
		public string CaseStyle{ get; set; } 

		[DataMember]
		public DateTime EventDate{ get; set; } 

		[DataMember]
		public bool Dismissed{ get; set; } 
		
		[DataMember]
		public int ActionTaken{ get; set; } 
		
		[DataMember]
		public string RejectReason{ get; set; }

		/// <summary>
		/// These four are not DataMembers, so data contract serialization drops them while the
		/// JavaScriptSerializer-based ToJson still writes them.
		/// </summary>
		public int CaseEventID {get;set;}
		public string Remarks {get;set;}
		public string AppearanceReason {get;set;}
		public string AppearanceDuration {get;set;}

		/// <summary>
		/// Type 1 makes AddCase true and Type 2 makes RemoveCase true; any other value leaves both
		/// false.
		/// </summary>
		public bool AddCase { get { return Type == 1; } }
		public bool RemoveCase { get { return Type == 2; } }

		/// <summary>
		/// Object reference outside the data contract; it stays null unless set.
		/// </summary>
		public CourtEvent CourtEvent { get; set; }
	}
}
