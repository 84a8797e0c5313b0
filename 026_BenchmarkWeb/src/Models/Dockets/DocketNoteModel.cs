/*
 * Data for one docket note. Date and its text form DateS are separate properties, and nothing here
 * keeps them in step.
 */
using System;
using System.Web;

namespace BenchmarkWeb.Models.Dockets
{
    public class DocketNoteModel
    {
        public String DateS { get; set; }
        public DateTime Date { get; set; }
        public String Entry { get; set; }
        public Boolean AllowChanges { get; set; }
        public int Security { get; set; }
        public Boolean edit { get; set; }
        public int ID { get; set; }
        public int CaseDocketID { get; set; }

    }
}
