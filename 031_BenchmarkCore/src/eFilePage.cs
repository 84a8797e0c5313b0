/*
 * Defines wizard pages and the order in which a filing visits them. eFilePageOrder builds a page
 * sequence for the kind of filing, stamps each added page with its position, and answers Next and
 * Previous from that position, which eFile uses for its current, next and previous pages.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Runtime.Serialization;

namespace Benchmark.Core 
{
    [Serializable]
    [DataContract()]
    public class eFilePage 
    {
        public string Name { get; set; }
        public string Url { get; set; }
        public int Order { get; set; }

        public eFilePage(string name, string url)
        {
            Name = name;
            Url = url;
        }
    }


    [Serializable]
    [CollectionDataContract()]
    public class eFilePageOrder : List<eFilePage>
    {
        readonly Dictionary<Int32, eFilePage> _dict = new Dictionary<int, eFilePage>();

        public eFilePage ExistingCase = new eFilePage("Documents", "ExistingCase");
        public eFilePage Applications = new eFilePage("Applications", "Applications");
        public eFilePage NewFile = new eFilePage("Parties", "NewFile");
        public eFilePage Documents = new eFilePage("Documents", "eFileDocuments");
        public eFilePage Parcel = new eFilePage("Parcel & Foreclosure", "Parcel");
        public eFilePage ForeClosure = new eFilePage("ForeClosure", "ForeClosure");
        public eFilePage Summary = new eFilePage("Summary", "Summary");


        public eFilePageOrder()
        {
        }

        /// <summary>
        /// application takes precedence over existing. An application filing gets Applications then
        /// Summary, an existing case gets ExistingCase then Summary, and any other filing gets
        /// NewFile, Parcel, Documents and Summary with Orders 0 to 3. The parameterless constructor
        /// leaves the list empty.
        /// </summary>
        public eFilePageOrder(bool existing, bool application = false)
        {
            if (application)
            {
                this.Add(Applications);
            }
            else if (existing)
            {
                this.Add(ExistingCase);
            }
            else
            {
                this.Add(NewFile);
                this.Add(Parcel);
                this.Add(Documents);
            }
            
            this.Add(Summary);
        }

        /// <summary>
        /// Hides List.Add, so only calls made through an eFilePageOrder reference reach it. Adding
        /// through a List&lt;eFilePage&gt; reference, AddRange or Insert skips the Order stamp and
        /// _dict, so Next and Previous would not see those pages.
        /// </summary>
        public new void Add(eFilePage page)
        {
            page.Order = _dict.Count;
            base.Add(page);
            _dict.Add(_dict.Count, page);
        }

        /// <summary>
        /// Returns null past the last page, and Previous likewise returns null before the first.
        /// </summary>
        public eFilePage Next(eFilePage current)
        {
            if (_dict.ContainsKey(current.Order + 1))
            {
                return _dict[current.Order + 1];
            }

            return null;
        }

        public eFilePage Previous(eFilePage current)
        {
            if (_dict.ContainsKey(current.Order -1))
            {
                return _dict[current.Order - 1];
            }

            return null;
        }

        
    }
}
