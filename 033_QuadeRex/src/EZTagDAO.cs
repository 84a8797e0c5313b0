/*
 * Collects fixed-width citation text from a network folder, an FTP directory or both, then turns
 * each line that is long enough into a CitationEntity. GetCitations drives the path.
 * GetCitationData checks two settings flags and pulls every file from each enabled source. For
 * each file read, the text is copied to an optional OutBox folder and the source file is deleted.
 * GetCitationsFromData then splits the combined text on newlines and parses each line. All
 * settings come from CitationServiceSettingSingleton under keys built from DAOPrefix, so that
 * property must be set before GetCitations is called.
 */
using System;
using System.Collections.Generic;
using RalvaTor;
using System.IO;
using CitationDataReader;

namespace QuadeRex
{
    public class EZTagDAO : ICitationDataDAO
    {
        /// <summary>
        /// Prefixed to every settings key this class reads; with prefix "EZ", the UNC flag key is
        /// "EZ_UseUNCToGetData".
        /// </summary>
        public string DAOPrefix { get; set; }

        #region ICitationDataDAO Members

        /// <summary>
        /// Reading deletes the source files, so a later call sees only newer files, plus any file
        /// whose read failed before and is tried again.
        /// </summary>
        public List<CitationEntity> GetCitations()
        {
            return GetCitationData();
        }

        /// <summary>
        /// Both sources are checked in turn. If both flags parse as true, the FTP text is appended
        /// to the UNC text in data. A missing or unparseable flag counts as false, and with neither flag
        /// set the empty string yields an empty list.
        /// </summary>
        private List<CitationEntity> GetCitationData()
        {
            string data = String.Empty;
            string useUNC = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(
                this.DAOPrefix + "_UseUNCToGetData");
            bool bUseUNC = false;
            bool.TryParse(useUNC, out bUseUNC);
            if (bUseUNC)
            {
                data = GetDataFromUNC();
            }

            string useFTP = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(
                this.DAOPrefix + "_UseFTPToGetData");
            bool bUseFTP = false;
            bool.TryParse(useFTP, out bUseFTP);
            if (bUseFTP)
            {
                // The separator is added only when UNC text came first: UNC "A" and FTP "B" give
                // "A\nB", while an empty UNC result gives just "B".
                data += (data != String.Empty ? "\n" : "") + GetDataFromFTP();
            }

            // parse data
            return GetCitationsFromData(data);
        }

        public string ValidateCitationData(string xmlCitation, byte[] pdfCitation,
            byte[] pdfAdditionalInfo, string securityKey, string courtCodes)
        {
            return new NotImplementedException().ToString();
        }

