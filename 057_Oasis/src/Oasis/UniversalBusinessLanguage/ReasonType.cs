/*
 * Gives the text type the name ReasonType in the basic-components namespace without adding
 * members, so all content and behavior come from TextType.
 */
using System.Diagnostics;

namespace Oasis.UniversalBusinessLanguage
{
	[global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"), global::System.Diagnostics.DebuggerStepThroughAttribute(), global::System.Xml.Serialization.XmlTypeAttribute(Namespace="urn:oasis:names:specification:ubl:schema:xsd:CommonBasicComponents-1.0", TypeName="ReasonType")]
	public class ReasonType : TextType {
		public ReasonType() {
		}
	}
}
