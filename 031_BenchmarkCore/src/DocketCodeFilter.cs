using System.Collections.Generic;
using System;
using System.Linq;
using System.Runtime.Serialization;
using System.Web.Script.Serialization;

namespace Benchmark.Core 
{
    [Serializable]
    [DataContract()]
    public class DocketCodeFilter : BaseItem<DocketCodeFilter>
    {
        /// <summary>
        /// This holds the selected color options
        /// </summary>
        [DataMember()]
        public List<string> Colors { get; set; }
        /// <summary>
        /// This holds the selected description options.
        /// </summary>
        [DataMember()]
        public List<string> Descriptions { get; set; }
        /// <summary>
        /// This property is used to work around a restriction in EF Tie not allowing a property be both in and ignore list.
        /// </summary>
        [DataMember()]
        public string DescriptionsS 
        { 
            // Descriptions is flattened to one comma separated string. A description that itself
            // contains a comma cannot be told apart after joining.
            get
            {
                if (Descriptions == null)
                {
                    return "";
                }

                return string.Join(",", Descriptions);
            } 
            // This is a read only projection, so values assigned during deserialization are
            // discarded.
            set{}
        }

        [DataMember()]
        public bool IsDefault { get; set; }

        [DataMember()]
        public int Order { get; set; }

        [DataMember()]
        public bool edit { get; set; }
        [DataMember()]
        public string Tab { get; set; }
    }

    [Serializable]
    [CollectionDataContract()]
    [KnownType(typeof(SerializableKeyValuePair<string, DocketCodeFilter>))]
    public class DocketCodeFilters : Dictionary<string, DocketCodeFilter>
    {
        public DocketCodeFilters() : base() { }

        /// <summary>
        /// Entries are added in ascending Order, so enumerating the dictionary follows that order
        /// as long as nothing is removed. A duplicate key throws from Add.
        /// </summary>
        public DocketCodeFilters(List<SerializableKeyValuePair<string, DocketCodeFilter>> filters)
            : this()
        {
            if (filters != null) //possible corruption in database may not exists as expected.
            {
                // A null Value in the stored list would throw while sorting on Order.
                foreach (var item in filters.OrderBy(x => x.Value.Order))
                {
                    this.Add(item.Key, item.Value);
                }
            }
        }

        /// <summary>
        /// Produces the flat list form used for storage, which the list constructor reads back.
        /// </summary>
        public List<SerializableKeyValuePair<string, DocketCodeFilter>> ToDBList()
        {
            var list = new List<SerializableKeyValuePair<string, DocketCodeFilter>>();

            foreach (var item in this)
            {
                list.Add(new SerializableKeyValuePair<string, DocketCodeFilter>(item.Key, item.Value));
            }


            return list;
        }
    }
}
