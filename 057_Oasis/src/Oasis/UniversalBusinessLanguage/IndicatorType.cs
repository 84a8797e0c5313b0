/*
 * Wraps a single boolean so it serializes as the text content of an XML element, which
 * XmlSerializer writes as "true" or "false".
 */
using System;
using System.Diagnostics;

namespace Oasis.UniversalBusinessLanguage
{
	[global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"), global::System.Diagnostics.DebuggerStepThroughAttribute(), global::System.Xml.Serialization.XmlTypeAttribute(Namespace="urn:oasis:names:specification:ubl:schema:xsd:CommonBasicComponents-1.0", TypeName="IndicatorType")]
	public class IndicatorType {
		
		private bool value;
		public IndicatorType() {
		}
		public IndicatorType(bool value) {
			this.value = value;
		}
		[global::System.Xml.Serialization.XmlTextAttribute()]
		public bool Value {
			get {
				return this.value;
			}
			set {
				// Assigns only when the value differs, so equal values leave the field unchanged.
				if ((this.value.Equals(value) != true)) {
					this.value = value;
				}
			}
		}
	}
}
