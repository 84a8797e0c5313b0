/*
 * Carries the result of recording a document: where and when it was recorded, the book and page it
 * was given, the fees and payment details, and the endorsed files. Every value is set once by the
 * constructor and read back through getters; only RawData can change afterwards.
 */
namespace Benchmark.Domain.MainModule.Entities.External.Recording
{
    using System;
    public class RecordingEndorsement
    {
        /// <summary>
        /// NumberOfPages is whatever the caller passes; it is not computed from the endorsed files'
        /// page counts.
        /// </summary>
        private int _numberOfPages;
        private DateTime _recordedDate;

        /// <summary>
        /// These empty-string defaults are replaced by the constructor, so a null argument becomes
        /// a null property value.
        /// </summary>
        private string _recordedCounty = string.Empty;
        private string _recordedState = string.Empty;
        private string _clerkNumber = string.Empty;
        private string _bookType = string.Empty;
        private string _bookNumber = string.Empty;
        private string _pageNumber = string.Empty;

        /// <summary>
        /// Held as decimal, so amounts such as 10.50 keep their exact cents.
        /// </summary>
        private decimal _recordingFees;
        /// <summary>
        /// The array reference is stored as passed, so later changes to the caller's array show
        /// through EndorsedFiles.
        /// </summary>
        private File[] _endorsedFiles;

        private string _paymentType = string.Empty;
        private string _transactionId = string.Empty;
        private string _receiptNumber = string.Empty;

        /// <summary>
        /// The one field the constructor does not set; it stays empty until assigned through the
        /// setter.
        /// </summary>
        private string _rawData = string.Empty;

        /// <summary>
        /// Arguments map one-to-one onto fields; no value is checked, trimmed or converted.
        /// </summary>
        public RecordingEndorsement(int pageCount, DateTime recordDate, string recordedCounty, string recordedState,
            string clerkNum,
            string recordedBookType,
            string book,
            string page,
            decimal recordFees, File[] files, string typeOfPayment, string transId, string receiptNum)
        {
            this._numberOfPages = pageCount;
            this._recordedDate = recordDate;
            this._recordedCounty = recordedCounty;
            this._recordedState = recordedState;
            this._clerkNumber = clerkNum;
            this._bookType = recordedBookType;
            this._bookNumber = book;
            this._pageNumber = page;
            this._recordingFees = recordFees;
            this._endorsedFiles = files;
            this._paymentType = typeOfPayment;
            this._transactionId = transId;
            this._receiptNumber = receiptNum;
        }
        public int NumberOfPages
        {
            get
            {
                return this._numberOfPages;
            }
        }
        public DateTime RecordedDate
        {
            get
            {
                return this._recordedDate;
            }
        }
        public string County
        {
            get
            {
                return this._recordedCounty;
            }
        }
        public string State
        {
            get
            {
                return this._recordedState;
            }
        }
        public string ClerkNumber
        {
            get
            {
                return this._clerkNumber;
            }
        }
        public string BookType
        {
            get
            {
                return this._bookType;
            }
        }
        public string BookNumber
        {
            get
            {
                return this._bookNumber;
            }
        }
        public string PageNumber
        {
            get
            {
                return this._pageNumber;
            }
        }
        public decimal Fees
        {
            get
            {
                return this._recordingFees;
            }
        }
        public File[] EndorsedFiles
        {
            get
            {
                return this._endorsedFiles;
            }
        }
        public string PaymentType
        {
            get
            {
                return this._paymentType;
            }
        }
        public string TransactionId
        {
            get
            {
                return this._transactionId;
            }
        }
        public string ReceiptNumber
        {
            get
            {
                return this._receiptNumber;
            }
        }
        public string RawData
        {
            get
            {
                return this._rawData;
            }
            set
            {
                this._rawData = value;
            }
        }
    }
}
