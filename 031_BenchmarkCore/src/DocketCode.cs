/*
 * Defines a docket code record with its code, texts, descriptions, highlight colour and e-file
 * flags. Its recording and template fields stay outside the data contract, and eFileDocument
 * extends the class so that every uploaded document carries a docket code.
 */
using System;
using System.Runtime.Serialization;

namespace Benchmark.Core 
{
    [Serializable]
    [DataContract()]
    public class DocketCode : BaseItem<DocketCode> 
    {
        string _generalDescription = string.Empty;

        /// <summary>
        /// Derived from HighlightArgb, and the empty setter discards incoming values. X8 formats
        /// the int as eight hex digits AARRGGBB and Substring(2, 6) drops the alpha byte, so
        /// 0xFF336699 gives "#336699". A value of 0 gives an empty string.
        /// </summary>
        [DataMember()]
        public string BackgroundColor
        {
            get
            {
                if (HighlightArgb != 0)
                {
                    return "#" +  HighlightArgb.ToString("X8").Substring(2, 6);
                }
                return string.Empty;
            }
            set { }
        }
        [DataMember()]
        public string Code { get; set; }
        [DataMember()]
        public int DocketCodeId { get; set; }
        [DataMember()]
        public string DocketText { get; set; }
        [DataMember()]
        public string EFileDescription { get; set; }
        /// <summary>
        /// Null or empty input is stored as string.Empty.
        /// </summary>
        [DataMember()]
        public string GeneralDescription
        {
            get
            {
                return _generalDescription;
            }
            set
            {
                _generalDescription = (string.IsNullOrEmpty(value)) ? string.Empty : value;
            }
        }
        [DataMember()]
        public int HighlightArgb { get; set; }
        [DataMember()]
        public bool RequiredForNewEFile { get; set; }

        public string ReceptionNumber { get; set; }
        public DateTime RecordingDate { get; set; }
        public bool ReRecorded { get; set; }
        public DateTime ReRecordingDate { get; set; }
        public string ReRecordingNumber { get; set; }

        public int DocumentTemplateID { get; set; }
    }

    [Serializable]
    [CollectionDataContract()]
    [KnownType(typeof(DocketCode))]
    public class DocketCodes : BaseItemCollection<DocketCode> { }
}
