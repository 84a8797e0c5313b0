namespace Niem.NiemCore.v20 {
    using Niem.Proxy.xsd.v20;

    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/niem-core/2.0", TypeName="NumericType")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlRootAttribute(Namespace="http://niem.gov/niem/niem-core/2.0", IsNullable=true, ElementName="NumericType")]
    public partial class NumericType : Decimal {
        
        public NumericType() {
        }
    }
}
