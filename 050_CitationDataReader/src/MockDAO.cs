/*
 * Supplies citations from a local file rather than a live source. GetCitations loads ds2.xml into
 * a DataSet, can save a timestamped copy to an outbox folder, and maps each record row through
 * GetEntityFromDSRow. Columns are read by name through GetColumnValue and lenient parsers, so
 * missing or malformed values become empty strings or defaults.
 */
using RalvaTor;
using System;
using System.Collections.Generic;
using System.Data;
using System.IO;
using System.Reflection;

namespace CitationDataReader
{
    /// <summary>
    /// Read mock data by loading the data file ds2.xml from the calling assembly's directory
    /// </summary>
    public class MockDAO : ICitationDataDAO
    {
        /// <summary>
        /// The table in ds2.xml whose rows become citations. The file must produce a table with
        /// this name.
        /// </summary>
        private const string TABLE_RECORDS = "eCitation-Record";

        /// <summary>
        /// GetCitations reads the outbox folder from the setting key DAOPrefix + "_OutBox".
        /// </summary>
        public string DAOPrefix { get; set; }

        public List<CitationEntity> GetCitations()
        {
            // GetCallingAssembly refers to the caller of GetCitations, so ds2.xml is looked for
            // beside that caller.
            var path = Path.GetDirectoryName(Assembly.GetCallingAssembly().Location);

            var ds = new DataSet();
            var fullFilepath = path + "\\ds2.xml";
            ds.ReadXml(fullFilepath, XmlReadMode.Auto);

            var outboxFolder = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(this.DAOPrefix + "_OutBox");
            // An empty setting skips the copy. Otherwise a trailing backslash is added if needed,
            // so "C:\Out" becomes "C:\Out\".
            if (outboxFolder != string.Empty)
            {
                if (outboxFolder.Substring(outboxFolder.Length - 1, 1) != "\\")
                {
                    outboxFolder += "\\";
                }
                // The name carries the time down to milliseconds, so separate runs write separate
                // files.
                var saveFile = outboxFolder + "data_" + DateTime.Now.ToString(@"yyyy-MM-dd HH-mm-ss-fff") + ".xml";
                ds.WriteXml(saveFile);
            }

            List<CitationEntity> ret = new List<CitationEntity>();
            foreach (DataRow row in ds.Tables[TABLE_RECORDS].Rows)
            {
                ret.Add(GetEntityFromDSRow(row, ds));
            }
            return ret;
        }

        public string ValidateCitationData(string xmlCitation, byte[] pdfCitation, byte[] pdfAdditionalInfo, string securityKey, string courtCodes)
        {
            return new NotImplementedException().ToString();
        }

