/*
 * Describes a tax category as four ordered child elements: an identifier, a percentage, an
 * exemption reason and the tax scheme it belongs to. Percent and ExemptionReason are written in
 * the basic-components namespace, and the other two carry no namespace of their own. The
 * constructor stores its arguments unchecked. Each setter throws ArgumentNullException on null and
 * keeps the existing reference when given the same instance.
 */
using System;
using System.Diagnostics;

namespace Oasis.UniversalBusinessLanguage
{
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"), global::System.Diagnostics.DebuggerStepThroughAttribute(), global::System.Xml.Serialization.XmlTypeAttribute(Namespace="urn:oasis:names:specification:ubl:schema:xsd:CommonAggregateComponents-1.0", TypeName="TaxCategoryType")]
	public class TaxCategoryType {
		
		private IdentifierType iD;
		
		private PercentType percent;
		
		private ReasonType exemptionReason;
		
		private TaxSchemeType taxScheme;
		public TaxCategoryType() {
		}
		/// <summary>
		/// Nulls pass through here unchecked, and the matching children are then absent from the
		/// serialized output.
		/// </summary>
		public TaxCategoryType(IdentifierType iD, PercentType percent, ReasonType exemptionReason, TaxSchemeType taxScheme) {
			this.iD = iD;
			this.percent = percent;
			this.exemptionReason = exemptionReason;
			this.taxScheme = taxScheme;
		}
		[global::System.Xml.Serialization.XmlElementAttribute(Order=0, ElementName="ID")]
		public IdentifierType ID {
			get {
				return this.iD;
			}
			set {
				// Because null is rejected, a category's ID can be replaced through this property
				// but never cleared.
				if ((value == null)) {
					throw new global::System.ArgumentNullException("ID");
				}
				if ((System.Object.ReferenceEquals(this.iD, value) != true)) {
					this.iD = value;
				}
			}
		}
		/// <summary>
		/// The rate is carried as a PercentType whose decimal becomes the element text, so a value
		/// of 17.5 is written as the text 17.5 inside Percent.
		/// </summary>
		[global::System.Xml.Serialization.XmlElementAttribute(Namespace="urn:oasis:names:specification:ubl:schema:xsd:CommonBasicComponents-1.0", Order=1, ElementName="Percent")]
		public PercentType Percent {
			get {
				return this.percent;
			}
			set {
				if ((value == null)) {
					throw new global::System.ArgumentNullException("Percent");
				}
				if ((System.Object.ReferenceEquals(this.percent, value) != true)) {
					this.percent = value;
				}
			}
		}
		[global::System.Xml.Serialization.XmlElementAttribute(Namespace="urn:oasis:names:specification:ubl:schema:xsd:CommonBasicComponents-1.0", Order=2, ElementName="ExemptionReason")]
		public ReasonType ExemptionReason {
			get {
				return this.exemptionReason;
			}
			set {
				if ((value == null)) {
					throw new global::System.ArgumentNullException("ExemptionReason");
				}
				if ((System.Object.ReferenceEquals(this.exemptionReason, value) != true)) {
					this.exemptionReason = value;
				}
			}
		}
		[global::System.Xml.Serialization.XmlElementAttribute(Order=3, ElementName="TaxScheme")]
		public TaxSchemeType TaxScheme {
			get {
				return this.taxScheme;
			}
			set {
				if ((value == null)) {
					throw new global::System.ArgumentNullException("TaxScheme");
				}
				if ((System.Object.ReferenceEquals(this.taxScheme, value) != true)) {
					this.taxScheme = value;
				}
			}
		}
	}
}
