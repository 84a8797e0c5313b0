using System;
using System.Linq;
namespace FENRIZA.Utilities.eFile
{

    public class eFile
    {
        /// <summary>
        /// The unique identifier for the request to file.
        /// </summary>
        public long RequestId { get; set; }
        /// <summary>
        /// The filing party.
        /// </summary>
        public Person Submitter { get; set; }
        public DateTime DocumentFiledDate { get; set; }
        public string BookingNumber { get; set; }
        /// <summary>
        /// The unique identifier from the law enforcement agency.
        /// </summary>
        public string ReferenceNumber { get; set; }
        public string OverrideCourtTypeCode { get; set; }
        public IQueryable<Charge> Charges { get; set; }
        public IQueryable<Person> OtherParticipants { get; set; }
        public IQueryable<Person> Defendants { get; set; }
        public IQueryable<CourtEvent> CourtEvents { get; set; }
        public IQueryable<Document> Documents { get; set; }
        public IQueryable<Warrant> Warrants { get; set; }
        public string OBTSNumber { get; set; }
        public string CustodyLocation { get; set; }
        public IQueryable<Citation> Citations { get; set; }
        public IQueryable<Compliance> Compliances { get; set; }
        public string FilingType { get; set; }

        /// <summary>
        /// Gets the enumerable eFiling Type
        /// </summary>
        public eFilingType enumFilingType 
        {
            get 
            {
                eFilingType eFileType = eFilingType.New;

                if (!string.IsNullOrWhiteSpace(FilingType))
                    Enum.TryParse(FilingType, true, out eFileType);

                return eFileType;
            }
            
        }
    }


}
