/*
 * Reads new court tickets from a SOAP web service and turns each returned row into a
 * CitationEntity. GetCitations builds every setting name from DAOPrefix, calls
 * DataService.GetNewCourtTickets with the configured court GUID, and passes each row of every
 * returned table to GetEntityFromDSRow. GetEntityFromDSRow reads columns through GetColumnValue,
 * so absent columns become empty strings instead of errors. When an outbox folder is configured,
 * each row is also written to its own XML file and the finished list is saved as one batch XML
 * file. DAOPrefix must be set before GetCitations is called.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.IO;
using CitationDataReader;
using RalvaTor;

namespace CitationDataReaderZendadexWSDAO
{
    public class ZendadexWSDAO : ICitationDataDAO
    {

        /// <summary>
        /// These four values are reloaded from settings at the start of each GetCitations call and
        /// used only within that call.
        /// </summary>
        private string _url = string.Empty;
        private string _userName = string.Empty;
        private string _password = string.Empty;
        private string _courtGUID = string.Empty;

        /// <summary>
        /// Joined in front of each setting name; for example, prefix "CourtA" reads
        /// "CourtA_WebServiceUrl". A null prefix concatenates as empty, giving "_WebServiceUrl".
        /// </summary>
        public string DAOPrefix
        { get; set; }
        public string ValidateCitationData(string xmlCitation, byte[] pdfCitation, byte[] pdfAdditionalInfo, string securityKey, string courtCodes)
        {
            return new System.NotImplementedException().ToString();
        }

        public List<CitationEntity> GetCitations()
        {
            // Settings are read on every call, and each key is the prefix plus a fixed suffix.
            _url = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(this.DAOPrefix + "_WebServiceUrl");
            _userName = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(this.DAOPrefix + "_WebServiceUserName");
            _password = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(this.DAOPrefix + "_WebServicePassword");
            _courtGUID = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(this.DAOPrefix + "_WebServiceCourtGuid");

            DataSet dsCitations = new DataSet();
            DataService ds = new DataService(_url, _userName, _password);
            // The Guid constructor throws if the court setting is null or not in GUID form, so a
            // bad setting stops the call before any row is mapped. The returned DataSet replaces
            // the empty one created above.
            dsCitations = ds.GetNewCourtTickets(new Guid(_courtGUID));

            bool outBoxGood = false;
            string outBox = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(this.DAOPrefix + "_OutBox");
            List<CitationEntity> citationList = new List<CitationEntity>();
            // A null or empty outbox turns off all file output, both the per-row files and the
            // batch file.
            if (!string.IsNullOrEmpty(outBox))
            {
                // A trailing backslash is added so plain concatenation below lands inside the
                // folder; for example, "C:\out" becomes "C:\out\".
                if (outBox.Substring(outBox.Length - 1, 1) != @"\")
                {
                    outBox = outBox + @"\";
                }
                outBoxGood = true;
            }

            if (dsCitations.Tables != null && dsCitations.Tables.Count > 0)
            {
                foreach (DataTable table in dsCitations.Tables)
                {
                    // The index restarts at 1 for each table, so it numbers rows within one table.
                    // Rows from two tables can share an index.
                    int tableIndex = 1;
                    foreach (DataRow dataRow in table.Rows)
                    {
                        citationList.Add(this.GetEntityFromDSRow(dataRow, table, outBoxGood, outBox, tableIndex));
                        tableIndex++;
                    }
                }
            }

            // The batch file is written only when at least one row was mapped.
            if (outBoxGood && citationList != null && citationList.Count > 0)
            {
                CitationEntities citations = new CitationEntities();
                citations.Citations = citationList;
                // Hyphens stand in for the time separators so the name is a valid Windows file
                // name, and the milliseconds keep calls made within the same second apart.
                string fileName = outBox + "ndata_" + System.DateTime.Now.ToString("yyyy-MM-dd HH-mm-ss-fff") + ".xml";
                citations.SaveToXML(fileName);
            }

            return citationList;
        }


        /// <summary>
        /// Maps one row onto a new CitationEntity. When a parse fails, the field keeps the default
        /// that TryParse sets: DateTime.MinValue for dates, false for flags, 0 for decimals. The
        /// table argument supplies the column layout for the raw XML copy. The index and outbox are
        /// used only to build the per-row file name.
        /// </summary>
        public CitationEntity GetEntityFromDSRow(DataRow row, DataTable ds, bool outboxGood, string outbox, int index)
        {
            CitationEntity citation = new CitationEntity();
            string strVal = string.Empty;
            DateTime dtVal = DateTime.MinValue;
            strVal = string.Empty;
            bool boolVal = false;
            strVal = string.Empty;
            decimal decVal; decVal = default(Decimal);

            /*
             * Value	"A" an Add, or an "X" a Delete; if a delete the Case Number must be provided)
             */
            citation.UpdateType = "A";

            citation.CitationNumber = GetColumnValue(row, "TicketNum");
            citation.ViolationCountyName = GetColumnValue(row, "TicketCounty");
            citation.ViolationCityName = GetColumnValue(row, "TicketCity");

            strVal = GetColumnValue(row, "DateCreated");
            dtVal = DateTime.MinValue;
            // An empty string from a missing column also fails to parse, so missing dates end up
            // as DateTime.MinValue.
            DateTime.TryParse(strVal, out dtVal);
            citation.CitationDate = dtVal;

            strVal = GetColumnValue(row, "DateIssued");
            dtVal = DateTime.MinValue;
            DateTime.TryParse(strVal, out dtVal);
            citation.ViolationDate = dtVal;

            citation.Agency = GetColumnValue(row, "CreatorORI");
            citation.JurisdictionNumber = GetColumnValue(row, "TicketCountyNum");
            citation.OfficerBadgeNumber = GetColumnValue(row, "CreatorBadgeNum");
            citation.Officer2IDNumber = GetColumnValue(row, "Officer2Id");
            citation.Officer2Name = GetColumnValue(row, "Officer2Name");
            citation.Officer3IDNumber = GetColumnValue(row, "Officer3Id");

            // override default court type
            string _courtTypeId = (CitationServiceSettingSingleton.GetInstance().GetServiceSetting(this.DAOPrefix + "_courttypeid") ?? "").Trim();
            int courtTypeId = 0;
            int.TryParse(_courtTypeId, out courtTypeId);
            if (courtTypeId > 0) { citation.SecretDefaultCourtTypeID = courtTypeId; }

            citation.Officer3Name = GetColumnValue(row, "Officer3Name");
            citation.OfficerFirstName = GetColumnValue(row, "CreatorFirstName");
            citation.OfficerMiddleName = GetColumnValue(row, "CreatorMiddleInitial");
            citation.OfficerLastName = GetColumnValue(row, "CreatorLastName");
            citation.OfficerName = GetColumnValue(row, "OfficerName");
            citation.FirstName = GetColumnValue(row, "FirstName");
            citation.MiddleName = GetColumnValue(row, "MiddleName");
            citation.LastName = GetColumnValue(row, "LastName");
            citation.Suffix = GetColumnValue(row, "Suffix");
            citation.Address1 = GetColumnValue(row, "Address");
            citation.City = GetColumnValue(row, "City");
            citation.State = GetColumnValue(row, "State");
            citation.Zip = GetColumnValue(row, "Zip");
            citation.Gender = GetColumnValue(row, "Sex");
            citation.Race = GetColumnValue(row, "Race");
            strVal = GetColumnValue(row, "DOB");
            dtVal = DateTime.MinValue;
            DateTime.TryParse(strVal, out dtVal);
            citation.DOB = dtVal;
            citation.SSN = GetColumnValue(row, "SSN");
            citation.Height = GetColumnValue(row, "Height");
            citation.Weight = GetColumnValue(row, "Weight");
            citation.EyeColor = GetColumnValue(row, "Eyes");
            citation.HairColor = GetColumnValue(row, "Hair");

            strVal = GetColumnValue(row, "LicPossess");
            boolVal = false;
            // bool.TryParse accepts only "True" or "False", ignoring case, so values such as "Y"
            // or "1" map to false. The same holds for the other flag columns below.
            bool.TryParse(strVal, out boolVal);
            citation.InPossOfLicense = boolVal;

            citation.DriversLicenseState = GetColumnValue(row, "LicState");
            citation.DriversLicenseNumber = GetColumnValue(row, "LicNum");
            citation.DriversLicenseClass = GetColumnValue(row, "LicClass");
            citation.VehicleType = GetColumnValue(row, "VehType");
            // GetColumnValue never returns null, so Trim is safe here; " c " also counts as
            // commercial.
            if (citation.VehicleType.Trim().ToUpper() == "C")
            { citation.CommercialVehicle = true; }
            strVal = GetColumnValue(row, "VehHazMat");
            boolVal = false;
            bool.TryParse(strVal, out boolVal);
            citation.HazardousMaterials = boolVal;

            citation.VehicleYear = GetColumnValue(row, "VehYear");
            citation.VehicleMake = GetColumnValue(row, "VehMake");
            citation.VehicleStyle = GetColumnValue(row, "VehModel");
            citation.VehicleColor = GetColumnValue(row, "VehColor");
            citation.VehicleOwner = GetColumnValue(row, "VehOwner");
            citation.VehicleAddress = GetColumnValue(row, "VehAddress");
            citation.VehicleTagNumber = GetColumnValue(row, "TagNum");
            citation.VehicleState = GetColumnValue(row, "TagState");
            citation.VehicleTagExpirationYear = GetColumnValue(row, "TagYear");

            // Both parts are always joined, so when both columns are missing the result is " / ".
            citation.ViolationLocation = GetColumnValue(row, "CitLocation1") + " / " + GetColumnValue(row, "CitLocation2");
            citation.StatuteDescription = GetColumnValue(row, "Description");
            citation.StatuteNumber = GetColumnValue(row, "CitAdopt");
            citation.StateStatuteNum = GetColumnValue(row, "TCode");
            citation.ViolationCode = string.Empty;

            citation.ActualSpeed = GetColumnValue(row, "MPH");
            citation.PostedSpeed = GetColumnValue(row, "SpeedLimit");

            strVal = GetColumnValue(row, "BAC");
            decVal = default(Decimal);
            // A missing or non-numeric BAC becomes 0, which cannot be told apart from a real zero
            // reading.
            decimal.TryParse(strVal, out decVal);
            citation.BAC = decVal;

            citation.UCRCode = GetColumnValue(row, "UCR");
            citation.MileNo = GetColumnValue(row, "KM");
            citation.RoadCd = GetColumnValue(row, "RoadCode");

            strVal = GetColumnValue(row, "BacRefused");
            boolVal = false;
            bool.TryParse(strVal, out boolVal);
            citation.BACRefused = boolVal;

            strVal = GetColumnValue(row, "CompanionCase");
            boolVal = false;
            bool.TryParse(strVal, out boolVal);
            citation.CompanionCitation = boolVal;

            strVal = GetColumnValue(row, "CrashInvolved");
            boolVal = false;
            bool.TryParse(strVal, out boolVal);
            citation.Crash = boolVal;


            citation.CourtHouse = GetColumnValue(row, "Courthouse");
            citation.CourtAddressLine1 = GetColumnValue(row, "CourtAddr1");
            citation.CourtAddressLine2 = GetColumnValue(row, "CourtAddr2");
            citation.CourtPhone = GetColumnValue(row, "CourtPhone");
            strVal = GetColumnValue(row, "CourtTime");
            dtVal = DateTime.MinValue;
            DateTime.TryParse(strVal, out dtVal);
            citation.CourtDate = dtVal;

            citation.Phone = GetColumnValue(row, "DefendantPhone");
            citation.CaseFacts = GetColumnValue(row, "CaseFacts");

            citation.OfficerNotes = GetColumnValue(row, "OfficerNotes");
            citation.AddCitDetails = GetColumnValue(row, "AddCitDetails");
            citation.Citation = GetColumnValue(row, "Citation");
            citation.CitDetails = GetColumnValue(row, "CitDetails");

            citation.GPSLatitude = GetColumnValue(row, "GPSLatitude");
            citation.GPSLongitude = GetColumnValue(row, "GPSLongitude");

            citation.CreatePendingCase = true;

            // Copying the table, clearing it and importing the single row gives a table with the
            // same columns that holds only this row. Both XML outputs below therefore describe one
            // citation.
            DataTable dt = ds.Copy();
            dt.Rows.Clear();
            dt.ImportRow(row);
            if (outboxGood)
            {
                // For example, citation "T123" at index 2 gives "T123-2-" followed by the
                // timestamp and ".xml" inside the outbox folder.
                string outfile = Path.Combine(outbox, citation.CitationNumber + "-" + Convert.ToString(index) + "-" + System.DateTime.Now.ToString("yyyy-MM-dd HH-mm-ss-fff") + ".xml");
                try
                {
                    dt.WriteXml(outfile);
                }
                catch
                {

                }
            }
            // RawImportData is filled whether or not an outbox is configured.
            StringWriter xmlRow = new StringWriter();
            dt.WriteXml(xmlRow);
            citation.RawImportData = xmlRow.ToString();

            citation.ParkingMeterNumber = string.Empty;
            citation.PullPartyInfoFromTag = false;
            citation.Comments = string.Empty;

            return citation;
        }

        /// <summary>
        /// Returns an empty string when the column does not exist; a DBNull value also gives an
        /// empty string through ToString. Other values come back as their ToString text, so typed
        /// dates or booleans are parsed again from text by the caller.
        /// </summary>
        public static string GetColumnValue(DataRow row, string colName)
        {
            if (row.Table.Columns.Contains(colName))
            {
                return row[colName].ToString();
            }
            return string.Empty;
        }

    }
}
