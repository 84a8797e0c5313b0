namespace Benchmark.Domain.MainModule.Entities {
    using System.CodeDom.Compiler;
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
    public class ActivityDisposition {
        private ActivityDispositionDispositionInstrument[] dispositionInstrumentField;
        
        /// <remarks/>
        [XmlElementAttribute("DispositionInstrument")]
        [System.Runtime.Serialization.DataMemberAttribute()]
        public ActivityDispositionDispositionInstrument[] DispositionInstrument {
            get {
                return this.dispositionInstrumentField;
            }
            set {
                this.dispositionInstrumentField = value;
            }
        }
    }
}
