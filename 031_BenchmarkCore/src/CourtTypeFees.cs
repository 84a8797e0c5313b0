/*
 * Stores court-type fees as a list of id/amount pairs, and lets callers read, update, test and add
 * a fee by its id instead of by its position in the list.
 */
using System;
using System.Runtime.Serialization;
using System.Collections.Generic;
using System.Linq;

namespace Benchmark.Core 
{
    [Serializable]
    [CollectionDataContract()]
    public class CourtTypeFeesCollection : List<CourtTypeFeeItem>
    {
        /// <summary>
        /// Hides List's positional indexer, so fees[5] returns the amount of the first item whose
        /// id is 5, not the sixth element. A missing id reads as 0, and setting a missing id
        /// changes nothing, so new fees must go through Add(id, amount).
        /// </summary>
        public int this[int i]
        {
            get
            {
                var item = this.FirstOrDefault(x => x.id == i);

                if (item == null)
                {
                    return 0;
                }

                return item.amount;
            }
            set
            {
                var item = this.FirstOrDefault(x => x.id == i); 

                if (item != null)
                {
                    item.amount = value;
                }
            }
        }

        public bool Contains(int i)
        {
            return null != (this.FirstOrDefault(x => x.id == i));
        }

        /// <summary>
        /// Duplicate ids are not checked, and with repeats the indexer and Contains see only the
        /// first match.
        /// </summary>
        public void Add(int id, int amount)
        {
            this.Add(new CourtTypeFeeItem() { id = id, amount = amount });
        }
    }

    [Serializable]
    [DataContract()]
    public class CourtTypeFeeItem
    {
        [DataMember]
        public int id { get; set; }
        [DataMember]
        public int amount { get; set; }
    }
}
