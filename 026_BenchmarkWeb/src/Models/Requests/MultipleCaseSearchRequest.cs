/*
 * Search request over several cases. CaseIds starts as an empty list.
 */
using System.Collections.Generic;
using System.Web;

namespace BenchmarkWeb.Models.Requests
{
    public class MultipleCaseSearchRequest
    {
        public MultipleCaseSearchRequest()
        {
            this.CaseIds = new List<int>();
        }

        public List<int> CaseIds { get; set; }
        public string Query { get; set; }
    }
}
