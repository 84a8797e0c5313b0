/*
 * Holds one citation record as plain strings, one property per position in the VMFields and
 * VMFields2 layouts. The constructor sets every property to the empty string, so fields a record
 * does not supply read as empty rather than null; ConvertFromVM relies on this when it checks
 * lengths and searches text.
 */
using RalvaTor;

namespace VMDAO
{
    public class VMEntity
    {
        public VMEntity()
        {
            RecordType = string.Empty;
            CitationID = string.Empty;
            CitationVersion = string.Empty;
            CaseNumber = string.Empty;
            ViolationType = string.Empty;
            ViolationDate = string.Empty;
            ViolationTime = string.Empty;
            IssueDate = string.Empty;
            AmountDue = string.Empty;
            DueDate = string.Empty;
            ViolationLocation = string.Empty;
            BusNumber = string.Empty;
            SectionCode = string.Empty;
            OfficerID = string.Empty;
            BusinessIndicator1 = string.Empty;
            LastName = string.Empty;
            FirstName = string.Empty;
            MiddleName = string.Empty;
            BusinessIndicator2 = string.Empty;
            LastName2 = string.Empty;
            FirstName2 = string.Empty;
            MiddleName2 = string.Empty;
            BusinessIndicator3 = string.Empty;
            LastName3 = string.Empty;
            FirstName3 = string.Empty;
            MiddleName3 = string.Empty;
            BusinessIndicator4 = string.Empty;
            LastName4 = string.Empty;
            FirstName4 = string.Empty;
            MiddleName4 = string.Empty;
            Address1 = string.Empty;
            Address2 = string.Empty;
            City = string.Empty;
            State = string.Empty;
            ZipCode = string.Empty;
            VehiclePlateNumber = string.Empty;
            VehiclePlateState = string.Empty;
            VehicleYear = string.Empty;
            VehicleMake = string.Empty;
            VehicleModel = string.Empty;
            VehicleColor = string.Empty;
            VehicleVinNumber = string.Empty;
            PinNumber = string.Empty;
            AppearanceDate = string.Empty;
            AppearanceTime = string.Empty;
        }

        public string RecordType { get; set; }
        public string CitationID { get; set; }
        public string CitationVersion { get; set; }
        /// <summary>
        /// Not part of the VMFields layout, so GetVMFromString leaves it empty.
        /// </summary>
        public string CaseNumber { get; set; }
        public string ViolationType { get; set; }
        /// <summary>
        /// Expected as eight-digit YYYYMMDD text, as are IssueDate and AppearanceDate;
        /// ConvertFromVM ignores any other length.
        /// </summary>
        public string ViolationDate { get; set; }
        /// <summary>
        /// Appended to the date before parsing, so it must be in a form DateTime.TryParse accepts.
        /// </summary>
        public string ViolationTime { get; set; }
        public string IssueDate { get; set; }
        /// <summary>
        /// Kept as text; ConvertFromVM divides the parsed number by 100.
        /// </summary>
        public string AmountDue { get; set; }
        public string DueDate { get; set; }
        /// <summary>
        /// May hold a latitude and longitude separated by a space, which ConvertFromVM splits into
        /// the GPS fields.
        /// </summary>
        public string ViolationLocation { get; set; }
        public string BusNumber { get; set; }
        public string SectionCode { get; set; }
        public string OfficerID { get; set; }
        /// <summary>
        /// The numbered indicator and name groups follow positions 15 to 30 of VMFields2;
        /// GetVMFromString fills only LastName, FirstName and MiddleName.
        /// </summary>
        public string BusinessIndicator1 { get; set; }
        public string LastName { get; set; }
        public string FirstName { get; set; }
        public string MiddleName { get; set; }
        public string BusinessIndicator2 { get; set; }
        public string LastName2 { get; set; }
        public string FirstName2 { get; set; }
        public string MiddleName2 { get; set; }
        public string BusinessIndicator3 { get; set; }
        public string LastName3 { get; set; }
        public string FirstName3 { get; set; }
        public string MiddleName3 { get; set; }
        public string BusinessIndicator4 { get; set; }
        public string LastName4 { get; set; }
        public string FirstName4 { get; set; }
        public string MiddleName4 { get; set; }
        public string Address1 { get; set; }
        public string Address2 { get; set; }
        public string City { get; set; }
        public string State { get; set; }
        public string ZipCode { get; set; }
        public string VehiclePlateNumber { get; set; }
        public string VehiclePlateState { get; set; }
        public string VehicleYear { get; set; }
        public string VehicleMake { get; set; }
        public string VehicleModel { get; set; }
        public string VehicleColor { get; set; }
        public string VehicleVinNumber { get; set; }
        public string PinNumber { get; set; }
        public string AppearanceDate { get; set; }
        public string AppearanceTime { get; set; }
    }
}
