/*
 * Reads citation records as XML files from a network share, an FTP folder, or both, and turns each
 * one into a CitationEntity; which sources run is decided by settings keyed with DAOPrefix.
 * Fetching stages every file: its text is kept in memory keyed by its combined path, a copy goes
 * to the outbox folder, tif images are copied to the outbox, and the source files are then
 * deleted. Parsing deserializes each record into the Citation XML type, applies configured agency,
 * jurisdiction and court-type values, and then copies fields from each optional XML section
 * through the Process methods in a fixed order. A record that fails to parse gets an error file in
 * the error box, and its outbox copies are moved there while the rest of the batch goes on.
 * DrivingIncident is an XmlSerializer-mapped type that adds a hazardous-materials flag derived
 * from its text.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;

using RalvaTor;
using CitationDataReader;
using System.Xml.Serialization;


namespace IXDALIX
{
    /// <summary>
    /// Every setting lookup in this class is keyed by DAOPrefix, so the prefix has to be set before
    /// GetCitations is called.
    /// </summary>
    public class APDDAL: ICitationDataDAO
    {
        /// <summary>
        /// Runs the whole fetch-and-parse cycle, so a call does more than return data: fetched
        /// source files are deleted and copies are written to the outbox before parsing starts.
        /// </summary>
        public List<CitationEntity> GetCitations()
        {
            return this.GetCitationData();
        }

        private List<CitationEntity> GetCitationData()
        {
            //---------------------------
            // Get data from two steps
            //---------------------------
            Dictionary<string, string> data = new Dictionary<string, string>();


            //-----------------
            // Step 1 - UNC
            //-----------------
            string settingValue = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(this.DAOPrefix + "_UseUNCToGetData");
            // An unset or unparsable setting leaves useUNC false, so the share is skipped; the FTP
            // flag below follows the same rule.
            bool useUNC = false;
            bool.TryParse(settingValue, out useUNC);
            if (useUNC)
            {
                var dataFromUNC = this.GetDataFromUNC();
                data = dataFromUNC;
            }

            //-----------------
            // Step 2 - FTP
            //-----------------
            settingValue = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(this.DAOPrefix + "_UseFTPToGetData");
            bool useFTP = false;
            bool.TryParse(settingValue, out useFTP);
            // ftp stays null unless FTP is enabled; it is passed on to parsing together with the
            // useFTP flag.
            FTPclient ftp = null;
            if (useFTP)
            {
                var dataFromFTP = this.GetDataFromFTP(out ftp);
                foreach (var kv in dataFromFTP)
                {
                    // The indexer is used instead of Add, so an FTP key equal to an existing UNC
                    // key replaces that entry instead of throwing.
                    data[kv.Key] = kv.Value;
                }
            }


            // When both sources are enabled, the FTP records are added to the UNC ones, so both
            // reach parsing; the UNC files have already been deleted and copied to the outbox by
            // then.
            return this.GetCitationsFromData(data, useFTP, ftp);
        }

        /// <summary>
        /// Each key is built as this prefix plus a suffix such as "_OutBox"; in C# a null prefix
        /// concatenates as an empty string, so the key becomes the bare suffix.
        /// </summary>
        public string DAOPrefix
        {
            get;
            set;
        }


        public string ValidateCitationData(string xmlCitation, byte[] pdfCitation, byte[] pdfAdditionalInfo, string securityKey, string courtCodes)
        {
            return new System.NotImplementedException().ToString();
        }


        private Dictionary<string, string> GetDataFromUNC()
        {
            string data = string.Empty;
            var result = new Dictionary<string, string>();
            //-----------------------
            // Get UNC of data path
            //-----------------------
            string username = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_uncUserName");
            string domain = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_uncDomain");
            string password = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_uncPassword");
            // Despite its name, this setting is used as a folder path, and every file directly
            // inside that folder is listed.
            string mainPath = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_uncFile");
            string uncUseSecurityStr = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_uncUseSecurity");

            bool uncUseSecurity = false;
            bool.TryParse(uncUseSecurityStr, out uncUseSecurity);

            // A missing trailing backslash is appended, so Path.Combine in GetData only has to
            // append the file name.
            if (mainPath.Substring(mainPath.Length - 1, 1) != "\\")
            {
                //Add a backslash to the end of mainPath.
                mainPath = mainPath + "\\";
            }

            if (uncUseSecurity)
            {
                // GetData finishes its reads, outbox writes and deletes before this using block
                // ends, so all of them run while the Impersonator instance is alive.
                using (new Impersonator(username, domain, password))
                {
                    //load data from UNC
                    DirectoryInfo dir = new DirectoryInfo(mainPath);
                    // GetFiles with no arguments lists only the top folder and not its subfolders;
                    // only the names are passed on, and GetData rebuilds the full paths.
                    FileInfo[] fi = dir.GetFiles();
                    result = this.GetData(fi.Select(x => x.Name), mainPath);

                }
            }
            else
            {
                //load data from UNC
                DirectoryInfo dir = new DirectoryInfo(mainPath);
                FileInfo[] fi = dir.GetFiles();
                result = this.GetData(fi.Select(x => x.Name), mainPath);
            }

            return result;
        }

        private Dictionary<string, string> GetDataFromFTP(out FTPclient ftp)
        {
            string data = string.Empty;
            var result = new Dictionary<string, string>();

            string ftpURL = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_ftpURL");
            string ftpUserName = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_ftpUserName");
            string ftpPassword = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_ftpPassword");
            string ftpFilePath = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_ftpFilePath");
            bool usePassive = true;
            var usePassiveStr = ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_ftpUsePassive");
            // If the setting is missing or not a boolean, parseSuccessful is false and the client
            // falls back to passive mode.
            var parseSuccessful = bool.TryParse(usePassiveStr, out usePassive);

            // The client is created here and handed back through the out parameter, so
            // GetCitationData can pass the same instance to GetCitationsFromData.
            ftp = new FTPclient(ftpURL, ftpUserName, ftpPassword);
            ftp.UsePassive = parseSuccessful ? usePassive : true;

            // FTP paths use forward slashes; the trailing slash lets Path.Combine in GetData
            // append each listed name directly.
            if (ftpFilePath.Substring(ftpFilePath.Length - 1, 1) != "/")
            {

                //Add a slash to the end of the path.
                ftpFilePath = ftpFilePath + "/";
            }


            // Each entry from ListDirectory is treated as a bare file name relative to
            // ftpFilePath, and GetData filters the entries by extension.
            var fileListStream = ftp.ListDirectory(ftpFilePath);
            result = GetData(fileListStream, ftpFilePath, true, ftp);



            return result;
        }


        /// <summary>
        /// Both sources go through the same steps, branching on useFTP for every read and delete,
        /// so ftp must be non-null whenever useFTP is true. The result holds only xml texts keyed
        /// by combined path; tif files are copied to the outbox as a side effect and never appear
        /// in it.
        /// </summary>
        private Dictionary<string, string> GetData(IEnumerable<string> paths, string mainPath, bool useFTP = false, FTPclient ftp = null)
        {
            var result = new Dictionary<string, string>();
            var data = string.Empty;

            #region Get xml
            //fetch the xml file
            foreach (var path in paths.Where(x => x.ToLower().EndsWith(".xml")))
            {
                var postNumber = string.Empty;
                var xmlFilePath = path;
                // postNumber is the text after the last hyphen, e.g. "ABC-12345.xml" gives
                // "12345.xml"; a hyphen at index 0 or as the last character makes the whole name
                // the prefix.
                var lastIdx = xmlFilePath.LastIndexOf("-");

                if (lastIdx > 0 && (lastIdx + 1) < xmlFilePath.Length)
                {
                    postNumber = xmlFilePath.Substring(lastIdx + 1);
                }
                else
                {
                    postNumber = path;
                }

                // The same combined path serves as the read location, the delete location and the
                // dictionary key that GetCitationsFromData later uses to name error files.
                var filePath = Path.Combine(mainPath, path);

                data = string.Empty;

                // A read failure skips the file entirely: it is not added, not copied to the
                // outbox and not deleted, so a later run will try it again.
                try { data = useFTP ? ftp.DownloadToMemory(filePath) : File.ReadAllText(filePath); } catch { continue; }

                // Keys are paths from one folder listing, so Add does not meet duplicates here.
                // The outbox copy is written right after this; an exception from that write is not
                // caught and ends the whole fetch with the source file still in place.
                result.Add(filePath, data);

                //write to outbox incase needed
                this.WriteDataToOutBox(data, postNumber);

                // The source is deleted only after its outbox copy has been written. A failed
                // delete is ignored, which leaves the file in place to be fetched and parsed again
                // on the next run.
                try
                {
                    if (useFTP)
                    {
                        ftp.FtpDelete(filePath);
                    }
                    else
                    {
                        File.Delete(filePath);
                    }
                }
                catch
                {

                }

            }
            #endregion


            #region Get tif if exists
            //fetch the tif file

            var destinationPath = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_OutBox");

            // Tif images are handled only when an outbox is configured; otherwise they stay in the
            // source folder untouched.
            if (destinationPath != string.Empty)
            {
                var xmlFilePath = string.Empty;

                // The extension match is case-insensitive because names are lowercased first, so
                // "A.TIF" is picked up as well.
                foreach (var path in paths.Where(x => x.ToLower().EndsWith(".tif")))
                {
                    var postNumber = string.Empty;


                    xmlFilePath = path;
                    var lastIdx = xmlFilePath.LastIndexOf("-");

                    // Same hyphen rule as for xml names: "ABC-12345.tif" is copied to
                    // destinationPath + "12345.tif". The outbox setting is concatenated as is
                    // here, so for tif copies it needs its own trailing separator.
                    if (lastIdx > 0 && (lastIdx + 1) < xmlFilePath.Length)
                    {
                        xmlFilePath = destinationPath + xmlFilePath.Substring(lastIdx + 1);
                    }
                    else
                    {
                        xmlFilePath = destinationPath + path;
                    }

                    var filePath = Path.Combine(mainPath, path);
                    if (useFTP)
                    {
                        // A null stream skips the copy and leaves the source tif in place.
                        MemoryStream tifStream; try { tifStream = ftp.DownloadToMemoryStream(filePath); } catch { continue; }
                        // The stream is written in full and then disposed, so each image is
                        // released before the next file is processed.
                        if (tifStream != null)
                        {
                            File.WriteAllBytes(xmlFilePath, tifStream.ToArray());
                            tifStream.Dispose();
                            tifStream = null;
                        }
                        else
                        {
                            continue;
                        }
                    }
                    else
                    {
                        // A failed local read skips the image and leaves it in the source folder;
                        // a failed outbox write below is not caught and ends the fetch.
                        byte[] tifbytes; try { tifbytes = File.ReadAllBytes(filePath); } catch { continue; }

                        //write outbox
                        File.WriteAllBytes(xmlFilePath, tifbytes);
                        // Shrinking the array to zero length and nulling the variable drop the
                        // reference to the image bytes before the next file is read.
                        Array.Resize(ref tifbytes, 0);
                        tifbytes = null;
                    }

                    // As with xml files, the source tif is deleted only after it has been copied,
                    // and a failed delete is ignored.
                    try
                    {
                        if (useFTP)
                        {
                            ftp.FtpDelete(filePath);
                        }
                        else
                        {
                            File.Delete(filePath);
                        }
                    }
                    catch
                    {

                    }
                }
            }
            #endregion

            return result;
        }

        /// <summary>
        /// Writes one staged record to the outbox under a name derived from filePrefix; nothing is
        /// written when the record is blank or no outbox is configured.
        /// </summary>
        private void WriteDataToOutBox(string data, string filePrefix)
        {
            // Null, empty and whitespace-only data all count as blank and produce no file.
            if ((data ?? "").Trim() == "")
            {
                return;
            }

            var destinationPath = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_OutBox");

            if (destinationPath != string.Empty)
            {
                // The trailing backslash is added here but not in GetData's tif branch, so xml
                // copies tolerate a bare outbox path while tif copies do not.
                if (destinationPath.Substring(destinationPath.Length - 1, 1) != "\\")
                {
                    destinationPath = destinationPath + "\\";
                }

                var fileName = destinationPath + filePrefix;
                var KeepOriginalFileName = CitationServiceSettingSingleton.GetInstance().GetServiceSetting("KeepOriginalFileName");
                // KeepOriginalFileName is a global setting with no DAOPrefix, and only the text
                // "true", in any case and with surrounding spaces, selects this branch.
                if (KeepOriginalFileName.Trim().ToLower() == "true")
                {
                    // Example: outbox "D:\out\" with prefix "A1fcit" gives "D:\out\A1.cit". The
                    // dot check covers the whole path including the folder, and Replace rewrites
                    // every "fcit" in it.
                    if (fileName.EndsWith("fcit") && !fileName.Contains("."))
                    {
                        fileName = fileName.Replace("fcit", ".cit");
                    }
                }
                else
                {
                    // With prefix "12345.xml" the name becomes "12345.xml_data_" followed by a
                    // timestamp in the pattern yyyy-MM-dd HH-mm-ss-fff and then ".txt"; the
                    // milliseconds keep two writes apart unless they fall in the same millisecond.
                    fileName = fileName +
                       "_data_" +
                       DateTime.Now.ToString("yyyy-MM-dd HH-mm-ss-fff") +
                       ".txt";
                }
                // StreamWriter opened on a path overwrites any existing file, and WriteLine adds a
                // line break after the data.
                using (StreamWriter sw = new StreamWriter(fileName))
                {
                    sw.WriteLine(data);
                }
            }
        }

        #region component methods
        /// <summary>
        /// Parses each staged record in dictionary order. A record that throws is reported in the
        /// error box and left out of the result, while the remaining records are still processed.
        /// </summary>
        private List<CitationEntity> GetCitationsFromData(Dictionary<string, string> data, bool useFTP, FTPclient ftp)
        {

            bool getSignatures = false;
            if (!bool.TryParse(CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_getSignatures"), out getSignatures))
            {
                getSignatures = false;
            }
            var result = new List<CitationEntity>();

            CitationEntity c = null;

            // Both folder settings are concatenated with file names without any separator being
            // added, so each one needs its own trailing separator.
            var destinationPath = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_OutBox");
            var errorBoxPath = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_ErrorBox");


            foreach (var item in data)
            {
                try
                {
                    // Any exception from deserialization or field mapping lands in the catch
                    // block, including a record with no ActivityID.
                    c = this.GetCitationEntityFromString(item.Key, item.Value, getSignatures, useFTP, ftp);
                }
                catch (Exception ex)
                {
                    // The error file name is the part of the key after the last backslash or slash
                    // plus ".error.txt"; errorBoxPath is joined as is, so it needs its own trailing
                    // separator.
                    using (StreamWriter sw = new StreamWriter(
                    errorBoxPath +
                    item.Key.Substring(item.Key.LastIndexOfAny(new[] { '\\', '/' }) + 1) +
                    ".error.txt"
                    ))
                    {
                        // The error file holds the short message, then a blank line, then the full
                        // exception text with its stack trace. A failure to write it is not caught
                        // and stops the whole batch.
                        sw.WriteLine(ex.Message);
                        sw.WriteLine(string.Empty);
                        sw.WriteLine(ex.ToString());
                    }

                    // Moves the record's outbox copies to the error box; any failure, such as a
                    // missing file or an existing target, is ignored so the loop can continue.
                    try
                    {

                        var dir = new DirectoryInfo(destinationPath);
                        FileInfo[] fi = dir.GetFiles();

                        // For a key ending in "T100.xml" this gives "t100", which is then matched
                        // as a name prefix against the outbox files.
                        string xmlFileName = item.Key.Substring(item.Key.LastIndexOfAny(new[] { '\\', '/' }) + 1)
                                .ToLower()
                                .Replace(".xml", "");

                        // Only the first non-tif outbox file whose lowercased name starts with
                        // that prefix is taken, e.g. the "T100.xml_data_….txt" copy written by
                        // WriteDataToOutBox.
                        var xmlInFile = fi.Where(x => x.Name.ToLower().StartsWith(xmlFileName) && !x.Name.ToLower().EndsWith(".tif")).FirstOrDefault();

                        if (xmlInFile != null)
                        {
                            // The moved copy is renamed to the source file name with its original
                            // casing, e.g. "T100.xml" in the error box.
                            File.Move(xmlInFile.FullName, errorBoxPath + item.Key.Substring(item.Key.LastIndexOfAny(new[] { '\\', '/' }) + 1));
                        }

                        // The tif path is the lowercased source name with ".xml" swapped for
                        // ".tif"; if this move throws, the xml copy above has already been moved.
                        File.Move(destinationPath + item.Key.Substring(item.Key.LastIndexOfAny(new[] { '\\', '/' }) + 1).ToLower().Replace(".xml", ".tif"), errorBoxPath + item.Key.Substring(item.Key.LastIndexOfAny(new[] { '\\', '/' }) + 1).ToLower().Replace(".xml", ".tif"));
                    }
                    catch
                    {

                    }
                    // continue keeps a failed record out of the result and keeps c from being used
                    // for it.
                    continue;
                }

                // The image path is built from CitationNumber, not from the file name. For a
                // source tif "ABC-12345.tif", GetData wrote destinationPath + "12345.tif", which
                // this path names only when CitationNumber is "12345".
                c.CitationTifFileName = destinationPath + c.CitationNumber + ".tif";

                if (c != null)
                {
                    result.Add(c);
                }

            }


            return result;
        }

        /// <summary>
        /// Builds one entity from one XML record, first applying the settings and then the XML
        /// sections, so values from the XML override the settings wherever both set the same field.
        /// </summary>
        private CitationEntity GetCitationEntityFromString(string path, string record, bool getSignatures = false, bool useFTP = false, FTPclient ftp = null)
        {
            #region Setting Field

            string defaultAgency;
            string useAgency;
            string defaultJurisdiction;
            string useJurisdiction;
            int tempCourtTypeID;
            string defaultCourtTypeID;



            #endregion
            Citation ctData = null;
            var serializer = new XmlSerializer(typeof(Citation));
            // Malformed XML makes Deserialize throw, which is reported by the catch in
            // GetCitationsFromData.
            ctData = serializer.Deserialize(new StringReader(record)) as Citation;


            var result = new CitationEntity();
            // The raw XML is kept on the entity, and every record is marked with update type "A".
            result.RawImportData = record;
            result.UpdateType = "A";

            // ActivityID is dereferenced without a check, so a record without it throws and ends
            // up in the error box.
            result.CitationNumber = ctData.ActivityID.ID;
            result.CheckDigit = string.Empty;
            result.ViolationCityName = string.Empty;

            // Both parts must be present and not MinValue; the date's year, month and day are
            // joined with the time's hour, minute and second, so 14:05:30.250 becomes 14:05:30 on
            // that day and the milliseconds are dropped.
            if (ctData.ActivityDate.HasValue && ctData.ActivityDate.Value != DateTime.MinValue && ctData.ActivityTime.HasValue && ctData.ActivityTime.Value != DateTime.MinValue)
            {
                System.DateTime tempViolationData = new System.DateTime(ctData.ActivityDate.Value.Year,
                    ctData.ActivityDate.Value.Month,
                    ctData.ActivityDate.Value.Day, ctData.ActivityTime.Value.Hour,
                    ctData.ActivityTime.Value.Minute,
                    ctData.ActivityTime.Value.Second);

                result.CitationDate = tempViolationData;
                result.ViolationDate = tempViolationData;
            }

            #region Agency \ Jurisdiction
            defaultAgency = (CitationServiceSettingSingleton.GetInstance().GetServiceSetting(this.DAOPrefix + "_defaultagency") ?? "").Trim();
            useAgency = (CitationServiceSettingSingleton.GetInstance().GetServiceSetting(this.DAOPrefix + "_useagency") ?? "").Trim();



            // A non-empty "_useagency" value wins over the default. ProcessCitationIssuingOfficial
            // later overwrites Agency whenever the XML carries an employer jurisdiction, so these
            // settings only last when that is absent.
            if (useAgency != string.Empty)
            {
                result.Agency = useAgency;
            }
            if (result.Agency == string.Empty)
            {
                result.Agency = defaultAgency;
            }

            // Resetting to empty first makes the check below fall back to the default whenever
            // "_usejurisdiction" is blank.
            result.JurisdictionNumber = string.Empty;
            defaultJurisdiction = (CitationServiceSettingSingleton.GetInstance().GetServiceSetting(this.DAOPrefix + "_defaultjurisdiction") ?? "").Trim();
            useJurisdiction = (CitationServiceSettingSingleton.GetInstance().GetServiceSetting(this.DAOPrefix + "_usejurisdiction") ?? "").Trim();

            if (useJurisdiction != string.Empty)
            {
                result.JurisdictionNumber = useJurisdiction;
            }

            if (result.JurisdictionNumber == string.Empty)
            {
                result.JurisdictionNumber = defaultJurisdiction;
            }


            #endregion

            #region Court types

            defaultCourtTypeID = (CitationServiceSettingSingleton.GetInstance().GetServiceSetting(this.DAOPrefix + "_courttypeid") ?? "").Trim();

            tempCourtTypeID = 0;
            int.TryParse(defaultCourtTypeID, out tempCourtTypeID);

            // Only a positive integer is applied, so a blank, zero, negative or non-numeric
            // setting leaves SecretDefaultCourtTypeID as it was.
            if (tempCourtTypeID > 0)
            {
                result.SecretDefaultCourtTypeID = tempCourtTypeID;
            }


            string createRealCaseStr = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(this.DAOPrefix + "_CreateRealCase");
            bool createRealCase = false;
            bool.TryParse(createRealCaseStr, out createRealCase);
            // A missing or unparsable "_CreateRealCase" parses as false, so records become pending
            // cases unless the setting is explicitly true.
            result.CreatePendingCase = !createRealCase;

            #endregion


            result.CompanionCitation = ctData.CitationCompanionCitationIndicator;

            // Each Process method returns immediately when its section is null, so a missing
            // section leaves the entity's fields as they were set above.
            this.ProcessCitationIssuingOfficial(result, ctData.CitationIssuingOfficial);
            this.ProcessCitationSubject(result, ctData.CitationSubject);
            this.ProcessCitationVehicle(result, ctData.Vehicle);
            this.ProcessCitationCharge(result, ctData.Charge);
            this.ProcessCitationIncident(result, ctData.Incident);
            this.ProcessCourtAppearance(result, ctData.CourtAppearance);
            this.ProcessDocumentExchangeData(result, ctData.DocumentExchangeData);


            return result;
        }

        /// <summary>
        /// Process Citation Issuing Official
        /// </summary>
        /// <param name="citationEntity"></param>
        /// <param name="citationIssuingOfficial"></param>
        private void ProcessCitationIssuingOfficial(CitationEntity citationEntity, CitationIssuingOfficial citationIssuingOfficial)
        {

            // A missing official leaves even the officer name fields untouched; the resets below
            // happen only when the section exists.
            if (citationEntity == null || citationIssuingOfficial == null)
            {
                return;
            }

            if (citationIssuingOfficial.Employment != null
                && citationIssuingOfficial.Employment.EmploymentEmployerOrganization != null
                && citationIssuingOfficial.Employment.EmploymentEmployerOrganization.OrganizationJurisdiction != null
                )
            {
                // Replaces any agency taken from settings; JurisdictionText is copied as is, even
                // when it is null or empty.
                citationEntity.Agency = citationIssuingOfficial.Employment.EmploymentEmployerOrganization.OrganizationJurisdiction.JurisdictionText;
            }


            if (citationIssuingOfficial.EnforcementOfficialBadgeID != null)
            {
                citationEntity.OfficerBadgeNumber = citationIssuingOfficial.EnforcementOfficialBadgeID.ID;
            }

            // The second and third officers and the split name parts are always blanked, so only
            // the full name and the badge carry officer data.
            citationEntity.Officer2IDNumber = string.Empty;
            citationEntity.Officer2Name = string.Empty;
            citationEntity.Officer3IDNumber = string.Empty;
            citationEntity.Officer3Name = string.Empty;

            citationEntity.OfficerFirstName = string.Empty;
            citationEntity.OfficerMiddleName = string.Empty;
            citationEntity.OfficerLastName = string.Empty;
            // A missing PersonName gives an empty name rather than null.
            citationEntity.OfficerName = (citationIssuingOfficial.PersonName != null ? citationIssuingOfficial.PersonName.PersonFullName : string.Empty);
        }


        /// <summary>
        /// Process Citation Subject
        /// </summary>
        /// <param name="citationEntity"></param>
        /// <param name="citationSubject"></param>
        private void ProcessCitationSubject(CitationEntity citationEntity, CitationCitationSubject citationSubject)
        {
            if (citationEntity == null || citationSubject == null)
            {
                return;
            }

            if (citationSubject.PersonName != null)
            {
                citationEntity.FirstName = citationSubject.PersonName.PersonGivenName;
                citationEntity.MiddleName = citationSubject.PersonName.PersonMiddleName;
                citationEntity.LastName = citationSubject.PersonName.PersonSurName;
            }

            // GetValueOrDefault stores the type's default when the birth date is absent, not null.
            citationEntity.DOB = citationSubject.PersonBirthDate.GetValueOrDefault();

            if (citationSubject.PrimaryContactInformation != null
                && citationSubject.PrimaryContactInformation.ContactMailingAddress != null
                )
            {
                // Address1 is set only when the full street text exists, while City and State are
                // copied even if they are null.
                if (
                    citationSubject.PrimaryContactInformation.ContactMailingAddress.LocationStreet != null
                    && citationSubject.PrimaryContactInformation.ContactMailingAddress.LocationStreet.StreetFullText != null
                     )
                {
                    citationEntity.Address1 = citationSubject.PrimaryContactInformation.ContactMailingAddress.LocationStreet.StreetFullText.Value;
                }

                citationEntity.City = citationSubject.PrimaryContactInformation.ContactMailingAddress.LocationCityName;
                citationEntity.State = citationSubject.PrimaryContactInformation.ContactMailingAddress.LocationStateCodeUSPostalService;


                if (citationSubject.PrimaryContactInformation.ContactMailingAddress.LocationPostalCodeID != null)
                {
                    citationEntity.Zip = citationSubject.PrimaryContactInformation.ContactMailingAddress.LocationPostalCodeID.ID;
                }
            }


            if (citationSubject.PersonPhysicalDetails != null)
            {
                citationEntity.Gender = citationSubject.PersonPhysicalDetails.PersonSexCode;
                citationEntity.Race = citationSubject.PersonPhysicalDetails.PersonRaceText;
                citationEntity.Height = citationSubject.PersonPhysicalDetails.PersonHeightMeasure;
                citationEntity.Weight = citationSubject.PersonPhysicalDetails.PersonWeightMeasure;
                citationEntity.EyeColor = citationSubject.PersonPhysicalDetails.PersonEyeColorCode;
                citationEntity.HairColor = citationSubject.PersonPhysicalDetails.PersonHairColorCode;
            }

            if (citationSubject.DriverLicense != null)
            {
                if (citationSubject.DriverLicense.DriverAuthorizationIDDetailed != null)
                {
                    // License state and number come from the same detailed ID element, so both are
                    // set together or not at all.
                    citationEntity.DriversLicenseState = citationSubject.DriverLicense.DriverAuthorizationIDDetailed.IDJurisdictionCodencicLIS;
                    citationEntity.DriversLicenseNumber = citationSubject.DriverLicense.DriverAuthorizationIDDetailed.ID;
                }



                if (citationSubject.DriverLicense.DriverAuthorizationExpirationDate.HasValue)
                {
                    // Only the year of the expiration date is kept.
                    citationEntity.DLExpiredYear = citationSubject.DriverLicense.DriverAuthorizationExpirationDate.Value.Year;
                }

                if (citationSubject.DriverLicense.DriverLicensePermit != null)
                {
                    citationEntity.DriversLicenseClass = citationSubject.DriverLicense.DriverLicensePermit.DriverLicensePermitClassificationText;
                }
            }

            //driver under influence
            citationEntity.ViolationDUI = citationSubject.DriverUnderInfluenceIndicator;


        }


        /// <summary>
        /// Process Citation Vehicle
        /// </summary>
        /// <param name="citationEntity"></param>
        /// <param name="citationVehicle"></param>
        private void ProcessCitationVehicle(CitationEntity citationEntity, CitationVehicle citationVehicle)
        {
            if (citationEntity == null || citationVehicle == null)
            {
                return;
            }

            // These are copied straight through, so null values in the XML overwrite anything
            // already on the entity.
            citationEntity.VehicleColor = citationVehicle.VehicleColorPrimaryCode;
            citationEntity.VehicleMake = citationVehicle.VehicleMakeCode;
            citationEntity.VehicleStyle = citationVehicle.VehicleStyleCode;
            citationEntity.VehicleYear = citationVehicle.VehicleModelYearDate;
            citationEntity.VehicleModel = citationVehicle.VehicleModelCodeText;

            if (citationVehicle.VehicleRegistration != null)
            {
                citationEntity.VehicleState = citationVehicle.VehicleRegistration.RegistrationJurisdictionCodeUSPostalService;

                if (citationVehicle.VehicleRegistration.VehicleRegistrationPlateID != null)
                {
                    citationEntity.VehicleTagNumber = citationVehicle.VehicleRegistration.VehicleRegistrationPlateID.ID;
                    // With no expiration date, GetValueOrDefault yields the default value, whose
                    // Year is 1 for a DateTime, so the stored text would be "1".
                    citationEntity.VehicleTagExpirationYear = citationVehicle.VehicleRegistration.VehicleRegistrationPlateID.IDExpirationDate.GetValueOrDefault().Year.ToString();
                }
            }



        }


        /// <summary>
        /// Process Citation Charge
        /// </summary>
        /// <param name="citationEntity"></param>
        /// <param name="citationCharge"></param>
        private void ProcessCitationCharge(CitationEntity citationEntity, CitationCharge citationCharge)
        {
            if (citationEntity == null || citationCharge == null)
            {
                return;
            }

            // Location, speeds and violation code are all read only when a DrivingIncident is
            // present under the charge.
            if (citationCharge.DrivingIncident != null)
            {

                if (citationCharge.DrivingIncident.IncidentLocation != null
                    && citationCharge.DrivingIncident.IncidentLocation.LocationDescriptionText != null
                    )
                {
                    citationEntity.ViolationLocation = citationCharge.DrivingIncident.IncidentLocation.LocationDescriptionText.Value;
                }
                citationEntity.ActualSpeed = citationCharge.DrivingIncident.DrivingIncidentRecordedSpeedRate;
                citationEntity.PostedSpeed = citationCharge.DrivingIncident.DrivingIncidentLegalSpeedRate;

                // The same action text fills both the violation code and the statute number.
                citationEntity.ViolationCode = citationCharge.PrimaryActionText;
                citationEntity.StatuteNumber = citationCharge.PrimaryActionText;
            }


        }

        /// <summary>
        /// Process Citation Incident
        /// </summary>
        /// <param name="citationEntity"></param>
        /// <param name="citationIncident"></param>
        private void ProcessCitationIncident(CitationEntity citationEntity, CitationIncident citationIncident)
        {
            if (citationEntity == null || citationIncident == null)
            {
                return;
            }
            // No description is passed, so only the injury text counts: "Y" or "yes" in any case
            // gives true, and anything else, including null, gives false.
            citationEntity.Injury = this.GetBooleanForCodeAndDescriptionFlags(citationIncident.InjuryText, null);
            // An empty ActivityID keeps any ComplaintNumber the entity already has.
            if (citationIncident.ActivityID != null && !string.IsNullOrEmpty(citationIncident.ActivityID.ID))
            {
                citationEntity.ComplaintNumber = citationIncident.ActivityID.ID;
            }

            if (citationIncident.IncidentLocation != null && citationIncident.IncidentLocation.LocationAddress != null)
            {
                citationEntity.ViolationCountyName = citationIncident.IncidentLocation.LocationAddress.LocationCountyName;
            }

            if (citationIncident.DrivingIncident != null)
            {
                // IsHazMat is computed from the hazmat text on DrivingIncident and is false unless
                // that text reads "t".
                citationEntity.HazardousMaterials = citationIncident.DrivingIncident.IsHazMat;

                if (citationIncident.DrivingIncident.IncidentCategory != null)
                {
                    citationEntity.Crash = citationIncident.DrivingIncident.IncidentCategory.IncidentTrafficAccidentInvolvedIndicator;
                }

                // The road type text is copied straight through as the road code.
                citationEntity.RoadCd = citationIncident.DrivingIncident.DrivingIncidentRoadTypeText;
            }
        }


        /// <summary>
        /// Process Court Appearance
        /// </summary>
        /// <param name="citationEntity"></param>
        /// <param name="courtAppearance"></param>
        private void ProcessCourtAppearance(CitationEntity citationEntity, CourtAppearance courtAppearance)
        {
            if (citationEntity == null || courtAppearance == null)
            {
                return;
            }

            // Same rule as the citation date: both parts must be present and not MinValue, and the
            // seconds are the smallest unit kept.
            if (courtAppearance.CourtAppearanceDate.HasValue
                && courtAppearance.CourtAppearanceDate.Value != DateTime.MinValue
                && courtAppearance.CourtAppearanceTime.HasValue
                && courtAppearance.CourtAppearanceTime.Value != DateTime.MinValue
                )
            {
                citationEntity.CourtDate = new DateTime(courtAppearance.CourtAppearanceDate.Value.Year,
                    courtAppearance.CourtAppearanceDate.Value.Month,
                    courtAppearance.CourtAppearanceDate.Value.Day,
                    courtAppearance.CourtAppearanceTime.Value.Hour,
                    courtAppearance.CourtAppearanceTime.Value.Minute,
                    courtAppearance.CourtAppearanceTime.Value.Second);
            }
        }


        /// <summary>
        /// Process DocumentExchangeData
        /// </summary>
        /// <param name="citationEntity"></param>
        /// <param name="documentExchangeData"></param>
        private void ProcessDocumentExchangeData(CitationEntity citationEntity, CitationDocumentExchangeData documentExchangeData)
        {
            if (citationEntity == null || documentExchangeData == null)
            {
                return;
            }


            // Court details are set only when a Court element exists; each nested part is checked
            // on its own, so a partial address fills only the fields present.
            if (documentExchangeData.Court != null)
            {
                citationEntity.CourtHouse = documentExchangeData.Court.OrganizationName;
                if (documentExchangeData.Court.OrganizationLocation != null && documentExchangeData.Court.OrganizationLocation.LocationAddress != null)
                {
                    if (documentExchangeData.Court.OrganizationLocation.LocationAddress.LocationStreet != null)
                    {
                        // Only StreetName is used for the court address line.
                        citationEntity.CourtAddressLine1 = documentExchangeData.Court.OrganizationLocation.LocationAddress.LocationStreet.StreetName;
                    }
                    citationEntity.CourtCity = documentExchangeData.Court.OrganizationLocation.LocationAddress.LocationCityName;
                    citationEntity.CourtState = documentExchangeData.Court.OrganizationLocation.LocationAddress.LocationStateCodeUSPostalService;
                    if (documentExchangeData.Court.OrganizationLocation.LocationAddress.LocationPostalCodeID != null)
                    {
                        citationEntity.CourtZip = documentExchangeData.Court.OrganizationLocation.LocationAddress.LocationPostalCodeID.ID;
                    }
                }

                if (documentExchangeData.Court.PrimaryContactInformation != null
                    && documentExchangeData.Court.PrimaryContactInformation.ContactTelephoneNumber != null)
                {
                    // The telephone number is copied as its full ID text with no formatting.
                    citationEntity.CourtPhone = documentExchangeData.Court.PrimaryContactInformation.ContactTelephoneNumber.TelephoneNumberFullID;
                }
            }
        }


        /// <summary>
        /// Turns a yes/no code into a bool, falling back to the description when the code is null
        /// or empty.
        /// </summary>
        private bool GetBooleanForCodeAndDescriptionFlags(string pCode, string pDescription)
        {
            bool result = false;
            string codeText = pCode;
            // The description is used only when the code is null or empty, never to override a
            // code that is present.
            if (string.IsNullOrEmpty(codeText))
            {
                codeText = pDescription;
            }

            if (!string.IsNullOrEmpty(codeText))
            {
                // Matching ignores case but not surrounding spaces, so "YES" gives true while " y"
                // and "true" fall through to false.
                switch (codeText.ToLower())
                {
                    case "n":

                    case "no":
                        {
                            result = false;
                            break;
                        }

                    case "y":

                    case "yes":
                        {
                            result = true;
                            break;
                        }
                }
            }
            return result;
        }


        #endregion

    }

    /// <summary>
    /// XmlSerializer maps this type by its public read/write properties; AnonymousType marks it as
    /// generated for an unnamed schema type, and XmlRoot lets it also be read as a document's root
    /// element.
    /// </summary>
    [XmlTypeAttribute(AnonymousType = true, Namespace = "http://www.it.ojp.gov/jxdm/3.0.3")]
    [XmlRootAttribute(Namespace = "http://www.it.ojp.gov/jxdm/3.0.3", IsNullable = false)]
    public class DrivingIncident
    {

        /// <summary>
        /// Backing fields for the serialized properties below; XmlSerializer reads and writes them
        /// only through those public properties.
        /// </summary>
        private DrivingIncidentIncidentCategory incidentCategoryField;

        private DrivingIncidentIncidentLocation incidentLocationField;

        private string drivingIncidentLegalSpeedRateField;

        private string drivingIncidentRecordedSpeedRateField;

        private string drivingIncidentRoadTypeTextField;

        private string drivingIncidentRoadDescriptionTextField;

        private string drivingIncidentTrafficDescriptionTextField;

        private string drivingIncidentWeatherDescriptionTextField;

        private string drivingIncidentHazMatTextField;

        private bool drivingIncidentRadarDetectionIndicatorField;

        /// <summary>
        /// Pairs with the radar indicator field, following XmlSerializer's Specified convention for
        /// optional value-type elements.
        /// </summary>
        private bool drivingIncidentRadarDetectionIndicatorFieldSpecified;

        /// <summary>
        /// A read-only property, so XmlSerializer neither reads nor writes it; it is derived on
        /// every access from DrivingIncidentHazMatText.
        /// </summary>
        public bool IsHazMat
        {
            get
            {
                bool result = false;
                string hazMat;
                hazMat = this.DrivingIncidentHazMatText;
                if (!string.IsNullOrEmpty(hazMat))
                {
                    // The text is trimmed and lowercased first, so "T " gives true while "true",
                    // "yes" or null all give false.
                    switch (hazMat.Trim().ToLower())
                    {
                        case "f":

                            {
                                result = false;
                                break;
                            }

                        case "t":

                            {
                                result = true;
                                break;
                            }
                    }
                }
                return result;
            }
        }

        /// <remarks/>
        public DrivingIncidentIncidentCategory IncidentCategory
        {
            get
            {
                return this.incidentCategoryField;
            }
            set
            {
                this.incidentCategoryField = value;
            }
        }

        /// <remarks/>
        public DrivingIncidentIncidentLocation IncidentLocation
        {
            get
            {
                return this.incidentLocationField;
            }
            set
            {
                this.incidentLocationField = value;
            }
        }

        /// <remarks/>
        public string DrivingIncidentLegalSpeedRate
        {
            get
            {
                return this.drivingIncidentLegalSpeedRateField;
            }
            set
            {
                this.drivingIncidentLegalSpeedRateField = value;
            }
        }

        /// <remarks/>
        public string DrivingIncidentRecordedSpeedRate
        {
            get
            {
                return this.drivingIncidentRecordedSpeedRateField;
            }
            set
            {
                this.drivingIncidentRecordedSpeedRateField = value;
            }
        }

        /// <remarks/>
        public string DrivingIncidentRoadTypeText
        {
            get
            {
                return this.drivingIncidentRoadTypeTextField;
            }
            set
            {
                this.drivingIncidentRoadTypeTextField = value;
            }
        }

        /// <remarks/>
        public string DrivingIncidentRoadDescriptionText
        {
            get
            {
                return this.drivingIncidentRoadDescriptionTextField;
            }
            set
            {
                this.drivingIncidentRoadDescriptionTextField = value;
            }
        }

        /// <remarks/>
        public string DrivingIncidentTrafficDescriptionText
        {
            get
            {
                return this.drivingIncidentTrafficDescriptionTextField;
            }
            set
            {
                this.drivingIncidentTrafficDescriptionTextField = value;
            }
        }

        /// <remarks/>
        public string DrivingIncidentWeatherDescriptionText
        {
            get
            {
                return this.drivingIncidentWeatherDescriptionTextField;
            }
            set
            {
                this.drivingIncidentWeatherDescriptionTextField = value;
            }
        }

        /// <remarks/>
        public string DrivingIncidentHazMatText
        {
            get
            {
                return this.drivingIncidentHazMatTextField;
            }
            set
            {
                this.drivingIncidentHazMatTextField = value;
            }
        }

        /// <remarks/>
        public bool DrivingIncidentRadarDetectionIndicator
        {
            get
            {
                return this.drivingIncidentRadarDetectionIndicatorField;
            }
            set
            {
                this.drivingIncidentRadarDetectionIndicatorField = value;
            }
        }

        /// <remarks/>
        [XmlIgnoreAttribute()]
        public bool DrivingIncidentRadarDetectionIndicatorSpecified
        {
            // XmlSerializer sets this to true when the radar element is present on reading and
            // writes that element only when it is true; XmlIgnore keeps the flag itself out of the
            // XML.
            get
            {
                return this.drivingIncidentRadarDetectionIndicatorFieldSpecified;
            }
            set
            {
                this.drivingIncidentRadarDetectionIndicatorFieldSpecified = value;
            }
        }
    }

    class TALREDEXEntity
    {
    }
}
