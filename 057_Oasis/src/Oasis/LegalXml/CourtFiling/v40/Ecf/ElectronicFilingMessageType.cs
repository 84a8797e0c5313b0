namespace Oasis.LegalXml.CourtFiling.v40.Ecf
{
    using System.Diagnostics;
    using System.Xml.Serialization;
    using System.Xml.Schema;
    using System.CodeDom.Compiler;
    using System.Collections.Generic;
    
    /// <summary>
    /// Base class containing information about a message to be delivered electronically to court filing partners in or more cases. Types in this global type substitution group represent the equivalent of court forms. Court filing manages the routing and delivery of such messages as directed by the sender using XML and Web-based protocols. The sender may indicate the method of service for the message in one or more case participant courts using one or more filing services for each court. 
    /// </summary>
    [DebuggerStepThroughAttribute()]
    [GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [XmlTypeAttribute(Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CommonTypes-4.0", TypeName="ElectronicFilingMessageType")]
    [XmlRootAttribute(Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CommonTypes-4.0", IsNullable=true, ElementName="ElectronicFilingMessageType")]
    public abstract class ElectronicFilingMessageType : CaseFilingType
    {
        
        private List<ElectronicServiceInformationType> electronicServiceInformation;
        
        /// <remarks/>
        public ElectronicFilingMessageType()
        {
        }
        /// <remarks/>
        public ElectronicFilingMessageType(List<ElectronicServiceInformationType> electronicServiceInformation)
        {
            this.electronicServiceInformation = electronicServiceInformation;
        }
        
        /// <remarks/>
        [XmlElement("ElectronicServiceInformation", Order=0)]
        public List<ElectronicServiceInformationType> ElectronicServiceInformation
        {
            get
            {
                return this.electronicServiceInformation;
            }
            set
            {
                if ((object.ReferenceEquals(this.electronicServiceInformation, value) != true))
                {
                    this.electronicServiceInformation = value;
                    this.RaisePropertyChanged("ElectronicServiceInformation");
                }
            }
        }
    }
}
