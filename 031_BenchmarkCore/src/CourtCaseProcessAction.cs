/*
 * Data contract record of one process action on a case, with type, issued-to party, issue and
 * execute dates, and status and reason descriptions, plus its collection type. Neither type is
 * marked Serializable.
 */
using System;
using System.Runtime.Serialization;
using System.ComponentModel.DataAnnotations;

namespace Benchmark.Core
{
	[DataContract]
    public partial class CourtCaseProcessAction : BaseItem<CourtCaseProcessAction>
    {
        /// <summary>
        /// EmitDefaultValue = true is the attribute's default, so null strings and
        /// DateTime.MinValue dates are still written.
        /// </summary>
        [DataMember(EmitDefaultValue = true)]
		public string ProcessActionType { get; set; }

		[DataMember(EmitDefaultValue = true)]
		public string IssuedToPartyDisplayName { get; set; }

		[DataMember(EmitDefaultValue = true)]
		public DateTime IssueDate { get; set; }

		[DataMember(EmitDefaultValue = true)]
		public string ExecuteStatusDescription { get; set; }

		[DataMember(EmitDefaultValue = true)]
		public DateTime ExecuteDate { get; set; }

		[DataMember(EmitDefaultValue = true)]
		public string ProcessActionReasonDescription { get; set; }
	}

    [CollectionDataContract]
    public partial class CourtCaseProcessActions : BaseItemCollection<CourtCaseProcessAction>
    {

	}
}
