/*
 * Pays citation cases through a SOAP 1.2 service client whose endpoint is given to the
 * constructor. Each payment method maps its input into the service's Citation and PaymentData
 * types and builds a new ServiceSoapClient with GetPartnerWebService. It then calls
 * CalcConvenienceFee or PayCitations and closes the client in finally through CloseClient.
 * Exceptions, including a malformed endpoint or bad input, are caught and returned through Err and
 * ErrMsg. PayCasesAndCalcFee uses one client for both the fee call and the payment call.
 */
using BMCreditCardInterface;
using JalvaVex.DalnoLiaWS;
using System;
using System.Collections.Generic;
using System.ServiceModel;

namespace JalvaVex
{
    public class DalnoLiaProviderOld : global::BMCreditCardInterface.IBMCreditCardProvider, IDisposable
    {
        private string _username = string.Empty;
        private string _password = string.Empty;
        private string _endpoint = string.Empty;

        /// <summary>
        /// Values are stored as given. The endpoint is only parsed when a client is built, so a
        /// malformed URI shows up as an error in a method result rather than here.
        /// </summary>
        public DalnoLiaProviderOld(string username, string password, string endpoint)
        {
            _username = username;
            _password = password;
            _endpoint = endpoint;
        }

        private ServiceSoapClient GetPartnerWebService()
        {
            // Binding elements are added in stack order, with message encoding first and transport
            // last, as WCF requires for a custom binding.
            var bind = new System.ServiceModel.Channels.CustomBinding();
            bind.Elements.Add(new System.ServiceModel.Channels.TextMessageEncodingBindingElement(System.ServiceModel.Channels.MessageVersion.Soap12, System.Text.Encoding.UTF8));

            var uri = new Uri(_endpoint);
            // The endpoint's scheme picks the transport: a string starting with https gets the TLS
            // transport and anything else gets plain HTTP, both with the same limits.
            if (_endpoint.StartsWith("https"))
            {
                // The int.MaxValue buffer and message limits together with StreamedResponse stop
                // WCF's default 65536-byte quota from rejecting large replies.
                bind.Elements.Add(new System.ServiceModel.Channels.HttpsTransportBindingElement()
                {
                    MaxBufferSize = int.MaxValue,
                    MaxReceivedMessageSize = int.MaxValue,
                    TransferMode = System.ServiceModel.TransferMode.StreamedResponse
                });
            }
            else
            {
                bind.Elements.Add(new System.ServiceModel.Channels.HttpTransportBindingElement()
                {
                    MaxBufferSize = int.MaxValue,
                    MaxReceivedMessageSize = int.MaxValue,
                    TransferMode = System.ServiceModel.TransferMode.StreamedResponse
                });
            }

            var addr = new System.ServiceModel.EndpointAddress(uri);
            // The client is not opened here: WCF opens it on the first call, and each caller
            // closes it through CloseClient.
            return new DalnoLiaWS.ServiceSoapClient(bind, addr);
        }
        /// <summary>
        /// Closes the client, or aborts it when the channel is faulted or Close fails.
        /// </summary>
        private static void CloseClient(ServiceSoapClient cli)
        {
            try
            {
                // Close on a faulted channel throws, so a faulted client goes straight to Abort.
                // The catch also aborts, so this helper does not throw.
                if (cli.State == CommunicationState.Faulted) cli.Abort();
                else cli.Close();
            }
            catch (Exception)
            {
                cli.Abort();
            }
        }
        /// <summary>
        /// Copies each CaseDetail field by field into a service Citation, keeping list order. An
        /// empty list yields an empty array; a null list throws NullReferenceException, which the
        /// calling method's catch reports.
        /// </summary>
        private Citation[] GetCitationArrayFromList(List<CaseDetail> caseDetails)
        {
            List<Citation> citations = new List<Citation>();
            foreach (var c in caseDetails)
            {
                Citation citation = new Citation()
                {
                    Address = c.Address,
                    City = c.City,
                    State = c.State,
                    Zip = c.Zip,
                    FirstName = c.FirstName,
                    MiddleName = c.MiddleName,
                    LastName = c.LastName,
                    MustAppear = c.MustAppear,
                    JurisFolder = c.JurisFolder,
                    FineAmount = c.FineAmount,
                    CourtDate = c.CourtDate,
                    ViolationDate = c.ViolationDate,
                    CitationNumber = c.CitationNumber,
                    CaseNumber = c.CaseNumber,
                    Charge = c.Charge,
                    Code = c.Code,
                    DateOfBirth = c.DateOfBirth,
                    Fund = c.Fund,
                    ClerkID = c.ClerkID
                };
                citations.Add(citation);
            }
            return citations.ToArray();
        }
        /// <summary>
        /// Card and ACH fields are both filled from the same Payment. The ACH check type and ID
        /// type are fixed to Personal and State, the ID number is empty, and the ID state reuses
        /// the billing address state.
        /// </summary>
        private PaymentData GetPaymentInfoFromPayment(Payment pay)
        {
            return new PaymentData()
            {
                PaidName = pay.PaidName,
                Email = pay.Email,
                AddressStreet = pay.AddressStreet,
                AddressCity = pay.AddressCity,
                AddressState = pay.AddressState,
                AddressZip = pay.AddressZip,
                CardNum = pay.CardNum,
                CardType = pay.CardType,
                ExpMonth = pay.ExpMonth,
                ExpYear = pay.ExpYear,
                CVVCode = pay.CVVCode,

                ACH_AccountNum = pay.AccountNumber,
                ACH_CheckName = pay.CheckName,
                ACH_CheckNum = pay.CheckNumber,
                ACH_CheckType = "Personal",
                ACH_IDNumber = "",
                ACH_IDState = pay.AddressState,
                ACH_IDType = "State",
                ACH_RoutingNum = pay.RoutingNumber,
            };
        }

