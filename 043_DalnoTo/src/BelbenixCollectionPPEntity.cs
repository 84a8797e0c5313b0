/*
 * Turns one pipe-delimited record into typed values. FileHelpers fills the public string fields
 * from the columns in declaration order, and the properties convert that text again on each read.
 * Ids and amounts become 0 when their text does not parse. case_number, payee_name and chk_rte_num
 * stay raw text.
 */
using FileHelpers;
using System;

namespace DalnoTo
{
    [DelimitedRecord("|")]
    public class BelbenixCollectionPPEntity
    {
        /// <summary>
        /// Represents the number of data properties in the file
        /// </summary>
        public const int cNumberOfDataProperties = 7;

        public string case_idIN;
        public string case_number;
        public string cubs_numberIN;
        public string trans_dateIN;
        public string tot_amtIN;
        public string col_feeIN;
        public string payee_name;
        public string chk_rte_num;

        public int case_id
        {
            get
            {
                int vReturn = 0;

                // TryParse leaves 0 for null, empty or non-numeric text. Surrounding white space
                // is allowed, so " 42" gives 42, but "4 2" gives 0.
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

                // Builds "aa/bb/cc" from the first six characters, read in month, day, year order.
                // Fewer than six characters, or null, throws. An unparsable date gives
                // DateTime.MinValue.
                DateTime.TryParse(String.Format("{0}/{1}/{2}", trans_dateIN.Substring(0, 2), trans_dateIN.Substring(2, 2), trans_dateIN.Substring(4, 2)), System.Globalization.CultureInfo.InvariantCulture, System.Globalization.DateTimeStyles.None, out vReturn);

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
        public decimal tot_amt
        {
            get
            {
                decimal vReturn = default(decimal);

                // Reads with the current culture's number format. Text that fails, such as "$5.00"
                // with its currency sign, gives 0.
                Decimal.TryParse(tot_amtIN, out vReturn);

                return vReturn;
            }
        }
    }
}
