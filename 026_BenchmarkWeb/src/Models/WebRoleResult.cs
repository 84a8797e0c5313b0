/*
 * Role, right and party text for one web role entry.
 */
using System;
using System.Runtime.Serialization;
using Benchmark.Core;

namespace BenchmarkWeb.Models
{
    public class WebRoleResult : BaseItem<WebRoleResult>

    {
        [DataMember]
        public String role { get; set; }

        [DataMember]
        public String right { get; set; }

        [DataMember]
        public String party { get; set; }
    }
}
