/*
 * Carries header mapping strings and event ids packed into one string.
 */
using System.Collections.Generic;

namespace BenchmarkWeb.Models
{
    public class ExportRequest
    {
        public List<string> HeaderMappings { get; set; }
        public string EventIds { get; set; }
    }
}
