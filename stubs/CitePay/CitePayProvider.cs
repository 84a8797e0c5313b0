// Stand-in for the CitePay payment-provider library: CitePay.CitePayProvider, as 010's
// cTransaction.GetCreditCardProvider("citepay", provider) creates it from the provider record's
// settings and uses it through IBMCreditCardProvider. Written from that caller only. It hands each
// fee quote and payment on to the card gateway at the record's "~~Endpoint" (here the payment
// gateway stand-in, stubs/PaymentGateway) as a small XML post, and reports what the gateway says.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Net;
using System.Text;
using System.Xml.Linq;
using BMCreditCardInterface;

namespace CitePay
{
    public class CitePayProvider : IBMCreditCardProvider
    {
        private readonly string _endpoint;
        private readonly string _username;
        private readonly string _password;

        /// <summary>"~~Endpoint" is required; USERNAME and PASSWORD are sent when present.</summary>
        public CitePayProvider(SortedList<string, string> settings)
        {
            if (settings == null) throw new ArgumentNullException(nameof(settings));
            _endpoint = settings["~~Endpoint"];
            settings.TryGetValue("USERNAME", out _username);
            settings.TryGetValue("PASSWORD", out _password);
        }

        public ReturnCalcFeeStatus CalcFee(List<CaseDetail> caseDetails)
        {
            var ret = new ReturnCalcFeeStatus();
            try
            {
                XElement reply = Post(new XElement("CitePayFeeRequest", Credentials(), Cases(caseDetails)));
                ret.Amount = double.Parse((string)reply.Element("Amount") ?? "0", CultureInfo.InvariantCulture);
            }
            catch (Exception ex)
            {
                ret.Err = true;
                ret.ErrMsg = ex.ToString();
            }
            return ret;
        }

        public ReturnPaymentStatus PayCases(List<CaseDetail> caseDetails, Payment pay)
        {
            var ret = new ReturnPaymentStatus();
            try
            {
                XElement reply = Pay(caseDetails, pay, 0);
                Fill(ret, reply, pay);
                ret.TransactionXML = Serializer.SerializeResponse(caseDetails, typeof(List<CaseDetail>));
            }
            catch (Exception ex)
            {
                ret.Err = true;
                ret.ErrMsg = ex.ToString();
            }
            return ret;
        }

        /// <summary>Quotes the fee, then pays the cases with that fee; a failed quote stops the payment.</summary>
        public ReturnPaymentAndCalcFeeStatus PayCasesAndCalcFee(PaySubmission paysubmit)
        {
            var ret = new ReturnPaymentAndCalcFeeStatus();
            ReturnCalcFeeStatus fee = CalcFee(paysubmit.CaseDetails);
            if (fee.Err)
            {
                ret.Err = true;
                ret.ErrMsg = fee.ErrMsg;
                return ret;
            }
            try
            {
                XElement reply = Pay(paysubmit.CaseDetails, paysubmit.Pay, fee.Amount);
                Fill(ret, reply, paysubmit.Pay);
                ret.Amount = fee.Amount;
                ret.TransactionXML = paysubmit.ToXML();
            }
            catch (Exception ex)
            {
                ret.Err = true;
                ret.ErrMsg = ex.ToString();
            }
            return ret;
        }

        private XElement Pay(List<CaseDetail> caseDetails, Payment pay, double fee)
        {
            return Post(new XElement("CitePayPaymentRequest", Credentials(), Cases(caseDetails),
                new XElement("Payment",
                    new XElement("PaidName", pay.PaidName ?? ""),
                    new XElement("PaymentType", pay.PaymentType ?? ""),
                    new XElement("CardType", pay.CardType ?? ""),
                    new XElement("CardNum", pay.CardNum ?? ""),
                    new XElement("ExpMonth", pay.ExpMonth ?? ""),
                    new XElement("ExpYear", pay.ExpYear ?? ""),
                    new XElement("CVVCode", pay.CVVCode ?? ""),
                    new XElement("RoutingNumber", pay.RoutingNumber ?? ""),
                    new XElement("AccountNumber", pay.AccountNumber ?? ""),
                    new XElement("AddressZip", pay.AddressZip ?? ""),
                    new XElement("ReceiptNumber", pay.ReceiptNumber ?? ""),
                    new XElement("Amount", pay.PayAmount.ToString("F2", CultureInfo.InvariantCulture)),
                    new XElement("Fee", fee.ToString("F2", CultureInfo.InvariantCulture)))));
        }

        private static void Fill(ReturnPaymentStatus ret, XElement reply, Payment pay)
        {
            ret.AuthorizationSuccess = string.Equals((string)reply.Element("Approved"), "true", StringComparison.OrdinalIgnoreCase);
            ret.AuthorizationInvoice = (string)reply.Element("AuthorizationCode") ?? "";
            ret.AuthorizationMessage = (string)reply.Element("Message") ?? "";
            string number = string.Equals(pay.PaymentType, "ECHECK", StringComparison.OrdinalIgnoreCase) ? pay.AccountNumber : pay.CardNum;
            number = number ?? "";
            ret.CardLast4Digits = number.Length >= 4 ? number.Substring(number.Length - 4) : number;
            ret.CardName = pay.PaidName;
            ret.CardType = pay.CardType;
        }

        private XElement Credentials()
        {
            return new XElement("Login", new XElement("Username", _username ?? ""), new XElement("Password", _password ?? ""));
        }

        private static XElement Cases(List<CaseDetail> caseDetails)
        {
            return new XElement("Cases", (caseDetails ?? new List<CaseDetail>()).Select(c => new XElement("Case",
                new XElement("CaseNumber", c.CaseNumber ?? ""),
                new XElement("CitationNumber", c.CitationNumber ?? ""),
                new XElement("LastName", c.LastName ?? ""),
                new XElement("FirstName", c.FirstName ?? ""),
                new XElement("FineAmount", c.FineAmount.ToString("F2", CultureInfo.InvariantCulture)),
                new XElement("PaymentLocation", c.PaymentLocation ?? ""))));
        }

        private XElement Post(XElement request)
        {
            byte[] body = Encoding.UTF8.GetBytes(request.ToString(SaveOptions.DisableFormatting));
            var wr = (HttpWebRequest)WebRequest.Create(_endpoint);
            wr.Method = "POST";
            wr.ContentType = "text/xml; charset=utf-8";
            wr.ContentLength = body.Length;
            using (Stream s = wr.GetRequestStream()) s.Write(body, 0, body.Length);
            using (var resp = (HttpWebResponse)wr.GetResponse())
            using (var sr = new StreamReader(resp.GetResponseStream(), Encoding.UTF8))
                return XElement.Parse(sr.ReadToEnd());
        }

        public void Dispose()
        {
        }
    }
}
