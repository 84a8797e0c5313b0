using System.Collections.Generic;
using System.Web;

namespace BenchmarkWeb.Models.Case
{
    /// <summary>
    /// The e-mail form that CourtCaseController.SendEmail binds: the message, the case (with its digest) and the
    /// dockets or document template to attach.
    /// </summary>
    public class EmailRequest
    {
        public int caseid { get; set; }
        public string digest { get; set; }
        public string emailsubject { get; set; }
        public string emailbody { get; set; }
        public string to { get; set; }
        public string cc { get; set; }
        public int documenttemplateid { get; set; }
        public string documenttemplate { get; set; }
        public string documenttemplatequerystring { get; set; }
        public bool documenttemplateservicable { get; set; }
        public List<EmailRequestDocket> casedockets { get; set; } = new List<EmailRequestDocket>();
        /// <summary>Files uploaded with the e-mail, and (same order) whether each is sent as served.</summary>
        public List<HttpPostedFileBase> files { get; set; }
        public List<EmailRequestFile> filesservice { get; set; } = new List<EmailRequestFile>();
    }

    /// <summary>Whether the uploaded file at the same position is sent as served.</summary>
    public class EmailRequestFile
    {
        public bool serviceable { get; set; }
    }

    /// <summary>A case docket to attach to the e-mail, and whether it is sent as served.</summary>
    public class EmailRequestDocket
    {
        public int CaseDocketId { get; set; }
        public bool serviceable { get; set; }
    }
}
