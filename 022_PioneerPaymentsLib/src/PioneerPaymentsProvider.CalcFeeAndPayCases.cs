using BMCreditCardInterface;

using System.Collections.Generic;

namespace PioneerPaymentsLib
{
    /// <summary>
    /// The two provider calls the interface asks for beside PayCasesAndCalcFee.
    /// </summary>
    public partial class PioneerPaymentsProvider
    {
        /// <summary>
        /// Pioneer Payments sets and collects its convenience fee itself, on its payment page; it
        /// has no call that quotes it beforehand. The fee is known only once a payment is
        /// confirmed (PayCasesAndCalcFee returns it in Amount), so the court adds none here.
        /// </summary>
        public ReturnCalcFeeStatus CalcFee(List<CaseDetail> caseDetails)
        {
            return new ReturnCalcFeeStatus { Amount = 0 };
        }

        /// <summary>
        /// Pays the cases through the same card-present flow as PayCasesAndCalcFee (pending
        /// payment, swipe page, confirmation) and returns its outcome without the fee.
        /// </summary>
        public ReturnPaymentStatus PayCases(List<CaseDetail> caseDetails, Payment pay)
        {
            PaySubmission submission = new PaySubmission { Pay = pay, CaseDetails = caseDetails ?? new List<CaseDetail>() };
            ReturnPaymentAndCalcFeeStatus paid = PayCasesAndCalcFee(submission);
            return new ReturnPaymentStatus
            {
                AuthorizationSuccess = paid.AuthorizationSuccess,
                AuthorizationInvoice = paid.AuthorizationInvoice,
                AuthorizationMessage = paid.AuthorizationMessage,
                CardLast4Digits = paid.CardLast4Digits,
                CardName = paid.CardName,
                CardType = paid.CardType,
                TransactionXML = paid.TransactionXML,
                Err = paid.Err,
                ErrMsg = paid.ErrMsg
            };
        }
    }
}
