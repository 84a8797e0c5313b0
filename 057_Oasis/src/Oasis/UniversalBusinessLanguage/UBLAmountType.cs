/*
 * Subtypes AmountType under the specialized-datatypes namespace without adding members. It
 * inherits the value, the currency attributes and their setters unchanged.
 */
using System.Diagnostics;

namespace Oasis.UniversalBusinessLanguage
{
	[global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"), global::System.Diagnostics.DebuggerStepThroughAttribute(), global::System.Xml.Serialization.XmlTypeAttribute(Namespace="urn:oasis:names:specification:ubl:schema:xsd:SpecializedDatatypes-1.0", TypeName="UBLAmountType")]
	public class UBLAmountType : AmountType {
		public UBLAmountType() {
		}
	}
}
