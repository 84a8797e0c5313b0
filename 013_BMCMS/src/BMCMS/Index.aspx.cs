/*
 * Turns a parsed court e-filing request, a LegalXML ECF RecordFilingRequest carrying NIEM case
 * data, into a Benchmark eFile record and submits it. ProcessRecordFilingRequest checks that the
 * saved request file and the received date exist, then calls InitiateCourtCase. InitiateCourtCase
 * fills one eFile in a fixed order: fees, court and case types, the submitter's party type,
 * attorney emails, case parties, dates and documents, then the existing-or-new case decision and
 * SubmitFiling. The private helpers read IDs, roles, bar numbers, filer codes, countries and
 * aliases out of the NIEM entities and look up matching records through the EFile service and the
 * cGlobal data layer. State is shared through the eFile object and through three instance fields:
 * the request file path, the filing number, and ConfirmNumber, which is written only after a
 * successful submit. Exceptions inside ProcessRecordFilingRequest are caught there and logged to
 * EFileLog instead of reaching the caller.
 */
using System;
using System.Web;
using System.Web.Caching;
using System.Web.UI;
using System.Data;
using System.IO;
using System.Web.UI.WebControls;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using Benchmark;
using Benchmark.Core;
using System.Xml.XPath;
using System.Xml.Schema;

namespace BMCMS
{
    /// <summary>
    /// Processes one parsed filing request on the thread that calls ProcessRecordFilingRequest. The
    /// constructor fixes which saved file and filing number the request belongs to, so one instance
    /// serves one filing.
    /// </summary>
    public class IxroliaRecordFilingAsynchorusThreadHandler
    {
        /// <summary>
        /// Path of the saved request XML. ProcessRecordFilingRequest does nothing unless this file
        /// exists, and after a successful submit the path is passed to SaveFilingXML for the e-file
        /// that was created.
        /// </summary>
        string recordFilingRequestFileName;
        /// <summary>
        /// Set only after SubmitFiling and SaveFilingXML succeed, as the e-file ID, a hyphen and
        /// the case ID; for example e-file 17 on case 250 gives "17-250". It stays null when
        /// processing fails or is skipped.
        /// </summary>
        public string ConfirmNumber;
        /// <summary>
        /// Identifier of the incoming filing. It is written to log entries as FilingNumber and
        /// copied into efile.CrossRefNumber, which both docket code lookups then pass to the
        /// service.
        /// </summary>
        long filingNumber;
        
        /// <summary>
        /// Stores the inputs only; no file, database or log access happens until
        /// ProcessRecordFilingRequest is called.
        /// </summary>
        public IxroliaRecordFilingAsynchorusThreadHandler(string recordFilingRequestFileName, long filingNumber) {
            this.recordFilingRequestFileName = recordFilingRequestFileName;
            this.filingNumber = filingNumber;

        }

        /// <summary>
        /// Entry point. It validates the request, logs that the filing was picked up, and hands the
        /// case to InitiateCourtCase. Nothing is returned; the outcome shows in ConfirmNumber and
        /// in the EFileLog entries.
        /// </summary>
        public void ProcessRecordFilingRequest(Oasis.LegalXml.CourtFiling.v40.WebServiceMessagingProfile.RecordFilingRequest recordFilingRequest)
        {
            try
            {
                // Processing needs the saved file plus the core filing and docketing messages. If
                // any of these is missing the method returns quietly, with no log entry and no
                // exception.
                if (File.Exists(recordFilingRequestFileName) && recordFilingRequest != null && recordFilingRequest.RecordFilingRequestMessage != null && recordFilingRequest.RecordFilingRequestMessage.CoreFilingMessage != null && recordFilingRequest.RecordFilingRequestMessage.RecordDocketingMessage != null)
                {
                    // The filing number is logged before any work starts, so the log shows the
                    // filing was picked up even if a later step fails. This CurrentUser is
                    // disposed as soon as the entry is written.
                    using (var appUser = new CurrentUser())
                    {
                        { var log = new EFileLogEntry
                        {
                            Action = "FilingNumber",
                            FilingNumber = filingNumber,
                            PartyId = appUser.PartyId,
                            ApplicationPath = BMCMS.Common.UtiltyMethods.GetApplicationPath()
                        };
                        {
                            EFileLog.WriteEntry(BusinessActions.GetConnection(), appUser, log);
                        }}
                    }
                        // The case is passed on even when the as-cast yields null; a later read of
                        // a null case throws and ends up in the catch below.
                        Niem.NiemCore.v20.CaseType civilCase = recordFilingRequest.RecordFilingRequestMessage.CoreFilingMessage.Case as Niem.NiemCore.v20.CaseType;
                        DateTime? documentReceivedDate = null;
                         // The received date is taken from the first DocumentReceivedDate only,
                         // and only when that entry has at least one date representation.
                         if (recordFilingRequest.RecordFilingRequestMessage.CoreFilingMessage.DocumentReceivedDate != null 
                             && recordFilingRequest.RecordFilingRequestMessage.CoreFilingMessage.DocumentReceivedDate.Count > 0 
                             && recordFilingRequest.RecordFilingRequestMessage.CoreFilingMessage.DocumentReceivedDate[0].DateRepresentations != null 
                             && recordFilingRequest.RecordFilingRequestMessage.CoreFilingMessage.DocumentReceivedDate[0].DateRepresentations.Count > 0)
                        {
                            documentReceivedDate = recordFilingRequest.RecordFilingRequestMessage.CoreFilingMessage.DocumentReceivedDate[0].DateValue;
                        }
                        // A missing received date stops processing here. The exception skips
                        // InitiateCourtCase and is logged by the catch below as a
                        // ProcessRecordFiling error.
                        if (documentReceivedDate == null)
                        {
                            throw new Exception("Can't Retreive Filing Received Date");
                        }
                        // InitiateCourtCase records the outcome itself, in ConfirmNumber and in
                        // EFileLog.
                        InitiateCourtCase(civilCase, recordFilingRequest);
                }
            }
            catch (Exception ex)
                {
                    // A fresh connection and user are opened for the error entry, because the
                    // failure may have come from anything in the try block. The entry carries the
                    // full exception text but no filing number.
                    var conn = BusinessActions.GetConnection();
                    using (var appUser = new CurrentUser())
                    {
                        { var log = new EFileLogEntry
                        {
                            Action = "ProcessRecordFiling",
                            PartyId = appUser.PartyId,
                            ApplicationPath = BMCMS.Common.UtiltyMethods.GetApplicationPath(),
                            ErrorInfo = ex.ToString(),
                            ActionResult = "ERROR"
                        };
                    {
                            EFileLog.WriteEntry(conn, appUser, log);


                        }}
                    }
                }
            
        }

        /// <summary>
        /// Reads the DocumentUploadPath setting and returns it with a trailing backslash, creating
        /// the folder when needed; for example C:\Uploads becomes C:\Uploads\. An empty or missing
        /// setting is returned as it is, and InitiateCourtCase then falls back to the user's own
        /// upload path.
        /// </summary>
        private string InitializeDocumentUploadPath()
        {
            string documentUploadPathLocation = BMCMS.Common.ConfigurationHelper.GetSetting("DocumentUploadPath");

            if (!string.IsNullOrEmpty(documentUploadPathLocation))
            {
                // The backslash is added before the existence check, so the directory that is
                // tested and created is the same string later assigned to svc.UploadPath.
                documentUploadPathLocation = string.Format("{0}\\", documentUploadPathLocation);

                if (!Directory.Exists(documentUploadPathLocation))
                {
                    Directory.CreateDirectory(documentUploadPathLocation);
                }
            }

            return documentUploadPathLocation;
        }

