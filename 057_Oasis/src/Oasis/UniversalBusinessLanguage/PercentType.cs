/*
 * Wraps a decimal percentage that serializes as element text. The number is stored as given, so
 * 12.5 stays 12.5 and is not converted to 0.125.
 */
using System;
using System.Diagnostics;

namespace Oasis.UniversalBusinessLanguage
{
	[global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"), global::System.Diagnostics.DebuggerStepThroughAttribute(), global::System.Xml.Serialization.XmlTypeAttribute(Namespace="urn:oasis:names:specification:ubl:schema:xsd:CommonBasicComponents-1.0", TypeName="PercentType")]
	public class PercentType {
		
		private decimal value;
		public PercentType() {
		}
		public PercentType(decimal value) {
			this.value = value;
		}
		[global::System.Xml.Serialization.XmlTextAttribute()]
		public decimal Value {
			get {
				return this.value;
			}
			set {
				// An equal value leaves the field untouched.
				if ((this.value.Equals(value) != true)) {
					this.value = value;
				}
			}
		}
	}
}
