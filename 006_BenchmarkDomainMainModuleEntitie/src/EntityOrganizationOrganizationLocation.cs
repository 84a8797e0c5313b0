namespace Benchmark.Domain.MainModule.Entities {
    using System.CodeDom.Compiler;
    using System.Collections.Generic;
    using System.ComponentModel;
    using System.Diagnostics;
    using System.Xml.Serialization;
    
    
    /// <remarks/>
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://niem.gov/niem/niem-core/2.0")]
    [System.SerializableAttribute()]
    [System.Runtime.Serialization.DataContractAttribute()]
    [GeneratedCodeAttribute("xsd", "4.0.30319.17929")]
    [DebuggerStepThroughAttribute()]
    [DesignerCategoryAttribute("code")]
    public class EntityOrganizationOrganizationLocation {
        
        private List<Niem.NiemCore.v20.AddressType> locationAddressField;

        /// <remarks/>
        public System.Collections.Generic.List<Niem.NiemCore.v20.AddressType> LocationAddress {
            get {
                return this.locationAddressField;
            }
            set {
                this.locationAddressField = value;
            }
        }
    }
}
