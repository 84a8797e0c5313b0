namespace Benchmark.Domain.MainModule.Entities {
    using System.CodeDom.Compiler;
    using System.Collections.Generic;
    using System.ComponentModel;
    using System.Diagnostics;
    using System.Xml.Serialization;
    
    
    /// <remarks/>
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://niem.gov/niem/niem-core/2.0")]
    [System.Xml.Serialization.XmlRootAttribute(Namespace="http://niem.gov/niem/niem-core/2.0", IsNullable=false)]
    [System.SerializableAttribute()]
    [System.Runtime.Serialization.DataContractAttribute()]
    [GeneratedCodeAttribute("xsd", "4.0.30319.17929")]
    [DebuggerStepThroughAttribute()]
    [DesignerCategoryAttribute("code")]
    public class EntityOrganization {
        
        private string organizationAbbreviationTextField;
        
        private List<Niem.NiemCore.v20.LocationType> organizationLocationField;
        
        /// <remarks/>
        public string OrganizationAbbreviationText {
            get {
                return this.organizationAbbreviationTextField;
            }
            set {
                this.organizationAbbreviationTextField = value;
            }
        }
        
        /// <remarks/>
        [XmlElementAttribute("OrganizationLocation")]
        [System.Runtime.Serialization.DataMemberAttribute()]
        public System.Collections.Generic.List<Niem.NiemCore.v20.LocationType> OrganizationLocation {
            get {
                return this.organizationLocationField;
            }
            set {
                this.organizationLocationField = value;
            }
        }
    }
}