        /// <summary>
        /// ds supplies the schema and any other tables that are written into RawImportData.
        /// </summary>
        public static CitationEntity GetEntityFromDSRow(DataRow row, DataSet ds)
        {
            // A column absent from the file yields an empty string, and the parsers then give
            // their defaults.
            Func<string, string> get = colName => GetColumnValue(row, colName);
            // CitationNumber and Zip come from the clock rather than the row. At 14:05:09, for
            // example, the number is "Q140509".
            var entity = new CitationEntity
            {
                // mock numbers are made unique per run
                CitationNumber = "Q" + DateTime.Now.ToString("HHmmss"),
                ViolationCountyName = get("TicketCounty"),
                ViolationCityName = get("TicketCity"),
                CitationDate = ParseDate(get("DateCreated")),
                ViolationDate = ParseDate(get("DateIssued")),
                Agency = get("CreatorORI"),
                JurisdictionNumber = get("TicketCountyNum"),
                OfficerBadgeNumber = get("CreatorBadgeNum"),
                Officer2IDNumber = get("Officer2Id"),
                Officer2Name = get("Officer2Name"),
                Officer3IDNumber = get("Officer3Id"),
                Officer3Name = get("Officer3Name"),

                OfficerFirstName = get("CreatorFirstName"),
                OfficerMiddleName = get("CreatorMiddleInitial"),
                OfficerLastName = get("CreatorLastName"),
                OfficerName = get("OfficerName"),

                FirstName = get("FirstName"),
                MiddleName = get("MiddleName"),
                LastName = get("LastName"),
                Suffix = get("Suffix"),
                Address1 = get("Address"),
                City = get("City"),
                State = get("State"),
                Zip = DateTime.Now.ToString("ssttt"),
                Gender = get("Sex"),
                Race = get("Race"),
                DOB = ParseDate(get("DOB")),
                SSN = get("SSN"),
                Height = get("Height"),
                Weight = get("Weight"),
                EyeColor = get("Eyes"),
                HairColor = get("Hair"),
                InPossOfLicense = ParseBool(get("LicPossess")),
                DriversLicenseState = get("LicState"),
                DriversLicenseNumber = get("LicNum"),
                DriversLicenseClass = get("LicClass"),
                VehicleType = get("VehType"),
                HazardousMaterials = ParseBool(get("VehHazMat")),
                VehicleYear = get("VehYear"),
                VehicleMake = get("VehMake"),
                VehicleStyle = get("VehModel"),
                VehicleColor = get("VehColor"),
                VehicleOwner = get("VehOwner"),
                VehicleAddress = get("VehAddress"),
                VehicleTagNumber = get("TagNum"),
                VehicleState = get("TagState"),
                VehicleTagExpirationYear = get("TagYear"),
                ViolationLocation = get("CitLocation1"),
                StatuteDescription = get("Description"),
                StatuteNumber = get("CitAdopt"),
                StateStatuteNum = get("TCode"),
                ActualSpeed = get("MPH"),
                PostedSpeed = get("SpeedLimit"),
                BAC = ParseDecimal(get("BAC")),
                UCRCode = get("UCR"),
                MileNo = get("KM"),
                RoadCd = get("RoadCode"),
                BACRefused = ParseBool(get("BacRefused")),
                CompanionCitation = ParseBool(get("CompanionCase")),
                Crash = ParseBool(get("CrashInvolved")),
                CourtHouse = get("Courthouse"),
                CourtAddressLine1 = get("CourtAddr1"),
                CourtAddressLine2 = get("CourtAddr2"),
                CourtPhone = get("CourtPhone"),
                CourtDate = ParseDate(get("CourtDate")),
                Phone = get("DefendantPhone"),
                CreatePendingCase = true,
            };

            // keep only this record in the raw import data
            var copy = ds.Copy();
            // The copy keeps the schema and any other tables, but its record table holds this one
            // row alone.
            copy.Tables[TABLE_RECORDS].Rows.Clear();
            copy.Tables[TABLE_RECORDS].ImportRow(row);
            TextWriter writer = new StringWriter();
            copy.WriteXml(writer);
            entity.RawImportData = writer.ToString();
            return entity;
        }

        /// <summary>
        /// A column the table lacks gives an empty string, and a DBNull value also converts to one.
        /// </summary>
        public static string GetColumnValue(DataRow row, string colName)
        {
            if (row.Table.Columns.Contains(colName))
                return row[colName].ToString();
            return string.Empty;
        }

        /// <summary>
        /// Text that fails to parse leaves the result at DateTime.MinValue, and no exception is
        /// raised.
        /// </summary>
        private static DateTime ParseDate(string value)
        {
            DateTime result;
            DateTime.TryParse(value, out result);
            return result;
        }

        /// <summary>
        /// Only text that bool.TryParse accepts, such as "True", gives true. Values like "Y" or "1"
        /// give false.
        /// </summary>
        private static bool ParseBool(string value)
        {
            bool result;
            bool.TryParse(value, out result);
            return result;
        }

        /// <summary>
        /// Text that cannot be parsed gives 0. Parsing follows the current culture's decimal
        /// separator.
        /// </summary>
        private static decimal ParseDecimal(string value)
        {
            decimal result;
            decimal.TryParse(value, out result);
            return result;
        }
    }
}
