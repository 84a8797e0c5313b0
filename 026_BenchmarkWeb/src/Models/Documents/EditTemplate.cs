using System.Web;

namespace BenchmarkWeb.Models.Documents
{
    /// <summary>
    /// Names the template to edit, and whether it is a version of that template.
    /// </summary>
    public class EditTemplate
    {
        public int TemplateId { get; set; }
        public bool IsVersion { get; set; }
    }
}