        /// <summary>
        /// Builds and submits the e-file. The steps run in this order because later ones read
        /// efile.CourtType, CaseType, CaseId and CaseNumber set by earlier ones. Errors are logged
        /// at three levels: around each docket code fallback, around the final submit block, and
        /// around the whole method. A failure inside the submit block is therefore logged there and
        /// never reaches the outer catch.
        /// </summary>
        private string InitiateCourtCase(Niem.NiemCore.v20.CaseType niemCaseType, Oasis.LegalXml.CourtFiling.v40.WebServiceMessagingProfile.RecordFilingRequest recordFilingRequest)
        {
            // Returned to the caller. It stays empty if an exception is thrown before the
            // confirmation string is built.
            string confirmNumber = string.Empty;
            long requestId = filingNumber;
            // This is resolved before the try block, so an error while creating the upload folder
            // goes to ProcessRecordFilingRequest's catch rather than to this method's.
            var documentUploadPathLocation = InitializeDocumentUploadPath();
            try
            {
                
                // One connection is shared by the service, every cGlobal data layer and every log
                // write in this method.
                var connection = BusinessActions.GetConnection();
                // Stays 0 until it is set from the submitter's filer code further down.
                int spUseCode = 0;
                { Benchmark.Core.eFile efile = new Benchmark.Core.eFile();
                {
                    #region Fees
                    // Set fees
                    if (recordFilingRequest.RecordFilingRequestMessage.PaymentMessage != null)
                    {
                        Oasis.LegalXml.CourtFiling.v40.Payment.PaymentMessageType pmt = recordFilingRequest.RecordFilingRequestMessage.PaymentMessage;
                        // Copies fee lines, payer details and payment totals onto efile before any
                        // party or document is added.
                        ProcessFilingFees(efile, pmt);
                        pmt = null;
                    }

                    #endregion

                    // caseType is used twice: inside the confirmation string, and as the gate for
                    // the GetCaseTypeID fallback further down. An empty case type skips that
                    // fallback.
                    string caseType = Oasis.LegalXml.CourtFiling.v40.Ecf.EcfHelper.GetCaseType(niemCaseType);
                    // The result is the current year, the case type code, and the seconds since
                    // midnight with their fractional digits. For example, case type CA at 3661.5
                    // seconds gives the year followed by CA3661.5, so the length of the string
                    // varies from call to call.
                    confirmNumber = System.DateTime.Now.Year.ToString() + caseType + System.DateTime.Now.TimeOfDay.TotalSeconds.ToString();

                    // The filing number becomes the cross-reference. Both svc.DocumentTypes
                    // lookups below pass it.
                    efile.CrossRefNumber = requestId.ToString();
                    
                    // The year part keeps this string non-empty, so the block is entered whenever
                    // no earlier step has thrown.
                    if (!string.IsNullOrEmpty(confirmNumber))
                    {
                        using (var appUser = new CurrentUser())
                        {

                            { var svc = DependencyInjection.BenchmarkServices.Get<Benchmark.Business.EFile>(connection, appUser);
                            {


                            // First activity description of the case. GetCourtTypeID uses it as a
                            // second way to match a court type, by description.
                            string actDesc = null;
                                    if (niemCaseType.ActivityDescriptionText != null && niemCaseType.ActivityDescriptionText.Count() > 0)
                                    {
                                        actDesc = niemCaseType.ActivityDescriptionText[0].ToString();
                                    }
                                    // svc.UploadPath decides where documents are stored. The
                                    // configured folder wins over the user's default.
                                    if (string.IsNullOrEmpty(documentUploadPathLocation))
                                    {
                                        svc.UploadPath = svc.User.UploadPath;
                                    }
                                    else
                                    {
                                        svc.UploadPath = documentUploadPathLocation;
                                    }
                                    
                                // ExistingCaseCheck copies case ID, court type, case type and case
                                // number onto efile when the tracking IDs match a stored case. It
                                // returns true only when the first tracking ID is NEW CASE, in any
                                // letter case. The court and case type resolution below runs only
                                // on that true result; other filings keep the values loaded from
                                // the stored case, or keep them unset.
                                if (ExistingCaseCheck(niemCaseType, connection, efile))
                                {


                                    string courtTypeString = null;
                                    // The court type is read first from the case court's
                                    // organization identifications. It takes the first one whose
                                    // first category is LOCAL_ORGANIZATION_UNIT and whose ID list
                                    // is not empty.
                                    Niem.Domains.Jxdm.v40.CaseAugmentationType civilCaseType = Oasis.LegalXml.CourtFiling.v40.Ecf.EcfHelper.GetCaseAugmentation(niemCaseType as object);
                                    if (civilCaseType != null && civilCaseType.CaseCourt != null && civilCaseType.CaseCourt.Count() > 0 && civilCaseType.CaseCourt[0].OrganizationIdentification != null && civilCaseType.CaseCourt[0].OrganizationIdentification.Count() > 0)
                                    {
                                        // This is a deferred LINQ query, so Count and each
                                        // FirstOrDefault below run the filter over the
                                        // identifications again.
                                        var organizationIdentifications = civilCaseType.CaseCourt[0].OrganizationIdentification.Where(x => x.IdentificationCategories != null && x.IdentificationCategories.Count() > 0 && x.IdentificationCategories[0].Value == "LOCAL_ORGANIZATION_UNIT");
                                        if (organizationIdentifications != null && organizationIdentifications.Count() > 0 && organizationIdentifications.FirstOrDefault().IdentificationID != null && organizationIdentifications.FirstOrDefault().IdentificationID.Count() > 0)
                                        {
                                            courtTypeString = organizationIdentifications.FirstOrDefault().IdentificationID[0].Value;
                                        }
                                        civilCaseType = null;
                                    }
                                    if (!string.IsNullOrEmpty(courtTypeString))
                                    {
                                        // A cGlobal with its own data layer on the same connection
                                        // string, loaded with the connection's settings group,
                                        // supplies the court and case type tables. Both objects
                                        // are disposed when the block ends.
                                        using (FENRIZA.Court.Business.cGlobal gbl = new FENRIZA.Court.Business.cGlobal())
                                        {
                                            using (gbl.DataLayer = new FENRIZA.Court.Business.CourtDataLayer(true, connection.ConnectionString, true))
                                            {
                                            gbl.Load(connection.SettingsGroup);
                                            // Maps the court type code text to a court type
                                            // record. A null result leaves CourtType unset for the
                                            // fallbacks below.
                                            FENRIZA.Court.Business.cCourtType ct = gbl.CourtTypes.GetByCourtType(courtTypeString);
                                            if (ct != null)
                                            {
                                                efile.CourtType = ct.CourtTypeID;
                                                string sCaseType = Oasis.LegalXml.CourtFiling.v40.Ecf.EcfHelper.GetCaseType(niemCaseType);
                                                if (!string.IsNullOrEmpty(sCaseType))
                                                {
                                                    // The case type must belong to the court type just
                                                    // set and match the exact case type code; the first
                                                    // match wins.
                                                    List<FENRIZA.Court.Business.cCaseType> cts = gbl.CaseTypes.Where(x => x.CourtTypeID == efile.CourtType && x.CaseType == sCaseType).ToList();
                                                    if (cts != null && cts.Count() > 0)
                                                    {
                                                        efile.CaseType = cts.FirstOrDefault().CaseTypeID;
                                                        cts = null;
                                                    }
                                                }
                                                ct = null;
                                            }
                                            }
                                        }
                                        courtTypeString = null;
                                    }
                                    // Fallback chain for whatever is still unset: the case type by
                                    // name across the service's case types, then the court type as
                                    // the court that owns that case type, then the court type by
                                    // court name or activity description.
                                    if (efile.CourtType <= 0 || efile.CaseType <= 0)
                                    {
                                        // The GetCaseTypeID fallback is tried only when the case
                                        // type code read earlier is not empty.
                                        if (!string.IsNullOrEmpty(caseType) && efile.CaseType <= 0)
                                        {
                                            efile.CaseType = GetCaseTypeID(recordFilingRequest.RecordFilingRequestMessage.CoreFilingMessage, svc);
                                        }
                                        if (efile.CaseType > 0 && efile.CourtType <= 0)
                                        {
                                            // Flattens the case types of every court type and
                                            // takes the court of the first case type whose ID
                                            // equals efile.CaseType, or 0 if none does. For
                                            // example, case type 12 listed under court 3 sets
                                            // CourtType to 3.
                                            efile.CourtType = svc.GetCourtTypes(recordFilingRequest.RecordFilingRequestMessage.CoreFilingMessage.FilingId.ToString()).SelectMany(c => svc.GetCaseTypes(c.CourtTypeId, recordFilingRequest.RecordFilingRequestMessage.CoreFilingMessage.FilingId.ToString())).FirstOrDefault(t => t.CaseTypeId == efile.CaseType)?.CourtTypeId ?? 0;
                                        }
                                        if (efile.CourtType <= 0)
                                        {
                                            // Last resort. GetCourtTypeID returns 0 when neither
                                            // the court name nor actDesc matches, which leaves
                                            // CourtType at 0.
                                            efile.CourtType = GetCourtTypeID(recordFilingRequest.RecordFilingRequestMessage.CoreFilingMessage, svc, actDesc);
                                        }
                                    }




                                }


                                // The submitter is the first DocumentSubmitter. An empty list
                                // throws here and ends the method through the outer catch, before
                                // any party or document is added.
                                var submitter = recordFilingRequest.RecordFilingRequestMessage.CoreFilingMessage.DocumentSubmitter[0];

                                var filerCode = GetFilerTypeCode(submitter);
                                var filerDesc = GetFilerTypeDesc(submitter);
                                DRAVENORFilerRoleType fccFilerType;
                                
                                // A filer code that does not parse leaves fccFilerType at the
                                // enum's zero value.
                                Enum.TryParse<DRAVENORFilerRoleType>(filerCode, out fccFilerType);

                                // The special use code decides which case party type the submitter
                                // gets below.
                                spUseCode = EFileMapping.SpecialUseCodeForFilerCode(fccFilerType);
                                    int submittingPartyId = 0;
                                    int submittingPartyTypeId = 0;
                                    // The Judge special use code never gets a submitting party type. Pro
                                    // se filers get the shared "PRO SE" party record instead of a
                                    // party type.
                                    if ((spUseCode > 0 && spUseCode != (int)PartySpecialUseCode.Judge) ||
                                        (fccFilerType == DRAVENORFilerRoleType.ProSe))
                                {
                                    // Looks up either the shared PRO SE party or the party type
                                    // for the resolved court type and special use code. The second
                                    // lookup relies on efile.CourtType set above.
                                    using (FENRIZA.Court.Business.cGlobal gbl = new FENRIZA.Court.Business.cGlobal())
                                    {
                                        using (gbl.DataLayer = new FENRIZA.Court.Business.CourtDataLayer(true, connection.ConnectionString, true))
                                        {
                                        gbl.Load(connection.SettingsGroup);
                                        if (fccFilerType == DRAVENORFilerRoleType.ProSe)
                                        {
                                            // Looks the party up by name, with empty first and
                                            // middle parts. A missing record leaves
                                            // submittingPartyId at 0, and the submitter is then
                                            // not added as an extra party.
                                            FENRIZA.Court.Business.cParty proSeParty = gbl.PartyAttorneys.GetByName("PRO SE", "", "");
                                            if (proSeParty != null && proSeParty.PartyID > 0)
                                            {
                                                submittingPartyId = proSeParty.PartyID;
                                            }
                                        }
                                        else
                                        {
                                            // Takes the first case party type of the filing's
                                            // court type with this special use code. If there is
                                            // none, submittingPartyTypeId stays 0.
                                            var cpt = gbl.CasePartyTypes.Where(x => x.CourtTypeID == efile.CourtType && x.SpecialUseCode == spUseCode);
                                            if (cpt != null && cpt.Count() > 0)
                                            {
                                                submittingPartyTypeId = cpt.FirstOrDefault().CasePartyTypeID;
                                            }
                                        }
                                        }
                                    }
                                }
                                #region Email
                                { var log = new EFileLogEntry
                                {
                                    Action = "Checking for attorney email addresses...",
                                    FilingNumber = requestId,
                                    ErrorInfo = ""
                                };
                                {
                                    EFileLog.WriteEntry(connection, appUser, log);
                                }}
                                // Adds the submitter's email addresses to the stored attorney
                                // party with the same bar number. This writes to the database
                                // before the filing itself is submitted, so it is not undone if
                                // the submit fails.
                                ProcessAttorneyEmail(submitter, requestId, appUser, connection);
                                #endregion

                                // The filing confidentiality indicator is what sets
                                // EmergencyFiling.
                                bool emergencyFiling = (bool)recordFilingRequest.RecordFilingRequestMessage.CoreFilingMessage.FilingConfidentialityIndicator.Value;

                                efile.EmergencyFiling = emergencyFiling;
                                // The filing party ID comes from the first lead document's first
                                // FilingPartyID. An empty lead document list throws here and is
                                // caught by the outer handler.
                                var filingPartyId = GetFilingPartyIdFromFilingLeadDocument(recordFilingRequest.RecordFilingRequestMessage.CoreFilingMessage.FilingLeadDocument[0]);
                                // A missing filing party ID is logged and noted on
                                // efile.ExceptionMessage, but processing continues. The empty ID
                                // then matches only participants whose own ID is also empty.
                                if (string.IsNullOrEmpty(filingPartyId))
                                {
                                    { var log = new EFileLogEntry
                                    {
                                        Action = "PartyID",
                                        FilingNumber = requestId,
                                        ActionResult = "ERROR",
                                        ErrorInfo = "filingPartyID value is missing from the xml"
                                    };
                                    {
                                        EFileLog.WriteEntry(connection, appUser, log);
                                        efile.ExceptionMessage = "filingPartyID missing from the document xml. See tblEFileLog.";
                                    }}
                                }

                                    string casePartyType = string.Empty;
                                    bool filingPartyIsPlaintiff = false;//if one of these is true we have found the filing party type.
                                    bool filingPartyIsDefendant = false;
                                    bool isFilingParty = false;
                                    int casePartyIndex = 0;
                                    // Set only for civil cases with a probate part. Any
                                    // participant with the DECEDENT role then receives it.
                                    string deathDate = null;
                                   
                                // This is an exact runtime type check, so a subclass of
                                // CivilCaseType is not treated as civil here.
                                if (niemCaseType.GetType() == typeof(Oasis.LegalXml.CourtFiling.v40.Civil.CivilCaseType))
                                    {
                                        var civilCase = niemCaseType as Oasis.LegalXml.CourtFiling.v40.Civil.CivilCaseType;
                                        if (civilCase != null && civilCase.ProbateCase != null)
                                        {
                                            // The death date is turned into text with the default
                                            // format of the current culture. A ProbateCase that is
                                            // not a DecedentEstateCaseType makes the as-cast null,
                                            // and the property read then throws.
                                            deathDate = ((civilCase.ProbateCase as Oasis.LegalXml.CourtFiling.v40.Civil.DecedentEstateCaseType).PersonDeathDate.DateValue.Value).ToString();
                                        }
                                    }


                                    // Parties come from the ECF case augmentation. It is fetched
                                    // again for the loop itself and again for the alias list on
                                    // each pass.
                                    if (Oasis.LegalXml.CourtFiling.v40.Ecf.EcfHelper.GetEcfCaseAugmentation(niemCaseType) != null)
                                    {
                                        foreach (var party in Oasis.LegalXml.CourtFiling.v40.Ecf.EcfHelper.GetEcfCaseAugmentation(niemCaseType).CaseParticipant)
                                        {
                                            // The participant's ID is compared with the filing
                                            // party ID to flag the filer. The comparison is
                                            // ordinal and case-sensitive.
                                            string entityRepresentativeID = GetPartyIdForEntityRepresentationType(party);
                                            isFilingParty = false;
                                            if (string.Equals(filingPartyId, entityRepresentativeID))
                                            {
                                                isFilingParty = true;
                                            }
                                            // The participant's role code text. This is what the
                                            // DECEDENT and attorney tests below read.
                                            casePartyType = GetCasePartyType(party, niemCaseType, recordFilingRequest.RecordFilingRequestMessage.CoreFilingMessage);
                                            List<Oasis.LegalXml.CourtFiling.v40.Ecf.AliasType> aliasElement = Oasis.LegalXml.CourtFiling.v40.Ecf.EcfHelper.GetEcfCaseAugmentation(niemCaseType).Alias;
                                            // Alias text in [name|type] form, comma-joined, for
                                            // the aliases whose first reference points at this
                                            // participant.
                                            string alias = ProcessAliasData(aliasElement, entityRepresentativeID);

                                            bool processPartyAsDecedent = false;
                                            // A decedent needs both a probate death date and the
                                            // exact upper-case role DECEDENT; this test is
                                            // case-sensitive.
                                            if (deathDate != null && casePartyType.Equals("DECEDENT"))
                                            {
                                                processPartyAsDecedent = true;
                                            }
                                            bool processPartyAsPlaintiffsAttorney = false;
                                            bool processPartyAsDefensesAttorney = false;
                                            // Any role containing "attorney", in any letter case,
                                            // is stored under the party type "attorney". The
                                            // plaintiff and defendant flags are set only for exact
                                            // matches written with the typographic apostrophe ’. A
                                            // role written with a straight apostrophe sets neither
                                            // flag but is still stored as "attorney".
                                            if (casePartyType.ToLower().IndexOf("attorney") > -1)
                                            {
                                                if (casePartyType.ToLower() == "plaintiff’s attorney")
                                                {
                                                    processPartyAsPlaintiffsAttorney = true;
                                                }
                                                if (casePartyType.ToLower() == "defendant’s attorney")
                                                {
                                                    processPartyAsDefensesAttorney = true;
                                                }
                                                casePartyType = "attorney";
                                            }
                                            string casePartyTypeID = "0";

                                            // Returns the party type ID as text. "0" means no
                                            // match for this court and case type, and the OTH type
                                            // is then tried. If OTH is missing too, "0" is passed
                                            // on to ProcessPartyInfo.
                                            casePartyTypeID = GetCasePartyTypeID(efile.CourtType, efile.CaseType, casePartyType, svc);
                                            if (casePartyTypeID == "0" || casePartyTypeID == "")
                                            {
                                                casePartyTypeID = GetCasePartyTypeID(efile.CourtType, efile.CaseType, "OTH", svc);

                                            }



                                            // The two branches differ only in the death date,
                                            // which is null for everyone but a decedent.
                                            if (processPartyAsDecedent)
                                            {
                                                ProcessPartyInfo(svc, efile, niemCaseType, party, casePartyTypeID, processPartyAsPlaintiffsAttorney, processPartyAsDefensesAttorney, deathDate, alias);
                                            }
                                            else
                                            {
                                                ProcessPartyInfo(svc, efile, niemCaseType, party, casePartyTypeID, processPartyAsPlaintiffsAttorney, processPartyAsDefensesAttorney, null, alias);
                                            }

                                            // casePartyIndex counts the participants handled so
                                            // far and is read as the position of this participant
                                            // in efile.Parties. The filing party is classed as
                                            // plaintiff or defendant from the special use code of
                                            // that entry's party type.
                                            if (isFilingParty && efile.Parties.Count() > casePartyIndex && efile.Parties[casePartyIndex].CasePartyType != null)
                                            {
                                                switch (efile.Parties[casePartyIndex].CasePartyType.SpecialUseCode)
                                                {
                                                    case (int)PartySpecialUseCode.Plaintiff:
                                                        filingPartyIsPlaintiff = true;
                                                        break;
                                                    case (int)PartySpecialUseCode.Defendant:
                                                       filingPartyIsDefendant = true;
                                                       break;
                                                }
                                            }
                                            // Advanced for every participant, matched or not, so
                                            // it follows the loop position.
                                            casePartyIndex++;
                                        }
                                    }
                                    

                                // If the filing party was not found among the participants as
                                // plaintiff or defendant, a new filing defaults to plaintiff.
                                // Otherwise the submitter's bar number is looked up among the
                                // parties of the stored case.
                                if (!filingPartyIsPlaintiff && !filingPartyIsDefendant)
                                {
                                        // EfileType is compared with "new" ignoring case.
                                        if (string.Compare(efile.EfileType, "new", true) == 0)
                                        {
                                            filingPartyIsPlaintiff = true;
                                             //We have no other party to connect to this filing.  This is ok if it is a New filing.
                                        }
                                        else
                                        {
                                            //we didn't find the party type yet.  We need to see if the filer is on the case.
                                            string attorneyBarNumber = GetPartyBarNumber(submitter);
                                            // This needs both a bar number on the submitter and a
                                            // case already loaded onto efile by ExistingCaseCheck.
                                            if (!string.IsNullOrEmpty(attorneyBarNumber) && efile.CaseId > 0)
                                            {
                                                // Normalizes by trimming leading zeros first and
                                                // dropping non-digits second. For example, 00123-A
                                                // gives 123-A and then 123. A0123 keeps its zero,
                                                // because the letter is removed only after trimming,
                                                // giving 0123.
                                                attorneyBarNumber = new string(attorneyBarNumber.TrimStart('0').ToArray().Where(c => Char.IsDigit(c)).ToArray());
                                                using (FENRIZA.Court.Business.cGlobal gbl = new FENRIZA.Court.Business.cGlobal())
                                                {
                                                    using (gbl.DataLayer = new FENRIZA.Court.Business.CourtDataLayer(true, connection.ConnectionString, true))
                                                    {
                                                    gbl.Load(connection.SettingsGroup);
                                                    using (FENRIZA.Court.Business.cCase crs = new FENRIZA.Court.Business.cCase(gbl.DataLayer.DataBase, gbl))
                                                    {
                                                        crs.Load(efile.CaseId);
                                                        if (crs.CaseParties != null && crs.CaseParties.Count() > 0)
                                                        {
                                                            // Only case parties with a stored bar number are
                                                            // compared, each normalized the same way as the
                                                            // submitter's.
                                                            List<FENRIZA.Court.Business.cCaseParty> ncps = crs.CaseParties.Where(x => x.Party != null && !string.IsNullOrEmpty(x.Party.BarNumber)).ToList();
                                                            if (ncps != null && ncps.Count() > 0)
                                                            {
                                                                foreach (FENRIZA.Court.Business.cCaseParty partyObj in ncps)
                                                                {
                                                                    string partyBarNumber = new string(partyObj.Party.BarNumber.TrimStart('0').ToArray().Where(c => Char.IsDigit(c)).ToArray());
                                                                    // Ordinal comparison of the normalized digits. The
                                                                    // first match ends the search through the break
                                                                    // below, whether or not a party type was found for
                                                                    // it.
                                                                    if (string.Compare(partyBarNumber, attorneyBarNumber) == 0)
                                                                    {
                                                                        //found that the filer is on the case.  Go get the party type.
                                                                        if (partyObj.ParentCasePartyID > 0)
                                                                        {
                                                                            // The party type comes from the parent case party
                                                                            // this party is linked to, looked up for the case's
                                                                            // own court type.
                                                                            FENRIZA.Court.Business.cCaseParty pcp = partyObj.ParentCaseParties.GetByCasePartyID(partyObj.ParentCasePartyID);
                                                                            if (pcp != null)
                                                                            {
                                                                                FENRIZA.Court.Business.cCasePartyType cpt = gbl.CasePartyTypes.GetByCourtTypeIDCasePartyType(crs.CourtTypeID, pcp.CasePartyType);
                                                                                if (cpt != null)
                                                                                {
                                                                                    //make sure we found the correct attorney type.
                                                                                    if (cpt.SpecialUseCode > 0)
                                                                                    {
                                                                                        // Special use codes other than plaintiff or
                                                                                        // defendant leave both flags false.
                                                                                        switch (cpt.SpecialUseCode)
                                                                                        {
                                                                                            case (int)PartySpecialUseCode.Defendant:
                                                                                                filingPartyIsDefendant = true;
                                                                                                break;
                                                                                            case (int)PartySpecialUseCode.Plaintiff:
                                                                                                filingPartyIsPlaintiff = true;
                                                                                                break;
                                                                                            default:
                                                                                                break;
                                                                                        }
                                                                                    }
                                                                                    cpt = null;
                                                                                }
                                                                                pcp = null;
                                                                            }
                                                                        }
                                                                        break;
                                                                    }
                                                                }

                                                                ncps = null;
                                                            }
                                                        }
                                                    }
                                                    }
                                                }
                                            }
                                                 
                                                       }
                                                    }

                                    // Adds the submitter as an extra party when a PRO SE party or
                                    // a submitter party type was found. The plaintiff and
                                    // defendant flags found above go into the attorney flag
                                    // positions, and the PRO SE party ID is passed as the existing
                                    // party ID.
                                    if (submittingPartyId > 0 || submittingPartyTypeId > 0)
                                    {
                                        ProcessPartyInfo(svc, efile, niemCaseType, submitter, submittingPartyTypeId.ToString(), filingPartyIsPlaintiff, filingPartyIsDefendant, "", "", submittingPartyId);
                                    }
                                    
                                    // The received date is read again, from the same place as in
                                    // ProcessRecordFilingRequest, and becomes FACCSubmissionDate.
                                    // When it is absent the property keeps whatever value it had.
                                    DateTime? dateReceived = null;
                                    if (recordFilingRequest.RecordFilingRequestMessage.CoreFilingMessage.DocumentReceivedDate != null && recordFilingRequest.RecordFilingRequestMessage.CoreFilingMessage.DocumentReceivedDate.Count > 0 && recordFilingRequest.RecordFilingRequestMessage.CoreFilingMessage.DocumentReceivedDate[0].DateRepresentations != null && recordFilingRequest.RecordFilingRequestMessage.CoreFilingMessage.DocumentReceivedDate[0].DateRepresentations.Count > 0)
                                    {
                                        dateReceived = recordFilingRequest.RecordFilingRequestMessage.CoreFilingMessage.DocumentReceivedDate[0].DateValue;
                                    }
                                    if (dateReceived != null)
                                    {
                                        efile.FACCSubmissionDate = (DateTime)dateReceived;
                                    }
                                    // SubmissionDate comes from the first DocumentPostDate of the
                                    // docketing message, if that entry has a date representation.
                                    DateTime? dateSubmission = null;
                                    if (recordFilingRequest.RecordFilingRequestMessage.RecordDocketingMessage.DocumentPostDate != null && recordFilingRequest.RecordFilingRequestMessage.RecordDocketingMessage.DocumentPostDate.Count > 0 && recordFilingRequest.RecordFilingRequestMessage.RecordDocketingMessage.DocumentPostDate[0].DateRepresentations != null && recordFilingRequest.RecordFilingRequestMessage.RecordDocketingMessage.DocumentPostDate[0].DateRepresentations.Count > 0)
                                    {
                                        dateSubmission = recordFilingRequest.RecordFilingRequestMessage.RecordDocketingMessage.DocumentPostDate[0].DateValue;
                                    }
                                    if (dateSubmission != null)
                                    {
                                        efile.SubmissionDate = (DateTime)dateSubmission;
                                    }


                                    // The lead document is added only when the reviewer accepted
                                    // it. Its bytes come either from the document in the core
                                    // message referenced by ParentDocumentId, or from the image
                                    // embedded in the reviewed document.
                                    if (recordFilingRequest.RecordFilingRequestMessage.RecordDocketingMessage.ReviewedLeadDocument != null && recordFilingRequest.RecordFilingRequestMessage.RecordDocketingMessage.ReviewedLeadDocument.IsDocumentAccepted)
                                    {
                                        byte[] documentImage = recordFilingRequest.RecordFilingRequestMessage.RecordDocketingMessage.ReviewedLeadDocument.IsDocumentAttachedByReference ? Oasis.LegalXml.CourtFiling.v40.Ecf.EcfHelper.GetDocumentImageById(recordFilingRequest.RecordFilingRequestMessage.CoreFilingMessage, recordFilingRequest.RecordFilingRequestMessage.RecordDocketingMessage.ReviewedLeadDocument.ParentDocumentId) : recordFilingRequest.RecordFilingRequestMessage.RecordDocketingMessage.ReviewedLeadDocument.DocumentImage;
                                        // Empty or missing bytes skip the lead document without a
                                        // log entry.
                                        if (documentImage != null && documentImage.Length > 0)
                                        {
                                            string docketCode = recordFilingRequest.RecordFilingRequestMessage.RecordDocketingMessage.ReviewedLeadDocument.DocketCode;
                                            // The try covers only the fallback to the register
                                            // action text. If that metadata is absent, the error
                                            // is logged and the docket code stays empty or null.
                                            try
                                            {
                                                if (string.IsNullOrEmpty(docketCode))
                                                {
                                                    docketCode = recordFilingRequest.RecordFilingRequestMessage.RecordDocketingMessage.ReviewedLeadDocument.DocumentMetadata.RegisterActionDescriptionText.Value;
                                                }
                                               
                                            }
                                            catch (Exception err)
                                            {
                                                { var log = new EFileLogEntry
                                                {
                                                    Action = "InitiateCourtCase",
                                                    PartyId = appUser.PartyId,
                                                    ApplicationPath = BMCMS.Common.UtiltyMethods.GetApplicationPath(),
                                                    ErrorInfo = err.ToString(),
                                                    ActionResult = "ERROR"
                                                };
                                                {
                                                    EFileLog.WriteEntry(connection, appUser, log);
                                                }}
                                            }
                                            // Looks up the docket code for the court type, case
                                            // type and cross-reference, matching the trimmed code
                                            // or e-file description and ignoring case. On a match
                                            // the ID is kept and the description replaces the code
                                            // text. With no match, ID 0 and the raw text are
                                            // passed on.
                                            int docketCodeID = 0;
                                            { Benchmark.Core.DocketCode dc = svc.DocumentTypes(efile.CourtType, efile.CaseType, efile.CrossRefNumber).FirstOrDefault(d => string.Equals(d.Code?.Trim(), docketCode, System.StringComparison.OrdinalIgnoreCase) || string.Equals(d.EFileDescription?.Trim(), docketCode, System.StringComparison.OrdinalIgnoreCase));
                                            {
                                                if (dc != null)
                                                {
                                                    docketCodeID = dc.DocketCodeId;
                                                    docketCode = dc.EFileDescription;
                                                }
                                            }}
                                            // Defaults used when the lead document metadata gives
                                            // no client document ID. The MIME type stays PDF
                                            // whatever the bytes are.
                                            string mimeType = "application/pdf";
                                            string fileName = "file.pdf";
                                            if (recordFilingRequest.RecordFilingRequestMessage.CoreFilingMessage.FilingLeadDocument != null && recordFilingRequest.RecordFilingRequestMessage.CoreFilingMessage.FilingLeadDocument.Count > 0 && recordFilingRequest.RecordFilingRequestMessage.RecordDocketingMessage.ReviewedLeadDocument != null && !string.IsNullOrEmpty(recordFilingRequest.RecordFilingRequestMessage.RecordDocketingMessage.ReviewedLeadDocument.ParentDocumentId))
                                            {
                                                // Finds the lead document metadata whose Id equals
                                                // the reviewed document's ParentDocumentId, and uses
                                                // its ClientDocumentId as the file name.
                                                IEnumerable<Oasis.LegalXml.CourtFiling.v40.Ecf.DocumentType> metadatas = recordFilingRequest.RecordFilingRequestMessage.CoreFilingMessage.FilingLeadDocument.Where(x => x.Id == recordFilingRequest.RecordFilingRequestMessage.RecordDocketingMessage.ReviewedLeadDocument.ParentDocumentId);
                                                if (metadatas != null && metadatas.Count() > 0)
                                                {
                                                    Oasis.LegalXml.CourtFiling.v40.Ecf.DocumentType metadata = metadatas.ElementAt(0);
                                                    if (metadata != null && !string.IsNullOrEmpty(metadata.ClientDocumentId))
                                                    {
                                                        fileName = metadata.ClientDocumentId;
                                                        metadata = null;
                                                    }
                                                    metadatas = null;
                                                }
                                            }
                                            svc.AddDocument(efile, documentImage, documentImage.Length - 1, mimeType, fileName, docketCodeID, docketCode, -1);
                                            // Array.Resize gives the local variable a new empty
                                            // array. The array already handed to AddDocument is
                                            // not changed.
                                            Array.Resize(ref documentImage, 0);
                                            documentImage = null;
                                        }
                                    }
                                    //process any connected documents...could be multiple
                                    if (recordFilingRequest.RecordFilingRequestMessage.RecordDocketingMessage.ReviewedConnectedDocument != null && recordFilingRequest.RecordFilingRequestMessage.RecordDocketingMessage.ReviewedConnectedDocument.Count > 0)
                                    {

                                        // Index into ReviewedConnectedDocument for the current
                                        // metadata entry.
                                        int cnt = 0;
                                        // Set when a reviewed document has no bytes and the
                                        // connected document's own image is used instead. It then
                                        // also decides that the docket code comes from the
                                        // metadata.
                                        bool usedConnectedDocumentMetadata = false;
                                        // Connected metadata entries are paired with
                                        // ReviewedConnectedDocument by position. cnt moves forward
                                        // after each reviewed document.
                                        foreach (Oasis.LegalXml.CourtFiling.v40.Ecf.DocumentType metadata in recordFilingRequest.RecordFilingRequestMessage.CoreFilingMessage.FilingConnectedDocument)
                                        {
                                            // Past the end of the reviewed list this yields null,
                                            // and the metadata entry is skipped. Reviewed entries
                                            // beyond the number of metadata entries are never
                                            // visited.
                                            Oasis.LegalXml.CourtFiling.v40.Ecf.ReviewedDocumentType rDoc = recordFilingRequest.RecordFilingRequestMessage.RecordDocketingMessage.ReviewedConnectedDocument.ElementAtOrDefault(cnt);
                                            if (rDoc != null && rDoc.IsDocumentAccepted)
                                            {
                                                byte[] documentImage = rDoc.IsDocumentAttachedByReference ? Oasis.LegalXml.CourtFiling.v40.Ecf.EcfHelper.GetDocumentImageById(recordFilingRequest.RecordFilingRequestMessage.CoreFilingMessage, rDoc.ParentDocumentId) : rDoc.DocumentImage;
                                                // A reviewed document with no bytes falls back to
                                                // the filer's own connected document.
                                                if (documentImage == null)
                                                {
                                                    //there was no attachment to be found for this record.
                                                    //we are going to pull the document image from the filing connected document because this record came directly from a filer and wasn't given to us from a reviewing court..
                                                    documentImage = metadata.DocumentImage;
                                                    usedConnectedDocumentMetadata = true;

                                                }
                                                if (documentImage != null && documentImage.Length > 0)
                                                {
                                                    // The docket code normally comes from the reviewed
                                                    // document, and from the connected metadata when the
                                                    // metadata's image was used.
                                                    string docketCode = "";
                                                    if (!usedConnectedDocumentMetadata)
                                                    {
                                                        docketCode = rDoc.DocketCode;
                                                    }
                                                    else
                                                    {
                                                        docketCode = metadata.DocketCode;
                                                    }
                                                    try
                                                    {
                                                        if (!usedConnectedDocumentMetadata)
                                                        {
                                                            if (string.IsNullOrEmpty(docketCode))
                                                            {
                                                                docketCode = rDoc.DocumentMetadata.RegisterActionDescriptionText.Value;
                                                            }
                                                            
                                                        }
                                                        else
                                                        {
                                                            // Cleared here so that the next pair starts from the
                                                            // reviewed document again.
                                                            usedConnectedDocumentMetadata = false;
                                                            if (string.IsNullOrEmpty(docketCode))
                                                            {
                                                                docketCode = metadata.DocumentMetadata.RegisterActionDescriptionText.Value;
                                                            }
                                                           
                                                        }
                                                    }
                                                    catch (Exception err)
                                                    {
                                                        { var log = new EFileLogEntry
                                                        {
                                                            Action = "ProcessRecordFiling",
                                                            PartyId = appUser.PartyId,
                                                            ApplicationPath = BMCMS.Common.UtiltyMethods.GetApplicationPath(),
                                                            ErrorInfo = err.ToString(),
                                                            ActionResult = "ERROR"
                                                        };
                                                        {
                                                            EFileLog.WriteEntry(connection, appUser, log);
                                                        }}
                                                    }
                                                    // Same docket code lookup as for the lead document:
                                                    // a match on code or description replaces the text
                                                    // and supplies the ID, otherwise ID 0 is passed.
                                                    int docketCodeID = 0;
                                                    { Benchmark.Core.DocketCode dc = svc.DocumentTypes(efile.CourtType, efile.CaseType, efile.CrossRefNumber).FirstOrDefault(d => string.Equals(d.Code?.Trim(), docketCode, System.StringComparison.OrdinalIgnoreCase) || string.Equals(d.EFileDescription?.Trim(), docketCode, System.StringComparison.OrdinalIgnoreCase));
                                                    {
                                                        if (dc != null)
                                                        {
                                                            docketCodeID = dc.DocketCodeId;
                                                            docketCode = dc.EFileDescription;
                                                        }
                                                    }}
                                                    // Connected documents are stored as file.pdf with a
                                                    // PDF type. Unlike the lead document, no client
                                                    // document ID is read for them.
                                                    string mimeType = "application/pdf";
                                                    string fileName = "file.pdf";
                                                    svc.AddDocument(efile, documentImage, documentImage.Length - 1, mimeType, fileName, docketCodeID, docketCode, -1);
                                                    Array.Resize(ref documentImage, 0);
                                                    documentImage = null;
                                                }
                                            }
                                            // Advanced for every metadata entry, accepted or not,
                                            // which keeps the positional pairing.
                                            cnt++;
                                        }

                                    }

                                    // Test for Existing case and process accordingly;
                                    //The oasis schema allows for a certain number of case trackingids.
                                    //the first case tracking id was supposed to hold the case number while the second was supposed to hold the uniform case number.
                                    //so the following checks for case numbers in that order and then attempts to match a case.

                                    try
                                    {
                                        bool useExistingCase = false;
                                        // Marks that the docketing message's tracking ID is being
                                        // consulted. With it set, a case number that ends up empty
                                        // becomes PENDING.
                                        bool lookUpDocketingCaseNumber = false;
                                        // Stays 0 unless ExistingCaseCheck loaded a case. PENDING
                                        // also forces it back to 0.
                                        int caseID = 0;
                                        string cNum = "";
                                        // Passed by ref to ExistingFile together with cNum.
                                        string uniformCaseNumber = "";
                                        //does the filing already have a case ID?
                                        if (efile.CaseId > 0)
                                        {
                                            caseID = efile.CaseId;
                                        }
                                        //does the filing already have a case number?
                                        if (!string.IsNullOrEmpty(efile.CaseNumber))
                                        {
                                            // A case number set by ExistingCaseCheck takes
                                            // priority over the tracking IDs in the message.
                                            cNum = efile.CaseNumber;
                                        }
                                        else
                                        {

                                            // Uses the first tracking ID unless it is empty or
                                            // exactly NEW CASE. This test is case-sensitive,
                                            // unlike the one in ExistingCaseCheck.
                                            if (niemCaseType.CaseTrackingID.Count > 0 && !string.IsNullOrEmpty(niemCaseType.CaseTrackingID[0].Value) && niemCaseType.CaseTrackingID[0].Value != "NEW CASE")
                                            {
                                                cNum = niemCaseType.CaseTrackingID[0].Value;
                                                // Reformatting is tried when the case number is NOT
                                                // FOUND, or when the docketing message carries its
                                                // own tracking ID.
                                                if (cNum == "NOT FOUND" || recordFilingRequest.RecordFilingRequestMessage.RecordDocketingMessage.CaseTrackingID != null)
                                                {
                                                    lookUpDocketingCaseNumber = true;
                                                    { Benchmark.Business.CourtCase cv = DependencyInjection.BenchmarkServices.Get<Benchmark.Business.CourtCase>(connection, appUser);
                                                    {
                                                        // This line reads the second tracking ID, or an empty
                                                        // string when only one is present.
                                                        string ccNum = niemCaseType.CaseTrackingID.Count > 1 ? niemCaseType.CaseTrackingID[1].Value.Trim() : string.Empty;

                                                        // Formats the message's case number. An empty result
                                                        // means it could not be formatted.
                                                        cNum = cv.GetFormattedCaseNumber(cNum, true);
                                                        if (string.IsNullOrEmpty(cNum) || recordFilingRequest.RecordFilingRequestMessage.RecordDocketingMessage.CaseTrackingID != null)
                                                        {

                                                            if (recordFilingRequest.RecordFilingRequestMessage.RecordDocketingMessage.CaseTrackingID != null)
                                                            {
                                                                // The docketing message's tracking ID, formatted
                                                                // with false as the second argument, can replace
                                                                // cNum. It is taken unless it ends with a hyphen: a
                                                                // value ending in - leaves cNum unchanged, and if
                                                                // cNum is empty at that point it becomes PENDING.
                                                                string tmpCaseNumber = cv.GetFormattedCaseNumber(recordFilingRequest.RecordFilingRequestMessage.RecordDocketingMessage.CaseTrackingID.Value.ToString(), false);
                                                                if (!string.IsNullOrEmpty(tmpCaseNumber))
                                                                {
                                                                    // NOT FOUND from the formatter, in any letter case,
                                                                    // marks the case as pending with no case ID.
                                                                    if (tmpCaseNumber.Trim().ToUpper() != "NOT FOUND")
                                                                    {
                                                                        // An empty tmpCaseNumber cannot reach this line, so
                                                                        // the Substring always has one character to read.
                                                                        if (tmpCaseNumber.Substring(tmpCaseNumber.Length - 1, 1) != "-")
                                                                        {
                                                                            cNum = tmpCaseNumber;
                                                                        }
                                                                        if(lookUpDocketingCaseNumber  && cNum == "")
                                                                        {
                                                                            cNum = "PENDING";
                                                                            caseID = 0;
                                                                        }

                                                                    }
                                                                    else
                                                                    {
                                                                        cNum = "PENDING";
                                                                        caseID = 0;
                                                                    }

                                                                }
                                                            }
                                                        }
                                                    }}
                                                }
                                            }
                                            
                                        }
                                        //can we determine if the existing case index already has this case?
                                        if (cNum != "")
                                        {
                                            // Any non-empty number, PENDING included, sends the
                                            // filing down the existing-case path.
                                            useExistingCase = true;
                                        }
                                        string filingType = "New";
                                        // Auto dockets are suppressed by default. A
                                        // SuppressAutoDockets setting is parsed as a boolean, and
                                        // a value that does not parse, such as yes, sets it to
                                        // false because TryParse writes false when it fails.
                                        bool suppressAutoDockets = true;
                                        string suppressSetting = BMCMS.Common.ConfigurationHelper.GetSetting("SuppressAutoDockets");
                                        if (!string.IsNullOrEmpty(suppressSetting))
                                        {
                                            bool.TryParse(suppressSetting, out suppressAutoDockets);
                                        }
                                        efile.SuppressAutoDockets = suppressAutoDockets;


                                        if (useExistingCase)
                                        {
                                            filingType = "Existing";
                                            // ExistingFile receives the case ID and number, which
                                            // may be 0 and PENDING, and can change both through
                                            // ref.
                                            svc.ExistingFile(efile, caseID, ref cNum, ref uniformCaseNumber);
                                            // Presentation is set just before SubmitFiling on both
                                            // paths, after all parties and documents are in place.
                                            efile.Presentation = DependencyInjection.BenchmarkServices.PresentationFor(connection, appUser, efile);
                                            svc.SubmitFiling(efile);//first level review (Benchmark.Business.EFile submits levels 1 to 3 at once)
                                            // svc.SubmitFiling(efile, 2, filingType);//the clerk accepts or rejects 

                                            // svc.SubmitFiling(efile, 3, filingType);//judge or exceptional review
                                        }
                                        else
                                        {
                                            // svc.CreateCase(efile); (SubmitFiling creates the case of a filing with no case, and records it as "New")
                                            efile.Presentation = DependencyInjection.BenchmarkServices.PresentationFor(connection, appUser, efile);
                                            svc.SubmitFiling(efile);//first level review (levels 1 to 3 and -1 at once)
                                            // svc.SubmitFiling(efile, 2, "New");//the clerk accepts or rejects 

                                            // svc.SubmitFiling(efile, 3, "New");//judge or exceptional review
                                            // svc.SubmitFiling(efile, -1, "New");//pick up by the judge while in queue.
                                        }
                                        // The saved request XML is stored against the e-file ID.
                                        // This runs only after SubmitFiling has returned without
                                        // throwing.
                                        svc.SaveFilingXML(efile.EFileId, recordFilingRequestFileName);
                                        // Built from the IDs SubmitFiling left on efile. For a new
                                        // case this is whatever CaseId the service assigned, or 0
                                        // if it set none.
                                        ConfirmNumber = efile.EFileId.ToString() + "-" + efile.CaseId.ToString();
                                        { var log = new EFileLogEntry
                                        {
                                            Action = "eFiling Successful",
                                            FilingNumber = requestId,
                                            EFileID = efile.EFileId,
                                            PartyId = appUser.PartyId,
                                            ApplicationPath = BMCMS.Common.UtiltyMethods.GetApplicationPath()
                                        };
                                        {
                                            log.AddParam("Confirm Number", ConfirmNumber);
                                            EFileLog.WriteEntry(connection, appUser, log);
                                        }}
                                    }
                                    catch (Exception ex)
                                    {
                                        { var log = new EFileLogEntry
                                        {
                                            Action = "ProcessRecordFiling",
                                            FilingNumber = requestId,
                                            PartyId = appUser.PartyId,
                                            ApplicationPath = BMCMS.Common.UtiltyMethods.GetApplicationPath(),
                                            ErrorInfo = ex.ToString(),
                                            ActionResult = "ERROR"
                                        };
                                        {
                                            // A submit failure is logged here and not rethrown.
                                            // ConfirmNumber keeps its previous value, and the
                                            // method still returns the confirmation string built
                                            // earlier.
                                            EFileLog.WriteEntry(connection, appUser, log);
                                        }}
                                    }

                                }}
                        }
                    }
                 }}
            }
            catch (Exception ex)
            {
                // Outer handler for failures outside the submit block. It logs them with its own
                // connection and user, because the ones opened in the try block may be unusable or
                // already disposed.
                var conn = BusinessActions.GetConnection();

                using (var appUser = new CurrentUser())
                {
                    { var log = new EFileLogEntry
                    {
                        Action = "ProcessRecordFiling",
                        FilingNumber = requestId,
                        PartyId = appUser.PartyId,
                        ApplicationPath = BMCMS.Common.UtiltyMethods.GetApplicationPath(),
                        ErrorInfo = ex.ToString(),
                        ActionResult = "ERROR"
                    };
                    {
                        EFileLog.WriteEntry(conn, appUser, log);

                    }}
                }
            }
            // Returns the year, case type and seconds string, not ConfirmNumber. It is empty only
            // when the method failed before that string was built.
            return confirmNumber;
            
        }


