/*
 * Ties a template id, title and case number to the signature input used to sign it.
 */
using System.Web;

namespace BenchmarkWeb.Models.Documents
{
    public class SignTemplateModel
    {
        public int id { get; set; }
        public string title { get; set; }
        public string casenumber { get; set; }
        public DocumentSignatureInput data { get; set; }
    }
}
