/*
 * Package variant of BaseCaseDocument. It adds the package id, an action string and the docket id.
 */
using Benchmark.Core;
using Newtonsoft.Json;
using System;
using System.Runtime.Serialization;
using System.Web;

namespace BenchmarkWeb.Models.Documents
{
    public class PackageDocument : BaseCaseDocument
    {
        [DataMember]
        public int PackageID { get; set; }

        [DataMember]
        public string Action { get; set; }

        [DataMember]
        public int DocketID { get; set; }
    }
}
