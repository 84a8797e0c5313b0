using System.CodeDom.Compiler;
using System.ComponentModel;
using System.Diagnostics;
using System.ServiceModel;

namespace Benchmark.DistributedServices.MainModule
{
    [DebuggerStepThroughAttribute()]
    [GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [EditorBrowsableAttribute(EditorBrowsableState.Advanced)]
    [MessageContract(WrapperName = "WarrantAccepted", WrapperNamespace = "urn:oasis:names:tc:legalxml-courtfiling:wsdl:WebServiceMessagingProfile-Definitions-4.0", IsWrapped = true)]
    public class WarrantAcceptedRequest
    {

        [MessageBodyMemberAttribute(Namespace = "urn:oasis:names:tc:legalxml-courtfiling:wsdl:WebServiceMessagingProfile-Definitions-4.0", Order = 0)]
        public string warrantNumber;

        [MessageBodyMemberAttribute(Namespace = "urn:oasis:names:tc:legalxml-courtfiling:wsdl:WebServiceMessagingProfile-Definitions-4.0", Order = 1)]
        public string acceptedByAgencyCode;

        [MessageBodyMemberAttribute(Namespace = "urn:oasis:names:tc:legalxml-courtfiling:wsdl:WebServiceMessagingProfile-Definitions-4.0", Order = 2)]
        public System.DateTime acceptedDate;

        [MessageBodyMemberAttribute(Namespace = "urn:oasis:names:tc:legalxml-courtfiling:wsdl:WebServiceMessagingProfile-Definitions-4.0", Order = 3)]
        [System.Xml.Serialization.XmlElementAttribute(DataType = "base64Binary")]
        public byte[] warrantDocument;
        
        public WarrantAcceptedRequest()
        {
        }
        
        public WarrantAcceptedRequest(string warrantNumber, string acceptedByAgencyCode, System.DateTime acceptedDate, byte[] warrantDocument)
        {
            this.warrantNumber = warrantNumber;
            this.acceptedByAgencyCode = acceptedByAgencyCode;
            this.acceptedDate = acceptedDate;
            this.warrantDocument = warrantDocument;
        }
    }
    
    [DebuggerStepThroughAttribute()]
    [GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [EditorBrowsableAttribute(EditorBrowsableState.Advanced)]
    [MessageContract(WrapperName = "UpdateCancelledWarrantAsAccepted", WrapperNamespace = "urn:oasis:names:tc:legalxml-courtfiling:wsdl:WebServiceMessagingProfile-Definitions-4.0", IsWrapped = true)]
    public class UpdateCancelledWarrantAsAcceptedRequest
    {

        [MessageBodyMemberAttribute(Namespace = "urn:oasis:names:tc:legalxml-courtfiling:wsdl:WebServiceMessagingProfile-Definitions-4.0", Order = 0)]
        public string warrantNumber;

        [MessageBodyMemberAttribute(Namespace = "urn:oasis:names:tc:legalxml-courtfiling:wsdl:WebServiceMessagingProfile-Definitions-4.0", Order = 1)]
        public string acceptedByAgencyCode;

        [MessageBodyMemberAttribute(Namespace = "urn:oasis:names:tc:legalxml-courtfiling:wsdl:WebServiceMessagingProfile-Definitions-4.0", Order = 2)]
        public System.DateTime acceptedDate;

        [MessageBodyMemberAttribute(Namespace = "urn:oasis:names:tc:legalxml-courtfiling:wsdl:WebServiceMessagingProfile-Definitions-4.0", Order = 3)]
        [System.Xml.Serialization.XmlElementAttribute(DataType = "base64Binary")]
        public byte[] warrantDocument;
        
        public UpdateCancelledWarrantAsAcceptedRequest()
        {
        }
        
        public UpdateCancelledWarrantAsAcceptedRequest(string warrantNumber, string acceptedByAgencyCode, System.DateTime acceptedDate, byte[] warrantDocument)
        {
            this.warrantNumber = warrantNumber;
            this.acceptedByAgencyCode = acceptedByAgencyCode;
            this.acceptedDate = acceptedDate;
            this.warrantDocument = warrantDocument;
        }
    }
    
    [DebuggerStepThroughAttribute()]
    [GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [EditorBrowsableAttribute(EditorBrowsableState.Advanced)]
    [MessageContract(WrapperName = "WarrantRejected", WrapperNamespace = "urn:oasis:names:tc:legalxml-courtfiling:wsdl:WebServiceMessagingProfile-Definitions-4.0", IsWrapped = true)]
    public class WarrantRejectedRequest
    {

        [MessageBodyMemberAttribute(Namespace = "urn:oasis:names:tc:legalxml-courtfiling:wsdl:WebServiceMessagingProfile-Definitions-4.0", Order = 0)]
        public string warrantNumber;

        [MessageBodyMemberAttribute(Namespace = "urn:oasis:names:tc:legalxml-courtfiling:wsdl:WebServiceMessagingProfile-Definitions-4.0", Order = 1)]
        public string rejectedByAgencyCode;

        [MessageBodyMemberAttribute(Namespace = "urn:oasis:names:tc:legalxml-courtfiling:wsdl:WebServiceMessagingProfile-Definitions-4.0", Order = 2)]
        public System.DateTime rejectedDate;

        [MessageBodyMemberAttribute(Namespace = "urn:oasis:names:tc:legalxml-courtfiling:wsdl:WebServiceMessagingProfile-Definitions-4.0", Order = 3)]
        public string rejectedReason;

        [MessageBodyMemberAttribute(Namespace = "urn:oasis:names:tc:legalxml-courtfiling:wsdl:WebServiceMessagingProfile-Definitions-4.0", Order = 4)]
        [System.Xml.Serialization.XmlElementAttribute(DataType = "base64Binary")]
        public byte[] warrantDocument;
        
        public WarrantRejectedRequest()
        {
        }
        
        public WarrantRejectedRequest(string warrantNumber, string rejectedByAgencyCode, System.DateTime rejectedDate, string rejectedReason, byte[] warrantDocument)
        {
            this.warrantNumber = warrantNumber;
            this.rejectedByAgencyCode = rejectedByAgencyCode;
            this.rejectedDate = rejectedDate;
            this.rejectedReason = rejectedReason;
            this.warrantDocument = warrantDocument;
        }
    }
    
    [DebuggerStepThroughAttribute()]
    [GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [EditorBrowsableAttribute(EditorBrowsableState.Advanced)]
    [MessageContract(WrapperName = "UpdateWarrantAsExecutedOrServed", WrapperNamespace = "urn:oasis:names:tc:legalxml-courtfiling:wsdl:WebServiceMessagingProfile-Definitions-4.0", IsWrapped = true)]
    public class UpdateWarrantAsExecutedOrServedRequest
    {

        [MessageBodyMemberAttribute(Namespace = "urn:oasis:names:tc:legalxml-courtfiling:wsdl:WebServiceMessagingProfile-Definitions-4.0", Order = 0)]
        public string warrantNumber;

        [MessageBodyMemberAttribute(Namespace = "urn:oasis:names:tc:legalxml-courtfiling:wsdl:WebServiceMessagingProfile-Definitions-4.0", Order = 1)]
        public string servedOrExecutedByAgencyCode;

        [MessageBodyMemberAttribute(Namespace = "urn:oasis:names:tc:legalxml-courtfiling:wsdl:WebServiceMessagingProfile-Definitions-4.0", Order = 2)]
        public System.DateTime servedOrExecutedDate;

        [MessageBodyMemberAttribute(Namespace = "urn:oasis:names:tc:legalxml-courtfiling:wsdl:WebServiceMessagingProfile-Definitions-4.0", Order = 3)]
        [System.Xml.Serialization.XmlElementAttribute(DataType = "base64Binary")]
        public byte[] warrantDocument;
        
        public UpdateWarrantAsExecutedOrServedRequest()
        {
        }
        
        public UpdateWarrantAsExecutedOrServedRequest(string warrantNumber, string servedOrExecutedByAgencyCode, System.DateTime servedOrExecutedDate, byte[] warrantDocument)
        {
            this.warrantNumber = warrantNumber;
            this.servedOrExecutedByAgencyCode = servedOrExecutedByAgencyCode;
            this.servedOrExecutedDate = servedOrExecutedDate;
            this.warrantDocument = warrantDocument;
        }
    }
}
