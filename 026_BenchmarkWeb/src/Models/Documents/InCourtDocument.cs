/*
 * In-court variant of BaseCaseDocument. It adds a query id, the document type as text (separate
 * from the inherited Type enum), and an in-process flag.
 */
using Benchmark.Core;
using System.Runtime.Serialization;
using System.Web;

namespace BenchmarkWeb.Models.Documents
{
    public class InCourtDocument : BaseCaseDocument
    {
        [DataMember]
        public int QueryID { get; set; }

        [DataMember]
        public string DocumentType { get; set; }

        [DataMember]
        public bool InProcess { get; set; }
    }
}