        /// <summary>
        /// Saves one source file's text as a .txt file in the folder named by the _OutBox setting.
        /// The file name is filePrefix, then "_data_", then the current time to the millisecond. An
        /// empty setting turns this off, and null, empty or whitespace-only text writes nothing.
        /// </summary>
        private void WriteDataToOutBox(string data, string filePrefix)
        {
            if ((data ?? "").Trim() == "")
            {
                return;
            }

            // check to see if we are writing return files to an OutBox folder
            string outFile = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(
                this.DAOPrefix + "_OutBox");
            if (outFile != String.Empty)
            {
                // Adds a trailing backslash so the folder and file name join, e.g. "D:\out"
                // becomes "D:\out\".
                if (outFile.Substring(outFile.Length - 1, 1) != @"\")
                {
                    outFile += @"\";
                }

                DateTime dtNow = DateTime.Now;
                // The time format uses hyphens in place of colons, which Windows file names cannot
                // contain.
                using (StreamWriter fs = new StreamWriter(outFile + filePrefix + "_data_" +
                    dtNow.ToString("yyyy-MM-dd HH-mm-ss-fff") + ".txt"))
                {
                    fs.WriteLine(data);
                }
            }
        }

        /// <summary>
        /// Reads every file in the _uncFile folder and joins their texts with "\n". Each file that
        /// is read is copied to the OutBox and then deleted. The two branches differ only in
        /// whether the work runs inside an Impersonator built from the _uncUserName, _uncDomain and
        /// _uncPassword settings.
        /// </summary>
        private string GetDataFromUNC()
        {
            string backupString = string.Empty;
            string data = string.Empty;

            string uncUserName = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(
                this.DAOPrefix + "_uncUserName");
            string uncDomain = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(
                this.DAOPrefix + "_uncDomain");
            string uncPassword = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(
                this.DAOPrefix + "_uncPassword");
            string uncFile = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(
                this.DAOPrefix + "_uncFile");

            string uncUseSecurity = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(
                this.DAOPrefix + "_uncUseSecurity");
            bool bUseSecurity = false;
            bool.TryParse(uncUseSecurity, out bUseSecurity);

            // The folder setting must be non-empty, since this reads its last character; the added
            // backslash lets uncFile + fi.Name form a full path.
            if (uncFile.Substring(uncFile.Length - 1, 1) != @"\")
            {
                uncFile += @"\";
            }

            if (bUseSecurity)
            {
                // Listing, reading, OutBox writing and deleting all run inside the using block, so
                // the Impersonator is disposed only after the loop ends or an exception leaves it.
                using (new Impersonator(uncUserName, uncDomain, uncPassword))
                {
                    DirectoryInfo di = new DirectoryInfo(uncFile);
                    FileInfo[] files = di.GetFiles();
                    foreach (FileInfo fi in files)
                    {
                        // The separator goes in before the read, so a later file that fails and is
                        // skipped leaves an empty line, which GetCitationsFromData drops as too
                        // short.
                        if (data != String.Empty)
                        {
                            data += "\n";
                        }
                        backupString = string.Empty;
                        // A file that cannot be read is skipped without being deleted, so it stays
                        // in the folder for a later call.
                        try { backupString = System.IO.File.ReadAllText(uncFile + fi.Name); } catch { continue; }
                        data += backupString;

                        // The OutBox copy comes before the delete, so if the copy throws, the
                        // source file is kept and the exception leaves this method.
                        WriteDataToOutBox(backupString, fi.Name);
                        System.IO.File.Delete(uncFile + fi.Name);
                    }
                }
            }
            else
            {
                // Same steps as the branch above, without an Impersonator.
                DirectoryInfo di = new DirectoryInfo(uncFile);
                FileInfo[] files = di.GetFiles();
                foreach (FileInfo fi in files)
                {
                    if (data != String.Empty)
                    {
                        data += "\n";
                    }
                    backupString = string.Empty;
                    try { backupString = System.IO.File.ReadAllText(uncFile + fi.Name); } catch { continue; }
                    data += backupString;

                    WriteDataToOutBox(backupString, fi.Name);

                    System.IO.File.Delete(uncFile + fi.Name);
                }
            }

            return data;
        }

        /// <summary>
        /// Uses the same read, copy and delete pattern as GetDataFromUNC on an FTP directory. Each
        /// listed name is downloaded into memory, joined with "\n", copied to the OutBox and
        /// deleted from the server. The four _ftp settings supply the client's URL, user name,
        /// password and directory path.
        /// </summary>
        private string GetDataFromFTP()
        {
            string backupString = string.Empty;
            string data = string.Empty;
            string mailServiceURL = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(
                this.DAOPrefix + "_ftpURL");
            string mailServiceUserName = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(
                this.DAOPrefix + "_ftpUserName");
            string mailServicePassword = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(
                this.DAOPrefix + "_ftpPassword");
            string mailServiceFilePath = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(
                this.DAOPrefix + "_ftpFilePath");

            FTPclient ftp = new FTPclient(mailServiceURL,
                          mailServiceUserName, mailServicePassword);
            // The path must be non-empty for this check; the added "/" lets listed names be
            // appended, e.g. "in" becomes "in/" and file "a.txt" is fetched as "in/a.txt".
            if (mailServiceFilePath.Substring(mailServiceFilePath.Length - 1, 1) != "/")
            {
                mailServiceFilePath += "/";
            }
            foreach (string strFile in ftp.ListDirectory(mailServiceFilePath))
            {
                if (data != String.Empty)
                {
                    data += "\n";
                }
                backupString = string.Empty;
                // A failed download skips the entry without deleting it, so it is tried again on a
                // later call.
                try { backupString = ftp.DownloadToMemory(mailServiceFilePath + strFile); } catch { continue; }
                data += backupString;
                WriteDataToOutBox(backupString, strFile);
                ftp.FtpDelete(mailServiceFilePath + strFile);
            }

            return data;
        }

        #endregion

        #region custom methods
        /// <summary>
        /// Splits on "\n" alone, so a "\r" from CRLF text stays at the end of each line and is kept
        /// in RawImportData. Lines that GetEZTagFromString rejects, including empty ones, produce
        /// no entry, and empty data gives an empty list.
        /// </summary>
        public List<CitationEntity> GetCitationsFromData(string data)
        {
            List<CitationEntity> retList = new List<CitationEntity>();
            CitationEntity ce = null;
            EZTagEntity ez = null;
            string[] lines = data.Split(new string[] { "\n" }, StringSplitOptions.None);
            foreach (string line in lines)
            {
                ez = GetEZTagFromString(line);
                if (ez != null)
                {
                    ce = ConvertFromEZTag(ez, line);
                    retList.Add(ce);
                }
            }

            return retList;
        }

        /// <summary>
        /// Cuts one record into fields using EZTagFieldStarts and EZTagFieldLengths, trimming each
        /// one. Returns null when the raw line is shorter than 223 characters.
        /// </summary>
        private EZTagEntity GetEZTagFromString(string record)
        {
            EZTagEntity ez = new EZTagEntity();
            // The leading space shifts the text one place right, so the enum start values act as
            // 1-based columns. For example, CitationNumber (start 2, length 10) reads the raw
            // line's columns 2 through 11, which are string indexes 1 through 10.
            record = " " + record;
            if (record.Length >= 224)
            {
                ez.T = record.Substring((int)EZTagFieldStarts.T, (int)EZTagFieldLengths.T).Trim();
                ez.CitationNumber = record.Substring((int)EZTagFieldStarts.CitationNumber, (int)EZTagFieldLengths.CitationNumber).Trim();
                ez.OfficerBadgeNumber = record.Substring((int)EZTagFieldStarts.OfficerBadgeNumber, (int)EZTagFieldLengths.OfficerBadgeNumber).Trim();
                ez.CitationDate = record.Substring((int)EZTagFieldStarts.CitationDate, (int)EZTagFieldLengths.CitationDate).Trim();
                ez.CitationTime = record.Substring((int)EZTagFieldStarts.CitationTime, (int)EZTagFieldLengths.CitationTime).Trim();
                ez.Unknown1 = record.Substring((int)EZTagFieldStarts.Unknown1, (int)EZTagFieldLengths.Unknown1).Trim();
                ez.TagState = record.Substring((int)EZTagFieldStarts.TagState, (int)EZTagFieldLengths.TagState).Trim();
                ez.TagNumber = record.Substring((int)EZTagFieldStarts.TagNumber, (int)EZTagFieldLengths.TagNumber).Trim();
                ez.ParkingMeterNumber = record.Substring((int)EZTagFieldStarts.ParkingMeterNumber, (int)EZTagFieldLengths.ParkingMeterNumber).Trim();
                ez.Unknown2 = record.Substring((int)EZTagFieldStarts.Unknown2, (int)EZTagFieldLengths.Unknown2).Trim();
                ez.Unknown3 = record.Substring((int)EZTagFieldStarts.Unknown3, (int)EZTagFieldLengths.Unknown3).Trim();
                ez.StatuteNumber = record.Substring((int)EZTagFieldStarts.StatuteNumber, (int)EZTagFieldLengths.StatuteNumber).Trim();
                ez.Unknown4 = record.Substring((int)EZTagFieldStarts.Unknown4, (int)EZTagFieldLengths.Unknown4).Trim();
                ez.OfficerName = record.Substring((int)EZTagFieldStarts.OfficerName, (int)EZTagFieldLengths.OfficerName).Trim();
                ez.VehicleMake = record.Substring((int)EZTagFieldStarts.VehicleMake, (int)EZTagFieldLengths.VehicleMake).Trim();
                ez.VehicleColor = record.Substring((int)EZTagFieldStarts.VehicleColor, (int)EZTagFieldLengths.VehicleColor).Trim();
                ez.VehicleStyle = record.Substring((int)EZTagFieldStarts.VehicleStyle, (int)EZTagFieldLengths.VehicleStyle).Trim();
                ez.Unknown5 = record.Substring((int)EZTagFieldStarts.Unknown5, (int)EZTagFieldLengths.Unknown5).Trim();
                ez.Comment1 = record.Substring((int)EZTagFieldStarts.Comment1, (int)EZTagFieldLengths.Comment1).Trim();
                // Comment2 is the last field, so its length is clipped to what the record holds: a
                // padded record of 250 characters gives Math.Min(40, 250 - 225) = 25 characters.
                ez.Comment2 = record.Substring((int)EZTagFieldStarts.Comment2, Math.Min((int)EZTagFieldLengths.Comment2, record.Length - (int)EZTagFieldStarts.Comment2)).Trim();
            }
            else
            {
                return null;
            }

            return ez;
        }

        /// <summary>
        /// Maps one parsed record onto a new CitationEntity, copying citation number, officer, tag,
        /// vehicle, statute, parking meter and comment fields. The other fields assigned here
        /// become empty strings, false, zero or DateTime.MinValue, and rawData is stored unchanged
        /// as RawImportData.
        /// </summary>
        private CitationEntity ConvertFromEZTag(EZTagEntity ez, string rawData)
        {
            CitationEntity ce = new CitationEntity();

            ce.RawImportData = rawData;
            ce.UpdateType = "A";
            ce.CitationNumber = ez.CitationNumber;
            ce.CheckDigit = String.Empty;
            ce.ViolationCountyName = String.Empty;
            ce.ViolationCityName = String.Empty;
            // CitationDate stays at DateTime.MinValue; the record's date and time go into
            // ViolationDate below.
            ce.CitationDate = DateTime.MinValue;
            DateTime dtCitationDateTime = DateTime.MinValue;
            // CitationTime is expected as HHmm, e.g. "1430" becomes "<date> 14:30". If the
            // combined text does not parse, ViolationDate stays DateTime.MinValue. A time shorter
            // than four characters also leaves ViolationDate as DateTime.MinValue.
            if (ez.CitationTime.Length >= 4)
            {
                // DateTime.TryParse reads the text under the current culture, so which date
                // formats parse depends on the machine's settings.
                DateTime.TryParse(ez.CitationDate + " " + ez.CitationTime.Substring(0, 2) + ":" + ez.CitationTime.Substring(2, 2), out dtCitationDateTime);
            }
            ce.ViolationDate = dtCitationDateTime;
            ce.Agency = String.Empty;
            ce.JurisdictionNumber = String.Empty;
            ce.OfficerBadgeNumber = ez.OfficerBadgeNumber;
            ce.Officer2IDNumber = String.Empty;
            ce.Officer2Name = String.Empty;
            ce.Officer3IDNumber = String.Empty;

            // This setting is read once per record; only a positive integer sets
            // SecretDefaultCourtTypeID, and a missing, non-numeric, zero or negative value leaves
            // it unassigned here.
            string sDefaultCourtTypeID = (CitationServiceSettingSingleton.GetInstance().GetServiceSetting(this.DAOPrefix + "_courttypeid") ?? "").Trim();
            int iDefaultCourtTypeID = 0;
            int.TryParse(sDefaultCourtTypeID, out iDefaultCourtTypeID);
            if (iDefaultCourtTypeID > 0)
            {
                ce.SecretDefaultCourtTypeID = iDefaultCourtTypeID;
            }

            ce.Officer3Name = String.Empty;
            ce.OfficerFirstName = String.Empty;
            ce.OfficerMiddleName = String.Empty;
            ce.OfficerLastName = String.Empty;
            ce.OfficerName = ez.OfficerName;
            ce.FirstName = String.Empty;
            ce.MiddleName = String.Empty;
            ce.LastName = String.Empty;
            ce.Suffix = String.Empty;
            ce.Address1 = String.Empty;
            ce.State = String.Empty;
            ce.City = String.Empty;
            ce.Zip = String.Empty;
            ce.Gender = String.Empty;
            ce.Race = String.Empty;
            // Reset before reuse so DOB does not pick up the parsed violation date and time.
            dtCitationDateTime = DateTime.MinValue;
            ce.DOB = dtCitationDateTime;
            ce.SSN = String.Empty;
            ce.Height = String.Empty;
            ce.Weight = String.Empty;
            ce.EyeColor = String.Empty;
            ce.HairColor = String.Empty;
            ce.InPossOfLicense = false;
            ce.DriversLicenseState = String.Empty;
            ce.DriversLicenseNumber = String.Empty;
            ce.DriversLicenseClass = String.Empty;
            ce.VehicleType = String.Empty;
            ce.HazardousMaterials = false;
            ce.VehicleYear = String.Empty;
            ce.VehicleMake = ez.VehicleMake;
            ce.VehicleStyle = ez.VehicleStyle;
            ce.VehicleColor = ez.VehicleColor;
            ce.VehicleOwner = String.Empty;
            ce.VehicleAddress = String.Empty;
            ce.VehicleTagNumber = ez.TagNumber;
            ce.VehicleState = ez.TagState;
            ce.VehicleTagExpirationYear = String.Empty;
            ce.ViolationLocation = String.Empty;
            ce.StatuteNumber = ez.StatuteNumber;
            ce.StatuteDescription = String.Empty;
            ce.StateStatuteNum = String.Empty;
            ce.ViolationCode = String.Empty;
            ce.ActualSpeed = String.Empty;
            ce.PostedSpeed = String.Empty;
            decimal dBac = 0;
            ce.BAC = dBac;
            ce.UCRCode = String.Empty;
            ce.MileNo = String.Empty;
            ce.RoadCd = String.Empty;
            ce.BACRefused = false;
            ce.CompanionCitation = false;
            ce.Crash = false;
            ce.CourtHouse = String.Empty;
            ce.CourtAddressLine1 = String.Empty;
            ce.CourtAddressLine2 = String.Empty;
            // Reset again so CourtDate is DateTime.MinValue rather than any earlier value.
            dtCitationDateTime = DateTime.MinValue;
            ce.CourtDate = dtCitationDateTime;
            ce.ParkingMeterNumber = ez.ParkingMeterNumber;
            // Both comment fields are joined with one space and trimmed, e.g. "LATE" and "" give
            // "LATE", not "LATE ".
            ce.Comments = (ez.Comment1.Trim() + " " + ez.Comment2.Trim()).Trim();
            ce.Phone = String.Empty;
            ce.CaseID = 0;
            ce.CaseNumber = String.Empty;
            ce.PullPartyInfoFromTag = true;

            string createRealCase = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(this.DAOPrefix + "_CreateRealCase");
            bool bCreateRealCase = false;
            bool.TryParse(createRealCase, out bCreateRealCase);

            // The flag is inverted: a missing or unparseable _CreateRealCase setting makes
            // CreatePendingCase true, and only a value parsing as true clears it.
            ce.CreatePendingCase = !bCreateRealCase;

            return ce;
        }
        #endregion
    }
}
