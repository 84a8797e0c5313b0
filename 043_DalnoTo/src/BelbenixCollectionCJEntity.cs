/*
 * Turns one pipe-delimited record into typed values. FileHelpers fills the public string fields
 * from the columns in declaration order, and the read-only properties convert that raw text again
 * on every read, since nothing is cached. Id and amount properties never throw and return 0 for
 * text that does not parse. The date property can throw on short or null input.
 */
using FileHelpers;
using System;

namespace DalnoTo
{
    [DelimitedRecord("|")]
    public class BelbenixCollectionCJEntity
    {
        /// <summary>
        /// Represents the number of data properties in the file
        /// </summary>
        public const int cNumberOfDataProperties = 10;

        /// <summary>
        /// Raw column text. Fields ending in IN are read through the typed properties below.
        /// case_number, payee_name and chk_rte_num have no typed property here and stay as text.
        /// </summary>
        public string case_idIN;
        public string case_number;
        public string cubs_numberIN;
        public string trans_dateIN;
        public string tot_amtIN;
        public string int_amtIN;
        public string filing_feeIN;
        public string clerk_pmtIN;
        public string col_feeIN;
        public string payee_name;
        public string chk_rte_num;

        public int case_id
        {
            get
            {
                int vReturn = 0;

                // Int32.TryParse sets vReturn to 0 for null, empty or non-numeric text, so "12a"
                // gives 0. A bad id therefore cannot be told apart from a real 0.
                Int32.TryParse(case_idIN, out vReturn);

                return vReturn;
            }
        }
        public int cubs_number
        {
            get
            {
                int vReturn = 0;

                Int32.TryParse(cubs_numberIN, out vReturn);

                return vReturn;
            }
        }

        public DateTime trans_date
        {
            get
            {
                DateTime vReturn = DateTime.MinValue;

                // Takes the first six characters as three two-digit parts, e.g. "031524" becomes
                // "03/15/24", read in month, day, year order. A value shorter than six characters,
                // or null, throws here.
                DateTime.TryParse(String.Format("{0}/{1}/{2}", trans_dateIN.Substring(0, 2), trans_dateIN.Substring(2, 2), trans_dateIN.Substring(4, 2)), System.Globalization.CultureInfo.InvariantCulture, System.Globalization.DateTimeStyles.None, out vReturn);
                
                return vReturn;
            }
        }
        public decimal tot_amt
        {
            get
            {
                decimal vReturn = default(decimal);

                // Decimal.TryParse reads with the current culture, so the decimal separator
                // follows the machine's settings. "12.50" gives 12.50 under an invariant or US
                // culture, and failed or null text gives 0.
                Decimal.TryParse(tot_amtIN, out vReturn);

                return vReturn;
            }
        }
        public decimal int_amt
        {
            get
            {
                decimal vReturn = default(decimal);

                Decimal.TryParse(int_amtIN, out vReturn);

                return vReturn;
            }
        }
        public decimal filing_fee
        {
            get
            {
                decimal vReturn = default(decimal);

                Decimal.TryParse(filing_feeIN, out vReturn);

                return vReturn;
            }
        }
        public decimal clerk_pmt
        {
            get
            {
                decimal vReturn = default(decimal);

                Decimal.TryParse(clerk_pmtIN, out vReturn);

                return vReturn;
            }
        }
        public decimal col_fee
        {
            get
            {
                decimal vReturn = default(decimal);

                Decimal.TryParse(col_feeIN, out vReturn);

                return vReturn;
            }
        }
    }
}
