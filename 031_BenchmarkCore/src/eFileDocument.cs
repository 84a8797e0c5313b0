/*
 * Describes one file attached to an e-filing. It extends DocketCode, so each document also carries
 * its docket code, texts and colour, and it adds upload details such as names, size, type, page
 * count and flags. eFileDocuments gathers these documents together with a Loaded marker.
 */
using System;
using System.Runtime.Serialization;
using System.Web.Script.Serialization;

namespace Benchmark.Core 
{
    [Serializable]
    [DataContract()]
    public class eFileDocument : DocketCode
    {
        /// <summary>
        /// Strips any path up to the last backslash, so C:\docs\a.pdf gives a.pdf. With no
        /// backslash, LastIndexOf returns -1 and the whole name comes back. Null or empty input is
        /// returned as it is, and the setter ignores its input.
        /// </summary>
        [DataMember(EmitDefaultValue = true)]
        public string DisplayName 
        {
            get
            {
                if (string.IsNullOrEmpty(UserFileName))
                    return UserFileName;

                return UserFileName.Substring(UserFileName.LastIndexOf(Convert.ToChar("\\")) + 1);
            }
            set { }
        }

        [IgnoreDataMember]
        [ScriptIgnore()]
        public Exception Error { get; set; }

        [DataMember()]
        public int EfileDocumentID { get; set; }
        [DataMember()]
        public long FileSize { get; set; }
        [DataMember()]
        public string FileType { get; set; }
        [DataMember()]
        public int Index { get; set; }
        [DataMember()]
        public Int32 PageCount { get; set; }
        [DataMember()]
        public bool PageCountInitial { get; set; }
        [DataMember()]
        public bool Required { get; set; }
        [DataMember()]
        public string TempFileName { get; set; }
        [DataMember()]
        public string FileName { get; set; }
        [DataMember()]
        public bool Upload { get; set; }
        [DataMember()]
        public string UserFileName { get; set; }
        [DataMember()]
        public int Type { get; set; }
    }

    [Serializable]
    [CollectionDataContract()]
    [KnownType(typeof(DocketCode))]
    [KnownType(typeof(eFileDocument))]
    public class eFileDocuments : BaseItemCollection<eFileDocument> 
    {
        public bool Loaded { get; set; }
        
    }
}
