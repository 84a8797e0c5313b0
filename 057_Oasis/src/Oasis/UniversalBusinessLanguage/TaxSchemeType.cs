/*
 * Describes a tax scheme as four ordered child elements: an identifier, a tax type code, a
 * currency code and a jurisdiction address. None of its members set a namespace, so the children
 * carry no namespace of their own. The constructor stores its arguments unchecked. Each setter
 * throws ArgumentNullException on null and assigns only when handed a different reference.
 */
using System;
using System.Diagnostics;

namespace Oasis.UniversalBusinessLanguage
{
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"), global::System.Diagnostics.DebuggerStepThroughAttribute(), global::System.Xml.Serialization.XmlTypeAttribute(Namespace="urn:oasis:names:specification:ubl:schema:xsd:CommonAggregateComponents-1.0", TypeName="TaxSchemeType")]
	public class TaxSchemeType {
		
		private IdentifierType iD;
		
		private CodeType taxTypeCode;
		
		private CurrencyCodeType currencyCode;
		
		/// <summary>
		/// The address is held by reference and shared with the caller that passed it, so later
		/// changes made to that object show up here.
		/// </summary>
		private AddressType jurisdictionAddress;
		public TaxSchemeType() {
		}
		public TaxSchemeType(IdentifierType iD, CodeType taxTypeCode, CurrencyCodeType currencyCode, AddressType jurisdictionAddress) {
			this.iD = iD;
			this.taxTypeCode = taxTypeCode;
			this.currencyCode = currencyCode;
			this.jurisdictionAddress = jurisdictionAddress;
		}
		[global::System.Xml.Serialization.XmlElementAttribute(Order=0, ElementName="ID")]
		public IdentifierType ID {
			get {
				return this.iD;
			}
			set {
				// Null is refused, so the scheme ID can be replaced through this property but not
				// cleared.
				if ((value == null)) {
					throw new global::System.ArgumentNullException("ID");
				}
				if ((System.Object.ReferenceEquals(this.iD, value) != true)) {
					this.iD = value;
				}
			}
		}
		[global::System.Xml.Serialization.XmlElementAttribute(Order=1, ElementName="TaxTypeCode")]
		public CodeType TaxTypeCode {
			get {
				return this.taxTypeCode;
			}
			set {
				if ((value == null)) {
					throw new global::System.ArgumentNullException("TaxTypeCode");
				}
				if ((System.Object.ReferenceEquals(this.taxTypeCode, value) != true)) {
					this.taxTypeCode = value;
				}
			}
		}
		/// <summary>
		/// CurrencyCode is a separate element from the currency attribute on AmountType, and
		/// nothing in this type ties the two together.
		/// </summary>
		[global::System.Xml.Serialization.XmlElementAttribute(Order=2, ElementName="CurrencyCode")]
		public CurrencyCodeType CurrencyCode {
			get {
				return this.currencyCode;
			}
			set {
				if ((value == null)) {
					throw new global::System.ArgumentNullException("CurrencyCode");
				}
				if ((System.Object.ReferenceEquals(this.currencyCode, value) != true)) {
					this.currencyCode = value;
				}
			}
		}
		[global::System.Xml.Serialization.XmlElementAttribute(Order=3, ElementName="JurisdictionAddress")]
		public AddressType JurisdictionAddress {
			get {
				return this.jurisdictionAddress;
			}
			set {
				if ((value == null)) {
					throw new global::System.ArgumentNullException("JurisdictionAddress");
				}
				if ((System.Object.ReferenceEquals(this.jurisdictionAddress, value) != true)) {
					this.jurisdictionAddress = value;
				}
			}
		}
	}
}