        /// <summary>
        /// Returns the XML Id of the party's person or organization representation; other
        /// representation types give an empty string. A representation whose class does not fit its
        /// declared type makes the as-cast null, and reading Id then throws.
        /// </summary>
        private string GetPartyIdForEntityRepresentationType(Niem.NiemCore.v20.EntityType entity)
        {
            string partyId = string.Empty;
            
                switch (entity.EntityRepresentationType)
                {
                    case Niem.NiemCore.v20.EntityRepresentationTpes.Organization:
                    case Niem.NiemCore.v20.EntityRepresentationTpes.OrganizationReference:
                    case Niem.NiemCore.v20.EntityRepresentationTpes.Entity:
                        partyId = (entity.EntityRepresentation as Oasis.LegalXml.CourtFiling.v40.Ecf.OrganizationType).Id;
                        break;
                    case Niem.NiemCore.v20.EntityRepresentationTpes.Person:
                    case Niem.NiemCore.v20.EntityRepresentationTpes.PersonReference:
                    case Niem.NiemCore.v20.EntityRepresentationTpes.RestrictedPerson:
                   
                        partyId = (entity.EntityRepresentation as Oasis.LegalXml.CourtFiling.v40.Ecf.PersonType).Id;
                        break;
                }
                return partyId;
        }

