/*
 * Request shapes posted from the browser for signing or commenting on documents.
 */
using System.Web;

namespace BenchmarkWeb.Models.Documents
{
    //js object with all params to sign
    public class DocumentsInput
    {
        public int id { get; set; }
        public DocumentType type { get; set; }
    }

    /// <summary>
    /// Signing request. Placement goes in signature, and the method is an int code.
    /// </summary>
    public class DocumentSignatureInput
    {
        public string comment { get; set; }
        public int partyid { get; set; }
        public string signdata { get; set; }
        public int signmethod { get; set; }
        public DocumentSignatureSignInput signature { get; set; }
    }

    /// <summary>
    /// Every field is nullable, so an omitted coordinate or page stays null instead of becoming
    /// zero.
    /// </summary>
    public class DocumentSignatureSignInput
    {
        public double? height { get; set; }
        public double? width { get; set; }
        public double? x { get; set; }
        public double? y { get; set; }
        public int? pageNum { get; set; }
    }

    /// <summary>
    /// A comment carries the target document's id and type through the base class.
    /// </summary>
    public class DocumentCommentInput : DocumentsInput
    {
        public string content { get; set; }
    }
}
