/*
 * Pulls citation records from one of three sources chosen by settings (a file share, an FTP server
 * or a REST API), copies each XML record and its PDF into an outbox folder, and turns each XML
 * record into a CitationEntity. GetCitations runs GetCitationData, which picks the source and
 * builds a map of source path to XML text through GetData, then hands that map to
 * GetCitationsFromData for deserializing and field mapping. Most settings are read under keys that
 * start with DAOPrefix, so DAOPrefix must be set before GetCitations is called. Source files are
 * deleted once they have been copied, and records that fail to deserialize are written up in an
 * error folder along with their outbox copies.
 */
using CitationDataReader;
using RalvaTor;
using FENRIZA.Shared.Serialization;
using RestSharp;
using System;
using System.Collections.Generic;
using System.Data;
using System.IO;
using System.Linq;
using System.Net;
using System.Security.Principal;
using System.Security.Cryptography.X509Certificates;
using System.Xml.Serialization;
using static System.Net.Mime.MediaTypeNames;

namespace LORRITRO
{
    /// <summary>
    /// Implements ICitationDataDAO as a reader only: GetCitations does the work and
    /// ValidateCitationData refuses every call.
    /// </summary>
    public class APSDAL : ICitationDataDAO
    {

        public APSDAL()
        {

        }

        /// <summary>
        /// Prefix placed before each per-source setting key. For example, with prefix P the share
        /// folder is read from "P_uncFile" and the outbox from "P_OutBox".
        /// </summary>
        public string DAOPrefix { get; set; }

        /// <summary>
        /// Returns an empty list when none of the three source flags is true, because
        /// GetCitationData then passes an empty map on.
        /// </summary>
        public List<CitationEntity> GetCitations()
        {

            return GetCitationData();
        }
        public string ValidateCitationData(string xmlCitation, byte[] pdfCitation, byte[] pdfAdditionalInfo, string securityKey, string courtCodes)
        {
            // Validation is not offered by this reader, so any call throws.
            throw new NotSupportedException();
        }

        private List<CitationEntity> GetCitationData()
        {
            Dictionary<string, string> data = new Dictionary<string, string>();

            //cross-functional flags, get and sets off of shared class
            string uncUse = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_UseUNCToGetData");
            // TryParse leaves the flag false when the setting is missing or is not "true" or
            // "false" in any letter case, so an unset source counts as off.
            bool uncUseBool = false;
            bool.TryParse(uncUse, out uncUseBool);
            string ftpUse = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_UseFTPToGetData");
            bool ftpUseBool = false;
            bool.TryParse(ftpUse, out ftpUseBool);
            string apiUse = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_UseApiToGetData");
            bool apiUseBool = false;
            bool.TryParse(apiUse, out apiUseBool);

            // ftp stays null unless the FTP branch runs. It is passed on with the FTP flag so the
            // later steps see the same client.
            FTPclient ftp = null;
            // The order sets precedence when more than one flag is true: the share wins over FTP,
            // and FTP wins over the API.
            if (uncUseBool)
            {
                data = GetDataFromUNC();
            }
            else if (ftpUseBool)
            {
                data = GetDataFromFTP(out ftp);
            }
            else if(apiUseBool)
            {

                data = GetDataFromApi();
            }

            return GetCitationsFromData(data, ftpUseBool, ftp);
        }