        /// <summary>
        /// Looks the case up by the first tracking ID as a case number, and otherwise by the second
        /// as a uniform case number. When a stored case is found, its ID, court type, case type and
        /// number are copied onto efile. The returned flag is true only when the first tracking ID
        /// equals NEW CASE ignoring case, and InitiateCourtCase uses it to decide whether to
        /// resolve court and case types itself.
        /// </summary>
        private bool ExistingCaseCheck(Niem.NiemCore.v20.CaseType niemCaseType, Benchmark.Core.ConnectionInfo connection, Benchmark.Core.eFile efile)
        {
            bool existingCaseNumber = false;
            // With no tracking IDs nothing is looked up and false is returned.
            if (niemCaseType.CaseTrackingID.Count() > 0) //Hook for existing cases
            {
                string caseNumber = niemCaseType.CaseTrackingID[0].Value;
                string uniformCaseNumber = "";
                if (!string.IsNullOrEmpty(caseNumber) && string.Compare(caseNumber, "NEW CASE", true) == 0)
                {
                    existingCaseNumber = true;
                }

                // The uniform number is read only when the first ID is not NEW CASE and a second
                // ID exists.
                if (!existingCaseNumber && niemCaseType.CaseTrackingID.Count() > 1)
                {
                    uniformCaseNumber = niemCaseType.CaseTrackingID[1].Value;
                }

                using (FENRIZA.Court.Business.cGlobal gbl = new FENRIZA.Court.Business.cGlobal())
                {
                    using (gbl.DataLayer = new FENRIZA.Court.Business.CourtDataLayer(true, connection.ConnectionString, true))
                    {
                    gbl.Load(connection.SettingsGroup);
                    using (FENRIZA.Court.Business.cCase cv = new FENRIZA.Court.Business.cCase(gbl.DataLayer.DataBase, gbl))
                    {
                        // The case number wins. The uniform number is tried only when the case
                        // number is empty or not in the database.
                        if (!string.IsNullOrEmpty(caseNumber) && gbl.DoesCaseNumberExistsInDB(caseNumber))
                        {
                            cv.LoadByCaseNumber(ref caseNumber);
                        }
                        else if (!string.IsNullOrEmpty(uniformCaseNumber) && gbl.DoesUniformCaseNumberExistsInDB(uniformCaseNumber))
                        {
                            cv.LoadByUniformCaseNumber(ref uniformCaseNumber);
                        }
                        // CaseID stays at or below 0 when neither lookup ran or found a case, and
                        // efile is then left untouched.
                        if (cv != null && cv.CaseID > 0)
                        {
                            efile.CaseId = cv.CaseID;
                            efile.CourtType = cv.CourtTypeID;
                            efile.CaseType = cv.CaseTypeID;
                            efile.CaseNumber = cv.CaseNumber;
                        }
                    }
                    }

                }
            }
            return existingCaseNumber;
        }
        /// <summary>
        /// Copies the payment message onto efile. For example, charges of 50, 0 and -10 give
        /// FeeAmount 40 but add only the 50 fee line, because every charge counts toward the total
        /// while only positive ones are added as fees.
        /// </summary>
        private void ProcessFilingFees(Benchmark.Core.eFile efile, Oasis.LegalXml.CourtFiling.v40.Payment.PaymentMessageType pmt)
        {
            decimal totalFeeAmount;
            decimal paymentAmount;
            totalFeeAmount = (decimal)0.0;
            paymentAmount = (decimal)0.0;
            if (pmt != null && pmt.Payment != null)
            {
                // Read once, so every fee line created below gets the same Assessed value.
                bool autoAssess = BMCMS.Common.UtiltyMethods.AutoAssessFee();
                // AllowanceCharge is enumerated only when Payment is present.
                foreach (Oasis.UniversalBusinessLanguage.AllowanceChargeType fees in pmt.AllowanceCharge)
                {
                    totalFeeAmount += fees.Amount.Value;
                    { CourtCaseFee fee = new CourtCaseFee()
                    {
                        Amount = fees.Amount.Value,
                        FeeCode = fees.ID.Value.ToString(),
                        Assessed = autoAssess//autoAssess = true means fee to be assessed is added so it shows correctly
                    };
                    {
                        // One charge not marked prepaid is enough to request a payment waiver for
                        // the whole filing. This method only ever sets the flag to true.
                        if (fees.PrepaidIndicator.Value == false)
                        {
                            efile.PaymentWaiverRequested = true;
                        }
                        if (fee.Amount > 0) //only add positive amounts.
                        {
                            efile.Fees.Add(fee);
                        }
                    }}
                }
                efile.FeeAmount = totalFeeAmount;
                // The payment ID, when present and not empty, is kept as the pay authorization
                // number.
                if (pmt.Payment.ID != null && !string.IsNullOrEmpty(pmt.Payment.ID.Value))
                {
                    efile.PayAuthNumber = pmt.Payment.ID.Value;
                }
                if (!string.IsNullOrEmpty(pmt.Payment.PaidAmount.Value.ToString()))
                {
                    paymentAmount = pmt.Payment.PaidAmount.Value;
                }

                // PayAmount is 0 unless a paid amount was read above.
                efile.PayAmount = paymentAmount;

                efile.PayerName = pmt.PayerName;
                // Payer address lines are taken by position, and only when there are exactly five:
                // address 1, address 2, city, state, zip. Any other count leaves the payer address
                // fields as they were.
                if (pmt.Address != null && pmt.Address.AddressLine != null && pmt.Address.AddressLine.Count() == 5)
                {
                    string efileaddress1 = string.Empty;
                    string efileaddress2 = string.Empty;
                    string efilecity = string.Empty;
                    string efilestate = string.Empty;
                    string efilezip = string.Empty;

                    efileaddress1 = (!string.IsNullOrEmpty(pmt.Address.AddressLine[0].Value)) ? pmt.Address.AddressLine[0].Value : string.Empty;
                    efileaddress2 = (!string.IsNullOrEmpty(pmt.Address.AddressLine[1].Value)) ? pmt.Address.AddressLine[1].Value : string.Empty;
                    efilecity = (!string.IsNullOrEmpty(pmt.Address.AddressLine[2].Value)) ? pmt.Address.AddressLine[2].Value : string.Empty;
                    efilestate = (!string.IsNullOrEmpty(pmt.Address.AddressLine[3].Value)) ? pmt.Address.AddressLine[3].Value : string.Empty;
                    efilezip = (!string.IsNullOrEmpty(pmt.Address.AddressLine[4].Value)) ? pmt.Address.AddressLine[4].Value : string.Empty;

                    efile.PayerAddress1 = efileaddress1;
                    efile.PayerAddress2 = efileaddress2;
                    efile.PayerCity = efilecity;
                    efile.PayerState = efilestate;
                    efile.PayerZip = efilezip;
                }
            }
        }

