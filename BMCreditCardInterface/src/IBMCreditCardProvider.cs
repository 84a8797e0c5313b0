// The suite's card-payment provider contract, used by 010 (cTransaction, cCase) and
// 016 (EFile, WebPurchase), and implemented by the providers 022, 023, 049, 051, 055, 056 and CitePay.
using System;
using System.Collections.Generic;

namespace BMCreditCardInterface
{
    /// <summary>
    /// A card or e-check payment provider. Every call reports failure through the Err and ErrMsg
    /// of the status it returns; the caller disposes the provider when done (Using/using).
    /// </summary>
    public interface IBMCreditCardProvider : IDisposable
    {
        /// <summary>The convenience fee the provider adds for paying these cases.</summary>
        ReturnCalcFeeStatus CalcFee(List<CaseDetail> caseDetails);

        /// <summary>Charges the payment for these cases, without a fee.</summary>
        ReturnPaymentStatus PayCases(List<CaseDetail> caseDetails, Payment pay);

        /// <summary>Charges the payment of the submission and returns the fee it carried.</summary>
        ReturnPaymentAndCalcFeeStatus PayCasesAndCalcFee(PaySubmission paysubmit);
    }
}
