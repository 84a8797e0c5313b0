/*
 * Records for saved query input. QuerySave holds one entered value with its field, header and
 * source-table ids. QuerySaveHeader holds case, party, document, event and query ids plus a
 * numeric finalize status that Status turns into text. QueryField describes one question of a
 * query: its name, type, default, combo values and required flag. QuerySaves and QueryFields are
 * the collection types. None of these properties has [DataMember], so DataContractSerializer
 * writes none of them even though each class is marked [DataContract].
 */
using System;
using System.Runtime.Serialization;

namespace Benchmark.Core
{
    [Serializable]
    [DataContract]
    public class QuerySave : BaseItem<QuerySave>
    {
        #region --Members--------------

        public string EnteredValue { get; set; }

        public int QueryFieldID { get; set; }

        public int QuerySaveHeaderID { get; set; }

        public int QuerySaveID { get; set; }
        public int SourceTableID { get; set; }

        public string SourceTableName { get; set; }

        #endregion --Members--------------
    }

    [Serializable]
    [DataContract]
    public class QuerySaveHeader : BaseItem<QuerySaveHeader>
    {
        #region --Members--------------

        public int CaseID { get; set; }

        public int ClerkPartyID { get; set; }

        public int DocumentID { get; set; }
        public int EventID { get; set; }

        public int FinalizeStatus { get; set; }

        public int QueryID { get; set; }

        public int QuerySaveHeaderID { get; set; }
        public int SourceTableID { get; set; }

        public string SourceTableName { get; set; }

        /// <summary>
        /// Derived from FinalizeStatus alone: 0 maps to "Not Applicable", 1 to "Started", 2 to
        /// "Awaiting Finalize" and 3 to "Finalized". Any other value, such as -1 or 4, gives an
        /// empty string.
        /// </summary>
        public string Status
        {
            get
            {
                switch (FinalizeStatus)
                {
                    case 0:
                        return "Not Applicable";
                    case 1:
                        return "Started";
                    case 2:
                        return "Awaiting Finalize";
                    case 3:
                        return "Finalized";
                    default:
                        return "";
                }
            }
            // The setter discards its value, so assigning Status never changes FinalizeStatus. Set
            // FinalizeStatus to change what Status returns.
            set { }
        }

        #endregion --Members--------------
    }

    [Serializable]
    [CollectionDataContract]
    public class QuerySaves : BaseItemCollection<QuerySave>
    {
    }

    [Serializable]
    [DataContract]
    public class QueryField : BaseItem<CaseList>
    {
        public string ComboListValue { get; set; }

        public string FieldDefault { get; set; }

        public string FieldName { get; set; }

        public string FieldValue { get; set; }

        public string FieldObject { get; set; }

        public string FieldQuestion { get; set; }

        public string FieldType { get; set; }

        public int MultiPrintOption { get; set; }

        public int MultiPrintQueryFieldID { get; set; }

        public int QueryFieldId { get; set; }

        public bool Required { get; set; }
    }

    [Serializable]
    [CollectionDataContract]
    public class QueryFields : BaseItemCollection<QueryField>
    {
    }
}