        // returns all aliases found for the given party in the message, as [alias|type] entries separated by commas
        private string ProcessAliasData(List<Oasis.LegalXml.CourtFiling.v40.Ecf.AliasType> aliasElement, string partyID)
        {
            // Built up as [alias|type] pieces. It stays empty when no alias refers to the party.
            string sRet = string.Empty;
            if (aliasElement != null && aliasElement.Count() > 0)
            {
                foreach (Oasis.LegalXml.CourtFiling.v40.Ecf.AliasType aliasType in aliasElement)
                {
                    // Only the first entity reference of each alias is compared with the party ID,
                    // ignoring case.
                    if (aliasType.EntityReference != null && aliasType.EntityReference.Count() > 0)
                        if (string.Compare(partyID, aliasType.EntityReference[0].Ref, true) == 0)
                        {
                            string aliasTypeCode = "";
                            string alias = aliasType.AliasAlternateName.Value;
                            if (aliasType.AliasAlternateNameTypeCode != null && aliasType.AliasAlternateNameTypeCode.Count() > 0)
                            {
                                // The type code is the first name type code, or empty. For
                                // example, aliases A1 with type AKA and A2 with no type give
                                // [A1|AKA],[A2|].
                                aliasTypeCode = aliasType.AliasAlternateNameTypeCode[0].Value;
                            }
                            if (string.IsNullOrEmpty(sRet))
                            {
                                sRet = string.Format("[{0}|{1}]", alias, aliasTypeCode);
                            }
                            else
                            {
                                sRet += string.Format(",[{0}|{1}]", alias, aliasTypeCode);
                            }
                        }
                }
            }
            return sRet;
        }


        #region Email


