/*
 * WCF message contract whose body carries only the requested file name.
 */
using System.ServiceModel;

namespace BenchmarkWeb.Models
{
    [MessageContract]
    public class DownloadRequest
    {
        [MessageBodyMember]
        public string FileName;
    }
}