        /// <summary>
        /// Lists every file in the configured share folder and hands the names to GetData, which
        /// reads the .xml files and moves the .pdf files.
        /// </summary>
        private Dictionary<string, string> GetDataFromUNC()
        {
            Dictionary<string, string> data = new Dictionary<string, string>();

            //setting vars
            string uncUserName = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_uncUserName");
            string uncDomain = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_uncDomain");
            string uncPassword = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_uncPassword");
            string uncFile = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_uncFile");
            string uncUSe = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_uncUseSecurity");
            bool uncUseSecurity = false;
            bool.TryParse(uncUSe, out uncUseSecurity);
            // Appends a trailing backslash so bare file names can be joined on. A null or empty
            // setting throws here, because Substring is given a start of Length - 1.
            if (uncFile.Substring(uncFile.Length - 1, 1) != @"\") { uncFile += @"\"; }

            if (uncUseSecurity)
            {
                // Listing, reading, outbox writes and source deletes in GetData all run inside
                // this using block, before the Impersonator is disposed.
                using (new Impersonator(uncUserName, uncDomain, uncPassword))
                {
                    DirectoryInfo info = new DirectoryInfo(uncFile);
                    FileInfo[] files = info.GetFiles();
                    // Only bare names are passed; GetData joins each one with uncFile.
                    data = GetData(files.Select(x => x.Name), uncFile);

                }

            }
            else
            {
                DirectoryInfo info = new DirectoryInfo(uncFile);
                FileInfo[] files = info.GetFiles();
                data = GetData(files.Select(x => x.Name), uncFile);

            }



            return data;

        }

        /// <summary>
        /// Connects with the configured FTP credentials, lists the remote folder and lets GetData
        /// download and delete over the same client, which is returned through ftp.
        /// </summary>
        private Dictionary<string, string> GetDataFromFTP(out FTPclient ftp)
        {
            //setting vars
            string ftpURL = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_ftpURL");
            string ftpUserName = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_ftpUserName");
            string ftpPassword = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_ftpPassword");
            string ftpFilePath = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_ftpFilePath");
            bool ftpUsePassive = true;
            // When the text does not parse, TryParse returns false and sets ftpUsePassive to
            // false. That is why the next line falls back to true explicitly instead of using the
            // out value.
            bool bflagUsePassive = bool.TryParse(ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_ftpUsePassive"), out ftpUsePassive);
            ftp = new FTPclient(ftpURL, ftpUserName, ftpPassword);
            ftp.UsePassive = bflagUsePassive ? ftpUsePassive : true;
            // Appends a trailing slash so listed names can be joined on. As with the share path,
            // an empty setting throws in Substring.
            if (ftpFilePath.Substring(ftpFilePath.Length - 1, 1) != "/") { ftpFilePath += "/"; }
            return GetData(ftp.ListDirectory(ftpFilePath), ftpFilePath, true, ftp);

        }

        /// <summary>
        /// Sends GET {base}/{agencyId}/fieldreports with a bearer token and returns the report
        /// numbers in the date window. Both dates are formatted as yyyyMMddHHmmss, so 14:05:09
        /// becomes the HHmmss part 140509.
        /// </summary>
        private List<string> GetReportNumbersFromWebService(string webServiceBaseUrl, string webServiceAgencyId, string webServiceAuthToken, DateTime startDate, DateTime endDate)
        {
            var restClient = new RestClient(webServiceBaseUrl);
            var restRequest = new RestRequest() { Resource = "{agencyId}/fieldreports" };
            restRequest.AddHeader("Authorization", string.Format("Bearer {0}", webServiceAuthToken));
            restRequest.AddHeader("Accept", "text/json");
            restRequest.AddParameter("agencyId", webServiceAgencyId, ParameterType.UrlSegment);
            restRequest.AddQueryParameter("fromDate", startDate.ToString("yyyyMMddHHmmss"));
            restRequest.AddQueryParameter("toDate", endDate.ToString("yyyyMMddHHmmss"));
            // Execute<List<string>> deserializes the response body into a list of strings.
            var restResponse = restClient.Execute<List<string>>(restRequest);

            // Any status other than 200 ends the pull by throwing the exception RestSharp stored
            // on the response.
            if (restResponse.StatusCode != HttpStatusCode.OK)
            {
                throw restResponse.ErrorException;
            }
            // Data is null when the body could not be deserialized into a list. The caller checks
            // for both null and empty.
            return restResponse.Data;
        }
        /// <summary>
        /// Exchanges the configured API key for a bearer token by calling v3/auth_token with the
        /// key as a path segment.
        /// </summary>
        private string GetAuthenticationTokenFromApi(string apiBaseUrl, string apiKey)
        {
            string token = null;
            var restClient = new RestClient(apiBaseUrl);
            var restRequest = new RestRequest() { Resource = "v3/auth_token/{refreshToken}" };
            restRequest.AddHeader("Accept", "text/json");
            restRequest.AddUrlSegment("refreshToken", apiKey);
            var restResponse = restClient.Execute(restRequest);
            // Returns null when there is no response or the body is empty. The status code is not
            // checked, so any non-empty body is taken as the token.
            if (restResponse != null && !string.IsNullOrEmpty(restResponse.Content))
            {
                // The body arrives as a JSON string, so the surrounding double quotes are
                // stripped. For example, "abc" in quotes gives abc.
                token = restResponse.Content.Trim(new char[] { '\"' });
            }
            return token;
        }

        /// <summary>
        /// Fetches the reports filed since the last saved pull, saves each one's XML and PDF to the
        /// temp folder, reads them through GetData, then saves the new pull time.
        /// </summary>
        private Dictionary<string, string> GetDataFromApi()
        {
            Dictionary<string, string> data = new Dictionary<string, string>();

            var webServiceBaseUrl = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_ApiEndpoint");
            var webServiceRefreshToken = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_ApiKey");
            var webServiceAgencyId = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_ApiAgencyID");
            var lastDownloadDate = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_ApiLastPullDate");
            // Stays DateTime.MinValue when no pull date is saved. A value that fails to parse also
            // leaves MinValue, because TryParse sets the default on failure.
            var lastApiTransactionTime = DateTime.MinValue;
            if (!string.IsNullOrEmpty(lastDownloadDate))
            {
                DateTime.TryParse(lastDownloadDate, out lastApiTransactionTime);
            }
            // On the first run the window starts at the current moment, so it covers almost
            // nothing. Later runs start one second after the saved end, so a report stamped at the
            // old end is not fetched twice: a saved 10:00:00 gives a window from 10:00:01 to now.
            var startDateTime = (lastApiTransactionTime == DateTime.MinValue) ? DateTime.Now : lastApiTransactionTime.AddSeconds(1);
            var endDateTime = DateTime.Now;

            // The same token is reused for the list call and for every form and print download
            // below.
            var webServiceAuthToken = GetAuthenticationTokenFromApi(webServiceBaseUrl, webServiceRefreshToken);

            // Both ends are converted to UTC before they are sent.
            var reportNumbers = GetReportNumbersFromWebService(webServiceBaseUrl, webServiceAgencyId, webServiceAuthToken, startDateTime.ToUniversalTime(), endDateTime.ToUniversalTime());
            if (reportNumbers != null && reportNumbers.Count > 0)
            {
                // Files are saved to the system temp folder, whose path already ends in a
                // separator, and GetData reads them and then deletes them from there.
                var tempPath = Path.GetTempPath();
                var dataPaths = SaveDataAndImagesToPathForReportNumbersFromWebService(webServiceBaseUrl, webServiceAuthToken, reportNumbers, tempPath);
                if (dataPaths != null && dataPaths.Count > 0)
                {
                    data = GetData(dataPaths, tempPath);
                }
            }
            // The end time is saved as local time in the default ToString format, which the
            // TryParse above reads back on the next run. It is saved even when no reports came
            // back. If anything above throws, it is not saved, and the next run asks for the same
            // window again.
            CitationServiceSettingSingleton.GetInstance().SetServiceSetting(DAOPrefix + "_ApiLastPullDate", endDateTime.ToString());


            return data;

        }

        /// <summary>
        /// For each report number not already seen, downloads the XML form data and the PDF print
        /// into savePath and returns the file names that were written.
        /// </summary>
        private List<string> SaveDataAndImagesToPathForReportNumbersFromWebService(string webServiceBaseUrl, string webServiceAuthToken, IEnumerable<string> reportNumbers, string savePath)
        {
            List<string> dataPaths = new List<string>();

            string outBoxPath = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_OutBox");
            foreach (var reportNumber in reportNumbers)
            {
                // Skips a report whose number.xml is already in the outbox or whose number is
                // already in the database. Passing false and empty credentials skips impersonation
                // for this check.
                if (!CitationExists(false, outBoxPath, string.Empty, string.Empty, string.Empty, reportNumber))
                {
                    // Only file names are collected, not full paths; GetData joins them with the
                    // temp path. The XML name ends in .xml and the PDF name in .pdf, which is how
                    // GetData tells them apart.
                    var dataPath = SaveFormDataForReportNumberToTempPath(webServiceBaseUrl, webServiceAuthToken, savePath, reportNumber);
                    if (!string.IsNullOrEmpty(dataPath))
                    {
                        dataPaths.Add(dataPath);
                    }
                    var imagePath = SaveImageForReportNumberToTempPath(webServiceBaseUrl, webServiceAuthToken, savePath, reportNumber);
                    if (!string.IsNullOrEmpty(imagePath))
                    {
                        dataPaths.Add(imagePath);
                    }
                }
            }
            return dataPaths;
        }
        /// <summary>
        /// Streams v3/form_data/{reportNumber}, requested as XML, into savePath as reportNumber.xml
        /// and returns that file name.
        /// </summary>
        private string SaveFormDataForReportNumberToTempPath(string webServiceBaseUrl, string webServiceAuthToken, string savePath, string reportNumber)
        {
            string writtenFilename = null;
            var filename = string.Format("{0}.xml", reportNumber);
            var path = Path.Combine(savePath, filename);
            // Deletes any old file of the same name first. OpenWrite does not truncate, so a
            // shorter new download would otherwise leave old bytes at the end.
            if (File.Exists(path))
            {
                File.Delete(path);
            }
            using (var writer = File.OpenWrite(path))
            {

                var restClient = new RestClient(webServiceBaseUrl);
                var restRequest = new RestRequest() { Resource = "v3/form_data/{reportNumber}" };
                restRequest.AddHeader("Authorization", string.Format("Bearer {0}", webServiceAuthToken));
                restRequest.AddHeader("Accept", "application/xml");
                restRequest.AddUrlSegment("reportNumber", reportNumber);
                // ResponseWriter copies the body straight into the open file instead of buffering
                // it in memory.
                restRequest.ResponseWriter = (responseStream) => responseStream.CopyTo(writer);
                restClient.DownloadData(restRequest);
                // OpenWrite has already created the file, so this check passes once the open
                // succeeded, whatever the download wrote.
                if (File.Exists(path))
                {
                    writtenFilename = filename;
                }
            }
            return writtenFilename;
        }
        /// <summary>
        /// Same steps as the form download, but fetches v3/form_print/{reportNumber}?format=pdf
        /// into reportNumber.pdf.
        /// </summary>
        private string SaveImageForReportNumberToTempPath(string webServiceBaseUrl, string webServiceAuthToken, string savePath, string reportNumber)
        {
            string writtenFilename = null;
            var filename = string.Format("{0}.pdf", reportNumber);
            var path = Path.Combine(savePath, filename);
            if (File.Exists(path))
            {
                File.Delete(path);
            }
            using (var writer = File.OpenWrite(path))
            {
                var restClient = new RestClient(webServiceBaseUrl);
                var restRequest = new RestRequest() { Resource = "v3/form_print/{reportNumber}" };
                restRequest.AddHeader("Authorization", string.Format("Bearer {0}", webServiceAuthToken));
                restRequest.AddUrlSegment("reportNumber", reportNumber);
                restRequest.AddQueryParameter("format", "pdf");
                restRequest.ResponseWriter = (responseStream) => responseStream.CopyTo(writer);
                restClient.DownloadData(restRequest);
                if (File.Exists(path))
                {
                    writtenFilename = filename;
                }
            }
            return writtenFilename;
        }
        /// <summary>
        /// Reads each .xml entry in paths from mainPath, over FTP or from disk, and keys its text
        /// by the joined path. Each record is copied to the outbox before its source is deleted,
        /// and the .pdf entries from the same listing are moved afterwards.
        /// </summary>
        private Dictionary<string, string> GetData(IEnumerable<string> paths, string mainPath, bool useFTP = false, FTPclient ftp = null)
        {

            Dictionary<string, string> data = new Dictionary<string, string>();
            string record = string.Empty;
            string path;
            // The extension test is case-insensitive, so "A.XML" is read too. All other entries
            // are left to the image step or ignored.
            foreach (var file in paths.Where(x => x.ToLower().EndsWith(".xml")))
            {
                // Path.Combine adds a separator only when mainPath lacks one. Every caller passes
                // a path that already ends in a separator, so this is plain concatenation.
                path = Path.Combine(mainPath, file);
                record = string.Empty;
                if (useFTP)
                {
                    // A file that fails to download or read is skipped and left at the source,
                    // because the delete below is never reached.
                    try { record = ftp.DownloadToMemory(path); } catch { continue; }
                }
                else
                {
                    try { record = File.ReadAllText(path); } catch { continue; }
                }

                // Dictionary.Add throws if the same joined path comes up twice in paths.
                data.Add(path, record);
                // The outbox copy is written before the source is deleted. If that write throws,
                // the exception leaves GetData and the source file stays for the next run.
                WriteDataToOutBox(record, file);

                CleanUpFiles(path, useFTP, ftp);

            }

            // Images are handled only after all XML records, using the original listing.
            ProcessImagesFromMainToOutBox(mainPath, paths, useFTP, ftp);

            return data;

        }

        /// <summary>
        /// Deletes a source file over FTP or from disk. Failures are swallowed, so a file that
        /// cannot be removed stays in place and is read again on the next run.
        /// </summary>
        private void CleanUpFiles(string path, bool useFtp, FTPclient ftp)
        {
            try
            {
                //clean-up
                if (useFtp)
                {
                    ftp.FtpDelete(path);
                }
                else
                {
                    File.Delete(path);
                }
            }
            catch { }
        }

        /// <summary>
        /// Turns each path and XML pair into a CitationEntity. A record that throws gets an error
        /// text file in the error folder, and its outbox files are moved there too.
        /// </summary>
        private List<CitationEntity> GetCitationsFromData(Dictionary<string, string> data, bool useFTP, FTPclient ftp)
        {
            bool getSignatures = false;
            if (!Boolean.TryParse(CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_getSignatures"), out getSignatures))
            {
                getSignatures = false;
            }

            List<CitationEntity> lstCitations = new List<CitationEntity>();
            CitationEntity citationEntity = null;

            //to handle errors
            string outbox = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_OutBox");
            string errorBox = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_ErrorBox");


            foreach (var record in data)
            {
                try
                {
                    citationEntity = GetCitationEntityFromString(record.Key, record.Value, getSignatures, useFTP, ftp);
                }
                catch (Exception ex)
                {
                    // The error file name takes the text after the last backslash or forward
                    // slash, so share and FTP keys both give just the file name.
                    using (StreamWriter outputFile = new StreamWriter(errorBox + record.Key.Substring(record.Key.LastIndexOfAny(new[] { '\\', '/' }) + 1) + ".error.txt"))
                    {
                        // The error file holds the message, a blank line, then the full exception
                        // text with its stack trace.
                        outputFile.WriteLine(ex.Message);
                        outputFile.WriteLine("");
                        outputFile.WriteLine(ex.ToString());
                    }

                    // Then tries to move this record's outbox copy and its .tif into the error
                    // folder. Any failure there is ignored.
                    try
                    {
                        DirectoryInfo uncInfoOut = new DirectoryInfo(outbox);
                        FileInfo[] uncFilesOut = uncInfoOut.GetFiles();
                        // Takes the base name in lower case, for example C:\in\ABC123.XML gives
                        // abc123.
                        string xmlFileName = record.Key.Substring(record.Key.LastIndexOfAny(new[] { '\\', '/' }) + 1).ToLower().Replace(".xml", "");

                        // Picks the first outbox file whose lower-cased name starts with that base
                        // and does not end in .tif, such as the timestamped _data_ copy that
                        // WriteDataToOutBox made.
                        var fileEqual = uncFilesOut.Where(x => x.Name.ToLower().StartsWith(xmlFileName) && !x.Name.ToLower().EndsWith(".tif")).FirstOrDefault();
                        if (fileEqual != null)
                        {
                            // The copy is moved under the record's original file name, not its
                            // outbox name.
                            File.Move(fileEqual.FullName, errorBox + record.Key.Substring(record.Key.LastIndexOfAny(new[] { '\\', '/' }) + 1));
                        }
                        // If no matching .tif is in the outbox, this Move throws and the empty
                        // catch ends the attempt.
                        File.Move(outbox + record.Key.Substring(record.Key.LastIndexOfAny(new[] { '\\', '/' }) + 1).ToLower().Replace(".xml", ".tif"), errorBox + record.Key.Substring(record.Key.LastIndexOfAny(new[] { '\\', '/' }) + 1).ToLower().Replace(".xml", ".tif"));
                    }
                    catch
                    {

                    }
                    // A failed record adds nothing to the returned list.
                    continue;
                }
                // The image path is built from the outbox setting and the citation number, which
                // matches the number.pdf name that the API download saves.
                citationEntity.CitationTifFileName = outbox + citationEntity.CitationNumber + ".pdf";

                if (citationEntity != null)
                {
                    lstCitations.Add(citationEntity);
                }

            }
            return lstCitations;
        }

        /// <summary>
        /// Deserializes one XML record into a Form and maps its sections onto a new CitationEntity,
        /// filling agency and jurisdiction from override and default settings.
        /// </summary>
        private CitationEntity GetCitationEntityFromString(string path, string record, bool getSignatures = false, bool useFTP = false, FTPclient ftp = null)
        {
            // A deserialize failure throws into the caller's catch, which files the record as an
            // error.
            Form form = FENRIZAXmlSerialization.Deserialize<Form>(record);

            string strTempCourtTypeID = (CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_courttypeid") ?? "").Trim();
            int intTempCourtTypeID = 0;
            Int32.TryParse(strTempCourtTypeID, out intTempCourtTypeID);

            string createRealCase = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_CreateRealCase");
            bool createRealCaseBool = false;
            Boolean.TryParse(createRealCase, out createRealCaseBool);
            // CreatePendingCase is the opposite of the CreateRealCase setting, so it is true
            // unless that setting parses as true.
            CitationEntity citationEntity = new CitationEntity()
            {
                RawImportData = record,
                UpdateType = "A",
                CreatePendingCase = !createRealCaseBool
            };

            // With a null form, the entity keeps only the raw text and the flags set above, and
            // the caller still adds it.
            if (form != null)
            {

                //Setup the basic information record information
                if (form.FormMetaData != null)
                {
                    citationEntity.CitationNumber = form.FormMetaData.FormNumber;
                    citationEntity.CitationDate = form.FormMetaData.IncidentDate;
                    citationEntity.ViolationDate = form.FormMetaData.IncidentDate;
                    citationEntity.Agency = form.FormMetaData.CustomerId;
                }

                //Added a check so the value can be deafulted if needed.
                string strDefaultAgency = (CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_defaultagency") ?? "").Trim();
                string strUseAgency = (CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_useagency") ?? "").Trim();
                // A non-empty _useagency overrides the form's CustomerId. The default applies only
                // when the result is still empty: with useagency blank, CustomerId empty and
                // defaultagency 12, the agency becomes 12.
                if (!string.IsNullOrEmpty(strUseAgency))
                {
                    citationEntity.Agency = strUseAgency;
                }

                //Set the default if the value is empty or null
                if (string.IsNullOrEmpty(citationEntity.Agency))
                {
                    citationEntity.Agency = strDefaultAgency;
                }


                //Repeat the process for the Jurisdiction Number.
                string strDefaultJurisdiction = (CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_defaultjurisdiction") ?? "").Trim();
                string strUseJurisdiction = (CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_usejurisdiction") ?? "").Trim();
                // The form supplies no jurisdiction, so it ends up as the override when one is
                // set, and otherwise as the default.
                if (!string.IsNullOrEmpty(strUseJurisdiction))
                {
                    citationEntity.JurisdictionNumber = strUseJurisdiction;
                }

                //Set the default if the value is empty or null
                if (string.IsNullOrEmpty(citationEntity.JurisdictionNumber))
                {
                    citationEntity.JurisdictionNumber = strDefaultJurisdiction;
                }


                //Set the Officer information record information.
                ProcessFormOfficer(citationEntity, form.Officer);


                //Setup the basic DriverInfo record information
                ProcessFormDefendant(citationEntity, form.Defendant);


                //Setup the basic VehicleInfo record information
                ProcessFormVehicle(citationEntity, form.Vehicle);


                //Setup the ViolationInfo record information
                ProcessFormLocation(citationEntity, form.Location);


                //Setup the Court information record information
                ProcessFormCourt(citationEntity, form.Court);


                //Setup the Crash information record information
                ProcessFormIncidentConditions(citationEntity, form.IncidentConditions);


                // Court runs after Defendant on purpose: Defendant resets CriminalIndicator, then
                // Court sets it from the arrest date. Location and Violation change nothing when
                // their section is missing, while the other steps reset their fields first.
                ProcessFormViolation(citationEntity, form.Violation);
            }

            return citationEntity;
        }
        /// <summary>
        /// Blanks the second and third officer fields every time, since the form carries one
        /// officer. It then copies the badge number and name parts, and clears OfficerName.
        /// </summary>
        private void ProcessFormOfficer(CitationEntity pCitationEntity, FormOfficer pFormOfficer)
        {
            if (pCitationEntity != null)
            {
                //Clear the values for Second and Third officer.
                pCitationEntity.Officer2IDNumber = string.Empty;
                pCitationEntity.Officer2Name = string.Empty;
                pCitationEntity.Officer3IDNumber = string.Empty;
                pCitationEntity.Officer3Name = string.Empty;

                if (pFormOfficer != null)
                {
                    pCitationEntity.OfficerBadgeNumber = pFormOfficer.BadgeNumber;
                    pCitationEntity.OfficerFirstName = pFormOfficer.FirstName;
                    pCitationEntity.OfficerMiddleName = pFormOfficer.MiddleName;
                    pCitationEntity.OfficerLastName = pFormOfficer.LastName;
                    pCitationEntity.OfficerName = string.Empty;
                }
            }
        }

        /// <summary>
        /// Resets the licence expiry year and the criminal flag, then copies the defendant's name,
        /// body details, licence and address. A lookup field is copied from its Code only when the
        /// lookup is present; otherwise the entity's value is left as it was.
        /// </summary>
        private void ProcessFormDefendant(CitationEntity pCitationEntity, FormDefendant pFormDefendant)
        {
            if (pCitationEntity != null)
            {
                pCitationEntity.DLExpiredYear = 0;
                pCitationEntity.CriminalIndicator = false;

                if (pFormDefendant != null)
                {
                    pCitationEntity.FirstName = pFormDefendant.FirstName;
                    pCitationEntity.MiddleName = pFormDefendant.MiddleName;
                    pCitationEntity.LastName = pFormDefendant.LastName;
                    // DOB is left unchanged when the form has no date of birth.
                    if (pFormDefendant.DateOfBirth.HasValue)
                    {
                        pCitationEntity.DOB = pFormDefendant.DateOfBirth.Value;
                    }
                    if (pFormDefendant.Gender != null)
                    {
                        pCitationEntity.Gender = pFormDefendant.Gender.Code;
                    }
                    if (pFormDefendant.Race != null)
                    {
                        pCitationEntity.Race = pFormDefendant.Race.Code;
                    }
                    pCitationEntity.Weight = pFormDefendant.Weight;
                    pCitationEntity.Height = pFormDefendant.Height;
                    if (pFormDefendant.EyeColor != null)
                    {
                        pCitationEntity.EyeColor = pFormDefendant.EyeColor.Code;
                    }
                    if (pFormDefendant.HairColor != null)
                    {
                        pCitationEntity.HairColor = pFormDefendant.HairColor.Code;
                    }
                    if (pFormDefendant.DriversLicenseClass != null)
                    {
                        pCitationEntity.DriversLicenseClass = pFormDefendant.DriversLicenseClass.Code;
                    }
                    pCitationEntity.DriversLicenseNumber = pFormDefendant.DriversLicenseNumber;
                    if (pFormDefendant.DriversLicenseState != null)
                    {
                        pCitationEntity.DriversLicenseState = pFormDefendant.DriversLicenseState.Code;
                    }
                    if (pFormDefendant.ExpiryDate.HasValue)
                    {
                        // Keeps only the Year part of ExpiryDate; without a date the year stays 0
                        // from the reset above.
                        pCitationEntity.DLExpiredYear = pFormDefendant.ExpiryDate.Value.Year;
                    }
                    pCitationEntity.Address1 = pFormDefendant.AddressStreet;
                    pCitationEntity.City = pFormDefendant.AddressCity;
                    if (pFormDefendant.AddressState != null)
                    {
                        pCitationEntity.State = pFormDefendant.AddressState.Code;
                    }
                    pCitationEntity.Zip = pFormDefendant.AddressZipCode;
                    pCitationEntity.Phone = pFormDefendant.PhoneNumber;
                    // The same number goes into both Phone and Telephone.
                    pCitationEntity.Telephone = pFormDefendant.PhoneNumber;
                }
            }
        }

        /// <summary>
        /// Clears owner, address, type and the passenger flag, then fills vehicle fields from the
        /// form. Commercial, hazmat and passenger are yes or no lookups turned into booleans.
        /// </summary>
        private void ProcessFormVehicle(CitationEntity pCitationEntity, FormVehicle pFormVehicle)
        {
            if (pCitationEntity != null)
            {
                pCitationEntity.VehicleOwner = string.Empty;
                pCitationEntity.VehicleAddress = string.Empty;
                pCitationEntity.VehicleType = string.Empty;
                pCitationEntity.Passenger16 = false;

                if (pFormVehicle != null)
                {
                    if (pFormVehicle.Type != null)
                    {
                        pCitationEntity.VehicleType = pFormVehicle.Type.Code;
                    }
                    if (pFormVehicle.CommercialVehicle != null)
                    {
                        pCitationEntity.CommercialVehicle = GetBooleanForCodeAndDescriptionFlags(pFormVehicle.CommercialVehicle.Code, pFormVehicle.CommercialVehicle.Description);
                    }
                    if (pFormVehicle.Hazmat != null)
                    {
                        pCitationEntity.HazardousMaterials = GetBooleanForCodeAndDescriptionFlags(pFormVehicle.Hazmat.Code, pFormVehicle.Hazmat.Description);
                    }
                    if (pFormVehicle.Passenger != null)
                    {
                        pCitationEntity.Passenger16 = GetBooleanForCodeAndDescriptionFlags(pFormVehicle.Passenger.Code, pFormVehicle.Passenger.Description);
                    }
                    if (pFormVehicle.Color != null)
                    {
                        pCitationEntity.VehicleColor = pFormVehicle.Color.Code;
                    }
                    pCitationEntity.VehicleYear = pFormVehicle.Year;
                    pCitationEntity.VehicleTagExpirationYear = pFormVehicle.RegistrationYear;
                    if (pFormVehicle.Make != null)
                    {
                        pCitationEntity.VehicleMake = pFormVehicle.Make.Code;
                    }
                    pCitationEntity.VehicleTagNumber = pFormVehicle.RegistrationNumber;
                    if (pFormVehicle.RegistrationState != null)
                    {
                        pCitationEntity.VehicleState = pFormVehicle.RegistrationState.Code;
                    }
                }
            }
        }


        /// <summary>
        /// Uses Code, falling back to Description only when Code is null or empty. Only yes or y in
        /// any case give true; no, n, any other text and both empty give false. For example, Code
        /// "" with Description "YES" gives true, and Code "N" with Description "Yes" gives false.
        /// Text is not trimmed here, so " y" gives false.
        /// </summary>
        private bool GetBooleanForCodeAndDescriptionFlags(string pCode, string pDescription)
        {
            bool returnValue = false;
            string strTempValue = pCode;
            if (string.IsNullOrEmpty(strTempValue))
            {
                strTempValue = pDescription;
            }
            if (!string.IsNullOrEmpty(strTempValue))
            {
                switch (strTempValue.ToLower())
                {
                    case "no":
                    case "n":
                        returnValue = false;
                        break;
                    case "yes":
                    case "y":
                        returnValue = true;
                        break;

                }

            }
            return returnValue;
        }
        /// <summary>
        /// Copies county, city and street descriptions, the direction flags, mileage and mile post.
        /// It does nothing when either argument is null.
        /// </summary>
        private void ProcessFormLocation(CitationEntity pCitationEntity, FormLocation pFormLocation)
        {
            if (pCitationEntity != null && pFormLocation != null)
            {
                if (pFormLocation.County != null)
                {
                    pCitationEntity.ViolationCountyName = pFormLocation.County.Description;
                }
                if (pFormLocation.City != null)
                {
                    pCitationEntity.ViolationCityName = pFormLocation.City.Description;
                }
                ProcessFormLocationDirection(pCitationEntity, pFormLocation.Direction);
                // Miles that are missing or not a whole number give 0, so "2.5" becomes 0.
                int intTemp = 0;
                if (!string.IsNullOrEmpty(pFormLocation.Miles))
                {
                    Int32.TryParse(pFormLocation.Miles, out intTemp);
                }
                pCitationEntity.DistanceMiles = intTemp;
                pCitationEntity.MileNo = pFormLocation.MilePost;
                if (pFormLocation.Street != null)
                {
                    pCitationEntity.ViolationLocation = pFormLocation.Street.Description;
                }
            }
        }

        /// <summary>
        /// Clears all four direction flags, then sets at most one of them from the direction Code.
        /// </summary>
        private void ProcessFormLocationDirection(CitationEntity pCitationEntity, FormLocationDirection pFormLocationDirection)
        {
            if (pCitationEntity != null)
            {
                pCitationEntity.DirectionN = false;
                pCitationEntity.DirectionS = false;
                pCitationEntity.DirectionE = false;
                pCitationEntity.DirectionW = false;
                if (pFormLocationDirection != null && !string.IsNullOrEmpty(pFormLocationDirection.Code))
                {
                    string strTempValue = pFormLocationDirection.Code;
                    if (string.IsNullOrEmpty(strTempValue))
                    {
                        strTempValue = pFormLocationDirection.Description;
                    }
                    if (!string.IsNullOrEmpty(strTempValue))
                    {
                        // The code is trimmed and lower-cased, so " North " and "N" both set
                        // DirectionN. Any other text leaves all four flags false.
                        switch (strTempValue.Trim().ToLower())
                        {
                            case "n":
                            case "north":
                                pCitationEntity.DirectionN = true;
                                break;
                            case "s":
                            case "south":
                                pCitationEntity.DirectionS = true;
                                break;
                            case "e":
                            case "east":
                                pCitationEntity.DirectionE = true;
                                break;
                            case "w":
                            case "west":
                                pCitationEntity.DirectionW = true;
                                break;
                        }

                    }

                }
            }
        }

        /// <summary>
        /// Resets the court fields, then sets them from the form. A present ArrestDate marks the
        /// citation criminal and requires a criminal appearance; without one, an infraction
        /// appearance is required instead. For example, ArrestDate null gives CriminalIndicator
        /// false and InfractionCourtAppearanceRequired true.
        /// </summary>
        private void ProcessFormCourt(CitationEntity pCitationEntity, FormCourt pFormCourt)
        {
            if (pCitationEntity != null)
            {
                pCitationEntity.CourtHouse = string.Empty;
                pCitationEntity.CourtAddressLine1 = string.Empty;
                pCitationEntity.CourtAddressLine2 = string.Empty;
                // DateTime.MinValue stands for no appearance date; it is replaced only when the
                // form has one.
                pCitationEntity.CourtDate = DateTime.MinValue;
                pCitationEntity.CriminalCourtAppearanceRequired = false;
                pCitationEntity.InfractionCourtAppearanceRequired = false;
                if (pFormCourt != null)
                {
                    if (pFormCourt.Name != null)
                    {
                        pCitationEntity.CourtHouse = pFormCourt.Name.Description;
                    }
                    pCitationEntity.CriminalIndicator = pFormCourt.ArrestDate.HasValue;
                    if (pCitationEntity.CriminalIndicator)
                    {
                        pCitationEntity.CriminalCourtAppearanceRequired = true;
                    }
                    else
                    {
                        pCitationEntity.InfractionCourtAppearanceRequired = true;
                    }
                    if (pFormCourt.AppearanceDate.HasValue)
                    {
                        pCitationEntity.CourtDate = pFormCourt.AppearanceDate.Value;
                    }
                    if (pFormCourt.State != null)
                    {
                        pCitationEntity.CourtState = pFormCourt.State.Code;
                    }
                    if (pFormCourt.City != null)
                    {
                        pCitationEntity.CourtCity = pFormCourt.City.Description;
                    }
                    pCitationEntity.CourtZip = pFormCourt.ZipCode;
                    if (pFormCourt.LicenseDisplayed != null)
                    {
                        pCitationEntity.InPossOfLicense = GetBooleanForCodeAndDescriptionFlags(pFormCourt.LicenseDisplayed.Code, pFormCourt.LicenseDisplayed.Description);
                    }
                }
            }
        }

        /// <summary>
        /// Clears the crash and injury flags, then sets crash, injury and fatality from yes or no
        /// lookups. Only the first RoadSurface entry is used for RoadCd.
        /// </summary>
        private void ProcessFormIncidentConditions(CitationEntity pCitationEntity, FormIncidentConditions pFormIncidentConditions)
        {
            if (pCitationEntity != null)
            {
                pCitationEntity.Crash = false;
                pCitationEntity.Injury = false;
                pCitationEntity.SeriousInjury = false;
                pCitationEntity.FatalInjury = false;
                if (pFormIncidentConditions != null)
                {
                    if (pFormIncidentConditions.Accident != null)
                    {
                        pCitationEntity.Crash = GetBooleanForCodeAndDescriptionFlags(pFormIncidentConditions.Accident.Code, pFormIncidentConditions.Accident.Description);
                    }
                    if (pFormIncidentConditions.Injury != null)
                    {
                        pCitationEntity.Injury = GetBooleanForCodeAndDescriptionFlags(pFormIncidentConditions.Injury.Code, pFormIncidentConditions.Injury.Description);
                    }
                    if (pFormIncidentConditions.Fatality != null)
                    {
                        pCitationEntity.FatalInjury = GetBooleanForCodeAndDescriptionFlags(pFormIncidentConditions.Fatality.Code, pFormIncidentConditions.Fatality.Description);
                    }
                    if (pFormIncidentConditions.RoadSurface != null && pFormIncidentConditions.RoadSurface.Length > 0)
                    {
                        pCitationEntity.RoadCd = pFormIncidentConditions.RoadSurface[0].Code;
                    }
                }
            }
        }

        /// <summary>
        /// Copies the violation code into both ViolationCode and StatuteNumber, along with the
        /// description, speeds and remarks.
        /// </summary>
        private void ProcessFormViolation(CitationEntity pCitationEntity, FormViolation pFormViolation)
        {
            if (pCitationEntity != null && pFormViolation != null)
            {
                pCitationEntity.ViolationCode = pFormViolation.ViolationCode;
                pCitationEntity.StatuteNumber = pFormViolation.ViolationCode;
                pCitationEntity.StatuteDescription = pFormViolation.Description;
                pCitationEntity.ActualSpeed = pFormViolation.ActualSpeed;
                pCitationEntity.PostedSpeed = pFormViolation.PostedSpeed;
                if (!string.IsNullOrEmpty(pFormViolation.DuiTestResult))
                {
                    decimal decTemp = 0;
                    // Parsed with the current culture; text that fails gives a BAC of 0. At 0.08
                    // or more BAL08OrAbove is set, so "0.081" sets it and "0.079" does not. The
                    // flag is only ever set to true here.
                    decimal.TryParse(pFormViolation.DuiTestResult, out decTemp);
                    pCitationEntity.BAC = decTemp;
                    if (decTemp >= .08m)
                    {
                        pCitationEntity.BAL08OrAbove = true;
                    }
                }
                pCitationEntity.Comments = pFormViolation.Remarks;
            }
        }



        /// <summary>
        /// Copies each .pdf entry (case-insensitive) from mainPath into the outbox under its bare
        /// file name, then deletes the source. An empty outbox setting skips every image and leaves
        /// them at the source.
        /// </summary>
        private void ProcessImagesFromMainToOutBox(string mainPath, IEnumerable<string> paths, bool useFTP = false, FTPclient ftp = null)
        {
            // set properties to place file in the right location
            string path = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_OutBox");
            if (path != string.Empty)
            {
                string destPath = string.Empty;

                string fullMainPath = string.Empty;
                MemoryStream imageMemory = null;
                byte[] imageBytes = null;

                foreach (var file in paths.Where(x => x.ToLower().EndsWith(".pdf")))
                {
                    fullMainPath = Path.Combine(mainPath, file);
                    // Plain concatenation, so the outbox setting must end in a separator; unlike
                    // WriteDataToOutBox, this method does not add one.
                    destPath = path + file;

                    if (useFTP)
                    {
                        // A failed download or read skips this file and leaves it at the source.
                        try { imageMemory = ftp.DownloadToMemoryStream(fullMainPath); } catch { continue; }
                        if (imageMemory != null)
                        {
                            File.WriteAllBytes(destPath, imageMemory.ToArray());
                            imageMemory.Dispose();
                            imageMemory = null;
                        }
                    }
                    else
                    {
                        try { imageBytes = File.ReadAllBytes(fullMainPath); } catch { continue; }
                        // File.WriteAllBytes overwrites any outbox file of the same name.
                        File.WriteAllBytes(destPath, imageBytes);
                        Array.Resize(ref imageBytes, 0);
                        imageBytes = null;
                    }
                    // The source is deleted only after the copy step. Delete failures are
                    // swallowed.
                    try
                    {
                        //clean-up
                        if (useFTP)
                        {
                            ftp.FtpDelete(fullMainPath);
                        }
                        else
                        {
                            File.Delete(fullMainPath);
                        }
                    }
                    catch { }
                }
            }
        }
        /// <summary>
        /// Writes one XML record to the outbox, either under a name derived from its original name
        /// or under a timestamped name. Blank or whitespace-only data writes nothing.
        /// </summary>
        private void WriteDataToOutBox(string data, string filePrefix)
        {
            if((data??"").Trim()=="")
            {
                return;
            }
            string path = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_OutBox");
            if (path != string.Empty)
            {
                // Appends a backslash so the file name can be joined on.
                if (path.Substring(path.Length - 1, 1) != @"\") { path += @"\"; }

                string outputFile = path + filePrefix;

                // This key is read without DAOPrefix.
                string keepOriginalFileName = CitationServiceSettingSingleton.GetInstance().GetServiceSetting("KeepOriginalFileName");
                bool bKeepOriginalFileName = false;
                Boolean.TryParse(keepOriginalFileName, out bKeepOriginalFileName);

                if (bKeepOriginalFileName)
                {
                    // With KeepOriginalFileName set, a name ending in fcit that has no dot has
                    // fcit replaced by .cit, so ABCfcit becomes ABC.cit. The dot test looks at the
                    // whole path, including the outbox folder, and any other name is kept as it
                    // is.
                    if (outputFile.EndsWith("fcit") && !outputFile.Contains("."))
                    {
                        outputFile = outputFile.Replace("fcit", ".cit");
                    }
                }
                else
                {
                    // Otherwise a timestamp is appended: ABC.xml becomes ABC.xml_data_ followed by
                    // yyyy-MM-dd HH-mm-ss-fff and .txt. Names therefore differ only if the writes
                    // are at least a millisecond apart.
                    outputFile = outputFile + "_data_" + DateTime.Now.ToString("yyyy-MM-dd HH-mm-ss-fff") + ".txt";
                }

                // send the record to the outbox
                using (StreamWriter writer = new StreamWriter(outputFile))
                {
                    writer.WriteLine(data);
                }

            }

        }

        /// <summary>
        /// Reports whether citationNumber.xml exists in the folder, optionally checked under
        /// impersonation, or whether the database already holds the number. The database is asked
        /// only when the file check finds nothing.
        /// </summary>
        private bool CitationExists(bool uncUseSecurity, string uncFile, string uncUserName, string uncDomain, string uncPassword, string citationNumber)
        {
            bool citationExists = false;
            if (uncUseSecurity)
            {
                using (new Impersonator(uncUserName, uncDomain, uncPassword))
                {
                    if (File.Exists(Path.Combine(uncFile, citationNumber + ".xml")))
                    {
                        citationExists = true;
                    }
                }
            }
            else
            {
                if (File.Exists(Path.Combine(uncFile, citationNumber + ".xml")))
                {
                    citationExists = true;
                }
            }
            if (!citationExists)
            {
                // A new CitationImport is created and disposed for each check.
                using (var db = new CitationImport())
                {
                    citationExists = db.DoesCitationNumberAlreadyExistsInDB(new CitationEntity() { CitationNumber = citationNumber });
                }
            }
            return citationExists;
        }
    }
}