        /// <summary>
        /// For a submitter with both a bar number and an email, splits the email text on semicolons
        /// and adds each address that the attorney party with that bar number does not have yet.
        /// Added and already existing addresses are both logged. Nothing happens when no stored
        /// party has that bar number.
        /// </summary>
        private void ProcessAttorneyEmail(Niem.NiemCore.v20.EntityType attorney, long requestId, CurrentUser user, Benchmark.Core.ConnectionInfo connection)
        {
            
            if (attorney != null)
            {
                string email = GetPartyContactEmail(attorney);
                string attorneyBarNumber = GetPartyBarNumber(attorney);
                if (!string.IsNullOrEmpty(attorneyBarNumber) && !string.IsNullOrEmpty(email))
                {
                    // Entries are used exactly as split, without trimming, so a space after a
                    // semicolon becomes part of the next address.
                    string[] emails = email.Split(";".ToCharArray());
                    if(emails != null && emails.Count() > 0)
                    {
                    
                        using(FENRIZA.Court.Business.cGlobal gbl = new FENRIZA.Court.Business.cGlobal())
                        {
                          using (gbl.DataLayer = new FENRIZA.Court.Business.CourtDataLayer(true, connection.ConnectionString, true))
                          {
                          gbl.Load(connection.SettingsGroup);
                          gbl.Settings.Load(connection.SettingsGroup);
                          // Uses the bar number from GetPartyBarNumber, which has already been
                          // stripped to digits whenever that changed it.
                          using(FENRIZA.Court.Business.cParty prt = FENRIZA.Court.Business.cParty.PartyAttorneys.GetByBarNumber(gbl, attorneyBarNumber))
                          {
                          if (prt != null && prt.PartyID > 0)
                          {
                              // An existing active PRIMARY address, in any letter case, means new
                              // addresses are added as SECONDARY.
                              bool foundPrimary = false;
                              var primaryEMails = prt.PartyEMails.Where(x=> x.Active && string.Compare(x.EMailType, "primary", true) == 0);
                              if(primaryEMails != null && primaryEMails.Count() > 0)
                              {
                                  foundPrimary = true;
                              }
                              foreach (string e in emails)
                              {
                                  // Existing addresses are matched one by one. A match is only
                                  // logged and left unchanged.
                                  using (var emailObj = prt.PartyEMails.GetByEmailAddress(e))
                                  {
                                      if (emailObj == null)
                                      {
                                          { var log = new EFileLogEntry
                                          {
                                              Action = "Adding new attorney email address.",
                                              FilingNumber = requestId,
                                              ErrorInfo = ""
                                          };
                                          {
                                              log.AddParam("Email Address", e);
                                              EFileLog.WriteEntry(connection, user, log);
                                          }}
                                          using (var eml = prt.PartyEMails.CreateNew())
                                          {
                                              eml.EMailAddress = e;
                                              // The first new address becomes PRIMARY only when no
                                              // active primary exists, and the rest become
                                              // SECONDARY. For example, with no primary stored,
                                              // a;b makes a PRIMARY and b SECONDARY.
                                              if (!foundPrimary)
                                              {
                                                  eml.EMailType = "PRIMARY";
                                                  foundPrimary = true;
                                              }
                                              else
                                              {
                                                  eml.EMailType = "SECONDARY";
                                              }
                                              eml.Active = true;
                                              eml.CreatedWithinCaseID = 0;
                                              eml.Save();
                                              // Refreshing after each save lets later entries in
                                              // the same list see the address just added, so a;a
                                              // adds one address and logs the second one as
                                              // existing.
                                              prt.PartyEMails.Refresh();

                                          }
                                      }
                                      else
                                      {
                                          { var log = new EFileLogEntry
                                          {
                                              Action = "Email address already exists for attorney party!",
                                              FilingNumber = requestId,
                                              ErrorInfo = ""
                                          };
                                        {
                                            log.AddParam("Email Address", e);

                                            EFileLog.WriteEntry(connection, user, log);

                                        }}

                                      }
                                  }

                              }
                          }
                          }
                          }
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Returns the submitter's email. For an organization it is the email from its simple form.
        /// For a person it is the email of the last contact information entry, or empty when the
        /// ECF person has no augmentation. Other representation types give an empty string.
        /// </summary>
        private string GetPartyContactEmail(Niem.NiemCore.v20.EntityType entity)
        {
            string countryName=null;
            string countryCode=null;
            GetCountryNameAndCode(ref countryName, ref countryCode, entity);
            switch (entity.EntityRepresentationType)
            {
                case Niem.NiemCore.v20.EntityRepresentationTpes.Organization:
                case Niem.NiemCore.v20.EntityRepresentationTpes.OrganizationReference:
                case Niem.NiemCore.v20.EntityRepresentationTpes.Entity:
                    Oasis.LegalXml.CourtFiling.v40.Ecf.OrganizationType organization = entity.EntityRepresentation as Oasis.LegalXml.CourtFiling.v40.Ecf.OrganizationType;
                    if (organization != null)
                    {
                        string courtID;
                        string organizationName;
                        string personNameFirst;
                        string personNameMiddle;
                        string personNameLast;
                        string stateBarId = "";
                        string floridaBarId = "";
                        string addressLine1;
                        string addressLine2;
                        string cityName;
                        string stateName;
                        string zipCode;
                        string extension;
                        string telephoneNumber;
                        string faxNumber;
                        string emailAddress;
                        // The two bar ID strings are passed by value while the rest are out
                        // parameters; only emailAddress feeds the result.
                        organization.ToSimpleType(out courtID, out personNameFirst, out organizationName, out personNameMiddle, out personNameLast, stateBarId, floridaBarId, out addressLine1, out addressLine2, out cityName, out stateName, out zipCode, out extension, out telephoneNumber, out faxNumber, out emailAddress);

                        return emailAddress;

                    }
                    break;
                case Niem.NiemCore.v20.EntityRepresentationTpes.Person:
                case Niem.NiemCore.v20.EntityRepresentationTpes.PersonReference:
                case Niem.NiemCore.v20.EntityRepresentationTpes.RestrictedPerson:
                    Oasis.LegalXml.CourtFiling.v40.Ecf.PersonType person = entity.EntityRepresentation as Oasis.LegalXml.CourtFiling.v40.Ecf.PersonType;
                    // The same representation is read through two types: the NIEM person for names
                    // and identifications, and the ECF person for contact information.
                    Niem.NiemCore.v20.PersonType person1 = entity.EntityRepresentation as Niem.NiemCore.v20.PersonType;
                    if (person1 != null)
                    {
                        string stateBarId;
                        string floridaBarId;
                        string courtID1;
                        string personNameFirst;
                        string personNameLast;
                        string personNameSuffix;
                        string personNameMiddle;
                        string zipCode1;
                        person1.ToSimpleType(out stateBarId, out floridaBarId, out courtID1, out personNameFirst, out personNameLast, out personNameSuffix, out personNameMiddle, out zipCode1);
                        string addressLine1 = "";
                        string addressLine2 = "";
                        string cityName = "";
                        string stateName = "";
                        string zipCode = "";
                        string extension = "";
                        string telephoneNumber = "";
                        string faxNumber = "";
                        string emailAddress = "";
                        // Only the part of personNameMiddle before its first space is kept. A
                        // name with no space is kept whole.
                        var fields = personNameMiddle.IndexOf(' ') > -1 ? personNameMiddle.Substring(0, personNameMiddle.IndexOf(' ')) : personNameMiddle;
                        if (person != null && person.PersonAugmentation != null)
                        {
                            // Each contact entry overwrites the outputs, so the last entry's email
                            // is returned. For example, entries with x and then y return y.
                            foreach (Niem.NiemCore.v20.ContactInformationType ContactInfo in person.PersonAugmentation.ContactInformation)
                            {
                                ContactInfo.ToSimpleType(out addressLine1, out addressLine2, out cityName, out stateName, out zipCode, out extension, out telephoneNumber, out faxNumber, out emailAddress);
                            }
                        }
                  
                        return emailAddress;
                    }

                    break;
            }
            return string.Empty;
        }
        #endregion

        /// <summary>
        /// Reads the filer type code from a person's other identifications: the ID of the last one
        /// whose first category is FILER_TYPE_CODE, ignoring case. Organizations, and persons
        /// without such an entry, give an empty string.
        /// </summary>
        private string GetFilerTypeCode(Niem.NiemCore.v20.EntityType entity)
        {
            string fNumber = string.Empty;
            
            switch (entity.EntityRepresentationType)
            {
                case Niem.NiemCore.v20.EntityRepresentationTpes.Organization:
                case Niem.NiemCore.v20.EntityRepresentationTpes.OrganizationReference:
                case Niem.NiemCore.v20.EntityRepresentationTpes.Entity:
                    Oasis.LegalXml.CourtFiling.v40.Ecf.OrganizationType organization = entity.EntityRepresentation as Oasis.LegalXml.CourtFiling.v40.Ecf.OrganizationType;
                    if (organization != null)
                    {
                        string courtID;
                        string organizationName;
                        string personNameFirst;
                        string personNameMiddle;
                        string personNameLast;
                        string stateBarId = "";
                        string floridaBarId = "";
                        string addressLine1;
                        string addressLine2;
                        string cityName;
                        string stateName;
                        string zipCode;
                        string extension;
                        string telephoneNumber;
                        string faxNumber;
                        string emailAddress;
                        // None of the organization values feeds the result, so organizations yield
                        // an empty code.
                        organization.ToSimpleType(out courtID, out personNameFirst, out organizationName, out personNameMiddle, out personNameLast, stateBarId, floridaBarId, out addressLine1, out addressLine2, out cityName, out stateName, out zipCode, out extension, out telephoneNumber, out faxNumber, out emailAddress);


                    }
                    break;
                case Niem.NiemCore.v20.EntityRepresentationTpes.Person:
                case Niem.NiemCore.v20.EntityRepresentationTpes.PersonReference:
                case Niem.NiemCore.v20.EntityRepresentationTpes.RestrictedPerson:
                    Oasis.LegalXml.CourtFiling.v40.Ecf.PersonType person = entity.EntityRepresentation as Oasis.LegalXml.CourtFiling.v40.Ecf.PersonType;
                    Niem.NiemCore.v20.PersonType person1 = entity.EntityRepresentation as Niem.NiemCore.v20.PersonType;
                    if (person1 != null)
                    {
                        string stateBarId;
                        string floridaBarId;
                        string courtID1;
                        string personNameFirst;
                        string personNameLast;
                        string personNameSuffix;
                        string personNameMiddle;
                        string zipCode1;
                        person1.ToSimpleType(out stateBarId, out floridaBarId, out courtID1, out personNameFirst, out personNameLast, out personNameSuffix, out personNameMiddle, out zipCode1);
                        string addressLine1 = "";
                        string addressLine2 = "";
                        string cityName = "";
                        string stateName = "";
                        string zipCode = "";
                        string extension = "";
                        string telephoneNumber = "";
                        string faxNumber = "";
                        string emailAddress = "";
                        var fields = personNameMiddle.IndexOf(' ') > -1 ? personNameMiddle.Substring(0, personNameMiddle.IndexOf(' ')) : personNameMiddle;
                        if (person != null && person.PersonAugmentation != null)
                        {
                            foreach (Niem.NiemCore.v20.ContactInformationType ContactInfo in person.PersonAugmentation.ContactInformation)
                            {
                                ContactInfo.ToSimpleType(out addressLine1, out addressLine2, out cityName, out stateName, out zipCode, out extension, out telephoneNumber, out faxNumber, out emailAddress);
                            }
                        }
                        // The category has to equal FILER_TYPE_CODE apart from letter case, so
                        // FILER_TYPE entries are not taken here.
                        if (person1.PersonOtherIdentification != null && person1.PersonOtherIdentification.Count() > 0)
                        {
                            foreach (Niem.NiemCore.v20.IdentificationType otherId in person1.PersonOtherIdentification)
                            {
                                if (otherId.IdentificationCategories != null && otherId.IdentificationCategories.Count() > 0 && otherId.IdentificationID != null && otherId.IdentificationID.Count() > 0 && string.Compare(otherId.IdentificationCategories[0].Value, "FILER_TYPE_CODE", true) == 0)
                                {
                                    fNumber = otherId.IdentificationID[0].Value;
                                }
                            }
                        }

                    }
                    break;
            }
            return fNumber;
        }

        /// <summary>
        /// Same walk as GetFilerTypeCode but for the category FILER_TYPE. The matching value is
        /// returned as the filer description, and the last match wins.
        /// </summary>
        private string GetFilerTypeDesc(Niem.NiemCore.v20.EntityType entity)
        {
            string fNumber = string.Empty;

            switch (entity.EntityRepresentationType)
            {
                case Niem.NiemCore.v20.EntityRepresentationTpes.Organization:
                case Niem.NiemCore.v20.EntityRepresentationTpes.OrganizationReference:
                case Niem.NiemCore.v20.EntityRepresentationTpes.Entity:
                    Oasis.LegalXml.CourtFiling.v40.Ecf.OrganizationType organization = entity.EntityRepresentation as Oasis.LegalXml.CourtFiling.v40.Ecf.OrganizationType;
                    if (organization != null)
                    {
                        string courtID;
                        string organizationName;
                        string personNameFirst;
                        string personNameMiddle;
                        string personNameLast;
                        string stateBarId = "";
                        string floridaBarId = "";
                        string addressLine1;
                        string addressLine2;
                        string cityName;
                        string stateName;
                        string zipCode;
                        string extension;
                        string telephoneNumber;
                        string faxNumber;
                        string emailAddress;
                        organization.ToSimpleType(out courtID, out personNameFirst, out organizationName, out personNameMiddle, out personNameLast, stateBarId, floridaBarId, out addressLine1, out addressLine2, out cityName, out stateName, out zipCode, out extension, out telephoneNumber, out faxNumber, out emailAddress);


                    }
                    break;
                case Niem.NiemCore.v20.EntityRepresentationTpes.Person:
                case Niem.NiemCore.v20.EntityRepresentationTpes.PersonReference:
                case Niem.NiemCore.v20.EntityRepresentationTpes.RestrictedPerson:
                    Oasis.LegalXml.CourtFiling.v40.Ecf.PersonType person = entity.EntityRepresentation as Oasis.LegalXml.CourtFiling.v40.Ecf.PersonType;
                    Niem.NiemCore.v20.PersonType person1 = entity.EntityRepresentation as Niem.NiemCore.v20.PersonType;
                    if (person1 != null)
                    {
                        string stateBarId;
                        string floridaBarId;
                        string courtID1;
                        string personNameFirst;
                        string personNameLast;
                        string personNameSuffix;
                        string personNameMiddle;
                        string zipCode1;
                        person1.ToSimpleType(out stateBarId, out floridaBarId, out courtID1, out personNameFirst, out personNameLast, out personNameSuffix, out personNameMiddle, out zipCode1);
                        string addressLine1 = "";
                        string addressLine2 = "";
                        string cityName = "";
                        string stateName = "";
                        string zipCode = "";
                        string extension = "";
                        string telephoneNumber = "";
                        string faxNumber = "";
                        string emailAddress = "";
                        var fields = personNameMiddle.IndexOf(' ') > -1 ? personNameMiddle.Substring(0, personNameMiddle.IndexOf(' ')) : personNameMiddle;
                        if (person != null && person.PersonAugmentation != null)
                        {
                            foreach (Niem.NiemCore.v20.ContactInformationType ContactInfo in person.PersonAugmentation.ContactInformation)
                            {
                                ContactInfo.ToSimpleType(out addressLine1, out addressLine2, out cityName, out stateName, out zipCode, out extension, out telephoneNumber, out faxNumber, out emailAddress);
                            }
                        }
                        if (person1.PersonOtherIdentification != null && person1.PersonOtherIdentification.Count() > 0)
                        {
                            foreach (Niem.NiemCore.v20.IdentificationType otherId in person1.PersonOtherIdentification)
                            {
                                // Full match ignoring case, so FILER_TYPE_CODE entries are not
                                // taken here.
                                if (otherId.IdentificationCategories != null && otherId.IdentificationCategories.Count() > 0 && otherId.IdentificationID != null && otherId.IdentificationID.Count() > 0 && string.Compare(otherId.IdentificationCategories[0].Value, "FILER_TYPE", true) == 0)
                                {
                                    fNumber = otherId.IdentificationID[0].Value;
                                }
                            }
                        }
                        
                    }
                    break;
            }
            return fNumber;
        }

        /// <summary>
        /// Reads a person's bar number from the last other identification whose first category is
        /// exactly BAR_NUMBER, compared case-sensitively, and normalizes it when that leaves
        /// digits. Organizations give an empty string.
        /// </summary>
        private string GetPartyBarNumber(Niem.NiemCore.v20.EntityType entity)
        {
            string barCode = string.Empty;
            switch (entity.EntityRepresentationType)
            {
                case Niem.NiemCore.v20.EntityRepresentationTpes.Organization:
                case Niem.NiemCore.v20.EntityRepresentationTpes.OrganizationReference:
                case Niem.NiemCore.v20.EntityRepresentationTpes.Entity:
                    Oasis.LegalXml.CourtFiling.v40.Ecf.OrganizationType organization = entity.EntityRepresentation as Oasis.LegalXml.CourtFiling.v40.Ecf.OrganizationType;
                    if (organization != null)
                    {
                        string courtID;
                        string organizationName;
                        string personNameFirst;
                        string personNameMiddle;
                        string personNameLast;
                        string stateBarId = "";
                        string floridaBarId = "";
                        string addressLine1;
                        string addressLine2;
                        string cityName;
                        string stateName;
                        string zipCode;
                        string extension;
                        string telephoneNumber;
                        string faxNumber;
                        string emailAddress;
                        organization.ToSimpleType(out courtID, out personNameFirst, out organizationName, out personNameMiddle, out personNameLast, stateBarId, floridaBarId, out addressLine1, out addressLine2, out cityName, out stateName, out zipCode, out extension, out telephoneNumber, out faxNumber, out emailAddress);


                    }
                    break;
                case Niem.NiemCore.v20.EntityRepresentationTpes.Person:
                case Niem.NiemCore.v20.EntityRepresentationTpes.PersonReference:
                case Niem.NiemCore.v20.EntityRepresentationTpes.RestrictedPerson:
                    Oasis.LegalXml.CourtFiling.v40.Ecf.PersonType person = entity.EntityRepresentation as Oasis.LegalXml.CourtFiling.v40.Ecf.PersonType;
                    Niem.NiemCore.v20.PersonType person1 = entity.EntityRepresentation as Niem.NiemCore.v20.PersonType;
                    if (person1 != null)
                    {
                        string stateBarId;
                        string floridaBarId;
                        string courtID1;
                        string personNameFirst;
                        string personNameLast;
                        string personNameSuffix;
                        string personNameMiddle;
                        string zipCode1;
                        person1.ToSimpleType(out stateBarId, out floridaBarId, out courtID1, out personNameFirst, out personNameLast, out personNameSuffix, out personNameMiddle, out zipCode1);
                        string addressLine1 = "";
                        string addressLine2 = "";
                        string cityName = "";
                        string stateName = "";
                        string zipCode = "";
                        string extension = "";
                        string telephoneNumber = "";
                        string faxNumber = "";
                        string emailAddress = "";
                        var fields = personNameMiddle.IndexOf(' ') > -1 ? personNameMiddle.Substring(0, personNameMiddle.IndexOf(' ')) : personNameMiddle;
                        if (person != null && person.PersonAugmentation != null)
                        {
                            foreach (Niem.NiemCore.v20.ContactInformationType ContactInfo in person.PersonAugmentation.ContactInformation)
                            {
                                ContactInfo.ToSimpleType(out addressLine1, out addressLine2, out cityName, out stateName, out zipCode, out extension, out telephoneNumber, out faxNumber, out emailAddress);
                            }
                        }
                        foreach (Niem.NiemCore.v20.IdentificationType otherId in person1.PersonOtherIdentification)
                        {
                            if (otherId.IdentificationCategories != null && otherId.IdentificationCategories.Count() > 0 && string.Equals(otherId.IdentificationCategories[0].Value, "BAR_NUMBER") && otherId.IdentificationID != null && otherId.IdentificationID.Count() > 0)
                            {
                                barCode = otherId.IdentificationID[0].Value;
                                //strip out any characters from the bar number and return when it contains only digits.
                                string barNumber = null;
                                // For example, 0012-3 becomes 12-3 and then 123, which replaces
                                // the raw value. 000 becomes empty after trimming, so the raw 000
                                // is kept.
                                barNumber = barCode.TrimStart('0');
                                barNumber = new string(barNumber.ToArray().Where(c => Char.IsDigit(c)).ToArray());
                                if (!string.IsNullOrEmpty(barNumber) && string.Compare(barNumber, barCode, true) != 0)
                                {
                                    barCode = barNumber;
                                }
                            }
                        }
                    }
                    break;
            }
            return barCode;
        }

        /// <summary>
        /// Adds one party to efile through svc.UpdateParty. Organizations are stored under their
        /// organization name with blank person name parts, and the organization call passes null
        /// for the death date and no existing party ID. Persons get last name, first name, the
        /// first word of the middle name, suffix, and the address, phone and email of the last
        /// contact entry. Bar number, alias and country values are passed for both.
        /// </summary>
        private void ProcessPartyInfo(Benchmark.Business.EFile svc, Benchmark.Core.eFile efile, Niem.NiemCore.v20.CaseType civilCase, Niem.NiemCore.v20.EntityType entity, string partyTypeID, bool plaintiffsAttorney, bool defensesAttorney, string deathDate = "", string alias = "", int existingPartyId = 0)
        {
            string barNumber = GetPartyBarNumber(entity);
            string countryName = null;
            string countryCode = null;
            // Country values come from the contact information. Both stay null when none is found.
            GetCountryNameAndCode(ref countryName, ref countryCode, entity);
        switch (entity.EntityRepresentationType)
        {
            case Niem.NiemCore.v20.EntityRepresentationTpes.Organization:
            case Niem.NiemCore.v20.EntityRepresentationTpes.OrganizationReference:
            case Niem.NiemCore.v20.EntityRepresentationTpes.Entity:
            Oasis.LegalXml.CourtFiling.v40.Ecf.OrganizationType organization = entity.EntityRepresentation as Oasis.LegalXml.CourtFiling.v40.Ecf.OrganizationType;
            if(organization != null)
            {
                string courtID;
                string organizationName;
                string personNameFirst;
                string personNameMiddle;
                string personNameLast;
                string stateBarId = "";
                string floridaBarId = "";
                string addressLine1;
                string addressLine2;
                string cityName;
                string stateName;
                string zipCode;
                string extension;
                string telephoneNumber;
                string faxNumber;
                string emailAddress;
                organization.ToSimpleType(out courtID, out personNameFirst, out organizationName, out personNameMiddle, out personNameLast, stateBarId, floridaBarId, out addressLine1, out addressLine2, out cityName, out stateName, out zipCode, out extension, out telephoneNumber, out faxNumber, out emailAddress);


                 svc.UpdateParty(efile, -1, partyTypeID, organizationName, "", "", "", addressLine1, addressLine2, cityName, stateName, zipCode, "", "", emailAddress, false, telephoneNumber, plaintiffsAttorney , defensesAttorney, barNumber, null, false, alias, countryName, countryCode);
            }
            break;
            case Niem.NiemCore.v20.EntityRepresentationTpes.Person:
            case Niem.NiemCore.v20.EntityRepresentationTpes.PersonReference:
            case Niem.NiemCore.v20.EntityRepresentationTpes.RestrictedPerson:
            Oasis.LegalXml.CourtFiling.v40.Ecf.PersonType person = entity.EntityRepresentation as Oasis.LegalXml.CourtFiling.v40.Ecf.PersonType;
            Niem.NiemCore.v20.PersonType person1 = entity.EntityRepresentation as Niem.NiemCore.v20.PersonType;
            if(person1 != null)
            {
                string stateBarId;
                string floridaBarId;
                string courtID;
                string personNameFirst;
                string personNameLast;
                string personNameSuffix;
                string personNameMiddle;
                string zipCode;
                person1.ToSimpleType(out stateBarId, out floridaBarId, out courtID, out personNameFirst, out personNameLast, out personNameSuffix, out personNameMiddle, out zipCode);
                string addressLine1 = "";
                string addressLine2 = "";
                string cityName1 = "";
                string stateName1 = "";
                string zipCode1 = "";
                string extension = "";
                string telephoneNumber1 = "";
                string faxNumber1 = "";
                string emailAddress1 = "";
                // Only the first word of the middle name is stored; for example A B gives A.
                var fields = personNameMiddle.IndexOf(' ') > -1 ? personNameMiddle.Substring(0, personNameMiddle.IndexOf(' ')) : personNameMiddle;
                if(person != null && person.PersonAugmentation != null)
                {
                    foreach(Niem.NiemCore.v20.ContactInformationType ContactInfo in person.PersonAugmentation.ContactInformation)
                    {
                        ContactInfo.ToSimpleType(out addressLine1, out addressLine2, out cityName1, out stateName1, out zipCode1, out extension, out telephoneNumber1, out faxNumber1, out emailAddress1);
                    }
                }
                svc.UpdateParty(efile, -1, partyTypeID, personNameLast, personNameFirst, fields, personNameSuffix, addressLine1, addressLine2, cityName1, stateName1, zipCode1, "", "", emailAddress1, false, telephoneNumber1, plaintiffsAttorney, defensesAttorney , barNumber, deathDate, false, alias, countryName, countryCode, existingPartyId);
            }
            break;
        }  
        }

        /// <summary>
        /// Scans the contact information for structured addresses. A country code value sets
        /// countryCode and any other country entry sets countryName. Later entries overwrite
        /// earlier ones, and values that are not found keep what the caller passed in.
        /// </summary>
        private void GetCountryNameAndCode(ref string countryName, ref string countryCode, Niem.NiemCore.v20.EntityType entity)
        {
            List<Niem.NiemCore.v20.ContactInformationType> primaryContactInformation = null;
            switch (entity.EntityRepresentationType)
            {
                case Niem.NiemCore.v20.EntityRepresentationTpes.Organization:
                case Niem.NiemCore.v20.EntityRepresentationTpes.OrganizationReference:
                case Niem.NiemCore.v20.EntityRepresentationTpes.Entity:
                    primaryContactInformation = (entity.EntityRepresentation as Oasis.LegalXml.CourtFiling.v40.Ecf.OrganizationType).OrganizationPrimaryContactInformation;
                    break;
                case Niem.NiemCore.v20.EntityRepresentationTpes.Person:
                case Niem.NiemCore.v20.EntityRepresentationTpes.PersonReference:
                case Niem.NiemCore.v20.EntityRepresentationTpes.RestrictedPerson:
                    Oasis.LegalXml.CourtFiling.v40.Ecf.PersonType person = entity.EntityRepresentation as Oasis.LegalXml.CourtFiling.v40.Ecf.PersonType;
                    // Persons use their augmentation's contact information; without it nothing is
                    // scanned.
                    if (person.PersonAugmentation != null && person.PersonAugmentation.ContactInformation != null)
                    {
                        primaryContactInformation = person.PersonAugmentation.ContactInformation;
                    }
                    break;
            }
            if (primaryContactInformation != null)
            {
                foreach (Niem.NiemCore.v20.ContactInformationType cit in primaryContactInformation)
                {
                    if (cit.ContactMeans != null && cit.ContactMeans.Count() > 0)
                    {
                        foreach (object obj in cit.ContactMeans)
                        {
                            // These are exact type checks, so subclasses of AddressType or
                            // StructuredAddressType are skipped.
                            if (obj.GetType() == typeof(Niem.NiemCore.v20.AddressType))
                            {
                                Niem.NiemCore.v20.AddressType addrMeans = obj as Niem.NiemCore.v20.AddressType;
                                if (addrMeans != null && addrMeans.AddressRepresentations != null && addrMeans.AddressRepresentations.Count() > 0)
                                {
                                    foreach (object addressRepresentation in addrMeans.AddressRepresentations)
                                    {
                                        if (addressRepresentation.GetType() == typeof(Niem.NiemCore.v20.StructuredAddressType))
                                        {
                                            Niem.NiemCore.v20.StructuredAddressType sa = addressRepresentation as Niem.NiemCore.v20.StructuredAddressType;
                                            if (sa != null && sa.LocationCountry != null && sa.LocationCountry.Count() > 0)
                                            {
                                                foreach (object country in sa.LocationCountry)
                                                {
                                                    // A country entry that is not a CountryCodeType is
                                                    // taken as a name through its ToString.
                                                    if (country.GetType() == typeof(Niem.Fips104.v20.CountryCodeType))
                                                    {
                                                        countryCode = ((Niem.Fips104.v20.CountryCodeType)country).Value.ToString();
                                                    }
                                                    else
                                                    {
                                                        countryName = country.ToString();
                                                    }
                                                }
                                            }
                                        }
                                    }
                                }
                            }
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Returns the participant's role code text. Representation types outside the two groups
        /// give an empty string. An entity that is not a CaseParticipantType makes the cast null,
        /// and the role read then throws.
        /// </summary>
        private string GetCasePartyType(Niem.NiemCore.v20.EntityType entity, Niem.NiemCore.v20.CaseType civilCase, Oasis.LegalXml.CourtFiling.v40.Core.CoreFilingMessageType coreFilingMessage)
        {
            string sType = string.Empty;
            string caseRole = string.Empty;

            switch (entity.EntityRepresentationType)
            {
                case Niem.NiemCore.v20.EntityRepresentationTpes.Organization:
                case Niem.NiemCore.v20.EntityRepresentationTpes.OrganizationReference:
                case Niem.NiemCore.v20.EntityRepresentationTpes.Entity:
                    sType = (entity.EntityRepresentation as Oasis.LegalXml.CourtFiling.v40.Ecf.OrganizationType).Id;
                    // This returns the role code's Value, and that Value is what the
                    // attorney and DECEDENT checks compare against.
                    caseRole = (entity as Oasis.LegalXml.CourtFiling.v40.Ecf.CaseParticipantType).CaseParticipantRoleCode.Value;
                    break;
                case Niem.NiemCore.v20.EntityRepresentationTpes.Person:
                case Niem.NiemCore.v20.EntityRepresentationTpes.PersonReference:
                case Niem.NiemCore.v20.EntityRepresentationTpes.RestrictedPerson:
                    sType = (entity.EntityRepresentation as Oasis.LegalXml.CourtFiling.v40.Ecf.PersonType).Id;
                    caseRole = (entity as Oasis.LegalXml.CourtFiling.v40.Ecf.CaseParticipantType).CaseParticipantRoleCode.Value;
                    break;
            }
            return caseRole;
        }

        /// <summary>
        /// Classifies a party ID by where it appears: Plaintiff among initiating parties, Defendant
        /// among respondents, then plaintiff's attorney when initiating or prosecution attorneys
        /// refer to it, and defendant’s attorney for respondent or defense attorneys. The first
        /// list that holds the ID wins, and no match gives an empty string. The plaintiff label
        /// uses a straight apostrophe and the defendant label the typographic one.
        /// </summary>
        private string GetPartyTypeByPartyID(string inid, Niem.NiemCore.v20.CaseType civilCase, Oasis.LegalXml.CourtFiling.v40.Core.CoreFilingMessageType coreFilingMessage)
        {
            string sType = string.Empty;
            List<Niem.NiemCore.v20.EntityType> eNT = Oasis.LegalXml.CourtFiling.v40.Ecf.EcfHelper.GetCaseInitiatingParties(civilCase, true, coreFilingMessage);
            List<Niem.NiemCore.v20.EntityType> dNT = Oasis.LegalXml.CourtFiling.v40.Ecf.EcfHelper.GetCaseRespondantParties(civilCase, true, coreFilingMessage);

            foreach (Niem.NiemCore.v20.EntityType ct in eNT) //Initiating
            {
                sType = "";
                switch (ct.EntityRepresentationType)
                {
                    case Niem.NiemCore.v20.EntityRepresentationTpes.Organization:
                    case Niem.NiemCore.v20.EntityRepresentationTpes.OrganizationReference:
                    case Niem.NiemCore.v20.EntityRepresentationTpes.Entity:
                        sType = (ct.EntityRepresentation as Oasis.LegalXml.CourtFiling.v40.Ecf.OrganizationType).Id;
                        break;
                    case Niem.NiemCore.v20.EntityRepresentationTpes.Person:
                    case Niem.NiemCore.v20.EntityRepresentationTpes.PersonReference:
                    case Niem.NiemCore.v20.EntityRepresentationTpes.RestrictedPerson:
                        sType = (ct.EntityRepresentation as Oasis.LegalXml.CourtFiling.v40.Ecf.PersonType).Id;
                        break;
                }
                if (inid == sType)
                    return "Plaintiff";
            }
            foreach (Niem.NiemCore.v20.EntityType at in dNT) //Respondents
            {
                sType = "";
                switch (at.EntityRepresentationType)
                {
                    case Niem.NiemCore.v20.EntityRepresentationTpes.Organization:
                    case Niem.NiemCore.v20.EntityRepresentationTpes.OrganizationReference:
                    case Niem.NiemCore.v20.EntityRepresentationTpes.Entity:
                        sType = (at.EntityRepresentation as Oasis.LegalXml.CourtFiling.v40.Ecf.OrganizationType).Id;
                        break;
                    case Niem.NiemCore.v20.EntityRepresentationTpes.Person:
                    case Niem.NiemCore.v20.EntityRepresentationTpes.PersonReference:
                    case Niem.NiemCore.v20.EntityRepresentationTpes.RestrictedPerson:
                        sType = (at.EntityRepresentation as Oasis.LegalXml.CourtFiling.v40.Ecf.PersonType).Id;
                        break;
                }
                if (inid == sType)
                    return "Defendant";
            }
            //Attorneys    
            foreach (Niem.Domains.Jxdm.v40.CaseOfficialType co in Oasis.LegalXml.CourtFiling.v40.Ecf.EcfHelper.GetCaseAugmentation(civilCase).CaseInitiatingAttorney)
            {
                foreach (Niem.Structures.v20.ReferenceType r in co.RoleOfPersonReference)
                {
                    if (r.Ref == inid)
                        return "plaintiff's attorney";
                }
            }
            foreach (Niem.Domains.Jxdm.v40.CaseOfficialType co in Oasis.LegalXml.CourtFiling.v40.Ecf.EcfHelper.GetCaseAugmentation(civilCase).CaseProsecutionAttorney)
            {
                foreach (Niem.Structures.v20.ReferenceType r in co.RoleOfPersonReference)
                {
                    if (r.Ref == inid)
                        return "plaintiff's attorney";
                }
            }
            foreach (Niem.Domains.Jxdm.v40.CaseOfficialType co in Oasis.LegalXml.CourtFiling.v40.Ecf.EcfHelper.GetCaseAugmentation(civilCase).CaseRespondentAttorney)
            {
                foreach (Niem.Structures.v20.ReferenceType r in co.RoleOfPersonReference)
                {
                    if (r.Ref == inid)
                        return "defendant’s attorney";
                }
            }
            foreach (Niem.Domains.Jxdm.v40.CaseOfficialType co in Oasis.LegalXml.CourtFiling.v40.Ecf.EcfHelper.GetCaseAugmentation(civilCase).CaseDefenseAttorney)
            {
                foreach (Niem.Structures.v20.ReferenceType r in co.RoleOfPersonReference)
                {
                    if (r.Ref == inid)
                        return "defendant’s attorney";
                }
            }
            return "";
        }

        /// <summary>
        /// Gives the same result as the three-argument GetCasePartyType: the participant's role
        /// code text.
        /// </summary>
        private string GetCasePartyTypeOLD(Niem.NiemCore.v20.EntityType entity)
        {
            string sType = string.Empty;
            string caseRole = string.Empty;

            switch (entity.EntityRepresentationType)
            {
                case Niem.NiemCore.v20.EntityRepresentationTpes.Organization:
                case Niem.NiemCore.v20.EntityRepresentationTpes.OrganizationReference:
                case Niem.NiemCore.v20.EntityRepresentationTpes.Entity:
                    sType = (entity.EntityRepresentation as Oasis.LegalXml.CourtFiling.v40.Ecf.OrganizationType).Id;
                    caseRole = (entity as Oasis.LegalXml.CourtFiling.v40.Ecf.CaseParticipantType).CaseParticipantRoleCode.Value;
                    break;
                case Niem.NiemCore.v20.EntityRepresentationTpes.Person:
                case Niem.NiemCore.v20.EntityRepresentationTpes.PersonReference:
                case Niem.NiemCore.v20.EntityRepresentationTpes.RestrictedPerson:
                    sType = (entity.EntityRepresentation as Oasis.LegalXml.CourtFiling.v40.Ecf.PersonType).Id;
                    caseRole = (entity as Oasis.LegalXml.CourtFiling.v40.Ecf.CaseParticipantType).CaseParticipantRoleCode.Value;
                    break;
            }
            return caseRole;
        }

        /// <summary>
        /// Finds a bar number for a party through its representation ID. It searches initiating,
        /// respondent, prosecution and defense attorneys in that order and returns the first
        /// non-empty result.
        /// </summary>
        private string GetCasePartyBarNumber(Niem.NiemCore.v20.CaseType civilCase, Niem.NiemCore.v20.EntityType entity)
        {
            string sType = string.Empty;
            string BarNumber;
            BarNumber = string.Empty;
            switch (entity.EntityRepresentationType)
            {
                case Niem.NiemCore.v20.EntityRepresentationTpes.Organization:
                case Niem.NiemCore.v20.EntityRepresentationTpes.OrganizationReference:
                case Niem.NiemCore.v20.EntityRepresentationTpes.Entity:
                    sType = (entity.EntityRepresentation as Oasis.LegalXml.CourtFiling.v40.Ecf.OrganizationType).Id;
                    break;
                case Niem.NiemCore.v20.EntityRepresentationTpes.Person:
                case Niem.NiemCore.v20.EntityRepresentationTpes.PersonReference:
                case Niem.NiemCore.v20.EntityRepresentationTpes.RestrictedPerson:
                    sType = (entity.EntityRepresentation as Oasis.LegalXml.CourtFiling.v40.Ecf.PersonType).Id;
                    break;
            }
            // An entity without a recognized representation type has no ID to match, so no search
            // is made.
            if (sType == string.Empty)
                return "";
            //Attorneys    
            foreach (Niem.Domains.Jxdm.v40.CaseOfficialType co in Oasis.LegalXml.CourtFiling.v40.Ecf.EcfHelper.GetCaseAugmentation(civilCase).CaseInitiatingAttorney)
            {
                BarNumber = GetBarNumberFromCaseOfficialType(co, sType);                
                if (BarNumber != "")
                    return BarNumber;
            }
            foreach (Niem.Domains.Jxdm.v40.CaseOfficialType co in Oasis.LegalXml.CourtFiling.v40.Ecf.EcfHelper.GetCaseAugmentation(civilCase).CaseRespondentAttorney)
            {
                BarNumber = GetBarNumberFromCaseOfficialType(co, sType);
                if (BarNumber != "")
                    return BarNumber;
            }
            foreach (Niem.Domains.Jxdm.v40.CaseOfficialType co in Oasis.LegalXml.CourtFiling.v40.Ecf.EcfHelper.GetCaseAugmentation(civilCase).CaseProsecutionAttorney)
            {
                BarNumber = GetBarNumberFromCaseOfficialType(co, sType);
                if (BarNumber != "")
                    return BarNumber;
            }
            foreach (Niem.Domains.Jxdm.v40.CaseOfficialType co in Oasis.LegalXml.CourtFiling.v40.Ecf.EcfHelper.GetCaseAugmentation(civilCase).CaseDefenseAttorney)
            {
                BarNumber = GetBarNumberFromCaseOfficialType(co, sType);
                if (BarNumber != "")
                    return BarNumber;
            }
            return BarNumber;
        }

        /// <summary>
        /// Returns a bar identification value for the official whose person reference equals id and
        /// whose role text is plaintiff's or defendant's attorney, with a straight apostrophe and
        /// in any letter case. The ID is taken from the same position as a matching source text in
        /// that identification.
        /// </summary>
        private string GetBarNumberFromCaseOfficialType(Niem.Domains.Jxdm.v40.CaseOfficialType cot, string id)
        {
            foreach (Niem.Structures.v20.ReferenceType r in cot.RoleOfPersonReference)
            {
                if (r.Ref == id)
                {
                    foreach (Niem.NiemCore.v20.TextType t in cot.CaseOfficialRoleText)
                    {
                        if (string.Compare(t.Value, "plaintiff's attorney", true) == 0 || string.Compare(t.Value, "defendant's attorney", true) == 0)
                        {
                            foreach (Niem.Domains.Jxdm.v40.JudicialOfficialBarMembershipType jb in cot.JudicialOfficialBarMembership)
                            {
                                foreach (Niem.NiemCore.v20.IdentificationType ie in jb.JudicialOfficialBarIdentification)
                                {
                                    // cnt ends at the index of the first source text equal to a
                                    // fixed bar association name, after trimming and lower-casing.
                                    // When none matches the loop runs out, cnt ends at the last
                                    // index, and the ID at that position is returned; only an
                                    // empty source list leaves -1. For example, sources [other,
                                    // matching] with IDs [111, 222] return 222.
                                    int cnt = -1;
                                    foreach (Niem.NiemCore.v20.TextType txt in ie.IdentificationSourceText)
                                    {
                                        cnt++;
                                        if (txt.Value != null && txt.Value.ToLower().Trim() == "florida bar association")
                                        {
                                            break;
                                        }
                                    }
                                    if (cnt > -1 && ie.IdentificationID.Count > cnt)
                                    {
                                        return ie.IdentificationID[cnt].Value;
                                    }
                                }
                            }
                        }
                    }
                }
            }
            return "";
        }

        /// <summary>
        /// Finds the role code for a participant ID, matching the representation's Id first and
        /// then the participant's own Id. A null id or no match gives an empty string.
        /// </summary>
        private string GetCasePartyType(Niem.NiemCore.v20.CaseType civilCase, string id)
        {
            if (id == null)
                return string.Empty;

            foreach (Oasis.LegalXml.CourtFiling.v40.Ecf.CaseParticipantType o in Oasis.LegalXml.CourtFiling.v40.Ecf.EcfHelper.GetEcfCaseAugmentation(civilCase).CaseParticipant)
            {
                switch (o.EntityRepresentationType)
                {
                    case Niem.NiemCore.v20.EntityRepresentationTpes.Organization:
                    case Niem.NiemCore.v20.EntityRepresentationTpes.OrganizationReference:
                    case Niem.NiemCore.v20.EntityRepresentationTpes.Entity:
                        if ((o.EntityRepresentation as Oasis.LegalXml.CourtFiling.v40.Ecf.OrganizationType).Id == id)
                        {
                            return o.CaseParticipantRoleCode.Value;
                        }
                        break;
                    case Niem.NiemCore.v20.EntityRepresentationTpes.Person:
                    case Niem.NiemCore.v20.EntityRepresentationTpes.PersonReference:
                    case Niem.NiemCore.v20.EntityRepresentationTpes.RestrictedPerson:
                        if ((o.EntityRepresentation as Oasis.LegalXml.CourtFiling.v40.Ecf.PersonType).Id == id)
                        {
                            return o.CaseParticipantRoleCode.Value;
                        }
                        break;
                }
                if (o.Id == id)
                {
                    return o.CaseParticipantRoleCode.Value;
                }
            }
            return string.Empty;
        }

        /// <summary>
        /// Finds the party type for the given court and case type whose trimmed code or description
        /// equals partyType ignoring case, and returns its ID as text, or "0" when none matches.
        /// For example, "attorney" matches a type described as Attorney.
        /// </summary>
        private string GetCasePartyTypeID(int courtTypeID, int caseTypeID, string partyType, Benchmark.Business.EFile svc)
        {
            return (svc.GetCasePartyTypesForCourtType(courtTypeID, caseTypeID).FirstOrDefault(t => string.Equals(t.CasePartyType?.Trim(), partyType, System.StringComparison.OrdinalIgnoreCase) || string.Equals(t.Description?.Trim(), partyType, System.StringComparison.OrdinalIgnoreCase))?.CasePartyTypeId ?? 0).ToString();
        }

        /// <summary>
        /// Takes the last OrganizationUnitName of the last case court as the court text and matches
        /// it against court type descriptions or codes, ignoring case. Failing that, it takes a
        /// court type whose description equals actDesc. It returns 0 when neither matches.
        /// </summary>
        private int GetCourtTypeID(Oasis.LegalXml.CourtFiling.v40.Core.CoreFilingMessageType coreFilingMessage, Benchmark.Business.EFile svc, string actDesc)
        {
            string courtTypeString = string.Empty;

             foreach(Niem.Domains.Jxdm.v40.CourtType inCourt in Oasis.LegalXml.CourtFiling.v40.Ecf.EcfHelper.GetCaseAugmentation(coreFilingMessage.Case).CaseCourt)
             {
                 foreach(Niem.NiemCore.v20.TextType ctName in inCourt.OrganizationUnitName)
                 {
                     courtTypeString = ctName.Value;
                 }
             }
             // GetCourtTypes is called a second time only when the first match fails.
             return (svc.GetCourtTypes(coreFilingMessage.FilingId.ToString()).FirstOrDefault(c => string.Equals(c.CourtTypeDescription?.Trim(), courtTypeString, System.StringComparison.OrdinalIgnoreCase) || string.Equals(c.CourtType?.Trim(), courtTypeString, System.StringComparison.OrdinalIgnoreCase)) ?? svc.GetCourtTypes(coreFilingMessage.FilingId.ToString()).FirstOrDefault(c => string.Equals(c.CourtTypeDescription?.Trim(), actDesc, System.StringComparison.OrdinalIgnoreCase)))?.CourtTypeId ?? 0;
        }

        /// <summary>
        /// Gets the case type text of the filing's case and finds a case type with that code or
        /// description, first across the case types of every court type and then within the court
        /// from GetCourtTypeID. Empty case type text returns 0 at once.
        /// </summary>
        private int GetCaseTypeID(Oasis.LegalXml.CourtFiling.v40.Core.CoreFilingMessageType coreFilingMessage, Benchmark.Business.EFile svc)
        {
            string cType = string.Empty;
            int ct = 0;
            cType = Oasis.LegalXml.CourtFiling.v40.Ecf.EcfHelper.GetCaseType(coreFilingMessage.Case as Niem.NiemCore.v20.CaseType);
            if (cType == string.Empty)
                return 0;
            ct = 0;
            ct = svc.GetCourtTypes(coreFilingMessage.FilingId.ToString()).SelectMany(c => svc.GetCaseTypes(c.CourtTypeId, coreFilingMessage.FilingId.ToString())).FirstOrDefault(t => string.Equals(t.CaseType?.Trim(), cType, System.StringComparison.OrdinalIgnoreCase) || string.Equals(t.CaseTypeDescription?.Trim(), cType, System.StringComparison.OrdinalIgnoreCase))?.CaseTypeId ?? 0;
            //NOTE: Find the correct case type by acronym
            if (ct > 0)
                return ct;
            //NOTE: Find the correct case type by full case type value
            return svc.GetCaseTypes(GetCourtTypeID(coreFilingMessage, svc,""), coreFilingMessage.FilingId.ToString()).FirstOrDefault(t => string.Equals(t.CaseType?.Trim(), cType, System.StringComparison.OrdinalIgnoreCase) || string.Equals(t.CaseTypeDescription?.Trim(), cType, System.StringComparison.OrdinalIgnoreCase))?.CaseTypeId ?? 0;
                      
        }

        /// <summary>
        /// Saves an accepted document's raw bytes into a folder named by requestId under the
        /// recordFilingFilesSaveFolder setting, then puts the bytes returned by StampDocument back
        /// into the reviewed document. Returns the generated ID, or empty when the document is
        /// missing or not accepted.
        /// </summary>
        private string AddDocketEntry(Oasis.LegalXml.CourtFiling.v40.Core.CoreFilingMessageType coreFilingMessage, string caseNumber, Oasis.LegalXml.CourtFiling.v40.Ecf.ReviewedDocumentType reviewedDocument, DateTime filingReceivedTime, long requestId)
        {
            string iDocumentId = string.Empty;
            if (reviewedDocument != null && reviewedDocument.IsDocumentAccepted)
            {
                // The ID is D followed by the seconds since midnight, for example D3661.5.
                iDocumentId = "D" + System.DateTime.Now.TimeOfDay.TotalSeconds.ToString();
                byte[] documentImage = reviewedDocument.IsDocumentAttachedByReference ? Oasis.LegalXml.CourtFiling.v40.Ecf.EcfHelper.GetDocumentImageById(coreFilingMessage, reviewedDocument.ParentDocumentId) : reviewedDocument.DocumentImage;

                if (documentImage != null && documentImage.Length > 0)
                {
                    string saveDirectoryPath = BMCMS.Common.ConfigurationHelper.GetSetting("recordFilingFilesSaveFolder") + "\\" + requestId.ToString();
                    Directory.CreateDirectory(saveDirectoryPath);
                    string savedFilePath = saveDirectoryPath + "\\" + iDocumentId + ".PDF";
                    if (File.Exists(savedFilePath))
                    {
                        File.Delete(savedFilePath);
                    }
                    File.WriteAllBytes(savedFilePath, documentImage);
                    byte[] stampedDocumentImage = StampDocument(documentImage, caseNumber, iDocumentId, filingReceivedTime, requestId);
                    int documentNumber = reviewedDocument.SequenceNumber;
                    string mimeType = "application/pdf";
                    // Content names pad the sequence number to five digits: sequence 7 gives
                    // STAMPEDDOC00007 and STAMPEDATT00007.
                    reviewedDocument.SetDocumentContent(mimeType, stampedDocumentImage, string.Empty, documentNumber, "STAMPEDDOC" + documentNumber.ToString().PadLeft(5, '0'), "STAMPEDATT" + documentNumber.ToString().PadLeft(5, '0'));
                    documentImage = null;
                    stampedDocumentImage = null;
                }

            }

            return iDocumentId;
        }

        /// <summary>
        /// Reads the first identification of the first filing party ID in the lead document's
        /// metadata. A missing level at any point gives an empty string.
        /// </summary>
        private string GetFilingPartyIdFromFilingLeadDocument(Oasis.LegalXml.CourtFiling.v40.Ecf.DocumentType filingLeadDocument)
        {
            string sRetStr = string.Empty;
            if (filingLeadDocument != null && filingLeadDocument.DocumentMetadata != null && filingLeadDocument.DocumentMetadata.FilingPartyID != null && filingLeadDocument.DocumentMetadata.FilingPartyID.Count() > 0 && filingLeadDocument.DocumentMetadata.FilingPartyID[0] != null && filingLeadDocument.DocumentMetadata.FilingPartyID[0].IdentificationID != null && filingLeadDocument.DocumentMetadata.FilingPartyID[0].IdentificationID.Count() > 0 && filingLeadDocument.DocumentMetadata.FilingPartyID[0].IdentificationID[0] != null)
            {
                sRetStr = filingLeadDocument.DocumentMetadata.FilingPartyID[0].IdentificationID[0].Value;
            }
            return sRetStr;
        }

        private byte[] StampDocument(byte[] documentImage, string caseNumber, string docketId, DateTime filingReceivedTime, long requestId)
        {
            return documentImage;
        }
    }
    }
