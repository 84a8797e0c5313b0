/*
 * Exchanges foreclosure case data with an auction service over FTP and applies the results to the
 * court case records. Send reads pending cases from the database, loads their parties, fees,
 * dispositions and details, serializes each case to an XML file, uploads it and records success or
 * failure per case. Receive lists the remote download folder, fetches files whose names start with
 * auc, defaults, pmt or payment, and saves each one locally. It then deletes the remote copy and
 * dispatches on the prefix: result files update cases, events, foreclosure sale amounts, bidder
 * parties and deposit transactions, while payment files become case fees, a payment transaction, a
 * PDF receipt on the docket and GL detail updates. Behaviour is steered by service settings read
 * through the connection string, and every processed file ends with a refresh of transaction
 * records for the configured cashier.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.Xml.Serialization;
using RenreTia.Core;
using System.IO;
using System.Data;
using System.Windows.Forms;
using System.Xml;
using RenreTia.Business;
using RenreTia.Data;
using FENRIZA.Court.Business;
using FENRIZA.AppServices.Logs;
using FENRIZA.AppServices.Utility;
using FENRIZA.AppServices.FTP;
using FENRIZA.SharedRemoting;
using FENRIZA;
using CrystalDecisions.CrystalReports.Engine;
using CrystalDecisions.Shared;

namespace RenreTia.Business
{
    /// <summary>
    /// Holds one configuration and one cached FTP setting object for its lifetime, so a single
    /// instance can run Process repeatedly. Every database write in the receive path happens under
    /// a fresh cGlobal that is logged in as the cashier, or as admin when no cashier is set.
    /// </summary>
    public class Auction : BaseBusiness
    {
        /// <summary>
        /// Supplies the FTP address, credentials and key, the upload and download folders, a second
        /// XML folder, and the root node name and namespace used when serializing outgoing files.
        /// </summary>
        private Config config;
        /// <summary>
        /// Read from the XMLFilePath service setting. CreateFile appends the file name to it by
        /// plain string concatenation, so the configured value must end with a path separator for
        /// outgoing files to land inside the folder, whereas SendFileToAuction and
        /// ProcessDownloadedFile join it with Path.Combine.
        /// </summary>
        private string XMLFilePath = string.Empty;
        private string FTPUsername = "<FTP_USERNAME>";
        private string FTPPassword = "<FTP_PASSWORD>";
        /// <summary>
        /// Built once on first access from config and cached in _ftpSettings, so configuration
        /// changes after that are not picked up by this instance. FTPSecure and FTPUsePassive go
        /// through Convert.ToBoolean, so a value it cannot convert throws on the first FTP call
        /// rather than in the constructor.
        /// </summary>
        private FTPSettings FTPSettings
        {
            get { return _ftpSettings ?? (_ftpSettings = FTPSettings.Create(config.FTPAddress,
                                                                       config.FTPUserName,
                                                                       config.FTPPassword,
                                                                       config.FTPSSHKey,
                                                                       Convert.ToBoolean(config.FTPSecure),
                                                                       Convert.ToBoolean(config.FTPUsePassive), 
                                                                       config.FTPSecureType,config.FTPCertificate)); }
        }
        /// <summary>
        /// Eight fee keys in a fixed order. ProcessPaymentFilePayment walks them in this order,
        /// maps each to one amount on the payment item, and uses the key, optionally suffixed with
        /// the court type code, as the name of the service setting that holds the fee code, so this
        /// order is also the order in which case fees are created.
        /// </summary>
        private List<string> RenreTiaFeeTypes
        {
            get { return renreTiaFeeTypes ?? (renreTiaFeeTypes = new List<string>() { "SaleFee", "ClerkFee", "ClerkFee3Percent", "AuctionFee", "DocStamps", "AuctionBalance", "DepositAmount", "Amount" }); }
        }
        /// <summary>
        /// Same shape as the message box delegate that cGlobal accepts, letting MessageBoxHandler
        /// stand in for a dialog.
        /// </summary>
        public delegate DialogResult ShowMessageBox(string message, string title, MessageBoxButtons buttons,
                                MessageBoxIcon icon);

        /// <summary>
        /// Lets the business layer run unattended: any prompt it raises is written to the service
        /// log as information and answered with OK, so code that waits on a user choice always
        /// takes the OK path.
        /// </summary>
        private DialogResult MessageBoxHandler(string message, string title, MessageBoxButtons buttons,
                               MessageBoxIcon icon)
        {
            WriteLog("MESSAGE BOX", "Title:" + title, message, ServiceLog.ActionResultType.INFORMATION);

            return DialogResult.OK;
        }
        /// <summary>
        /// Cache behind CashierID; zero or below means not yet read or not set.
        /// </summary>
        private int _cashierID;

        private FTPSettings _ftpSettings;

        private List<string> renreTiaFeeTypes;
        
        /// <summary>
        /// Reads the folder and credential settings once; later changes to these settings need a
        /// new instance.
        /// </summary>
        public Auction(ConnectionInfo connection, string serviceName)
            : base(connection, serviceName)
        {
            config = new Config(connection);
            XMLFilePath = Settings.AsString(Connection.ConnectionString, "XMLFilePath", "");
            FTPUsername = Settings.AsString(Connection.ConnectionString, "FTPUserName", "");
            FTPPassword = Settings.AsString(Connection.ConnectionString, "FTPPassword", "");
        }



        /// <summary>
        /// Re-reads the CashierID setting on every access while the cached value is zero or below,
        /// so a missing setting is queried again each time and comes back as 0. Callers treat 0 as
        /// "log in as admin" and still stamp 0 as the cashier on transactions and documents. An
        /// exception from the settings read is logged and also leaves 0.
        /// </summary>
        int CashierID
        {
            get
            {
                if (_cashierID <= 0)
                {
                    try
                    {
                        _cashierID = Settings.AsInt32(Connection.ConnectionString, "CashierID", 0);
                    }
                    catch
                    {
                        WriteLog("GET CASHIER ID", "ServiceSetting: CashierID", "Does Not Exist or is Not Set",
                                 ServiceLog.ActionResultType.ERROR);
                    }
                }
                return _cashierID;
            }
        }

        
        /// <summary>
        /// Runs the receive processing for one fixed file name, which must already be in the
        /// XMLFilePath folder; no FTP access happens.
        /// </summary>
        public void Test()
        {
            ProcessDownloadedFile("AuctionResultAL_2024000594.xml");
        }

        /// <summary>
        /// Uploads pending cases first and then downloads and applies incoming files; each half
        /// catches and logs its own failures, so a send failure does not stop the receive.
        /// </summary>
        public void Process()
        {
            Send();
            Receive();
        }

        #region Send Data

        /// <summary>
        /// This method checks to see if we have any files to upload
        /// </summary>
        public void Send()
        {
            // If the query below throws, or returns null so that reading Count throws, cases stays
            // null and the whole upload loop is skipped after the error is logged.
            WriteLog("Sending Files", "", "", ServiceLog.ActionResultType.INFORMATION);
            AuctionCases cases = null;
            // get cases that we have to upload from the database
            StartLog("Getting Cases To Send", "", ""); 
            try
            {
                using (dalAuctionCases c = new dalAuctionCases(Connection.ConnectionString))
                {
                    cases = c.GetCasesToSend(); 
                }
                CloseLog(ServiceLog.ActionResultType.SUCCESS, "Cases: " + cases.Count.ToString(), "");

            }
            catch (Exception ex)
            {
                CloseLog(ServiceLog.ActionResultType.ERROR, ex.Message, ex.ToString());
            }


            if (cases != null)
            {
                // loop through any we have
                // first we have to populate the parties
                foreach (BaseItem bi in cases)
                {
                    // First pass fills in details for every case. A failure is only logged; the
                    // case still goes through the second pass with whatever details were set
                    // before the exception.
                    AuctionCase currentCase = (AuctionCase)bi;
                    try
                    {
                        StartLog("Loading Case Details", currentCase.CaseNumber, ""); 
                        LoadCaseDetails(currentCase);
                        CloseLog(ServiceLog.ActionResultType.SUCCESS, "", "");
                    }
                    catch (Exception ex)
                    {
                        CloseLog(ServiceLog.ActionResultType.ERROR, ex.Message, ex.ToString());
                    }
                }
                // Second pass builds, writes and uploads one XML file per case and records the
                // outcome. A failure in CreateFile is logged and the upload is still attempted
                // with whatever file is on disk.
                foreach (BaseItem bi in cases)
                {
                    AuctionCase currentCase = (AuctionCase)bi;
                // then create the outer wrapper
                ForeClosure foreclosure = new ForeClosure() { Case = currentCase };
                    try
                    {
                        StartLog("Creating XML File", currentCase.CaseNumber, ""); 
                    // create the document
                    CreateFile(foreclosure);
                        CloseLog(ServiceLog.ActionResultType.SUCCESS, "", "");
                    }
                    catch (Exception ex)
                    {
                        CloseLog(ServiceLog.ActionResultType.ERROR, ex.Message, ex.ToString());
                    }

                    // err is filled only when the upload throws; a missing local file returns
                    // false with err still empty, so SentFileFailed then receives an empty
                    // message.
                    string err = string.Empty;
                    bool success = false;
                    try
                    {
                        StartLog("Sending File To Auction", foreclosure.Case.FileName, "");
                        success = SendFileToAuction(foreclosure, ref err);

                        if (success)
                        {
                            CloseLog(ServiceLog.ActionResultType.SUCCESS, "", "");
                        }
                        else
                        {
                            CloseLog(ServiceLog.ActionResultType.ERROR, err, err); 
                        }
                    }
                    catch (Exception ex)
                    {
                        CloseLog(ServiceLog.ActionResultType.ERROR, ex.Message, ex.ToString());
                    }

                    // The outcome is written outside any try block, so an exception from SentFile
                    // or SentFileFailed leaves Send and the remaining cases in this run are not
                    // processed.
                    if (success == true)
                    {
                        using (dalAuctionCases c = new dalAuctionCases(Connection.ConnectionString))
                        {
                            c.SentFile(foreclosure.Case.RenreTiaID, DateTime.Now, "FTP Upload Success");
                        }
                    }
                    else
                    {
                        using (dalAuctionCases c = new dalAuctionCases(Connection.ConnectionString))
                        {
                            c.SentFileFailed(foreclosure.Case.RenreTiaID, err);
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Opens one data access object and runs a separate query per part of the case;
        /// InstrumentNumber is the only lookup that needs the RenreTiaID as well as the CaseId.
        /// </summary>
        private void LoadCaseDetails(AuctionCase ac)
        {
            using (dalAuctionCases c = new dalAuctionCases(Connection.ConnectionString))
            {
                
                ac.Parties = c.CaseParties(ac.CaseId);
                ac.Financials = c.CaseFees(ac.CaseId);
                ac.Dispositions = c.CaseDispositions(ac.CaseId);
                ac.InstrumentNumber = c.InstrumentNumber(ac.CaseId, ac.RenreTiaID);
                ac.CaseDetails = c.CaseDetails(ac.CaseId); 
            }
        }



        /// <summary>
        /// dest is the file under the local XMLFilePath folder that CreateFile wrote; its existence
        /// is checked and it is passed as the upload's second argument, with source, the same name
        /// under config.UploadPath, as the third.
        /// </summary>
        private bool SendFileToAuction(ForeClosure f, ref string err)
        {
            
            bool success = false;
            string dest = Path.Combine(XMLFilePath, f.Case.FileName);
            string source = Path.Combine(config.UploadPath, f.Case.FileName);

            WriteLog("SENDING FILE", dest, dest, ServiceLog.ActionResultType.INFORMATION); 
            // Returns false without setting err, so the caller logs an empty error and marks the
            // case failed.
            if (!File.Exists(dest))
            {
                WriteLog("FILE DOES NOT EXIST", dest, dest, ServiceLog.ActionResultType.ERROR);
                return success;
            }

            try
            {
                FTPWrap.Upload(FTPSettings, dest, source, true);
                    
                success = true;
            }
            catch (Exception ex)
            {
                success = false;
                // The full exception text, stack trace included, is returned to the caller and
                // stored by SentFileFailed.
                err = "Error Uploading File to FTP Site:" + source + ":" + ex.ToString();
            }
            return success;
        }

        #endregion

        #region Receiving Data

        /// <summary>
        /// This method handles the incoming data from the Auction - via FTP
        /// </summary>
        public void Receive()
        {
            CheckForFilesToGet();
        }

        /// <summary>
        /// Only files whose lower-cased name starts with auc, pmt, payment or defaults are
        /// downloaded; anything else stays on the server untouched. For each file the local write
        /// comes first, the remote delete second and the processing last.
        /// </summary>
        private void CheckForFilesToGet()
        {
            WriteLog("Checking for Files to Download", "", "", ServiceLog.ActionResultType.INFORMATION); 
            try
            {
                // The prefixes match those in ProcessDownloadedFile, so every downloaded file has
                // a handler. For example PMT_1001.xml lowers to pmt_1001.xml and is taken as a
                // payment file, while Report.xml is ignored.
                List<string> files = FTPWrap.ListDirectory(FTPSettings, config.DownloadPath).Where(x =>
                                        x.ToLower().StartsWith("auc") ||
                                        x.ToLower().StartsWith("pmt") ||
                                        x.ToLower().StartsWith("payment") ||
                                        x.ToLower().StartsWith("defaults")).ToList();
                
                if (files != null && files.Count() > 0)
                {
                    foreach (var file in files)
                    {
                        StartLog("Download File", file, ""); 
                        FTPFile f = FTPWrap.DownloadFile(FTPSettings, string.Format("{0}/{1}", config.DownloadPath, file), false);
                        // An empty or missing download is logged as an error and left on the
                        // server, so it is tried again on every run.
                        if (f != null && !string.IsNullOrEmpty(f.Data))
                        {

                            // The local copy goes to config.XMLFilePath, while
                            // ProcessDownloadedFile reads from the XMLFilePath field; both
                            // settings must name the same folder for the saved file to be found.
                            string local = string.Format("{0}\\{1}", config.XMLFilePath, file);
                            try
                            {
                                // Any older local file with the same name is replaced, so a
                                // re-sent file overwrites the previous copy.
                                if (File.Exists(local))
                                {
                                    File.Delete(local);
                                }
                                File.WriteAllText(local, f.Data);

                                // The remote file is deleted before processing.
                                // ProcessDownloadedFile catches its own errors, so a file that
                                // fails to process is not downloaded again; only the local copy
                                // remains.
                                FTPWrap.Delete(FTPSettings, string.Format("{0}/{1}", config.DownloadPath, file));

                                ProcessDownloadedFile(file);
                                
                                CloseLog(ServiceLog.ActionResultType.SUCCESS, "", "");
                                
                            }
                            catch (Exception ex)
                            {
                                CloseLog(ServiceLog.ActionResultType.ERROR, "", ex.ToString());
                                continue;
                            }
                        }
                        else
                        {
                            CloseLog(ServiceLog.ActionResultType.ERROR, "Filename: " + file , "The file is empty!");
                            continue;
                        
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                // DownloadFile sits outside the inner try, so an exception from it, like a failed
                // listing, lands here and ends the run for all remaining files.
                WriteLog("Download File", ex.Message, ex.ToString(),  ServiceLog.ActionResultType.ERROR);
            }
            

        }

        /// <summary>
        /// Picks the handler from the file name prefix, case-insensitively: auc and defaults go to
        /// the results handler, pmt and payment to the payment handler. The prefixes do not
        /// overlap, so at most one handler runs, and a name matching none is logged as a success
        /// with nothing done.
        /// </summary>
        private void ProcessDownloadedFile(string filename)
        {
            StartLog("Process Downloaded File", filename, ""); 
            try
            {
                string file = Path.Combine(XMLFilePath, filename);
                if (filename.ToLower().StartsWith("auc") || filename.ToLower().StartsWith("defaults"))
                {
                    ProcessAuctionResultsFile(file);
                }
                if (filename.ToLower().StartsWith("pmt") || filename.ToLower().StartsWith("payment"))
                {
                    ProcessPaymentFile(file);
                }
                CloseLog(ServiceLog.ActionResultType.SUCCESS, "", "");
            }
            catch (Exception ex)
            {
                CloseLog(ServiceLog.ActionResultType.ERROR, ex.Message, ex.ToString());
            }
        }

        /// <summary>
        /// Does nothing unless the BidderCasePartyType setting has a value. A real winning bidder,
        /// one that is neither NoBid nor BackToLender, is saved as a party and linked to the case;
        /// otherwise the case party of the default type is linked again under the bidder type.
        /// </summary>
        private void ProcessBidderPartyDetails(AuctionDetail detail, cGlobal g)
        {
            if (detail != null)
            {
                string bidderType = Settings.AsString(Connection.ConnectionString, "BidderCasePartyType", "");
                string defaultPartyType = Settings.AsString(Connection.ConnectionString, "DefaultBidderCasePartyType", "");
                if (!string.IsNullOrEmpty(bidderType))
                {
                    if (!detail.NoBid && !detail.BackToLender)
                    {
                        SaveBidderParty(g, detail, bidderType);
                    }
                    else
                    {
                        SaveDefaultCaseParty(g, defaultPartyType, bidderType, detail.CaseNumber);
                    }
                }
            }
        }

        /// <summary>
        /// The party is always looked up or created with primary type BID; partyType here is only
        /// the case party type used for the link. Address and phone are added before the case link,
        /// and the party is disposed when done.
        /// </summary>
        private void SaveBidderParty(cGlobal g, AuctionDetail detail, string partyType)
        {
            using (cParty party = GetOrCreateBidderParty(detail, g, "BID")) 
            {
                CheckToAddBidderPartyAddress(party, detail);
                CheckToAddBidderPartyPhone(party, detail.BidderPhoneNumber);

                CheckToAddBidderCaseParty(party, g, detail.CaseNumber, partyType);
            }
        }

        /// <summary>
        /// Loads the case by number and takes the first case party whose type equals
        /// defaultPartyType. When that party has an ID above zero, a new case party for the same
        /// person is saved with partyType. An empty defaultPartyType setting, a case with no
        /// parties, or no matching party leaves the case unchanged.
        /// </summary>
        private void SaveDefaultCaseParty(cGlobal g, string defaultPartyType, string partyType, string caseNumber)
        {
            if (!string.IsNullOrEmpty(defaultPartyType))
            {
                using (cCase c = new cCase(g.Database, g))
                {
                    c.LoadByCaseNumber(ref caseNumber);
                    if (c != null && c.CaseParties != null)
                    {
                        if (c.CaseParties.Count() > 0)
                        {
                            var cParty = c.CaseParties.Where(x => x.CasePartyType == defaultPartyType).FirstOrDefault();
                            if (cParty != null && cParty.PartyID >0)
                            {
                                cCaseParty caseParty = c.CaseParties.CreateNew();
                                caseParty.PartyID = cParty.PartyID;
                                caseParty.CasePartyType = partyType;
                                caseParty.Save();
                            }
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Saves the party before adding a name so the party has its key. With ParseBidderName on,
        /// the name is split on single spaces: "JOHN Q PUBLIC" gives first JOHN, middle Q, last
        /// PUBLIC; "MARY ANN LEE SMITH" gives middle "ANN LEE"; a single word becomes only the
        /// first name. With the setting off, the whole name goes to LastOrBusinessName. All parts
        /// are upper-cased, and an empty bidder name adds no name record.
        /// </summary>
        private cParty CreateBidderParty(AuctionDetail detail, cGlobal g, string partyType)
        {
            cParty party = new cParty(g.Database, g);

            party.PrimaryPartyType = partyType;
            party.PartyCode = detail.BidderNumber;
            party.Active = true;
            
            party.Save();

            if (!string.IsNullOrEmpty(detail.BidderName))
            {
                string hispFirstName = "";
                string hispMiddleName = "";
                string hispLastName = "";

                if (Settings.AsBoolean(Connection.ConnectionString, "ParseBidderName", false))
                {
                    string[] arrBidderName = detail.BidderName.Split(' ');
                    if (arrBidderName.Length >= 1)
                    {
                        hispFirstName = arrBidderName[0];
                    }
                    if (arrBidderName.Length > 1)
                    {
                        hispLastName = arrBidderName[arrBidderName.Length - 1];
                    }
                    if (arrBidderName.Length > 2)
                    {
                        hispMiddleName = string.Join(" ", arrBidderName, 1, arrBidderName.Length - 2); // 'join all items in array but do not start from the first element index = 0 
                    }
                }
                else
                {
                    hispLastName = detail.BidderName;
                }

                cPartyName partyName = party.PartyNames.CreateNew();
                partyName.FirstName = !string.IsNullOrEmpty(hispFirstName) ? hispFirstName.ToUpper() : string.Empty;
                partyName.MiddleName = !string.IsNullOrEmpty(hispMiddleName) ? hispMiddleName.ToUpper() : string.Empty;
                partyName.LastOrBusinessName = !string.IsNullOrEmpty(hispLastName) ? hispLastName.ToUpper() : string.Empty;
                partyName.Save();
            }

            return party;
        }


        /// <summary>
        /// Finds an existing party of the given primary type whose PartyCode equals the bidder
        /// number, ignoring case, so repeat bidders reuse one party. An empty bidder number skips
        /// the search and always creates a new party.
        /// </summary>
        private cParty GetOrCreateBidderParty(AuctionDetail detail, cGlobal g, string partyType)
        {
            cParty party = null;
            if (!string.IsNullOrEmpty(detail.BidderNumber))
            {
                using (cParties c = new cParties(g.Database, g))
                {
                    c.LoadByPrimaryPartyType(partyType);

                    party = c.Where(x => string.Equals(x.PartyCode, detail.BidderNumber, StringComparison.CurrentCultureIgnoreCase)).FirstOrDefault();
                }
            }

            if (party == null)
            {
                party = CreateBidderParty(detail, g, partyType);
            }
            return party;
        }

        /// <summary>
        /// Adds the case party link only when the case is found and no link with the same party and
        /// type exists, so repeated files do not duplicate it. A case that has no case parties at
        /// all gets no link.
        /// </summary>
        private void CheckToAddBidderCaseParty(cParty party, cGlobal g, string caseNumber, string casePartyType)
        {
            using (cCase c = new cCase(g.Database, g))
            {
                c.LoadByCaseNumber(ref caseNumber);
                if (c != null && c.CaseID > 0)
                {
                    if (c.CaseParties.Count() > 0)
                    {
                        var caseParty = c.CaseParties.Where(x => x.CasePartyType == casePartyType && x.PartyID == party.PartyID).FirstOrDefault();

                        if (caseParty == null)
                        {
                            cCaseParty cp = c.CaseParties.CreateNew();
                            cp.PartyID = party.PartyID;
                            cp.CasePartyType = casePartyType;

                            cp.Save();
                        }
                    }
                
                }
            
            }
        
        
        
        }

        /// <summary>
        /// A street is required. An existing address counts as the same only when street, city,
        /// state and zip all match exactly, including case and spacing; otherwise a new active
        /// MAILING address is saved.
        /// </summary>
        private void CheckToAddBidderPartyAddress(cParty party, AuctionDetail detail)
        {
            if (!string.IsNullOrEmpty(detail.BidderStreet))
            {
                var partyAddress = party.PartyAddresses.Where(x =>
                    x.Address1 == detail.BidderStreet &&
                    x.State == detail.BidderState &&
                    x.City == detail.BidderCity &&
                    x.Zip == detail.BidderZip
                ).FirstOrDefault();
                if (partyAddress == null)
                {
                    partyAddress = party.PartyAddresses.CreateNew();
                    partyAddress.Address1 = detail.BidderStreet;
                    partyAddress.City = detail.BidderCity;
                    partyAddress.State = detail.BidderState;
                    partyAddress.Zip = detail.BidderZip;
                    partyAddress.Active = true;
                    partyAddress.AddressType = "MAILING";
                    partyAddress.Save();
                }
            }
        }

        /// <summary>
        /// Any non-empty number is saved as a new phone record on the party; an empty or null
        /// number adds nothing.
        /// </summary>
        private void CheckToAddBidderPartyPhone(cParty party, string phoneNumber)
        {
            if (!string.IsNullOrEmpty(phoneNumber))
            { 
                cPartyPhone partyPhone = party.PartyPhones.CreateNew();
                    partyPhone.PhoneNumber = phoneNumber;
                    partyPhone.Save();
            }
        }

        /// <summary>
        /// Maps one CaseResult row to an AuctionDetail. Columns read with row[...] directly, such
        /// as CaseNum, SaleDateTime, Status, DisableText, NoBid and the bidder fields, must exist
        /// or an exception ends the whole file. PTS, FinalJudgement or FinalJudgment, and
        /// BackToLender are optional. Money fields that fail to convert become 0 and negatives are
        /// made positive, so -1500.25 becomes 1500.25.
        /// </summary>
        private AuctionDetail GetAuctionDetailForDataRow(DataRow row, bool processDepositAmount)
        {
            string caseNumber = "";
            int caseId = 0;
            int auctionId = 0;
            DateTime saleDateTime;
            bool pts = false;
            string status = "";
            decimal saleAmount = 0;
            string disabledText = "";
            decimal judgementAmount = 0;
            decimal salePrice = 0;
            decimal depositAmount = 0;
            decimal clerkFee = 0;
            decimal docstamp = 0;
            string bidderName = null;
            string bidderStreet = null;
            string bidderCity = null;
            string bidderState = null;
            string bidderZip = null;
            string bidderPhone = null;
            string bidderNumber = null;
            bool noBid = false;
            bool backToLender = false;

            caseNumber = Convert.ToString(row["CaseNum"]);
            try
            {
                // A CaseID that does not parse becomes 0, and that value ends up as the detail's
                // PropertyID as the string "0".
                caseId = Convert.ToInt32(row["CaseID"].ToString());
            }
            catch
            {
                caseId = 0;
            }
            try
            {
                auctionId = Convert.ToInt32(row["AuctionID"].ToString());
            }
            catch { }

            // Only the exact pattern parses, for example 2024-03-05T10:00:00; a fractional second
            // or time zone suffix throws, which stops the rows that follow in the same file.
            saleDateTime = DateTime.ParseExact(row["SaleDateTime"].ToString(), "yyyy-MM-ddTHH:mm:ss", null);

            if (row.Table.Columns.Contains("PTS"))
            {
                // Convert.ToBoolean on text accepts only true or false, in any case; a value such
                // as 1 throws.
                pts = Convert.ToBoolean(row["PTS"].ToString());
            }
            status = Convert.ToString(row["Status"]);
            try
            {
                saleAmount = Convert.ToDecimal(row["WinningBidAmount"].ToString());
                if (saleAmount < 0)
                {
                    saleAmount = saleAmount * -1;
                }
            }
            catch
            {
                saleAmount = 0;
            }

            disabledText = row["DisableText"].ToString();

            string judgementString = null;
            // fetch the value, case insensitive:
            if (row.Table.Columns.Contains("FinalJudgement"))
            {
                // The two spellings are tried in turn and the first non-blank value wins. When
                // parsing fails, TryParse leaves judgementAmount at 0, which UpdateCaseFromDetail
                // treats as "no value".
                judgementString = row["FinalJudgement"]?.ToString();
            }
            if (string.IsNullOrWhiteSpace(judgementString) && row.Table.Columns.Contains("FinalJudgment"))
            {
                judgementString = row["FinalJudgment"]?.ToString();
            }
            if (!string.IsNullOrWhiteSpace(judgementString) && decimal.TryParse(judgementString, out judgementAmount))
            {
                // we have a valid number in judgementAmount
                if (judgementAmount < 0)
                {
                    judgementAmount = judgementAmount * -1;
                }
            }

            try
            {
                // Unlike the fields above, the raw cell is converted, so an empty string or DBNull
                // throws and is caught as 0.
                salePrice = Convert.ToDecimal(row["SalePrice"]);
                if (salePrice < 0)
                {
                    salePrice = salePrice * -1;
                }
            }
            catch
            {
                salePrice = 0;
            }

            // When deposit processing is off, DepositAmount stays 0 and the deposit fee and
            // transaction below are skipped.
            if (processDepositAmount)
            {
                try
                {
                    depositAmount = Convert.ToDecimal(row["DepositAmount"]);
                    if (depositAmount < 0)
                    {
                        depositAmount = depositAmount * -1;
                    }
                }
                catch
                {
                    depositAmount = 0;
                }
            }

            try
            {
                clerkFee = Convert.ToDecimal(row["ClerkFee"]);
                if (clerkFee < 0)
                {
                    clerkFee = clerkFee * -1;
                }
            }
            catch
            {
                clerkFee = 0;
            }

            try
            {
                docstamp = Convert.ToDecimal(row["DocStamps"]);
                if (docstamp < 0)
                {
                    docstamp = docstamp * -1;
                }
            }
            catch
            {
                docstamp = 0;
            }
            // NoBid has no fallback: the column must exist and hold true or false, or the row, and
            // with it the rest of the file, fails.
            noBid = Convert.ToBoolean(row["NoBid"].ToString());
            bidderNumber = Convert.ToString(row["BidderNumber"]);
            bidderName = Convert.ToString(row["BidderName"]);
            bidderStreet = Convert.ToString(row["Street"]);
            bidderCity = Convert.ToString(row["City"]);
            bidderState = Convert.ToString(row["State"]);
            bidderZip = Convert.ToString(row["Zip"]);
            bidderPhone = Convert.ToString(row["Phonenumber"]);
            if (row.Table.Columns.Contains("BackToLender"))
            {
                // Missing, empty or unparsable BackToLender values all leave false.
                string backToLenderString = Convert.ToString(row["BackToLender"]);
                if (!string.IsNullOrEmpty(backToLenderString))
                {
                    bool.TryParse(backToLenderString, out backToLender);
                }
            }

            // SaleDate and SaleDateTime get the same value; AuctionID is not set here, so the
            // detail keeps its default.
            return new AuctionDetail()
            {
                BidderCity = bidderCity,
                BidderName = bidderName,
                BidderNumber = bidderNumber,
                BidderPhoneNumber = bidderPhone,
                BidderState = bidderState,
                BidderStreet = bidderStreet,
                BidderZip = bidderZip,
                CaseNumber = caseNumber,
                ClerkFee = clerkFee,
                DepositAmount = depositAmount,
                DisableText = disabledText,
                DocStamps = docstamp,
                FinalJudgement = judgementAmount,
                NoBid = noBid,
                PropertyID = Convert.ToString(caseId),
                PTS = pts,
                SaleDate = saleDateTime,
                SaleDateTime = saleDateTime,
                SalePrice = salePrice,
                Status = status,
                WinningBidAmount = saleAmount,
                BackToLender = backToLender

            };
        }

        /// <summary>
        /// Bidder parties are saved from result files only when SaveResultFileBidder parses as
        /// true; a missing or unparsable setting turns this off.
        /// </summary>
        private void SaveBidderForResultFile(AuctionDetail detail, cGlobal g)
        {
            string saveResultFileBidder = Settings.AsString(Connection.ConnectionString, "SaveResultFileBidder", "");
            bool saveResultBidder = false;
            bool.TryParse(saveResultFileBidder, out saveResultBidder);
            if (saveResultBidder)
            {
                ProcessBidderPartyDetails(detail, g);
            }
        }

        /// <summary>
        /// Writes one detail row per processed record, regardless of the later case updates. For
        /// payment files this only happens when SavePaymentFileAuctionDetail is true. The raw
        /// bidder number is stored as given, without a party lookup.
        /// </summary>
        private void SaveRenreTiaDetail(cGlobal g, AuctionDetail detail)
        {
            /// save the detail to the renretia  detail table for future - reporting
            using (cRenreTiaDetail d = new cRenreTiaDetail(g.DataLayer.DataBase, g))
            {
                d.SaleDate = detail.SaleDateTime;
                d.CaseNumber = detail.CaseNumber;
                d.PropertyID = detail.PropertyID;
                d.AuctionID = detail.AuctionID;
                d.SaleDateTime = detail.SaleDateTime;
                d.PTS = detail.PTS;
                d.Status = detail.Status;
                d.DisableText = detail.DisableText;
                d.FinalJudgement = detail.FinalJudgement;
                d.SalePrice = detail.SalePrice;
                d.DepositAmount = detail.DepositAmount;
                d.DocStamps = detail.DocStamps;
                d.NoBid = detail.NoBid;
                d.BidderName = detail.BidderName;
                d.BidderStreet = detail.BidderStreet;
                d.BidderCity = detail.BidderCity;
                d.BidderState = detail.BidderState;
                d.BidderZip = detail.BidderZip;
                d.BidderPhoneNumber = detail.BidderPhoneNumber;
                d.ClerkFee = detail.ClerkFee;
                d.WinningBidAmount = detail.WinningBidAmount;
                d.RawBidderNumber = detail.BidderNumber;
                d.Save();
            }
        }

        /// <summary>
        /// Update the case judgement amount if 0 with the final judgment amount from the incoming file if not 0
        /// Update the Doc Stamps on the case if 0 with the doc stamps  from the incoming file if not 0
        /// Update the Foreclosure sale date on the case if not set with the sale date from the incoming file
        /// </summary>
        /// <param name="g"></param>
        /// <param name="detail"></param>
        /// <param name="caseId"></param>
        private void UpdateCaseFromDetail(cGlobal g, AuctionDetail detail, int caseId)
        {
            /// update if needed

            using (cCase c = new cCase(g.DataLayer.DataBase, g))
            {
                // Only empty fields are filled, so values already on the case are kept: a case
                // judgment of 0 with 125000 in the file becomes 125000, while a case value of
                // 90000 stays. The case is saved even when nothing changed.
                c.Load(caseId);
                if (c.JudgmentAmount == 0)
                {
                    if (detail.FinalJudgement != 0)
                    {
                        c.JudgmentAmount = detail.FinalJudgement;
                    }
                }
                if (c.DocStamps == 0)
                {
                    if (detail.DocStamps != 0)
                    {
                        c.DocStamps = detail.DocStamps;
                    }
                }
                if (c.ForeclosureSaleDate == DateTime.MinValue)
                {
                    if (detail.SaleDateTime != DateTime.MinValue)
                    {
                        c.ForeclosureSaleDate = detail.SaleDateTime;
                    }
                }

                c.Save();
            }
        }

        private int GetCaseEventIdForUpdate(cGlobal g, int caseId)
        {
            int caseEventId = 0;
            using (cRenreTia d = new cRenreTia(g.DataLayer.DataBase, g))
            {
                // Takes the newest auction row, by highest RenreTiaID, whose event status is A,
                // R or U. Zero means no row was found, and the event update is then skipped.
                string sql = "SELECT TOP 1 " + d.GetCSVListofDBFields() + " FROM " + d.GetTableName + " WHERE CaseID = " + caseId.ToString() +
                            " AND EventStatus IN ('A','R','U') ORDER BY RenreTiaID DESC";

                // Runs the query built above and loads the first matching row into d; a
                // CaseEventID of zero or below leaves the result at 0.
                d.Load(sql);
                if (d != null && d.CaseEventID > 0)
                {
                    caseEventId = d.CaseEventID;
                }
            }
            return caseEventId;
        }

        /// <summary>
        /// Picks the court result text from settings, falling back to fixed defaults for cancel,
        /// closed and sold; the default-judgment result has no fallback, so it can be empty.
        /// Traces: a real bidder with Status CLOSED gives the closed result; NoBid with Status SOLD
        /// gives the default result; CANCELLED with NoBid still gives the cancel result; a real
        /// bidder with any other status gives null. Status must not be null, or ToUpper throws.
        /// </summary>
        private string GetCourtResultForCaseEventUpdate(AuctionDetail detail)
        {
            string courtResult = null;
            string cancelResult = Settings.AsString(Connection.ConnectionString, "CancelCourtResult", "");
            string closedResult = Settings.AsString(Connection.ConnectionString, "ClosedCourtResult", "");
            string soldResult = Settings.AsString(Connection.ConnectionString, "SoldCourtResult", "");
            string defaultResult = Settings.AsString(Connection.ConnectionString, "DefaultCourtResult", "");

            cancelResult = !string.IsNullOrWhiteSpace(cancelResult) ? cancelResult : "CANCELED";
            closedResult = !string.IsNullOrWhiteSpace(closedResult) ? closedResult : "SOLD PLAINTIFF";
            soldResult = !string.IsNullOrWhiteSpace(soldResult) ? soldResult : "SOLD 3RD PARTY";

            if ((!detail.NoBid && !detail.BackToLender) ||
                (detail.Status.ToUpper() == "CANCELED" || detail.Status.ToUpper() == "CANCELLED"))
            {
                switch (detail.Status.ToUpper())
                {
                    case "CANCELLED":
                    case "CANCELED":
                        courtResult = cancelResult;
                        break;
                    case "CLOSED":
                        courtResult = closedResult;
                        break;
                    case "SOLD":
                        courtResult = soldResult;
                        break;
                }
            }
            else //// this will handle default judgments - close , withdraw, no winning bid 
            {
                courtResult = defaultResult;
            }

            return courtResult;
        }

        /// <summary>
        /// need to update the hearing result hearing final judgement doc stamps remarks
        /// </summary>
        /// <param name="g"></param>
        /// <param name="detail"></param>
        /// <param name="caseId"></param>
        private void UpdateCaseEventFromDetail(cGlobal g, AuctionDetail detail, int caseId)
        {
            // per site processes look for previous lis pendens listed event or an 
            // up coming sale event and udpdate the court result, court result date, CaseEvent.CourtResult= detail.status
            // CaseEvent.CourtResultDate = detail.SalDate, Remark = detail.DisableText, 

            var useCaseEventIdForUpdateFromXml = Settings.AsBoolean(Connection.ConnectionString, "UseCaseEventIdForUpdateFromXml", false);

            // The court result is computed even when no event is found and nothing is saved.
            string courtResult = GetCourtResultForCaseEventUpdate(detail);

            int caseEventID = 0;
            int tempCaseEventId = 0;
            // With UseCaseEventIdForUpdateFromXml on, a numeric PropertyID is used directly as the
            // event ID. Result files fill PropertyID from the CaseID column, while payment files
            // leave it unset, so they always fall back to the lookup.
            if (useCaseEventIdForUpdateFromXml && int.TryParse(detail.PropertyID, out tempCaseEventId))
            {
                caseEventID = tempCaseEventId;
            }
            else
            {
                caseEventID = GetCaseEventIdForUpdate(g, caseId);
            }

            // No event ID, or an event that is not among the case's events, leaves the events
            // unchanged. Otherwise the result, the sale date as result date and DisableText as
            // remark are written.
            if (caseEventID > 0)
            {
                using (cCase c = new cCase(g.DataLayer.DataBase, g))
                {
                    c.Load(caseId);
                    cCaseEvent evt = c.CaseEvents.GetByCaseEventID(caseEventID);
                    if (evt != null)
                    {
                        evt.CourtResult = courtResult;
                        evt.CourtResultDate = detail.SaleDate;
                        evt.Remark = detail.DisableText;
                        evt.Save();
                    }
                }
            }
        }

        /// <summary>
        /// Overwrites the sale amount on the case's first foreclosure record with SalePrice every
        /// time, including 0, unlike UpdateCaseFromDetail which fills only empty fields. A case
        /// with no foreclosure record is left alone.
        /// </summary>
        private void UpdateCaseForeclosureFromDetail(cGlobal g, AuctionDetail detail, int caseId)
        {
            using (cCase c = new cCase(g.DataLayer.DataBase, g))
            {
                c.Load(caseId);
                cCaseForeclosure fc = c.FirstCaseForeclosure;
                if (fc != null)
                {
                    fc.SaleAmount = detail.SalePrice;
                    fc.Save();
                }
            }
        }

        /// <summary>
        /// bool.TryParse always assigns its out value, so the true initializer has no effect: a
        /// missing or unparsable ProcessResultFileDepositAmount setting means false. Each row gets
        /// its own cGlobal, login and save sequence, and no per-row try is present, so an exception
        /// ends all remaining rows in the file.
        /// </summary>
        private void ProcessItemsForAuctionResultsFile(DataTable dta)
        {
            string processResultDepositAmount = Settings.AsString(Connection.ConnectionString, "ProcessResultFileDepositAmount", "");
            bool processDepositAmount = true;
            bool.TryParse(processResultDepositAmount, out processDepositAmount);
            //// Load AuctionResult and loop over the happy sold cases
            foreach (DataRow row in dta.Rows)
            {
                /// get a copy of the auction detail from the row in the incoming file
                AuctionDetail detail = GetAuctionDetailForDataRow(row, processDepositAmount);
                int caseId;
                using (dalAuctionCases dal =  new dalAuctionCases(Connection.ConnectionString))
                {
                    // The case ID is resolved by case number; only the cancel and deposit steps
                    // below check caseId > 0, while the earlier updates load whatever ID is
                    // returned.
                    caseId = dal.GetCaseIdForCaseNumber(detail.CaseNumber);
                }
                // A fresh cGlobal per row: message box handler, data layer and settings group come
                // first, then the detail row is saved and only then is the user logged in, so
                // SaveRenreTiaDetail runs before login.
                using (cGlobal g = new cGlobal())
                {
                    FENRIZA.Court.Business.ShowMessageBox smb = MessageBoxHandler;
                    g.SetShowMessageBoxDelegate(smb);

                    /// login the user
                    g.DataLayer = new FENRIZA.Court.Business.CourtDataLayer(true, Connection.ConnectionString, false, 0);
                    g.Load(Connection.SettingsGroup, false);

                    /// save the detail in custom tables
                    SaveRenreTiaDetail(g, detail);

                    // A non-zero cashier logs in as that user; otherwise the admin user is used.
                    // The stored login, password and GUID flag are passed straight through.
                    if (CashierID != 0)
                    {
                        cParty user = g.PartyUsers.GetByID(CashierID);
                        g.DataLayer.LoginUser(user.UserLogin, user.UserPassword, user.UserGUID != 0, false, true);

                    }
                    else
                    {
                        cParty user = g.PartyUsers.GetByUserLogin("admin");
                        g.DataLayer.LoginUser(user.UserLogin, user.UserPassword, user.UserGUID != 0, false, true);
                    }

                    /// update the case with judgement and docstamps if necessary
                    UpdateCaseFromDetail(g, detail, caseId);

                    /// update the case event with the court results 
                    /// from the incoming file
                    UpdateCaseEventFromDetail(g, detail, caseId);

                    /// update the sale amount on the foreclosure field based upon 
                    ///  the sale price coming from the incoming file
                    UpdateCaseForeclosureFromDetail(g, detail, caseId);

                    // Bidder handling comes after the case, event and foreclosure updates, and
                    // only when SaveResultFileBidder is true.
                    SaveBidderForResultFile(detail, g);


                    // Matches the trimmed status canceled in any case, and needs a real sale date
                    // and a known case before searching for the cancel event on that date.
                    if (string.Compare(detail.Status.Trim().ToLower(), "canceled", true) == 0 && detail.SaleDate > DateTime.MinValue && caseId > 0)
                    {
                        WriteLog("CANCEL EVENT", detail.CaseNumber, "", ServiceLog.ActionResultType.INFORMATION); 
                        /// get the case detail and check the case number
                        using (cCase c = new cCase(g.DataLayer.DataBase, g))
                        {
                            c.Load(caseId);
                            // The setting named CancelCourtResult plus the court type code is
                            // tried first, for example CancelCourtResultCA, then the plain
                            // CancelCourtResult; with neither set no event is changed.
                            string courtResult = Settings.AsString(Connection.ConnectionString, "CancelCourtResult" + c.CourtTypeCode, "");
                            if (courtResult.Length == 0)
                            {
                                courtResult = Settings.AsString(Connection.ConnectionString, "CancelCourtResult", "");

                            }

                            if (courtResult.Length > 0)
                            {
                                /// get the newly spawned cancel event if the case is properly 
                                /// updated - AFTER we load it.
                                string SQL = @"SELECT CaseEventID FROM tblRenreTia WITH(NOLOCK) WHERE CaseID = {0} AND DATEPART(year,EventDate) = {1} AND DATEPART(month, EventDate) = {2} AND DATEPART(day,EventDate) = {3}";
                                // Compares year, month and day separately so any event on the sale
                                // date matches whatever its time; ExecuteScalar returns the first
                                // column of the first row.
                                SQL = String.Format(SQL, caseId, detail.SaleDate.Year, detail.SaleDate.Month, detail.SaleDate.Day);

                                object eventId = g.Database.ExecuteScalar(SQL);
                                int caseEventId = 0;

                                if (eventId != null)
                                {
                                    try
                                    {
                                        // A DBNull or non-numeric value throws here and is
                                        // swallowed, leaving 0 so the event update is skipped.
                                        caseEventId = Convert.ToInt32(eventId);
                                    }
                                    catch { }
                                }
                                //// if we find it we need to set the court result and the date
                                if (caseEventId > 0 && c.CaseEvents.Contains(caseEventId))
                                {
                                    // The cancel reason is DisableText, and the result date is the
                                    // database's current time rather than the sale date.
                                    cCaseEvent ce = c.CaseEvents[caseEventId];

                                    ce.CourtResult = courtResult;
                                    ce.CancelReason = detail.DisableText;
                                    ce.CourtResultDate = g.Database.GetCurrentDateTime();
                                    ce.Save();
                                }

                            }

                        }



                    }
                    /// process the payment / transactions
                    /// if  the amount is not zero  or the incoming field is 
                    /// payments  saved = true
                    if ((detail.SalePrice > 0 && detail.WinningBidAmount > 0) && processDepositAmount)
                    {
                        //// get the case
                        cCase c = new cCase(g.DataLayer.DataBase, g);

                        // The deposit branch needs a positive sale price, a positive winning bid
                        // and deposit processing on; a case that is not found only logs an error.
                        if (caseId > 0)
                        {

                            WriteLog("LOAD CASE", detail.CaseNumber,  "", ServiceLog.ActionResultType.INFORMATION); 
                            c.Load(caseId);
                            /// save the case fee
                            try
                            {
                                // Assesses a case fee for the deposit using the fee code in the
                                // DepositAmount setting. An unknown code fails on .ID, and the
                                // error is logged; the finally block still logs the fee as added.
                                cCaseFee fee = c.CaseFees.CreateNew();
                                fee.EffectiveDate = DateTime.Now.Date;
                                fee.FeeID = g.Fees.GetByFeeCode(Settings.AsString(Connection.ConnectionString, "DepositAmount", "")).ID;
                                fee.TotalFee = detail.DepositAmount;
                                fee.Assessed = true;
                                fee.Save(DateTime.Now.Date);
                            }
                            catch (Exception ex)
                            {

                                WriteLog("ERROR ADDING RENRETIA FEE", ex.Message, ex.ToString(), ServiceLog.ActionResultType.ERROR); 
                            }
                            finally
                            {
                                WriteLog("ADD RENRETIA FEE", "DepositAmount;" + detail.DepositAmount.ToString(), "", ServiceLog.ActionResultType.INFORMATION); 

                            }

                            /// save the transaction
                            try
                            {
                                WriteLog("CREATE TRANSACTION", detail.CaseNumber, "", ServiceLog.ActionResultType.INFORMATION); 
                                cMasterFinancial masterF = new cMasterFinancial(g);
                                cTransaction transaction = new cTransaction(g.DataLayer.DataBase, g);

                                //// create an empty case and add to the master 
                                ///f so it opens new receipt, de/post the cases
                                ///dont write docket, send to the master f and 
                                ///save transaction
                                cCase emptyCase = new cCase(g.DataLayer.DataBase, g);
                                emptyCase.CaseID = -1;
                                masterF.AddCase(emptyCase);
                                masterF.AddCase(c);

                                // One payment for the full deposit amount; its type comes from the
                                // PaymentType setting, so an unknown type fails on .PaymentTypeID
                                // and skips the transaction.
                                cTransactionPayment tPayment = new cTransactionPayment(g.DataLayer.DataBase, g);
                                tPayment.CaseID = c.CaseID;
                                tPayment.PaymentAmount = detail.DepositAmount;
                                tPayment.PaymentAmountTendered = detail.DepositAmount;
                                tPayment.PaymentTypeID = g.PaymentTypes.GetByPaymentType(Settings.AsString(Connection.ConnectionString, "PaymentType", "")).PaymentTypeID;

                                cPayment pay = new cPayment(tPayment, false);
                                pay.VoidOnly = true;

                                // The payment is added to the master financial, applied across the
                                // cases it holds, and then posted into the transaction, in that
                                // order, before the bidder's name and address are set and the
                                // transaction is saved.
                                masterF.GlobalPayments.Add(pay);

                                /// then apply the payments
                                masterF.ApplyPayments(g, true, false, false);

                                transaction.PostCMF(masterF);

                                transaction.TransactionName = detail.BidderName;
                                transaction.Address1 = detail.BidderStreet;
                                transaction.Address2 = "";
                                transaction.City = detail.BidderCity;
                                transaction.State = detail.BidderState;
                                transaction.Zip = detail.BidderZip;
                                transaction.CashierByUserID = CashierID;
                                transaction.Comment = "Deposit from RenreTia Payment File";
                                transaction.Save();

                                try
                                {
                                    // A failed receipt is logged and does not stop the GL detail
                                    // update that follows.
                                    CreateReceipt(transaction, c, g, masterF);
                                }
                                catch (Exception ex)
                                {
                                    WriteLog("ERROR CREATING RECEIPT", ex.Message, ex.ToString(), ServiceLog.ActionResultType.ERROR); 
                                }

                                /// Create GL Detail Record
                                try
                                {

                                    // Reads the first transaction payment; if the saved
                                    // transaction has none, the index throws and the GL step is
                                    // logged as an error.
                                    WriteLog("SETTING GLDetail INFO", "TransactionID: " + transaction.ID.ToString() + "TransactionPaymentID: " + transaction.TransactionPayments.Items[0].ID.ToString() + "CashierID: " + CashierID.ToString(), "", ServiceLog.ActionResultType.INFORMATION); 
                                    using (dalAuctionCases d = new dalAuctionCases(Connection.ConnectionString))
                                    {
                                        d.UpdateGLDetailRecords(transaction.ID, transaction.TransactionPayments.Items[0].ID, CashierID);

                                    }
                                }
                                catch (Exception ex)
                                {
                                    WriteLog("ERROR SETTING GLDetail INFO", ex.Message, ex.ToString(), ServiceLog.ActionResultType.ERROR);

                                }
                            }
                            catch (Exception ex)
                            {
                                WriteLog("ERROR CREATING RECEIPT", ex.Message, ex.ToString(), ServiceLog.ActionResultType.ERROR); 
                            }
                            finally
                            {
                                WriteLog("COMPLETE CREATE TRANSACTION", "", "", ServiceLog.ActionResultType.ERROR); 

                            }
                        }
                        else
                        {
                            WriteLog("ADD DEPOSIT FEE", detail.CaseNumber, "Could Not Find Case for Case Number", ServiceLog.ActionResultType.ERROR); 
                               
                        }
                        c.Dispose();

                    }
                }
            }
        }


        /// <summary>
        /// Loads the whole file into a DataSet with no XML resolver, so external references in the
        /// file are not resolved, and processes the CaseResult table. A file without that table
        /// makes the row loop fail. Because the exception leaves this method, the transaction
        /// record refresh below is then skipped for that file.
        /// </summary>
        private void ProcessAuctionResultsFile(string f)
        {
            using (FileStream fs = new FileStream(f, FileMode.Open))
            {
                using (DataSet xs = new DataSet())
                {
                    using (XmlTextReader reader = new XmlTextReader(fs))
                    {
                        reader.XmlResolver = null;
                        xs.ReadXml(reader);
                    }
                    using (DataTable dta = xs.Tables["CaseResult"])
                    {
                        ProcessItemsForAuctionResultsFile(dta);
                    }
                }
            }

            /// update the receivable and ojverages for all of these items
            /// per BA issue with the files coming in at the same time, this should remedy the problem 
            /// as the suite  of feesall spawn off the collection event
            using (dalAuctionCases d1 = new dalAuctionCases(Connection.ConnectionString))
            {
                // Runs once per file after all rows, so fees and transactions created by every row
                // are refreshed together for the cashier.
                d1.UpdateTransactionRecords(CashierID);
            }


        }

        /// <summary>
        /// Streams the file and keeps only the last element name seen, filling one case object and
        /// one payment item by element name. All fields share one flat name space, so each name
        /// sets one field and a later occurrence overwrites an earlier one; several Payment
        /// elements merge into one payment. The code reads p.CaseResult and Payments[0] right after
        /// construction, so it needs ForeclosurePayment's constructor to have created them.
        /// </summary>
        private void ProcessPaymentFile(string f)
        {
            ForeclosurePayment p = new ForeclosurePayment();
            ForeclosurePaymentCase pCase = p.CaseResult;
            ForeClosurePaymentItem pay = (ForeClosurePaymentItem)pCase.Payments[0];

            string resultFileTransactionDepositAmount = Settings.AsString(Connection.ConnectionString, "ProcessPaymentFileDepositAmount", "");
            bool processDepositAmount = false;
            // Deposit amounts in payment files are ignored unless ProcessPaymentFileDepositAmount
            // parses as true; a missing setting means false.
            bool.TryParse(resultFileTransactionDepositAmount, out processDepositAmount);

            string currentElement = string.Empty;
            bool success = false;

            using (System.Xml.XmlTextReader xmlReader = new System.Xml.XmlTextReader(f))
            {
                xmlReader.XmlResolver = null;
                while (xmlReader.Read())
                {
                    switch (xmlReader.NodeType)
                    {
                        case XmlNodeType.Element:

                            // Set on every start tag, including containers, so text is matched
                            // against the nearest enclosing start tag; whitespace nodes are not
                            // Text nodes and are skipped.
                            currentElement = xmlReader.Name.Trim();

                            break;
                        case XmlNodeType.Text:

                            switch (currentElement)
                            {
                                case "AuctionDate":
                                    DateTime d = DateTime.MinValue;
                                    // Accepts a compact date such as 20240305 first, then any
                                    // format the current culture parses; text that fails both
                                    // leaves AuctionDate unchanged.
                                    if (DateTime.TryParseExact(xmlReader.Value.ToString(), "yyyyMMdd", null, System.Globalization.DateTimeStyles.None, out d))
                                    {
                                        pCase.AuctionDate = d;
                                    }
                                    else if (DateTime.TryParse(xmlReader.Value.ToString(), out d))
                                    {
                                        pCase.AuctionDate = d;
                                    }

                                    break;
                                case "CaseNumber":
                                    pCase.CaseNumber = xmlReader.Value.ToString();
                                    break;
                                case "CaseID":
                                    pCase.PropertyID = xmlReader.Value.ToString();
                                    break;
                                case "BidderNumber":
                                    pCase.BidderNumber = xmlReader.Value.ToString();
                                    break;
                                case "BidderName":
                                    pCase.BidderName = xmlReader.Value.ToString();
                                    break;
                                case "BidderStreet":
                                    pCase.BidderStreet = xmlReader.Value.ToString();
                                    break;
                                case "BidderCity":
                                    pCase.BidderCity = xmlReader.Value.ToString();
                                    break;
                                case "BidderState":
                                    pCase.BidderState = xmlReader.Value.ToString();
                                    break;
                                case "BidderZip":
                                    pCase.BidderZip = xmlReader.Value.ToString();
                                    break;
                                case "BidderPhone":
                                    pCase.BidderPhone = xmlReader.Value.ToString();
                                    break;
                                case "DateReceived":
                                    DateTime dr = DateTime.MinValue;

                                    // Expects a value such as 2024-03-05T14:22:10.123, then any
                                    // culture-parsable date; anything else falls back to today's
                                    // date, so the payment always has a date.
                                    if (DateTime.TryParseExact(xmlReader.Value.ToString(), "yyyy-MM-ddTHH:mm:ss.fff", null, System.Globalization.DateTimeStyles.None, out dr))
                                    {
                                        pay.PaymentDate = dr;
                                    }
                                    else if (DateTime.TryParse(xmlReader.Value.ToString(), out dr))
                                    {
                                        pay.PaymentDate = dr;
                                    }
                                    else
                                    {
                                        pay.PaymentDate = DateTime.Today.Date;
                                    }
                                    break;
                                case "Amount":
                                // Both element names fill the same Amount, so whichever appears
                                // later wins; negatives are made positive and unparsable text
                                // gives 0.
                                case "TotalPayment":
                                    decimal amt = 0;
                                    if (decimal.TryParse(xmlReader.Value.ToString(), out amt))
                                    {
                                        pay.Amount = amt;
                                        if (pay.Amount < 0)
                                        {
                                            pay.Amount = pay.Amount * -1;
                                        }
                                    }
                                    else
                                    {
                                        pay.Amount = 0;
                                    }
                                    break;
                                case "ClerkFee":
                                    decimal clerkFee = 0;
                                    if (decimal.TryParse(xmlReader.Value.ToString(), out clerkFee))
                                    {
                                        pay.ClerkFee = clerkFee;
                                        if (pay.ClerkFee < 0)
                                        {
                                            pay.ClerkFee = pay.ClerkFee * -1;
                                        }
                                    }
                                    else
                                    {
                                        pay.ClerkFee = 0;
                                    }
                                    break;
                                case "AuctionBalance":
                                    decimal ab = 0;
                                    if (decimal.TryParse(xmlReader.Value.ToString(), out ab))
                                    {
                                        pay.AuctionBalance = ab;
                                        if (pay.AuctionBalance < 0)
                                        {
                                            pay.AuctionBalance = pay.AuctionBalance * -1;
                                        }
                                    }
                                    else
                                    {
                                        pay.AuctionBalance = 0;
                                    }
                                    break;
                                case "ClerkFee3Percent":
                                    decimal clerkFee3 = 0;
                                    if (decimal.TryParse(xmlReader.Value.ToString(), out clerkFee3))
                                    {
                                        pay.ClerkFee3Percent = clerkFee3;
                                        if (pay.ClerkFee3Percent < 0)
                                        {
                                            pay.ClerkFee3Percent = pay.ClerkFee3Percent * -1;
                                        }
                                    }
                                    else
                                    {
                                        pay.ClerkFee3Percent = 0;
                                    }
                                    break;
                                case "AuctionFee":
                                    decimal af = 0;
                                    if (decimal.TryParse(xmlReader.Value.ToString(), out af))
                                    {
                                        pay.AuctionFee = af;
                                        if (pay.AuctionFee < 0)
                                        {
                                            pay.AuctionFee = pay.AuctionFee * -1;
                                        }
                                    }
                                    else
                                    {
                                        pay.AuctionFee = 0;
                                    }
                                    break;
                                case "DocStamps":
                                    decimal ds = 0;
                                    if (decimal.TryParse(xmlReader.Value.ToString(), out ds))
                                    {
                                        pay.DocStamps = ds;
                                        if (pay.DocStamps < 0)
                                        {
                                            pay.DocStamps = pay.DocStamps * -1;
                                        }
                                    }
                                    else
                                    {
                                        pay.DocStamps = 0;
                                    }
                                    break;
                                case "TransID":
                                    int transid = 0;
                                    if (int.TryParse(xmlReader.Value.ToString(), out transid))
                                    {
                                        pay.TransID = transid;
                                    }
                                    else
                                    {
                                        pay.TransID = 0;
                                    }
                                    break;
                                case "TransType":
                                    pay.TransType = xmlReader.Value.ToString();
                                    break;
                                case "AuthNum":
                                    pay.AuthNum = xmlReader.Value.ToString();
                                    break;
                                case "FundsAvailable":
                                    decimal fa = 0;
                                    if (decimal.TryParse(xmlReader.Value.ToString(), out fa))
                                    {
                                        pay.FundsAvailable = fa;
                                        if (pay.FundsAvailable < 0)
                                        {
                                            pay.FundsAvailable = pay.FundsAvailable * -1;
                                        }
                                    }
                                    else
                                    {
                                        pay.FundsAvailable = 0;
                                    }
                                    break;
                                case "Name":
                                    pay.PaymentName = xmlReader.Value.ToString();
                                    break;
                                case "Street":
                                    pay.PaymentStreet = xmlReader.Value.ToString();
                                    break;
                                case "City":
                                    pay.PaymentCity = xmlReader.Value.ToString();
                                    break;
                                case "State":
                                    pay.PaymentState = xmlReader.Value.ToString();
                                    break;
                                case "Zip":
                                    pay.PaymentZip = xmlReader.Value.ToString();
                                    break;
                                case "PhoneNumber":
                                    pay.PaymentPhone = xmlReader.Value.ToString();
                                    break;
                                // Skipped entirely when deposit processing is off, so
                                // DepositAmount keeps its default and the deposit fee is not
                                // created.
                                case "DepositAmount":
                                    if (processDepositAmount)
                                    {
                                        decimal dep = 0;
                                        if (decimal.TryParse(xmlReader.Value.ToString(), out dep))
                                        {
                                            pay.DepositAmount = dep;
                                            if (pay.DepositAmount < 0)
                                            {
                                                pay.DepositAmount = pay.DepositAmount * -1;
                                            }
                                        }
                                        else
                                        {
                                            pay.DepositAmount = 0;
                                        }
                                    }
                                    break;
                                case "SaleFee":
                                    decimal salef = 0;
                                    if (decimal.TryParse(xmlReader.Value.ToString(), out salef))
                                    {
                                        pay.SaleFee = salef;
                                        if (pay.SaleFee < 0)
                                        {
                                            pay.SaleFee = pay.SaleFee * -1;
                                        }
                                    }
                                    else
                                    {
                                        pay.SaleFee = 0;
                                    }
                                    break;
                            }
                            break;
                        // Any closing Payment element marks the file as complete; a file without
                        // one is read but posts nothing.
                        case XmlNodeType.EndElement:
                            if (xmlReader.Name.ToString() == "Payment")
                            {
                                success = true;
                            }
                            break;
                    }

                }
            }

            // The transaction record refresh below runs whether or not a payment was posted.
            if (success)
            {
                ProcessPaymentFilePayment(pCase, p, pay, processDepositAmount);
            }

            /// update the receivable and ojverages for all of these items
            /// per BA issue with the files coming in at the same time, this should remedy the problem 
            /// as the suite  of feesall spawn off the collection event
            using (dalAuctionCases d1 = new dalAuctionCases(Connection.ConnectionString))
            {
                d1.UpdateTransactionRecords(CashierID);
            }
        }

        /// <summary>
        /// Turns payment data into the detail shape used by the shared update methods. NoBid and
        /// BackToLender are false and Status is SOLD, so GetCourtResultForCaseEventUpdate yields
        /// the sold result. FinalJudgement stays 0, so the judgment on the case is never set from a
        /// payment file, and PropertyID stays unset.
        /// </summary>
        private AuctionDetail PaymentInfoToAuctionDetail(ForeclosurePaymentCase c, ForeclosurePayment p, ForeClosurePaymentItem pay)
        {
            return new AuctionDetail()
            {
                NoBid = false,
                BackToLender = false,
                BidderName = c.BidderName,
                BidderCity = c.BidderCity,
                BidderState = c.BidderState,
                BidderStreet = c.BidderStreet,
                BidderZip = c.BidderZip,
                BidderPhoneNumber = c.BidderPhone,
                BidderNumber = c.BidderNumber,
                WinningBidAmount = pay.Amount,
                Status = "SOLD", /// no other status comes in on the payment file
                CaseNumber = c.CaseNumber,
                DisableText = "COMPLETED BY RENRETIA PAYMENT FILE PROCESSING",
                DocStamps = pay.DocStamps,
                ClerkFee = pay.ClerkFee,
                SaleDate = pay.PaymentDate,
                SaleDateTime = pay.PaymentDate,
                SalePrice = pay.Amount
            };
        }


        /// <summary>
        /// The detail row is saved only when SavePaymentFileAuctionDetail parses as true.
        /// </summary>
        private void SavePaymentFileAuctionDetail(AuctionDetail detail, cGlobal g)
        {
            string savePaymentDetail = Settings.AsString(Connection.ConnectionString, "SavePaymentFileAuctionDetail", "");
            bool saveDetail = false;
            bool.TryParse(savePaymentDetail, out saveDetail);
            if (saveDetail)
            {
                SaveRenreTiaDetail(g, detail);
            }
        }

        /// <summary>
        /// Bidder parties are saved from payment files only when SavePaymentFileBidder parses as
        /// true.
        /// </summary>
        private void SavePaymentFileBidder(AuctionDetail detail, cGlobal g)
        {
            string savePaymentBidder = Settings.AsString(Connection.ConnectionString, "SavePaymentFileBidder", "");
            bool saveBidder = false;
            bool.TryParse(savePaymentBidder, out saveBidder);
            if (saveBidder)
            {
                ProcessBidderPartyDetails(detail, g);
            }
        }

        /// <summary>
        /// Copies every case and payment field into a payment record. When SavePaymentFileBidder is
        /// on, the record is linked to the BID party whose code equals the bidder number, ignoring
        /// case; otherwise, or with no match, PartyID is 0.
        /// </summary>
        private void SavePaymentRecord(ForeclosurePayment p, cGlobal g)
        {
            ForeclosurePaymentCase c = p.CaseResult;
            ForeClosurePaymentItem pay = (ForeClosurePaymentItem)c.Payments[0];
            cRenreTiaPayment r = new cRenreTiaPayment(g.DataLayer.DataBase, g);

            r.AuctionDate = c.AuctionDate;
            r.CaseNumber = c.CaseNumber;
            r.PropertyID = c.PropertyID;
            r.BidderName = c.BidderName;
            r.BidderStreet = c.BidderStreet;
            r.BidderCity = c.BidderCity;
            r.BidderState = c.BidderState;
            r.BidderZip = c.BidderZip;
            r.BidderPhoneNumber = c.BidderPhone;
            r.PaymentDate = pay.PaymentDate;

            r.Amount = pay.Amount;
            r.ClerkFee = pay.ClerkFee;
            r.ClerkFee3Percent = pay.ClerkFee3Percent;
            r.AuctionFee = pay.AuctionFee;
            r.DocStamps = pay.DocStamps;
            r.TransID = pay.TransID;
            r.TransType = pay.TransType;
            r.AuthNum = pay.AuthNum;
            r.FundsAvailable = pay.FundsAvailable;
            r.PaymentName = pay.PaymentName;
            r.PaymentStreet = pay.PaymentStreet;
            r.PaymentCity = pay.PaymentCity;
            r.PaymentState = pay.PaymentState;
            r.PaymentZip = pay.PaymentZip;
            r.PaymentPhoneNumber = pay.PaymentPhone;
            r.SaleFee = pay.SaleFee;
            r.RawBidderNumber = c.BidderNumber;

            using (cRenreTiaPayment rap = r)
            {
                int partyId = 0;
                string savePaymentBidder = Settings.AsString(Connection.ConnectionString, "SavePaymentFileBidder", "");
                bool saveBidder = false;
                bool.TryParse(savePaymentBidder, out saveBidder);
                if (saveBidder)
                {
                    using (cParties cParties = new cParties(g.Database, g))
                    {
                        cParties.LoadByPrimaryPartyType("BID");
                        var cParty = cParties.Where(x => string.Equals(x.PartyCode, c.BidderNumber, StringComparison.CurrentCultureIgnoreCase)).FirstOrDefault();
                        if (cParty != null && cParty.PartyID > 0)
                        {
                            partyId = cParty.PartyID;
                        }
                    }
                }
                rap.PartyID = partyId;
                rap.Save();
            }
        }

        /// <summary>
        /// Runs the shared case, event, foreclosure and bidder updates, saves the payment record,
        /// then assesses one case fee per non-zero amount and posts one payment transaction with a
        /// receipt and GL detail. SavePaymentFileBidder runs before SavePaymentRecord, so a bidder
        /// party created in this pass is found when the record is linked.
        /// </summary>
        private void ProcessPaymentFilePayment(ForeclosurePaymentCase c, ForeclosurePayment p, ForeClosurePaymentItem pay, bool processDepositAmount)
        {
            /// set the payment information in the database

            int caseId;
            // When ResultFutureEventsbyPayment is true, the case event is updated even for a
            // payment dated in the future.
            bool setEventsForPaymentFile = Settings.AsBoolean(Connection.ConnectionString, "ResultFutureEventsbyPayment", false);
            using (dalAuctionCases dal = new dalAuctionCases(Connection.ConnectionString))
            {
                caseId = dal.GetCaseIdForCaseNumber(c.CaseNumber);
            }
            using (cGlobal g = new cGlobal())
            {
                FENRIZA.Court.Business.ShowMessageBox smb = MessageBoxHandler;
                g.SetShowMessageBoxDelegate(smb);

                /// login the user
                g.DataLayer = new FENRIZA.Court.Business.CourtDataLayer(true, Connection.ConnectionString, false, 0);
                g.Load(Connection.SettingsGroup, false);

                // Each user object is disposed right after login, unlike in the results path.
                if (CashierID != 0)
                {
                    using (cParty user = g.PartyUsers.GetByID(CashierID))
                    {
                        g.DataLayer.LoginUser(user.UserLogin, user.UserPassword, user.UserGUID != 0, false, true);
                    }
                }
                else
                {
                    using (cParty user = g.PartyUsers.GetByUserLogin("admin"))
                    {
                        g.DataLayer.LoginUser(user.UserLogin, user.UserPassword, user.UserGUID != 0, false, true);
                    }
                }

                AuctionDetail detail = PaymentInfoToAuctionDetail(c, p, pay);

                /// update the case with judgement and docstamps if necessary
                UpdateCaseFromDetail(g, detail, caseId);


                // dont update the hearing result from the payment file - by option
                bool bCloseCaseEvents = (detail.SaleDate <= g.Database.GetCurrentDateTime() || setEventsForPaymentFile) ? true : false;
                // A payment dated after the database's current time leaves the events alone unless
                // the setting above is on.
                if (bCloseCaseEvents)
                {
                    /// update the case event with the court results  from the payment file
                    UpdateCaseEventFromDetail(g, detail, caseId);
                }

                SavePaymentFileAuctionDetail(detail, g);

                /// update the sale amount on the foreclosure field based upon 
                ///  the sale price coming from the incoming file
                UpdateCaseForeclosureFromDetail(g, detail, caseId);

                SavePaymentFileBidder(detail, g);

                /// save the detail in custom tables
                SavePaymentRecord(p, g);

                /// make the new payment on the case
                using (cCase cs = new cCase(g.DataLayer.DataBase, g))
                {
                    // A case number that resolves to no case skips fees and transaction, though
                    // the detail, bidder and payment record may already be saved.
                    if (caseId > 0)
                    {
                        WriteLog("LOAD CASE", c.CaseNumber, "", ServiceLog.ActionResultType.INFORMATION); 
                        cs.Load(caseId);

                        ForeClosurePaymentItem payment = (ForeClosurePaymentItem)c.Payments[0];
                        /// FEES
                        foreach (string fee in RenreTiaFeeTypes)
                        {
                            decimal amount = 0;
                            bool isClerkFee = false;
                            bool saveFee = false;
                            switch (fee)
                            {
                                case "SaleFee":
                                    amount = payment.SaleFee;
                                    saveFee = (amount > 0);
                                    break;
                                case "ClerkFee":
                                    isClerkFee = true;
                                    amount = payment.ClerkFee;
                                    saveFee = (amount > 0);
                                    break;
                                case "ClerkFee3Percent":
                                    amount = payment.ClerkFee3Percent;
                                    saveFee = (amount > 0);
                                    break;
                                case "AuctionFee":
                                    amount = payment.AuctionFee;
                                    saveFee = (amount > 0);
                                    break;
                                case "DocStamps":
                                    amount = payment.DocStamps;
                                    saveFee = (amount > 0);
                                    break;
                                case "AuctionBalance":
                                    amount = payment.AuctionBalance;
                                    saveFee = (amount > 0);
                                    break;
                                case "DepositAmount":
                                    amount = payment.DepositAmount;
                                    saveFee = (processDepositAmount && amount > 0);
                                    break;
                                case "Amount":
                                    amount = payment.Amount;
                                    saveFee = (amount > 0);
                                    break;
                            }

                            if (saveFee)
                            {
                                WriteLog("ADD RENRETIA FEE", fee + ";" + amount.ToString(), "", ServiceLog.ActionResultType.INFORMATION); 

                                /// save the case fee
                                try
                                {
                                    string feeCode = Settings.AsString(Connection.ConnectionString, fee + cs.CourtTypeCode, "");
                                    if (string.IsNullOrEmpty(feeCode))
                                    {
                                        feeCode = Settings.AsString(Connection.ConnectionString, fee, "");
                                    }
                                    if (!string.IsNullOrEmpty(feeCode))
                                    {

                                        cFee feeObj = g.Fees.GetByFeeCode(feeCode);
                                        if (feeObj != null)
                                        {

                                            cCaseFee cf = cs.CaseFees.CreateNew();
                                            cf.EffectiveDate = DateTime.Now.Date;
                                            cf.FeeID = feeObj.ID;
                                            cf.TotalFee = amount;
                                            cf.Assessed = true;
                                            cf.Save(DateTime.Now.Date);

                                            /// if this is clerk fee - then update the date paid and who paid it on the clerk fees
                                            if (isClerkFee)
                                            {
                                                using (dalAuctionCases dal = new dalAuctionCases(Connection.ConnectionString))
                                                {
                                                    // Only the clerk fee is marked paid right away,
                                                    // dated today and credited to the cashier.
                                                    dal.UpdateClerkFee(cf.ID, DateTime.Now.Date, CashierID, true);
                                                }
                                            }
                                            WriteLog("CASE FEE SAVED", fee + ";" + amount.ToString(), "CaseFeeID:" + cf.CaseFeeID.ToString(), ServiceLog.ActionResultType.INFORMATION); 

                                        }
                                        else
                                        {
                                            WriteLog("GET FEE BY CODE", feeCode, "FEE Does Not Exist!", ServiceLog.ActionResultType.ERROR); 
                                        }
                                    }
                                    else
                                    {
                                        WriteLog("GET SERVICE SETTING FEE CODE", fee, "Service Setting Does Not Exist!", ServiceLog.ActionResultType.ERROR); 
                                    }

                                }
                                catch (Exception ex)
                                {

                                    WriteLog("ERROR ADDING RENRETIA FEES", ex.Message, ex.ToString(), ServiceLog.ActionResultType.ERROR); 
                                }

                            }
                        }

                        // The transaction takes the full Amount from the file, while the fees
                        // above are assessed individually.
                        decimal amt = payment.Amount;

                        WriteLog("CREATE TRANSACTION", c.CaseNumber, "", ServiceLog.ActionResultType.INFORMATION); 
                        cMasterFinancial masterF = null;
                        cTransaction transaction = null;
                        cCase emptyCase = null;
                        cTransactionPayment tPayment = null;
                        cPayment pay1 = null;
                        try
                        {
                            masterF = new cMasterFinancial(g);
                            transaction = new cTransaction(g.DataLayer.DataBase, g);

                            /// create an empty case and add to the master 
                            ///f so it opens new receipt, de/post the cases
                            ///dont write docket, send to the master f and 
                            ///save transaction
                            emptyCase = new cCase(g.DataLayer.DataBase, g);
                            emptyCase.CaseID = -1;
                            masterF.AddCase(emptyCase);
                            // The fees are reloaded so the ones just created are included. Fees
                            // created by another user are then dropped from this in-memory list
                            // without raising events, so the payment is applied only to fees by
                            // the cashier or with no creator. With CashierID 0, every fee that has
                            // a creator is dropped.
                            cs.CaseFees.Refresh();

                            // keep only the fees created by the cashier user or without a creating user
                            foreach (cCaseFee cf in cs.CaseFees.ToList())
                            {
                                if (cf.CreateByUserID != this.CashierID &&
                                    cf.CreateByUserID > 0)
                                {
                                    cs.CaseFees.RemoveNoEvent(cf.CaseFeeID);
                                }
                            }

                            cs.GlobalClass.CourtTypes.GetByID(cs.CourtTypeID);
                            cs.GlobalClass.CourtTypes.Refresh();

                            masterF.AddCase(cs);

                            tPayment = new cTransactionPayment(g.DataLayer.DataBase, g);
                            tPayment.CaseID = cs.CaseID;
                            tPayment.PaymentAmount = amt;
                            tPayment.PaymentAmountTendered = amt;
                            tPayment.CashierByUserID = CashierID;

                            // CASH and CHECK, in any case, map to the payment type of the same
                            // name, falling back to the PaymentType setting if that lookup fails;
                            // every other type uses the setting. A null TransType throws here and
                            // is logged by the outer catch.
                            switch (pay.TransType.ToUpper())
                            {
                                case "CASH":
                                case "CHECK":
                                    try
                                    {
                                        tPayment.PaymentTypeID = g.PaymentTypes.GetByPaymentType(pay.TransType.ToUpper()).PaymentTypeID;
                                    }
                                    catch (Exception ex)
                                    {

                                        WriteLog("SET PAYMENT TYPE", "RenreTia Type: " + pay.TransType.ToUpper(), ex.ToString(),  ServiceLog.ActionResultType.ERROR); 
                                        tPayment.PaymentTypeID = g.PaymentTypes.GetByPaymentType(Settings.AsString(Connection.ConnectionString, "PaymentType", "")).PaymentTypeID;
                                    }
                                    break;
                                default:
                                    tPayment.PaymentTypeID = g.PaymentTypes.GetByPaymentType(Settings.AsString(Connection.ConnectionString, "PaymentType", "")).PaymentTypeID;
                                    break;
                            }


                            pay1 = new cPayment(tPayment, false);
                            pay1.VoidOnly = true;

                            masterF.GlobalPayments.Add(pay1);

                            /// then apply the payments
                            masterF.ApplyPayments(g, true, false, false);

                            // Post comes before the payer name, address and users are set, and the
                            // save follows them, matching the order used for result-file deposits.
                            transaction.PostCMF(masterF);

                            transaction.TransactionName = payment.PaymentName;
                            transaction.Address1 = payment.PaymentStreet;
                            transaction.Address2 = "";
                            transaction.City = payment.PaymentCity;
                            transaction.State = payment.PaymentState;
                            transaction.Zip = payment.PaymentZip;
                            transaction.Comment = "Deposit from RenreTia Payment File";
                            // set the created-by user on the transaction
                            transaction.CreateByUserID = CashierID;
                            transaction.CashierByUserID = CashierID;
                            transaction.Save();

                            /// create the receipt
                            try
                            {
                                CreateReceipt(transaction, cs, g, masterF);
                            }
                            catch (Exception ex)
                            {
                                WriteLog("ERROR CREATING RECEIPT", ex.Message, ex.ToString(), ServiceLog.ActionResultType.ERROR); 
                            }


                            /// Create GL Detail Record
                            try
                            {

                                WriteLog("SETTING GLDetail INFO", "TransactionID: " + transaction.ID.ToString() + " TransactionPaymentID: " + transaction.TransactionPayments.Items[0].ID.ToString() + " CashierID: " + CashierID.ToString(), "", ServiceLog.ActionResultType.INFORMATION); 
                                using (dalAuctionCases d = new dalAuctionCases(Connection.ConnectionString))
                                {
                                    d.UpdateGLDetailRecords(transaction.ID, transaction.TransactionPayments.Items[0].ID, CashierID);

                                }
                            }
                            catch (Exception ex)
                            {
                                WriteLog("ERROR SETTING GLDetail INFO", "TransactionID: " + transaction.ID.ToString() + "TransactionPaymentID: " + transaction.TransactionPayments.Items[0].ID.ToString() + "CashierID: " + CashierID.ToString(), ex.ToString(), ServiceLog.ActionResultType.ERROR);

                            }
                            // Leaving through return still runs the finally block, so the objects
                            // are disposed and the completion is logged on success as well as on
                            // failure.
                            return;
                        }
                        catch (Exception ex)
                        {

                            WriteLog("ERROR CREATING TRANSACTION", ex.Message, ex.ToString(), ServiceLog.ActionResultType.ERROR); 

                        }
                        finally
                        {
                            if (masterF != null)
                            {
                                masterF.Dispose();
                            }
                            if (transaction != null)
                            {
                                transaction.Dispose();
                            }
                            if (emptyCase != null)
                            {
                                emptyCase.Dispose();
                            }
                            if (pay1 != null)
                            {
                                pay1.Dispose();
                            }
                            if (tPayment != null)
                            {
                                tPayment.Dispose();
                            }
                            
                            WriteLog("COMPLETE CREATE TRANSACTION", "TransactionID: " + (transaction != null ? transaction.ID.ToString() : "") + " TransactionPaymentID: " + (transaction != null && transaction.TransactionPayments.Items.Count > 0 ? transaction.TransactionPayments.Items[0].ID.ToString() : "") + " CashierID: " + CashierID.ToString(), "", ServiceLog.ActionResultType.INFORMATION); 
                        }
                    }
                    else
                    {
                        WriteLog("PROCESS PAYMENT FOR CASE", c.CaseNumber, "Could Not Find Case for Case Number", ServiceLog.ActionResultType.ERROR); 
                    }
                }
            }
        }

        #endregion

        #region Utility Methods

        /// <summary>
        /// Serializes the case under the configured root name and namespace, writes it in ASCII,
        /// then rewrites the text: the xsi:type attributes with their trailing space are removed,
        /// every CASE_INFO end tag is deleted and one is inserted before each PARTY_INFO start tag.
        /// So &lt;CASE_INFO&gt;&lt;A/&gt;&lt;/CASE_INFO&gt;&lt;B/&gt;&lt;PARTY_INFO&gt; becomes
        /// &lt;CASE_INFO&gt;&lt;A/&gt;&lt;B/&gt;&lt;/CASE_INFO&gt;&lt;PARTY_INFO&gt;, pulling
        /// elements between them into CASE_INFO. The file is then deleted and rewritten; errors in
        /// those last two steps are swallowed.
        /// </summary>
        private void CreateFile(ForeClosure foreclosure)
        {
            WriteLog("SERIALIZING XML FILE", foreclosure.Case.CaseNumber, "", ServiceLog.ActionResultType.INFORMATION); 
            XmlRootAttribute xRoot = new XmlRootAttribute(config.RootNodeName);

            // AuctionParty is passed as an extra known type so derived party objects can be
            // serialized, which is where the xsi:type attributes removed below come from.
            XmlSerializer x = new XmlSerializer(typeof(ForeClosure), null, new Type[] { typeof(AuctionParty) }, xRoot, config.Namespace);

            WriteLog("WRITING XML FILE", foreclosure.Case.CaseNumber, "", ServiceLog.ActionResultType.INFORMATION); 
            using (System.Xml.XmlTextWriter writer = new System.Xml.XmlTextWriter(XMLFilePath + foreclosure.Case.FileName, System.Text.Encoding.ASCII))
            {
                x.Serialize(writer, foreclosure);
            }

            WriteLog("CLEANING XML FILE", foreclosure.Case.CaseNumber, "", ServiceLog.ActionResultType.INFORMATION); 

            string data = string.Empty;
            data = Files.ReadFile(XMLFilePath + foreclosure.Case.FileName);
            System.Text.StringBuilder strBuilder = new System.Text.StringBuilder(data);
            strBuilder.Replace("xsi:type=\"AuctionCaseFinancial\" ", "");
            strBuilder.Replace("xsi:type=\"AuctionParty\" ", "");
            strBuilder.Replace("xsi:type=\"AuctionDisposition\" ", "");
            strBuilder.Replace("xsi:type=\"AuctionCaseDetail\" ", "");
            strBuilder.Replace("</CASE_INFO>", "");
            strBuilder.Replace("<PARTY_INFO>", "</CASE_INFO><PARTY_INFO>");

            data = strBuilder.ToString();


            try
            {
                File.Delete(XMLFilePath + foreclosure.Case.FileName);
            }
            catch (Exception ex)
            {

            }
            finally
            {
                try
                {
                    WriteLog("WRITING FINAL XML FILE", foreclosure.Case.CaseNumber, XMLFilePath + foreclosure.Case.FileName, ServiceLog.ActionResultType.INFORMATION); 
                    Files.WriteFile(XMLFilePath + foreclosure.Case.FileName, data);

                }
                catch (Exception ex)
                {

                }
            }


        }

        /// <summary>
        /// Adds a receipt docket to the case, runs the Receipt query with its parameters filled in
        /// as literals, renders the report to PDF and attaches the PDF to both the docket and the
        /// transaction. Any failure is logged here and never reaches the caller, and the stream is
        /// closed in the finally block.
        /// </summary>
        private void CreateReceipt(cTransaction transaction, cCase tCase, cGlobal g, cMasterFinancial masterF)
        {
            Stream s = null;
            try
            {
                //create the receipt docket
                cCaseDocket docket = tCase.CaseDockets.CreateNew();
                docket.DocketIcon = 1;
                docket.DocketCodeID = g.DocketCodes.GetByDocketCode("RECEIPT").DocketCodeID;
                // Example text: with 1250.5 applied the docket reads PAYMENT $1,250.50 RECEIPT #
                // followed by the transaction's receipt number.
                docket.DocketText = string.Format("PAYMENT {0} RECEIPT #{1}", transaction.TotalApplied(0).ToString("$#,##0.00"), transaction.ReceiptNumber);
                docket.DocketDate = DateTime.Now;
                docket.CaseID = tCase.CaseID;
                // Sequence numbers count per docket date, so the receipt takes the next number
                // after the highest one already on that date.
                docket.DocketSequenceNumber = tCase.CaseDockets.GetMaxSequenceNumber(docket.DocketDate) + 1;
                docket.SourceTableName = "tblTransaction";
                docket.SourceTableID = transaction.TransactionID;
                docket.CreateByUserID = CashierID;
                docket.CreateDate = DateTime.Now.Date;

                docket.Save();
                /// update the icon  to show the image
                docket.SetDocketIcon();
                //get the receipt report fields and changethem to the actual items
                cQuery q = g.Queries.GetQueryByKey("Receipt");
                FENRIZABaseClassItem item = transaction.ToBaseItem();
                q.LoadQueryFieldsFromItem(ref item, "", true);

                string xTempPath = string.Empty;

                using (ReportDocument rpt = new ReportDocument())
                {
                    string sql = q.QueryText;
                    // Replaces each @name present in the query text with a literal by field type:
                    // strings are quoted with single quotes doubled, so O'Brien becomes
                    // 'O''Brien'; int32 is inserted as is; boolean true or 1 becomes 1 and
                    // anything else 0; datetime becomes a quoted short date, today when
                    // unparsable. Other types leave the placeholder in place.
                    foreach (cQueryField f in q.QueryFields)
                    {
                        if (sql.Contains("@" + f.FieldName))
                        {
                            switch (f.FieldType.ToLower())
                            {
                                case "string":
                                    sql = sql.Replace("@" + f.FieldName, string.Format("'{0}'", f.FieldValue.ToString().Replace("'", "''")));
                                    break;
                                case "int32":
                                    sql = sql.Replace("@" + f.FieldName, string.Format("{0}", f.FieldValue.ToString()));
                                    break;
                                case "boolean":

                                    string txt = string.Empty;
                                    if (f.FieldValue != null)
                                    {
                                        txt = f.FieldValue.ToString();
                                    }
                                    if ((string.Equals("true", txt, StringComparison.CurrentCultureIgnoreCase)) | (string.Equals("1", txt, StringComparison.CurrentCultureIgnoreCase)))
                                    {
                                        sql = sql.Replace("@" + f.FieldName, "1");
                                    }
                                    else
                                    {
                                        sql = sql.Replace("@" + f.FieldName, "0");
                                    }

                                    break;
                                case "datetime":
                                    string dt = string.Empty;

                                    try
                                    {
                                        DateTime xdt;
                                        if (!DateTime.TryParse(f.FieldValue.ToString(), out xdt))
                                        {
                                            dt = DateTime.Now.ToShortDateString();
                                        }
                                        else
                                        {
                                            dt = xdt.ToShortDateString();
                                        }
                                    }
                                    catch (Exception ex)
                                    {
                                        dt = DateTime.Now.ToShortDateString();
                                    }
                                    sql = sql.Replace("@" + f.FieldName, string.Format("'{0}'", dt));
                                    break;
                            }
                        }
                    }

                    // The report file is found by plain concatenation of the default report path
                    // and the query key, for example Receipt.rpt, so the path setting must end
                    // with a separator.
                    string rptPath = g.Settings.DefaultReportPath + q.QueryKey + ".rpt";
                    // The report is loaded from a copy in the temp folder named by the current
                    // tick count; the copy is deleted near the end of the method.
                    xTempPath = System.IO.Path.GetTempPath() + (DateTime.Now.Ticks).ToString() + ".tmp";
                    File.Copy(rptPath, xTempPath);

                    using (DataTable dta = g.Database.GetDataSet(sql, false).Tables[0])
                    {
                        try
                        {
                            // A failed load or data source step is only logged; export then
                            // usually fails too, and s stays null.
                            rpt.Load(xTempPath, CrystalDecisions.Shared.OpenReportMethod.OpenReportByDefault);
                        }
                        catch (Exception ex)
                        {
                            WriteLog("LOAD REPORT FAILED", xTempPath + "\r\n" + sql, ex.ToString(), ServiceLog.ActionResultType.ERROR); 
                        }

                        try
                        {
                            rpt.SetDataSource(dta);
                        }
                        catch (Exception ex)
                        {
                            WriteLog("SET DATA SOURCE FAILED", ex.Message, ex.ToString(), ServiceLog.ActionResultType.ERROR); 
                        }

                    }

                    try
                    {
                        ExportFormatType format = ExportFormatType.PortableDocFormat;
                        // When export fails, the documents below are still created but saved
                        // without an image.
                        s = rpt.ExportToStream(format);
                    }
                    catch (Exception ex)
                    {

                        WriteLog("EXPORT RECEIPT STREAM FAILED", ex.Message, ex.ToString(), ServiceLog.ActionResultType.ERROR); 
                    }
                }
                /// save the pdf image
                /// we have the export to stream - so just saveimage 
                docket.DocumentCount++;
                docket.DocketIcon = 2;
                // Saved once to get its ID before the source fields and image are set, then saved
                // again.
                cDocument d = docket.get_Documents(0).CreateNew();
                d.CreateByUserID = CashierID;
                d.CreateDate = DateTime.Now.Date;
                d.ModifyByUserID = CashierID;
                d.ModifyDate = DateTime.Now.Date;

                d.Save();



                WriteLog("ADDING RECEIPT TO CASE DOCKET", d.ID.ToString(), "CaseDocketID: " + docket.ID.ToString(), ServiceLog.ActionResultType.INFORMATION); 
                d.SourceTableName = "tblCaseDocket";
                d.SourceTableID = docket.CaseDocketID;
                d.DocumentExtension = "pdf";
                d.DocumentSequence = 1;
                d.PageSequence = docket.get_Documents(0).Count(1);
                if (s != null)
                {
                    // The same PDF stream is read twice, for the docket and the transaction, so
                    // its position is reset before each SaveImage.
                    s.Position = 0;
                    d.SaveImage(s, true, 0, false, "", true, true);
                }

                d.Save();

                docket.UpdateDocketIcon();
                docket.DocumentCount = docket.get_Documents(0).Count();
                docket.ModifyByUserID = CashierID;
                docket.ModifyDate = DateTime.Now.Date;
                docket.Save();


                try
                {
                    WriteLog("SETTING CREATEBY ON DOCKET", "CashierID: " + CashierID.ToString() + " CaseDocketID: " + docket.ID.ToString(), "", ServiceLog.ActionResultType.INFORMATION); 
                    using (dalAuctionCases d1 = new dalAuctionCases(Connection.ConnectionString))
                    {
                        // Sets the creating user on the docket after it is saved; failures here
                        // are ignored.
                        d1.SetCreateByOnDocket(docket.ID, CashierID);
                    }
                }
                catch (Exception ex)
                {

                }

                // The transaction's documents are reloaded first so the new document's page
                // sequence counts what is already attached.
                transaction.ReloadDocuments();
                d = transaction.get_Documents(0).CreateNew();
                d.Save();

                d.SourceTableName = "tblTransaction";
                d.SourceTableID = transaction.TransactionID;
                d.DocumentExtension = "pdf";
                d.DocumentSequence = 1;
                d.PageSequence = transaction.get_Documents(0).Count();
                if (s != null)
                {
                    s.Position = 0;
                    d.SaveImage(s, true, 0, false, "", true, true);
                }


                d.Save();
                try
                {
                    WriteLog("SETTING CREATEBY ON DOCUMENT", "CashierID: " + CashierID.ToString() + " DocumentID: " + d.ID.ToString(), "", ServiceLog.ActionResultType.INFORMATION); 
                    using (dalAuctionCases d1 = new dalAuctionCases(Connection.ConnectionString))
                    {
                        // Sets the creating user on the transaction document; failures are ignored
                        // as with the docket.
                        d1.SetCreateByOnDocument(d.ID, CashierID);
                    }
                }
                catch (Exception ex)
                {
                    

                }
                try
                {
                    // Removes the temp report copy; a file still in use is left behind without
                    // error.
                    if (File.Exists(xTempPath))
                    {
                        File.Delete(xTempPath);
                    }
                }
                catch (Exception ex)
                {

                }

              
            }
            catch (Exception ex)
            {
                WriteLog("CREATE RECEIPT FAILED", ex.Message, ex.ToString(), ServiceLog.ActionResultType.ERROR); 
            }
            finally
            {
                // Runs on every path, so the PDF stream is released even when building or
                // attaching the receipt failed.
                if (s != null)
                {
                    s.Close();
                    s.Dispose();
                    s = null;
                
                }
 
            }





        }
        #endregion
    }
}
