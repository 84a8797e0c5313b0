/*
 * Holds one audit record whose before and after snapshots arrive as XML fragments. Setting OldXml
 * or NewXml stores the text and parses it through GetXMLFields into a name-to-value dictionary, so
 * OldItems and NewItems follow the last XML assigned. Columns merges the keys of both dictionaries
 * into one sorted list, letting a caller line up each field's old and new value side by side.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Data.SqlClient;
// using Benchmark.Common; (declared nowhere in the suite)
using System.Data;
using System.Runtime.Serialization;
using System.Xml.Linq;

namespace Benchmark.Core
{
    /// <summary>
    /// Class containing Audit information.
    /// </summary>
    [DataContract]
    [Serializable]
    public class Audit : BaseItem<Audit>
    {

        #region Audit
        /// <summary>
        /// Both dictionaries start empty, so Columns and any lookups work before either XML
        /// property is set.
        /// </summary>
        public Audit()
        {
            OldItems = new Dictionary<string, string>();
            NewItems = new Dictionary<string, string>();
        }

        private string _oldXML;
        private string _newXML;

        [DataMember]
        public int AuditID { get; set; }

        [DataMember]
        public string SourceTableName { get; set; }

        [DataMember]
        public int SourceTableID { get; set; }

        [DataMember]
        public string ParentTableName { get; set; }

        [DataMember]
        public int ParentTableID { get; set; }

        [DataMember]
        public string Action { get; set; }

        [DataMember]
        public string OldXml
        {
            get
            {
                return _oldXML;
            }
            set
            {
                _oldXML = value;
                // The setter replaces the OldItems dictionary, so direct edits to OldItems are
                // dropped on the next OldXml assignment. If the fragment will not parse, the
                // exception comes after _oldXML is already stored.
                OldItems = GetXMLFields(value);
            }
        }

        [DataMember]
        public string NewXml
        {
            get
            {
                return _newXML;
            }
            set
            {
                _newXML = value;
                // This follows the same order as OldXml: the text is stored first, then NewItems
                // is rebuilt from it.
                NewItems = GetXMLFields(value);
            }
        }

        [DataMember]
        public int LoginHistoryID { get; set; }

        [DataMember]
        public bool OBTS { get; set; }

        [DataMember]
        public int CreateByUserID { get; set; }

        [DataMember]
        public string CreateByDisplayName { get; set; }

        [DataMember]
        public DateTime CreateDate { get; set; }

        [DataMember]
        public Dictionary<string, string> OldItems { get; set; }

        [DataMember]
        public Dictionary<string, string> NewItems { get; set; }


        public IEnumerable<string> Columns
        {
            get
            {
                // Distinct removes keys present in both snapshots, and OrderBy sorts with the
                // default string comparer. For example, new {Status, Name} and old {Name, Notes}
                // give Name, Notes, Status.
                return
                    NewItems
                    .Concat(OldItems)
                    .Select(x => x.Key)
                    .Distinct()
                    .OrderBy(x => x);
            }
        }

        #endregion

        private static Dictionary<string, string> GetXMLFields(string xml)
        {
            if (!string.IsNullOrWhiteSpace(xml))
            {
                // Wrapping the text in a root element lets a fragment with several top-level
                // elements, such as a Name element followed by a Status element, parse as one
                // document. That root is then the only element, so First selects it.
                XDocument doc = XDocument.Parse("<root>" + xml + "</root>");
                XElement xRoot = doc.Elements().First();

                // Only direct children become entries, keyed by local name, and the text of nested
                // elements is joined into Value. Attributes are ignored. Two children with the
                // same name make ToDictionary throw.
                return xRoot.Elements().ToDictionary(x => x.Name.LocalName, x => x.Value);
            }
            else
            {
                // Null, empty or whitespace-only XML yields an empty dictionary rather than an
                // error.
                return new Dictionary<string, string>();
            }
        }
    }
}
