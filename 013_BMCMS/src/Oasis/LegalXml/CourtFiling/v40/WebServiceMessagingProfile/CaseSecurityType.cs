using System;
using System.CodeDom.Compiler;
using System.Xml.Serialization;

namespace Oasis.LegalXml.CourtFiling.v40.WebServiceMessagingProfile
{
    [Serializable]
    [GeneratedCode("System.Xml", "4.6.1586.0")]
    [XmlType(Namespace = "urn:ixrolia:ecf:extensions:Common")]
    public enum CaseSecurityType
    {
        PublicFilingPrivateView = 0,
        PublicFilingPublicView = 1,
        PrivateFilingPrivateView = 2,
        PrivateFilingPublicView = 3,
        Sealed = 4,
        Expunged = 5
    }
}
