/*
 * Turns one pipe-delimited record into typed values. Its case number column holds two values
 * joined by a hyphen. FileHelpers fills the public string fields from the columns in order, and
 * the properties parse them on each read. case_number and paymentplan_id both split case_numberIN,
 * taking the first and second hyphen parts. Id and amount parsing falls back to 0 rather than
 * throwing. The case number properties throw on a null case_numberIN, and the date throws on null
 * or short text.
 */
using System;

using FileHelpers;

namespace DalnoTo
{
    [DelimitedRecord("|")]
    public class BelbenixCollectionPPCIVEntity
    {
        /// <summary>
        /// Represents the number of data properties in the file
        /// </summary>
        public const int cNumberOfDataProperties = 7;

        public string case_idIN;
        public string case_numberIN;
        public string cubs_numberIN;
        public string trans_dateIN;
        public string tot_amtIN;
        public string col_feeIN;
        public string payee_name;
        public string chk_rte_num;

        /// <summary>
        /// Returns the trimmed text before the first hyphen, so "12345 - 7" gives "12345". With no
        /// hyphen, the whole value is returned trimmed. A null case_numberIN throws at Split.
        /// </summary>
        public string case_number
        {
            get
            {
                string vReturn = case_numberIN;
                string[] vTemp = vReturn.Split("-".ToCharArray());

                if (vTemp.Length >= 1)
                {
                    vReturn = vTemp[0].Trim();
                }

                Array.Resize(ref vTemp, 0);
                vTemp = null;

                return vReturn;
            }
        }
        /// <summary>
        /// Reads the plan id from the second hyphen-separated part, so "12345 - 7" gives 7. With no
        /// hyphen, it gives 0. Anything after a second hyphen is ignored.
        /// </summary>
        public int paymentplan_id
        {
            get
            {
                int vReturn = 0;
                string vTempString = case_numberIN;
                // A null case_numberIN throws here, unlike the TryParse-based properties, which
                // return 0.
                string[] vTemp = vTempString.Split("-".ToCharArray());

                if (vTemp.Length >= 2)
                {
                    vTempString = vTemp[1].Trim();
                }
                else
                {
                    vTempString = String.Empty;
                }

                Array.Resize(ref vTemp, 0);
                vTemp = null;

                Int32.TryParse(vTempString, out vReturn);

                return vReturn;
            }
        }
        public int case_id
        {
            get
            {
                int vReturn = 0;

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

                // Uses the first six characters as month, day and two-digit year under the
                // invariant culture, so "071223" becomes "07/12/23", month 7, day 12. Fewer than
                // six characters throws from Substring. Unparsable text gives DateTime.MinValue.
                DateTime.TryParse(String.Format("{0}/{1}/{2}", trans_dateIN.Substring(0, 2), trans_dateIN.Substring(2, 2), trans_dateIN.Substring(4, 2)), System.Globalization.CultureInfo.InvariantCulture, System.Globalization.DateTimeStyles.None, out vReturn);

                return vReturn;
            }
        }
        public decimal col_fee
        {
            get
            {
                decimal vReturn = default(decimal);

                // Failed or null text yields 0. Decimal.TryParse reads with the current culture's
                // number format.
                Decimal.TryParse(col_feeIN, out vReturn);

                return vReturn;
            }
        }
        public decimal tot_amt
        {
            get
            {
                decimal vReturn = default(decimal);

                Decimal.TryParse(tot_amtIN, out vReturn);

                return vReturn;
            }
        }
    }
}
