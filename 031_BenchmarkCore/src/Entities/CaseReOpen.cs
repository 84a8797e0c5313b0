/*
 * Data-contract record with reopen reason, dates, disposition, judge, charge and category members,
 * each one marked for serialization.
 */
using System;
using System.Runtime.Serialization;

namespace Benchmark.Core.Entities
{
	[DataContract]
	public class CaseReopen : BaseItem<CaseReopen>
	{
		[DataMember]
		public string ReopenReason { get; set; }
		
		/// <summary>
		/// The DateTime members are non-nullable, so an unset date holds DateTime.MinValue rather
		/// than null.
		/// </summary>
		[DataMember]
		public DateTime ReopenDate { get; set; }
		
		[DataMember]
		public DateTime ReopenCloseDate { get; set; }
		
		[DataMember]
		public DateTime DispositionDate { get; set; }
		
		[DataMember]
		public string ReopenComment { get; set; }
		
		[DataMember]
		public string Disposition { get; set; }
		
		[DataMember]
		public string DispositionJudge { get; set; }
		
		[DataMember]
		public bool Rearrest { get; set; }

        [DataMember]
        public string Charge { get; set; }

        [DataMember]
        public string SRSCategory { get; set; }

        [DataMember]
        public bool AllowDisposeCaseBeforeParties { get; set; }

        [DataMember]
        public bool AllowSRSCategoryOnCaseReopen { get; set; }
	}
}