        /// <summary>
        /// Find the fee that will be charged for paying the given list of citations online
        /// </summary>
        /// <param name="caseDetails">List of cases to pay</param>
        /// <returns>The added fee for the transaction</returns>
        public ReturnCalcFeeStatus CalcFee(List<CaseDetail> caseDetails)
        {
            ReturnCalcFeeStatus result = new ReturnCalcFeeStatus();
            // Declared outside try so that finally can close a client created before a failure. It
            // stays null when mapping or GetPartnerWebService fails, and then nothing is closed.
            ServiceSoapClient cli = null;
            try
            {
                var citations = GetCitationArrayFromList(caseDetails);
                cli = GetPartnerWebService();
                // The service returns the fee directly as a double.
                result.Amount = cli.CalcConvenienceFee(citations);
            }
            catch (Exception ex)
            {
                result.Err = true;
                result.ErrMsg = ex.ToString();
            }
            finally
            {
                if (cli != null)
                {
                    // A faulted channel is aborted rather than closed, so nothing escapes from
                    // finally and the error stays in ErrMsg.
                    CloseClient(cli);
                }
            }

            return result;
        }
        /// <summary>
        /// Sends a request to make a payment of for a list of citations to the payment system
        /// </summary>
        /// <param name="caseDetails">List of cases to pay</param>
        /// <param name="pay">Payment information</param>
        /// <returns>Transaction authorization</returns>
        public ReturnPaymentStatus PayCases(List<CaseDetail> caseDetails, Payment pay)
        {
            ReturnPaymentStatus result = new ReturnPaymentStatus();
            ServiceSoapClient cli = null;
            try
            {
                // Both mappings run before the client is built, so bad input fails without
                // creating a channel.
                var citations = GetCitationArrayFromList(caseDetails);
                var payment = GetPaymentInfoFromPayment(pay);
                cli = GetPartnerWebService();
                var transaction = cli.PayCitations(citations, payment);

                result.AuthorizationInvoice = transaction.AuthorizationInvoice;
                result.AuthorizationMessage = transaction.AuthorizationMessage;
                // The authorization fields are copied straight from the service's transaction
                // reply.
                result.AuthorizationSuccess = transaction.AuthorizationSuccess;
                // Same masking as the other methods: the last four characters are kept, a shorter
                // value is kept whole, and null becomes an empty string.
                if (!string.IsNullOrEmpty(pay.CardNum) && pay.CardNum.Length >= 4)
                {
                    result.CardLast4Digits = pay.CardNum.Substring(pay.CardNum.Length - 4);
                }
                else
                {
                    result.CardLast4Digits = pay.CardNum ?? "";
                }
                result.CardName = pay.PaidName;
                result.CardType = pay.CardType;
                // TransactionXML records the cases, serialized as List<CaseDetail>.
                result.TransactionXML = Serializer.SerializeResponse(caseDetails, typeof(List<CaseDetail>));
            }
            catch (Exception ex)
            {
                result.Err = true;
                result.ErrMsg = ex.ToString();
            }
            finally
            {
                if (cli != null)
                {
                    CloseClient(cli);
                }
            }

            return result;
        }
        /// <summary>
        /// Sends a request to make a payment of for a list of citations to the payment system with the new fee passed in
        /// </summary>
        /// <param name="paysubmit">Object containing the list of citations to pay and payment information</param>
        /// <returns>Transaction authorization</returns>
        public ReturnPaymentAndCalcFeeStatus PayCasesAndCalcFee(PaySubmission paysubmit)
        {
            ReturnPaymentAndCalcFeeStatus result = new ReturnPaymentAndCalcFeeStatus();
            ServiceSoapClient cli = null;
            try
            {
                double amt = 0;
                var citations = GetCitationArrayFromList(paysubmit.CaseDetails);
                var payment = GetPaymentInfoFromPayment(paysubmit.Pay);
                cli = GetPartnerWebService();

                // The fee is fetched first, on the same client. If this call throws, PayCitations
                // is never reached and no payment is made.
                amt = cli.CalcConvenienceFee(citations);
                var transaction = cli.PayCitations(citations, payment);

                // Amount is set only after both calls succeed, so on failure it keeps its default.
                result.Amount = amt;
                result.AuthorizationInvoice = transaction.AuthorizationInvoice;
                result.AuthorizationMessage = transaction.AuthorizationMessage;
                result.AuthorizationSuccess = transaction.AuthorizationSuccess;
                if (!string.IsNullOrEmpty(paysubmit.Pay.CardNum) && paysubmit.Pay.CardNum.Length >= 4)
                {
                    result.CardLast4Digits = paysubmit.Pay.CardNum.Substring(paysubmit.Pay.CardNum.Length - 4);
                }
                else
                {
                    result.CardLast4Digits = paysubmit.Pay.CardNum ?? "";
                }
                result.CardName = paysubmit.Pay.PaidName;
                result.CardType = paysubmit.Pay.CardType;
                // The record here is the whole submission, produced by ToXML.
                result.TransactionXML = paysubmit.ToXML();
            }
            catch (Exception ex)
            {
                result.Err = true;
                result.ErrMsg = ex.ToString();
            }
            finally
            {
                if (cli != null)
                {
                    CloseClient(cli);
                }
            }

            return result;
        }


        #region " IDisposable Support "
        // To detect redundant calls
        private bool disposedValue;

        /// <summary>
        /// Only sets disposedValue. Service clients are created and closed within each call, so no
        /// client stays open on this instance between calls.
        /// </summary>
        public void Dispose()
        {
            Dispose(true);
            GC.SuppressFinalize(this);
        }

        // IDisposable
        protected virtual void Dispose(bool disposing)
        {
            if (!disposedValue)
            {
                disposedValue = true;
            }
        }
        #endregion
    }
}
