// The results a payment provider returns.
using System;

namespace BMCreditCardInterface
{
    [Serializable]
    public class ReturnCalcFeeStatus
    {
        public double Amount { get; set; }
        public bool Err { get; set; }
        public string ErrMsg { get; set; }
    }

    [Serializable]
    public class ReturnPaymentStatus
    {
        public bool AuthorizationSuccess { get; set; }
        public string AuthorizationInvoice { get; set; }
        public string AuthorizationMessage { get; set; }
        public string CardLast4Digits { get; set; }
        public string CardName { get; set; }
        public string CardType { get; set; }
        public string TransactionXML { get; set; }
        public bool Err { get; set; }
        public string ErrMsg { get; set; }
    }

    [Serializable]
    public class ReturnPaymentAndCalcFeeStatus : ReturnPaymentStatus
    {
        /// <summary>The convenience fee carried by the payment.</summary>
        public double Amount { get; set; }

        /// <summary>True only when the payment was authorized and no error was reported.</summary>
        public bool Success
        {
            get { return AuthorizationSuccess && !Err; }
        }

        /// <summary>
        /// The error text, else the processor's message for a payment that was not authorized;
        /// empty on success.
        /// </summary>
        public string ErrorMessage
        {
            get
            {
                if (!string.IsNullOrEmpty(ErrMsg)) return ErrMsg;
                if (Success) return string.Empty;
                if (!string.IsNullOrEmpty(AuthorizationMessage)) return AuthorizationMessage;
                return "The payment was not authorized.";
            }
        }

        /// <summary>The processor's authorization code (its invoice/approval number).</summary>
        public string AuthorizationCode
        {
            get { return AuthorizationInvoice; }
        }
    }
}
