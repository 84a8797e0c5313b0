/*
 * Holds a decimal amount for XML serialization, with the number written as element text and the
 * currency identifier and its code list version written as attributes. A serializer built for
 * AmountType also accepts UBLAmountType in its place.
 */
using System;
using System.Diagnostics;

namespace Oasis.UniversalBusinessLanguage
{
	[global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"), global::System.Diagnostics.DebuggerStepThroughAttribute(), global::System.Xml.Serialization.XmlTypeAttribute(Namespace = "urn:oasis:names:specification:ubl:schema:xsd:CoreComponentTypes-1.0", TypeName = "AmountType")]
	[global::System.Xml.Serialization.XmlIncludeAttribute(typeof(UBLAmountType))]
	public class AmountType {
		
		private string amountCurrencyID;
		private string amountCurrencyCodeListVersionID;
		private decimal value;
		public AmountType() {
		}
		/// <summary>
		/// Only this constructor supplies a currency: it sets "USD" and leaves the code list
		/// version null. The parameterless constructor leaves both null.
		/// </summary>
		public AmountType(decimal value) {
			this.amountCurrencyID = "USD";
			this.value = value;
		}
		public AmountType(string amountCurrencyID, string amountCurrencyCodeListVersionID, decimal value) {
			this.amountCurrencyID = amountCurrencyID;
			this.amountCurrencyCodeListVersionID = amountCurrencyCodeListVersionID;
			this.value = value;
		}
		/// <summary>
		/// A null identifier is left out of the output, because XmlSerializer writes an attribute
		/// only when it has a value.
		/// </summary>
		[global::System.Xml.Serialization.XmlAttributeAttribute(DataType="normalizedString", AttributeName="amountCurrencyID")]
		public string AmountCurrencyID {
			get {
				return this.amountCurrencyID;
			}
			set {
				// Assigns only when the string differs, so an equal value leaves the field as it
				// is.
				if ((this.amountCurrencyID != value))
				{
					this.amountCurrencyID = value;
				}
			}
		}
		[global::System.Xml.Serialization.XmlAttributeAttribute(DataType="normalizedString", AttributeName="amountCurrencyCodeListVersionID")]
		public string AmountCurrencyCodeListVersionID {
			get {
				return this.amountCurrencyCodeListVersionID;
			}
			set {
				if ((this.amountCurrencyCodeListVersionID != value))
				{
					this.amountCurrencyCodeListVersionID = value;
				}
			}
		}		
		[global::System.Xml.Serialization.XmlTextAttribute()]
		public decimal Value {
			get {
				return this.value;
			}
			set {
				if ((this.value.Equals(value) != true)) {
					this.value = value;
				}
			}
		}
	}
}
