using System.Runtime.Serialization;

namespace FENRIZA.DistributedServices.Core.ErrorHandlers
{
    /// <summary>Detail of a fault sent to the client (FaultException&lt;ServiceError&gt;).</summary>
    [DataContract(Name = "ServiceError")]
    public class ServiceError
    {
        [DataMember]
        public string ErrorMessage { get; set; }
    }
}
