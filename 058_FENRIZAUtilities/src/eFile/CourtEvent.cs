/*
 * Holds one court event's description and date, optionally tied to a warrant number.
 */
using System;
namespace FENRIZA.Utilities.eFile
{
    public class CourtEvent
    {
        public string EventDescription { get; set; }
        public DateTime EventDate { get; set; }
        public bool WarrantCaseRelated { get; set; }
        public string WarrantNumber { get; set; }
    }
}
