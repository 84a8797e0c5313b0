/*
 * Data for page bookmarks on a docket document, either one at a time or as a list tied to one ID.
 */
using System;
using System.Collections.Generic;
using System.Web;

namespace BenchmarkWeb.Models.Dockets
{
    public class DocketBookmarkModel
    {
        public Boolean Public { get; set; }
        public String Note { get; set; }
        public int ID { get; set; }
        public int DocumentID { get; set; }
        public int Page { get; set; }        
        public String Party { get; set; }
        public int CaseDocketID { get; set; }
    }

    public class DocketBookmarksModel
    {
        public int ID { get; set; }
        /// <summary>
        /// Not created by this class, so it is null until a caller assigns it.
        /// </summary>
        public List<DocketBookmarkModel> list { get; set; }
    }
}
