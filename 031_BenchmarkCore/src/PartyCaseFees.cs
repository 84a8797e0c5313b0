/*
 * Collection of PartyCaseFee items that adds three totals, each summed over the current items on
 * every read rather than stored.
 */
using System;
using System.Runtime.Serialization;
using System.Xml.Serialization;

namespace Benchmark.Core
{
    [Serializable]
    [CollectionDataContract]
    public class PartyCaseFees : BaseItemCollection<PartyCaseFee>
    {

        /// <summary>
        /// Sums each fee's inherited TotalFee; for example, fees of 10.00 and 2.50 give 12.50, and
        /// an empty collection gives 0.
        /// </summary>
        [DataMember]
        public decimal TotalFees
        {
            get
            {
                decimal _total = 0;

                foreach (PartyCaseFee partyCaseFee in this)
                {
                    _total += partyCaseFee.TotalFee;
                }

                return _total;
            }
        }

        /// <summary>
        /// Sums AmountOutstanding, which reads each fee's Outstanding.
        /// </summary>
        [DataMember]
        public decimal TotalOutstanding
        {
            get
            {
                decimal _total = 0;

                foreach (PartyCaseFee partyCaseFee in this)
                {
                    _total += partyCaseFee.AmountOutstanding;
                }

                return _total;
            }
        }

        /// <summary>
        /// Sums AmountPaid, which reads each fee's Paid.
        /// </summary>
        [DataMember]
        public decimal TotalPaid
        {
            get
            {
                decimal _total = 0;

                foreach (PartyCaseFee partyCaseFee in this)
                {
                    _total += partyCaseFee.AmountPaid;
                }

                return _total;
            }
        }

        public PartyCaseFees() { }
    }
}
