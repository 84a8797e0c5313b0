/*
 * Describes one pipe-delimited payment line for FileHelpers. The raw column text is kept in string
 * fields, and read-only properties convert it to int, decimal and DateTime, giving 0 or
 * DateTime.MinValue when a value does not parse.
 */
using System;
using FileHelpers;
using System.Globalization;

namespace DalnoTo
{
    /// <summary>
    /// The getter-only properties have no storage of their own, so each value is recomputed from
    /// its IN string every time it is read.
    /// </summary>
    [DelimitedRecord("|")]
    public class BelbenixCollectionEntity
    {
        /// <summary>
        /// This is the minimum pipe count the reader pads a line up to, so the eight string fields
        /// get one column each; a short line such as "12|A" gains six pipes, and its missing
        /// columns read as empty.
        /// </summary>
        public const int cNumberOfDataProperties = 7;
        public string case_idIN;
        /// <summary>
        /// Empty or unparsable text gives 0, and the reader skips any line whose case id is 0 or
        /// less.
        /// </summary>
        public int case_id
        {
            get
            {
                int i = 0;
                int.TryParse(this.case_idIN, out i);
                return i;
            }
        }
        public string case_number;
        public string cubs_numberIN;
        public int cubs_number
        {
            get
            {
                int i = 0;
                int.TryParse(this.cubs_numberIN, out i);
                return i;
            }
        }
        public string trans_dateIN;
        /// <summary>
        /// The first six characters are read as MMDDYY. Example: "010524" becomes "01/05/24", which
        /// is then parsed in month, day, year order. Values that are short or
        /// unparsable give DateTime.MinValue.
        /// </summary>
        public DateTime trans_date
        {
            get
            {
                DateTime dt = DateTime.MinValue;
                if ((this.trans_dateIN != null) && (this.trans_dateIN.Length >= 6))
                {
                    DateTime.TryParse(string.Format("{0}/{1}/{2}", this.trans_dateIN.Substring(0, 2), this.trans_dateIN.Substring(2, 2), this.trans_dateIN.Substring(4, 2)), CultureInfo.InvariantCulture, DateTimeStyles.None, out dt);
                }
                return dt;
            }
        }
        public string tot_amtIN;
        /// <summary>
        /// Parsed with the current culture's number format; failure gives 0.
        /// </summary>
        public decimal tot_amt
        {
            get
            {
                decimal d = 0;
                decimal.TryParse(this.tot_amtIN, out d);
                return d;
            }
        }
        public string col_feeIN;
        public decimal col_fee
        {
            get
            {
                decimal d = 0;
                decimal.TryParse(this.col_feeIN, out d);
                return d;
            }
        }
        public string payee_name;
        public string chk_rte_num;
    }

}
