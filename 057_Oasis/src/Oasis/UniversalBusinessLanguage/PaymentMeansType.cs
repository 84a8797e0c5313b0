/*
 * Groups eight components of a payment instruction as child elements that serialize in a fixed
 * order. The full constructor stores each argument as given, nulls included, but every property
 * setter rejects null with ArgumentNullException. So an object built through the constructor may
 * carry null parts, which the serializer leaves out of the XML, but a part set through its
 * property cannot be cleared the same way. A setter handed the instance it already holds changes
 * nothing.
 */
using System;
using System.Diagnostics;

namespace Oasis.UniversalBusinessLanguage
{
	[global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"), global::System.Diagnostics.DebuggerStepThroughAttribute(), global::System.Xml.Serialization.XmlTypeAttribute(Namespace="urn:oasis:names:specification:ubl:schema:xsd:CommonAggregateComponents-1.0", TypeName="PaymentMeansType")]
	public class PaymentMeansType {
		
		/// <summary>
		/// Each field starts null under the parameterless constructor. XmlSerializer fills only the
		/// fields whose elements appear in the input and leaves the rest null.
		/// </summary>
		private PaymentMeansCodeType paymentMeansCode;
		private PaymentDateType duePaymentDate;
		private CodeType paymentChannelCode;
		private CardAccountType cardAccount;
		private FinancialAccountType payerFinancialAccount;
		private FinancialAccountType payeeFinancialAccount;
		private CreditAccountType creditAccount;
		private PaymentType payment;
		public PaymentMeansType() {
		}
		/// <summary>
		/// Stores every argument without checks, so a null is accepted here even though the
		/// matching setter would throw on it.
		/// </summary>
		public PaymentMeansType(PaymentMeansCodeType paymentMeansCode, PaymentDateType duePaymentDate, CodeType paymentChannelCode, CardAccountType cardAccount, FinancialAccountType payerFinancialAccount, FinancialAccountType payeeFinancialAccount, CreditAccountType creditAccount, PaymentType payment) {
			this.paymentMeansCode = paymentMeansCode;
			this.duePaymentDate = duePaymentDate;
			this.paymentChannelCode = paymentChannelCode;
			this.cardAccount = cardAccount;
			this.payerFinancialAccount = payerFinancialAccount;
			this.payeeFinancialAccount = payeeFinancialAccount;
			this.creditAccount = creditAccount;
			this.payment = payment;
		}
		/// <summary>
		/// The Order values 0 to 7 fix the element sequence on output. Once one member sets Order,
		/// XmlSerializer requires Order on every serialized member.
		/// </summary>
		[global::System.Xml.Serialization.XmlElementAttribute(Order=0, ElementName="PaymentMeansCode")]
		public PaymentMeansCodeType PaymentMeansCode {
			get {
				return this.paymentMeansCode;
			}
			set {
				// Null is rejected, so this setter can replace a part but never remove it. The
				// exception carries the property name as its parameter name.
				if ((value == null)) {
					throw new global::System.ArgumentNullException("PaymentMeansCode");
				}
				// The comparison is by reference. A different instance with equal content still
				// replaces the stored one, while the same instance changes nothing.
				if ((System.Object.ReferenceEquals(this.paymentMeansCode, value) != true)) {
					this.paymentMeansCode = value;
				}
			}
		}
		/// <summary>
		/// DuePaymentDate is read and written in the basic-components namespace, while the other
		/// children here carry no namespace of their own.
		/// </summary>
		[global::System.Xml.Serialization.XmlElementAttribute(Namespace="urn:oasis:names:specification:ubl:schema:xsd:CommonBasicComponents-1.0", Order=1, ElementName="DuePaymentDate")]
		public PaymentDateType DuePaymentDate {
			get {
				return this.duePaymentDate;
			}
			set {
				if ((value == null)) {
					throw new global::System.ArgumentNullException("DuePaymentDate");
				}
				if ((System.Object.ReferenceEquals(this.duePaymentDate, value) != true)) {
					this.duePaymentDate = value;
				}
			}
		}
		[global::System.Xml.Serialization.XmlElementAttribute(Order=2, ElementName="PaymentChannelCode")]
		public CodeType PaymentChannelCode {
			get {
				return this.paymentChannelCode;
			}
			set {
				if ((value == null)) {
					throw new global::System.ArgumentNullException("PaymentChannelCode");
				}
				if ((System.Object.ReferenceEquals(this.paymentChannelCode, value) != true)) {
					this.paymentChannelCode = value;
				}
			}
		}
		[global::System.Xml.Serialization.XmlElementAttribute(Order=3, ElementName="CardAccount")]
		public CardAccountType CardAccount {
			get {
				return this.cardAccount;
			}
			set {
				if ((value == null)) {
					throw new global::System.ArgumentNullException("CardAccount");
				}
				if ((System.Object.ReferenceEquals(this.cardAccount, value) != true)) {
					this.cardAccount = value;
				}
			}
		}
		/// <summary>
		/// The payer and payee accounts share one type, so only the element name and order tell
		/// them apart in the XML.
		/// </summary>
		[global::System.Xml.Serialization.XmlElementAttribute(Order=4, ElementName="PayerFinancialAccount")]
		public FinancialAccountType PayerFinancialAccount {
			get {
				return this.payerFinancialAccount;
			}
			set {
				if ((value == null)) {
					throw new global::System.ArgumentNullException("PayerFinancialAccount");
				}
				if ((System.Object.ReferenceEquals(this.payerFinancialAccount, value) != true)) {
					this.payerFinancialAccount = value;
				}
			}
		}
		[global::System.Xml.Serialization.XmlElementAttribute(Order=5, ElementName="PayeeFinancialAccount")]
		public FinancialAccountType PayeeFinancialAccount {
			get {
				return this.payeeFinancialAccount;
			}
			set {
				if ((value == null)) {
					throw new global::System.ArgumentNullException("PayeeFinancialAccount");
				}
				if ((System.Object.ReferenceEquals(this.payeeFinancialAccount, value) != true)) {
					this.payeeFinancialAccount = value;
				}
			}
		}
		[global::System.Xml.Serialization.XmlElementAttribute(Order=6, ElementName="CreditAccount")]
		public CreditAccountType CreditAccount {
			get {
				return this.creditAccount;
			}
			set {
				if ((value == null)) {
					throw new global::System.ArgumentNullException("CreditAccount");
				}
				if ((System.Object.ReferenceEquals(this.creditAccount, value) != true)) {
					this.creditAccount = value;
				}
			}
		}
		[global::System.Xml.Serialization.XmlElementAttribute(Order=7, ElementName="Payment")]
		public PaymentType Payment {
			get {
				return this.payment;
			}
			set {
				if ((value == null)) {
					throw new global::System.ArgumentNullException("Payment");
				}
				if ((System.Object.ReferenceEquals(this.payment, value) != true)) {
					this.payment = value;
				}
			}
		}
	}
}
