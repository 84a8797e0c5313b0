/*
 * Serializable data-contract record of one document annotation. It holds ids, a page number, the
 * annotation image bytes and the annotation string.
 */
using System;
using System.Runtime.Serialization;

namespace Benchmark.Core.Entities
{
    [Serializable]
    [DataContract]
    public class DocumentAnnotation : BaseItem<CourtCaseNote>
	{
		[DataMember]
		public int DocumentAnnotationId { get; set; }

		[DataMember]
		public int PackageCaseDocketId { get; set; }

		[DataMember]
		public int QuerySaveHeaderId { get; set; }

		/// <summary>
		/// The image bytes are serialized inline with the other members.
		/// </summary>
		[DataMember]
		public byte[] AnnotationImage { get; set; }

		[DataMember]
		public string Annotations { get; set; }

		[DataMember]
		public int PartyID { get; set; }

		[DataMember]
		public int Page { get; set; }

        [DataMember]
        public int ModifyPartyId { get; set; }

        [DataMember]
        public bool Edit { get; set; }

    }
}
