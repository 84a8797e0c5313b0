/*
 * Carries payment records and moves a list of them to and from XML. PaymentDTOs wraps the list and
 * uses Serializer to produce or read XML text, and it can save that text to a file or load it
 * back. PaymentDTO holds one payment's case, payer, fee breakdown, import, notification and
 * remittance request/response fields, with constructor defaults of empty strings, zeros and
 * DateTime.MinValue. Loading yields null rather than an exception when the XML cannot be
 * deserialized, because Serializer discards the error.
 */
using System;
using System.Collections.Generic;

using System.IO;


namespace SydeRen
{
    public class PaymentDTOs
    {
        public PaymentDTOs()
        {
            // Starts with an empty list so callers can add payments without a null check.
            this.Payments = new List<PaymentDTO>();
        }

        public List<PaymentDTO> Payments { get; set; }

        public string ToXML()
        {
            // Passes the runtime type, so an instance of a derived class is serialized as that
            // class.
            return Serializer.SerializeResponse(this, this.GetType());
        }

        public void SaveToXML(string file)
        {
            string xml = this.ToXML();

            // Writes to a randomly named file in the temp folder first, so the target file only
            // appears once all the XML has been written.
            string tempFile = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName());
            try
            {
                File.WriteAllText(tempFile, xml);
            }
            catch (Exception e)
            {
                // Wraps the failure with the temp path so the error shows which file could not be
                // written.
                throw new Exception("Exception writing to File: " + tempFile, e);
            }


            // File.Move throws if the target file already exists, and in that case the temp file
            // stays in the temp folder.
            File.Move(tempFile, file);

            try
            {
                // After a successful move nothing remains at the temp path, and File.Delete does
                // nothing for a missing file; any error here is ignored.
                File.Delete(tempFile);
            }
            catch
            {
                //no op
            }
        }

        public static PaymentDTOs LoadXML(string xml)
        {
            // Returns null when the XML cannot be deserialized into PaymentDTOs.
            return Serializer.DeserializeResponse<PaymentDTOs>(xml);
        }

        public static PaymentDTOs LoadXMLFromFile(string file)
        {
            return LoadXML(File.ReadAllText(file));
        }
    }

    public class PaymentDTO
    {
        public PaymentDTO()
        {
            PaymentID = 0;
            Source = string.Empty;
            CaseNumber = string.Empty;
            CitationNumber = string.Empty;
            // DateTime.MinValue marks a date not yet known; the same holds for ImportDate and
            // CreateDate.
            PaymentDate = DateTime.MinValue;
            DefendantName = string.Empty;
            PaymentAmount = decimal.Zero;
            ReferenceNumber = string.Empty;
            PayerName = string.Empty;
            PayerAddress1 = string.Empty;
            PayerAddress2 = string.Empty;
            PayerCity = string.Empty;
            PayerState = string.Empty;
            PayerZip = string.Empty;
            FileName = string.Empty;
            ImportDate = DateTime.MinValue;
            ImportByUserID = 0;
            PaymentTypeID = 0;
            CaseID = 0;
            TransactionID = 0;
            CreateDate = DateTime.MinValue;
            ProcessErrors = string.Empty;
            SchoolElected = 0;
            CollectionAgencyNumber = 0;
            TotalPayment = decimal.Zero;
            InterestAmount = decimal.Zero;
            FilingFee = decimal.Zero;
            CollectionFee = decimal.Zero;
            ClerkPayment = decimal.Zero;
            FilingFeeID = 0;
            InterestFeeID = 0;
            PaymentPlanID = 0;
            ConvenienceFee = decimal.Zero;
            EmailAddress = string.Empty;
            MobilePhoneNumber = string.Empty;
            HomePhoneNumber = string.Empty;
            NotificationID = 0;
            // Empty means no other record type is flagged for this payment.
            DAOPrefix = "";
            EFileID = 0;
        }

        public int PaymentID { get; set; }
        public string Source { get; set; }
        public string CaseNumber { get; set; }
        public string CitationNumber { get; set; }
        public DateTime PaymentDate { get; set; }
        public string DefendantName { get; set; }
        public decimal PaymentAmount { get; set; }
        public string ReferenceNumber { get; set; }
        public string PayerName { get; set; }
        public string PayerAddress1 { get; set; }
        public string PayerAddress2 { get; set; }
        public string PayerCity { get; set; }
        public string PayerState { get; set; }
        public string PayerZip { get; set; }
        public string FileName { get; set; }
        public DateTime ImportDate { get; set; }
        public int ImportByUserID { get; set; }
        public int PaymentTypeID { get; set; }
        public int CaseID { get; set; }
        public int TransactionID { get; set; }
        public DateTime CreateDate { get; set; }
        public string ProcessErrors { get; set; }
        public int SchoolElected { get; set; }
        public int CollectionAgencyNumber { get; set; }
        public decimal TotalPayment { get; set; }
        public decimal InterestAmount { get; set; }
        public decimal FilingFee { get; set; }
        public decimal CollectionFee { get; set; }
        public decimal ClerkPayment { get; set; }
        public int FilingFeeID { get; set; }
        public int InterestFeeID { get; set; }
        public int PaymentPlanID { get; set; }
        public decimal ConvenienceFee { get; set; }
        
        /// <summary>
        /// used to flag if this payment will be sent to a record types other than DAO
        /// </summary>
        public string DAOPrefix { get; set; }

        /// <summary>
        /// after RemitTrans web service returns this will be filled.  
        /// 
        /// NOTE IMPORTANT: Service requires the response confirmation is passed back on the PaymentConfirmation web service.  
        /// We have to keep this response so we need to query RemitTrans and figure out which we should be using.
        /// </summary>
        public string ConfirmationNumber { get; set; }

        //for RemitTrans
        public string RequestID { get; set; }
        /// <summary>
        /// ConfirmationNumber, RequestID, these request/response strings and PaymentStatus are not
        /// set by the constructor and start null; CashierPartyID starts at 0.
        /// </summary>
        public string PendingPaymentRequest { get; set; }
        public string PendingPaymentResponse { get; set; }
        public string PaymentConfirmationRequest { get; set; }
        public string PaymentConfirmationResponse { get; set; }
        public string PaymentStatus { get; set; }
        public int CashierPartyID { get; set; }
        public string EmailAddress { get; set; }
        public string HomePhoneNumber { get; set; }
        public string MobilePhoneNumber { get; set; }
        public int NotificationID { get; set; }
        public int EFileID { get; set; }
    }
}
