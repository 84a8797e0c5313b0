namespace Benchmark.Domain.MainModule.Entities {
    using System.CodeDom.Compiler;
    using System.ComponentModel;
    using System.Diagnostics;
    using System.Xml.Serialization;
    
    
    /// <remarks/>
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://niem.gov/niem/domains/jxdm/4.0")]
    [System.SerializableAttribute()]
    [System.Runtime.Serialization.DataContractAttribute()]
    [GeneratedCodeAttribute("xsd", "4.0.30319.17929")]
    [DebuggerStepThroughAttribute()]
    [DesignerCategoryAttribute("code")]
    public class WarrantTypeCourtOrderRequestEntity {
        
        private EntityOrganization entityOrganizationField;
        
        /// <remarks/>
        [XmlElementAttribute(Namespace="http://niem.gov/niem/niem-core/2.0")]
        public EntityOrganization EntityOrganization {
            get {
                return this.entityOrganizationField;
            }
            set {
                this.entityOrganizationField = value;
            }
        }
    }
}
