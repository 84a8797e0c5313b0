/*
 * Wraps a decimal sequence number that XmlSerializer writes as element text. Because the value is
 * a decimal and nothing here limits it, a value such as 2.5 is kept as it is.
 */
using System;
using System.Diagnostics;

namespace Oasis.UniversalBusinessLanguage
{
	[global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"), global::System.Diagnostics.DebuggerStepThroughAttribute(), global::System.Xml.Serialization.XmlTypeAttribute(Namespace="urn:oasis:names:specification:ubl:schema:xsd:CommonBasicComponents-1.0", TypeName="SequenceNumericType")]
	public class SequenceNumericType {
		
		private decimal value;
		public SequenceNumericType() {
		}
		public SequenceNumericType(decimal value) {
			this.value = value;
		}
		[global::System.Xml.Serialization.XmlTextAttribute()]
		public decimal Value {
			get {
				return this.value;
			}
			set {
				// Assigns only when the value differs, so an equal value leaves the field
				// unchanged.
				if ((this.value.Equals(value) != true)) {
					this.value = value;
				}
			}
		}
	}
}
