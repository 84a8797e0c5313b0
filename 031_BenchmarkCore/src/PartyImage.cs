/*
 * Holds one image record for a party as a serializable DataContract record, tied to a case by
 * CaseId and CaseNumber, with three separate picture ID slots rather than a collection.
 */
using System;
using System.Runtime.Serialization;

namespace Benchmark.Core
{
    [Serializable]
    [DataContract]
    public class PartyImage : BaseItem<PartyImage>
    {
        #region Aliases
        [DataMember]
        public int CaseId { get; set; }
        [DataMember]
        public string CaseNumber { get; set; }
        [DataMember]
        public DateTime CreateDate { get; set; }
        [DataMember]
        public int PictureId_1 { get; set; }
        [DataMember]
        public int PictureId_2 { get; set; }
        [DataMember]
        public int PictureId_3 { get; set; }
        #endregion

        public PartyImage() { }
    }
}
