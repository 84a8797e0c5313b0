/*
 * Takes one asynchronous record-filing request and turns it into a court e-filing.
 * ProcessRecordFilingRequest checks that the saved request file and the core and docketing
 * messages are present, logs the filing number, requires a received date, and then calls
 * InitiateCourtCase. InitiateCourtCase fills one eFile object in a fixed order: fees, court and
 * case type, the filer's email addresses, parties, dates, claim amount, the lead document and
 * connected documents. It then submits everything through the Benchmark.Business.EFile service,
 * saves the request XML and sets ConfirmNumber. The private helpers pull ids, bar numbers, emails,
 * filer codes, countries and role codes out of the ECF/NIEM entity trees by switching on
 * EntityRepresentationType. Failures are written to the EFile log and are not thrown to the
 * caller.
 */
using Benchmark.Business;
using Benchmark.Core;
using BMCMS.Common;
using BMCMS.DependencyInjection;
using Niem;
using Niem.Domains.Jxdm.v40;
using Niem.Fips104.v20;
using Niem.NiemCore.v20;
using Niem.Proxy.xsd.v20;
using Niem.Structures.v20;
using Oasis.LegalXml.CourtFiling.v40;
using Oasis.LegalXml.CourtFiling.v40.Civil;
using Oasis.LegalXml.CourtFiling.v40.Core;
using Oasis.LegalXml.CourtFiling.v40.Ecf;
using Oasis.LegalXml.CourtFiling.v40.Payment;
using Oasis.LegalXml.CourtFiling.v40.WebServiceMessagingProfile;
using FENRIZA.Court.Business;
using FENRIZA.SharedRemoting;
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using DateTime = System.DateTime;
using String = System.String;
using Boolean = System.Boolean;

namespace BMCMS
{
    /// <summary>
    /// Each instance carries one request's file path and filing number. The public ConfirmNumber
    /// stays null until InitiateCourtCase reaches a successful submission, so a caller learns the
    /// outcome from that field, not from an exception.
    /// </summary>
    public class RecordFilingAsynchorusThreadHandler
    {
        /// <summary>
        /// Path of the request XML on disk. It must exist before any processing starts, and after
        /// submission it is handed to SaveFilingXML so the stored filing keeps its source XML.
        /// </summary>
        string recordFilingRequestFileName;
        /// <summary>
        /// Set only after SubmitFiling and SaveFilingXML both return, as "EFileId-CaseId". For
        /// example, eFile 5012 on case 77 gives "5012-77". Any earlier failure leaves it null.
        /// </summary>
        public string ConfirmNumber;
        /// <summary>
        /// Written into log entries and copied into efile.CrossRefNumber. That text is later passed
        /// to every DocumentTypes lookup for docket codes.
        /// </summary>
        long filingNumber;

        /// <summary>
        /// Only stores the two values; nothing is read or validated until
        /// ProcessRecordFilingRequest runs.
        /// </summary>
        public RecordFilingAsynchorusThreadHandler(string recordFilingRequestFileName, long filingNumber)
        {
            this.recordFilingRequestFileName = recordFilingRequestFileName;
            this.filingNumber = filingNumber;
        }

        /// <summary>
        /// Entry point for the request. If the file is missing or any required message part is
        /// null, it returns quietly and writes no log entry. Every exception raised inside,
        /// including the missing-received-date one, is caught and logged with result ERROR, so the
        /// caller must check ConfirmNumber to learn the outcome.
        /// </summary>
        public void ProcessRecordFilingRequest(RecordFilingRequest recordFilingRequest)
        {
            try
            {
                // Five conditions are checked in order. Short-circuiting means a null request is
                // never dereferenced, and a missing file skips processing without touching the
                // message.
                if (File.Exists(recordFilingRequestFileName) &&
                    recordFilingRequest != null &&
                    recordFilingRequest.RecordFilingRequestMessage != null &&
                    recordFilingRequest.RecordFilingRequestMessage.CoreFilingMessage != null &&
                    recordFilingRequest.RecordFilingRequestMessage.RecordDocketingMessage != null)
                {
                    // This CurrentUser lives only long enough to write the filing-number log
                    // entry. InitiateCourtCase creates its own user for the rest of the work.
                    using (CurrentUser requestUser = new CurrentUser())
                    {
                        { EFileLogEntry eLog = new EFileLogEntry() { Action = "FilingNumber", FilingNumber = filingNumber, PartyId = requestUser.PartyId, ApplicationPath = UtiltyMethods.GetApplicationPath() };
                        {
                            EFileLog.WriteEntry(BusinessActions.GetConnection(), requestUser, eLog);
                        }}
                    }
                    // The as-cast yields null when Case is not a CaseType. The later dereferences
                    // in InitiateCourtCase then throw, and that exception is logged by its catch.
                    CaseType niemCaseType = recordFilingRequest.RecordFilingRequestMessage.CoreFilingMessage.Case as CaseType;

                    DateTime? filingReceivedTime = null;

                    // Only the first DocumentReceivedDate is read, and only when it has at least
                    // one DateRepresentations entry. DateValue itself may still come back null,
                    // which the check below handles.
                    if (recordFilingRequest.RecordFilingRequestMessage.CoreFilingMessage.DocumentReceivedDate != null
                        && recordFilingRequest.RecordFilingRequestMessage.CoreFilingMessage.DocumentReceivedDate.Count > 0
                        && recordFilingRequest.RecordFilingRequestMessage.CoreFilingMessage.DocumentReceivedDate[0].DateRepresentations != null
                        && recordFilingRequest.RecordFilingRequestMessage.CoreFilingMessage.DocumentReceivedDate[0].DateRepresentations.Count > 0)
                    {
                        filingReceivedTime = recordFilingRequest.RecordFilingRequestMessage.CoreFilingMessage.DocumentReceivedDate[0].DateValue;
                    }
                    // A missing received date stops the filing before any fees, parties or
                    // documents are touched. The message text reaches the log through the catch
                    // below.
                    if (!filingReceivedTime.HasValue)
                        throw (new Exception("Can't Retreive Filing Received Date"));
                    // Does the whole build and submission. It catches and logs its own errors, so
                    // control normally returns here even when the filing failed.
                    InitiateCourtCase(niemCaseType, recordFilingRequest);
                }
            }
            catch (System.Exception ex)
            {
                // A new connection is fetched here because the one used in the try block is out of
                // scope in the catch.
                ConnectionInfo connection = BusinessActions.GetConnection();
                using (CurrentUser user = new CurrentUser())
                {
                    { EFileLogEntry eLog = new EFileLogEntry() { Action = "ProcessRecordFiling", PartyId = user.PartyId, ApplicationPath = UtiltyMethods.GetApplicationPath() };
                    {
                        eLog.ErrorInfo = ex.ToString();
                        eLog.ActionResult = "ERROR";
                        EFileLog.WriteEntry(connection, user, eLog);
                    }}
                }
            }
        }
        /// <summary>
        /// Reads the DocumentUploadPath setting, appends a backslash and creates the folder when it
        /// does not exist; for example "D:\Uploads" becomes "D:\Uploads\". A missing or empty
        /// setting is returned unchanged, and InitiateCourtCase then falls back to the user's own
        /// UploadPath.
        /// </summary>
        string InitializeDocumentUploadPath()
        {
            string uploadPath = ConfigurationHelper.GetSetting("DocumentUploadPath");
            if (!string.IsNullOrEmpty(uploadPath))
            {
                uploadPath = uploadPath + "\\";
                if (!Directory.Exists(uploadPath))
                {
                    Directory.CreateDirectory(uploadPath);
                }
            }
            return uploadPath;
        }
        private string InitiateCourtCase(CaseType niemCaseType, RecordFilingRequest recordFilingRequest)
        {
            string id = string.Empty;
            // Local copy of the filing number, used in log entries and as the cross-reference
            // number.
            long newRequestId = filingNumber;
            // Runs outside the try block, so a configuration or directory-creation failure here
            // propagates to the catch in ProcessRecordFilingRequest.
            string uploadPath = InitializeDocumentUploadPath();
            try
            {
                ConnectionInfo connection = BusinessActions.GetConnection();
                {
                    { eFile efile = new eFile();
                    {
                        // The payment message may be null; ProcessFilingFees then leaves every fee
                        // and payer field at its default.
                        PaymentMessageType pmt = recordFilingRequest.RecordFilingRequestMessage.PaymentMessage;
                        ProcessFilingFees(efile, pmt);

                        pmt = null;
                        // This local string shares its name with the CaseType type. It holds the
                        // case type code from the message and gates the case-type fallback further
                        // down.
                        string CaseType = EcfHelper.GetCaseType(niemCaseType);
                        // Concatenates the four-digit year, the case type code and the seconds
                        // since midnight as culture-formatted text. For example, code "CA" at
                        // 3600.5 seconds gives the year followed by "CA3600.5".
                        id = DateTime.Now.Year.ToString() + CaseType + DateTime.Now.TimeOfDay.TotalSeconds.ToString();
                        // Cross-reference number used by the docket-code lookups for both the lead
                        // and connected documents.
                        efile.CrossRefNumber = newRequestId.ToString();

                        // The year part is never empty, so this block runs on every call that
                        // reaches it.
                        if (!string.IsNullOrEmpty(id))
                        {
                            using (CurrentUser user = new CurrentUser())
                            {
                                { Benchmark.Business.EFile eFileSVC = DependencyInjection.BenchmarkServices.Get<Benchmark.Business.EFile>(connection, user);
                                {
                                    string actionDescText = null;
                                    // Only the first activity description is kept. GetCourtTypeID
                                    // uses it as a last fallback when matching a court type by
                                    // name fails.
                                    if (niemCaseType.ActivityDescriptionText != null && niemCaseType.ActivityDescriptionText.Count() > 0)
                                    {
                                        actionDescText = ((TextType)niemCaseType.ActivityDescriptionText[0]).ToString();
                                    }
                                    // An explicit DocumentUploadPath setting wins; otherwise the
                                    // service uses the current user's upload path.
                                    if (string.IsNullOrEmpty(uploadPath))
                                    {
                                        eFileSVC.UploadPath = eFileSVC.User.UploadPath;
                                    }
                                    else
                                    {
                                        eFileSVC.UploadPath = uploadPath;
                                    }
                                    // ExistingCaseCheck copies the case id, court type, case type
                                    // and number into efile whenever it finds a stored case. Its
                                    // return value is true only when the first tracking id reads
                                    // "NEW CASE", ignoring case, so the resolution block below
                                    // runs only for those filings.
                                    bool isExistingCaseFiling = ExistingCaseCheck(niemCaseType, connection, efile);
                                    if (isExistingCaseFiling)
                                    {
                                        string courtLocation = null;
                                        var Case = EcfHelper.GetCaseAugmentation(niemCaseType);
                                        // The court location is the first IdentificationID of the
                                        // first court identification whose first category is
                                        // "LOCAL_ORGANIZATION_UNIT". Every list along the way is
                                        // checked for null and emptiness first.
                                        if (Case != null && Case.CaseCourt != null && Case.CaseCourt.Count() > 0 && Case.CaseCourt[0].OrganizationIdentification != null && Case.CaseCourt[0].OrganizationIdentification.Count() > 0)
                                        {
                                            var localOrganizationUnitElements = Case.CaseCourt[0].OrganizationIdentification.Where(x => x.IdentificationCategories != null && x.IdentificationCategories.Count() > 0 && ((Niem.Proxy.xsd.v20.String)x.IdentificationCategories[0]).Value == "LOCAL_ORGANIZATION_UNIT");
                                            if (localOrganizationUnitElements != null && localOrganizationUnitElements.Count() > 0 && localOrganizationUnitElements.FirstOrDefault().IdentificationID != null && localOrganizationUnitElements.FirstOrDefault().IdentificationID.Count() > 0)
                                            {
                                                courtLocation = localOrganizationUnitElements.FirstOrDefault().IdentificationID[0].Value;
                                                localOrganizationUnitElements = null;
                                            }
                                        }
                                        if (!string.IsNullOrEmpty(courtLocation))
                                        {
                                            // Each cGlobal here gets its own CourtDataLayer, which
                                            // the finally block disposes even if Load or a lookup
                                            // throws.
                                            using (cGlobal global = new cGlobal())
                                            {
                                                CourtDataLayer dataLayer = global.DataLayer = new CourtDataLayer(true, connection.ConnectionString, true, 0);
                                                try
                                                {
                                                    // Load must run before CourtTypes and CaseTypes are
                                                    // read, because it fills them for the connection's
                                                    // settings group.
                                                    global.Load(connection.SettingsGroup, false);
                                                    // Maps the location code to a court type. A null
                                                    // result leaves efile.CourtType for the fallback
                                                    // block below.
                                                    cCourtType courtType = global.CourtTypes.GetByCourtType(courtLocation);
                                                    if (courtType != null)
                                                    {
                                                        efile.CourtType = courtType.CourtTypeID;
                                                        string sCaseType = EcfHelper.GetCaseType(niemCaseType);
                                                        if (!string.IsNullOrEmpty(sCaseType))
                                                        {
                                                            // Picks a case type that belongs to the just-found
                                                            // court type and has exactly the same code. If
                                                            // several match, the first is used.
                                                            List<cCaseType> typeList = global.CaseTypes.Where(x => x.CourtTypeID == efile.CourtType && x.CaseType == sCaseType).ToList();
                                                            if (typeList != null && typeList.Count() > 0)
                                                            {
                                                                efile.CaseType = typeList.FirstOrDefault().CaseTypeID;
                                                                typeList = null;
                                                            }
                                                        }
                                                        courtType = null;
                                                    }
                                                }
                                                finally
                                                {
                                                    if (dataLayer != null)
                                                    {
                                                        dataLayer.Dispose();
                                                    }
                                                }


                                            }
                                            courtLocation = null;
                                        }
                                        // Runs when either id is still unset, either because no
                                        // court location was sent or because the local catalogs
                                        // gave no match.
                                        if (efile.CourtType <= 0 || efile.CaseType <= 0)
                                        {
                                            // Resolves the case type across the service catalogs;
                                            // it stays 0 when the message carries no case type
                                            // code.
                                            if (!(string.IsNullOrEmpty(CaseType)) && efile.CaseType <= 0)
                                                efile.CaseType = GetCaseTypeID(recordFilingRequest.RecordFilingRequestMessage.CoreFilingMessage, eFileSVC);
                                            // Derives the court type from an already known case
                                            // type. It flattens every court type's case types and
                                            // takes the CourtTypeId of the first one with this
                                            // CaseTypeId. For example, case type 12 listed under
                                            // court type 3 gives 3; no match gives 0.
                                            if (efile.CaseType > 0 && efile.CourtType <= 0)
                                                efile.CourtType = eFileSVC.GetCourtTypes(recordFilingRequest.RecordFilingRequestMessage.CoreFilingMessage.FilingId.ToString()).SelectMany(c => eFileSVC.GetCaseTypes(c.CourtTypeId, recordFilingRequest.RecordFilingRequestMessage.CoreFilingMessage.FilingId.ToString())).FirstOrDefault(t => t.CaseTypeId == efile.CaseType)?.CourtTypeId ?? 0;
                                            // Last resort: match the court by the message's court
                                            // name, then by the activity description.
                                            if (efile.CourtType <= 0)
                                                efile.CourtType = GetCourtTypeID(recordFilingRequest.RecordFilingRequestMessage.CoreFilingMessage, eFileSVC, actionDescText);
                                        }
                                    }

                                    // The filer is the first document submitter. An empty
                                    // submitter list throws here and is logged by the outer catch.
                                    EntityType filingAttorney = recordFilingRequest.RecordFilingRequestMessage.CoreFilingMessage.DocumentSubmitter[0];
                                    string filerCode = GetFilerTypeCode(filingAttorney);
                                    string filerDesc = GetFilerTypeDesc(filingAttorney);
                                    DRAVENORFilerRoleType filerType;
                                    // The result of TryParse is ignored. An unknown or empty code
                                    // leaves filerType at the enum's default value before the
                                    // special-use mapping.
                                    Enum.TryParse(filerCode, out filerType);
                                    int spUseCode = 0;
                                    // The special use code decides whether the filer needs a
                                    // party-type lookup below. 0 means the mapping gave none.
                                    spUseCode = EFileMapping.SpecialUseCodeForFilerCode(filerType);


                                    int attorneyPartyTypeId = 0;
                                    int selfRepPartyTypeId = 0;

                                    // The lookup runs only for a positive special use code other
                                    // than Judge, or for a pro se filer whatever its code.
                                    if ((spUseCode > 0 && spUseCode != (int)PartySpecialUseCode.Judge) || filerType == DRAVENORFilerRoleType.ProSe)
                                    {
                                        using (cGlobal global = new cGlobal())
                                        {
                                            CourtDataLayer dataLayer = global.DataLayer = new CourtDataLayer(true, connection.ConnectionString, true, 0);
                                            try
                                            {
                                                global.Load(connection.SettingsGroup, false);

                                                if (filerType == DRAVENORFilerRoleType.ProSe)
                                                {
                                                    // A pro se filer is tied to the stored party named
                                                    // "PRO SE". Its PartyID later goes to
                                                    // ProcessPartyInfo as the existing party id.
                                                    var proseParty = global.PartyAttorneys.GetByName("PRO SE", "", "");
                                                    if (proseParty != null && proseParty.PartyID > 0)
                                                    {
                                                        selfRepPartyTypeId = proseParty.PartyID;
                                                    }
                                                }
                                                else
                                                {
                                                    // Any other qualifying filer gets the first case
                                                    // party type in efile's resolved court type with the
                                                    // same special use code.
                                                    IEnumerable<cCasePartyType> partyTypeList = global.CasePartyTypes.Where(x => x.CourtTypeID == efile.CourtType && x.SpecialUseCode == spUseCode);
                                                    if (partyTypeList != null && partyTypeList.Count() > 0)
                                                    {
                                                        attorneyPartyTypeId = partyTypeList.FirstOrDefault().CasePartyTypeID;
                                                    }
                                                }
                                            }
                                            finally
                                            {
                                                if (dataLayer != null)
                                                {
                                                    dataLayer.Dispose();
                                                }
                                            }
                                        }
                                    }

                                    { EFileLogEntry entry = new EFileLogEntry() { Action = "Checking for attorney email addresses...", FilingNumber = newRequestId, ErrorInfo = "" };
                                    {
                                        EFileLog.WriteEntry(connection, user, entry);
                                    }}
                                    // Runs before the case is submitted. Any email rows it adds
                                    // are saved straight to the attorney's party record,
                                    // independent of whether SubmitFiling later succeeds.
                                    ProcessAttorneyEmail(filingAttorney, newRequestId, user, connection);

                                    // The confidentiality indicator becomes the emergency flag; a
                                    // null anywhere along the chain gives false.
                                    efile.EmergencyFiling = recordFilingRequest?.RecordFilingRequestMessage?.CoreFilingMessage?.FilingConfidentialityIndicator?.Value ?? false;

                                    // Reads the filing party id from the first lead document. An
                                    // empty FilingLeadDocument list throws here.
                                    string fPartyID = GetFilingPartyIdFromFilingLeadDocument(recordFilingRequest.RecordFilingRequestMessage.CoreFilingMessage.FilingLeadDocument[0]);
                                    // A missing id is logged and recorded on the filing, but
                                    // processing continues. An empty fPartyID still matches any
                                    // participant whose own id also comes back empty.
                                    if (string.IsNullOrEmpty(fPartyID))
                                    {
                                        { EFileLogEntry eLog = new EFileLogEntry() { Action = "PartyID", FilingNumber = newRequestId, ActionResult = "ERROR", ErrorInfo = "filingPartyID value is missing from the xml" };
                                        {
                                            EFileLog.WriteEntry(connection, user, eLog);
                                            efile.ExceptionMessage = "filingPartyID missing from the document xml. See tblEFileLog.";
                                        }}
                                    }
                                    string partyType = string.Empty;
                                    string deceasedDate;
                                    string deceasedId = string.Empty;
                                    bool attorneyPartyTypeIdFound = false;
                                    bool selfRepPartyTypeIdFound = false;
                                    bool foundFilerCode = false;
                                    int partyIndex = 0;

                                    deceasedDate = null;
                                    // An exact type comparison, so only a CivilCaseType itself,
                                    // not a subclass, can supply a decedent death date.
                                    if (niemCaseType.GetType() == typeof(Oasis.LegalXml.CourtFiling.v40.Civil.CivilCaseType))
                                    {
                                        Oasis.LegalXml.CourtFiling.v40.Civil.CivilCaseType civilCase = niemCaseType as Oasis.LegalXml.CourtFiling.v40.Civil.CivilCaseType;
                                        if (civilCase != null)
                                        {
                                            if (civilCase.ProbateCase != null)
                                            {
                                                // The death date is turned into text in the current
                                                // culture. ProcessPartyInfo later passes it only to
                                                // the decedent party.
                                                deceasedDate = ((DecedentEstateCaseType)civilCase.ProbateCase).PersonDeathDate.DateValue.Value.ToString();
                                            }
                                        }
                                    }
                                    string valDefaultMinorPartyName = string.Empty;

                                    // With no ECF case augmentation no participants are added, and
                                    // only the filer block further down can add a party.
                                    if (EcfHelper.GetEcfCaseAugmentation(niemCaseType) != null)
                                    {
                                        // partyIndex counts participants so that
                                        // efile.Parties[partyIndex] below refers to the party just
                                        // added. That holds only while each ProcessPartyInfo call
                                        // adds exactly one party.
                                        foreach (CaseParticipantType caseParticipantType in EcfHelper.GetEcfCaseAugmentation(niemCaseType).CaseParticipant)
                                        {
                                            EntityType participant = caseParticipantType;
                                            string partyID = GetPartyIdForEntityRepresentationType(participant);
                                            foundFilerCode = false;
                                            // Ordinal, case-sensitive comparison between the
                                            // filing party id and this participant's
                                            // representation id.
                                            if (string.Equals(fPartyID, partyID))
                                                foundFilerCode = true;

                                            // The primary party type is the Id attribute of the
                                            // participant's role code; GetCasePartyTypeOLD gives
                                            // the role code's Value instead.
                                            partyType = GetCasePartyType(participant, niemCaseType, recordFilingRequest.RecordFilingRequestMessage.CoreFilingMessage);

                                            string OLDpartyType = GetCasePartyTypeOLD(participant);
                                            // A role code without an id attribute gives no party type; its value is the role then.
                                            if (string.IsNullOrEmpty(partyType))
                                                partyType = OLDpartyType;

                                            List<AliasType> aliasTypes = EcfHelper.GetEcfCaseAugmentation(niemCaseType).Alias;
                                            // Builds this participant's alias list as
                                            // "[name|type]" items joined by commas; it is empty
                                            // when no alias references the participant.
                                            string alias = ProcessAliasData(aliasTypes, partyID);

                                            bool isDeceased = false;
                                            // Only a participant typed exactly "DECEDENT" receives
                                            // the probate death date, and only when the case is a
                                            // probate civil case.
                                            if (deceasedDate != null && partyType.Equals("DECEDENT"))
                                                isDeceased = true;

                                            bool plaintiffsAttorney = false;
                                            bool defensesAttorney = false;
                                            // Any type containing "attorney" is reduced to plain
                                            // "attorney". The side flags are set only for exact
                                            // matches written with the typographic apostrophe (’);
                                            // an ASCII apostrophe sets neither flag.
                                            if (partyType.ToLower().IndexOf("attorney") > -1)
                                            {
                                                if (partyType.ToLower() == "plaintiff’s attorney")
                                                    plaintiffsAttorney = true;
                                                if (partyType.ToLower() == "defendant’s attorney")
                                                    defensesAttorney = true;

                                                partyType = "attorney";
                                            }

                                            string partyTypeID = "0";
                                            // A three-step lookup: first the chosen party type,
                                            // then the raw role value, then "OTH". "0" marks a
                                            // miss at each step. For example, an unknown
                                            // "guardian" role falls through to the "OTH" type's
                                            // id.
                                            partyTypeID = GetCasePartyTypeID(efile.CourtType, efile.CaseType, partyType, eFileSVC);
                                            if (string.IsNullOrWhiteSpace(partyTypeID) || partyTypeID == "0")
                                            {
                                                if (!string.IsNullOrWhiteSpace(OLDpartyType))
                                                    partyTypeID = GetCasePartyTypeID(efile.CourtType, efile.CaseType, OLDpartyType, eFileSVC);
                                            }
                                            if (string.IsNullOrWhiteSpace(partyTypeID) || partyTypeID == "0")
                                                partyTypeID = GetCasePartyTypeID(efile.CourtType, efile.CaseType, "OTH", eFileSVC);

                                            // The deceased flag only changes the death-date
                                            // argument; every other argument is the same in both
                                            // calls.
                                            if (isDeceased)
                                            {
                                                ProcessPartyInfo(eFileSVC, efile, niemCaseType, participant, partyTypeID, plaintiffsAttorney, defensesAttorney, deceasedDate, alias);
                                            }
                                            else
                                            {
                                                ProcessPartyInfo(eFileSVC, efile, niemCaseType, participant, partyTypeID, plaintiffsAttorney, defensesAttorney, null, alias);
                                            }
                                            // For the filer's own participant, the special use
                                            // code of the newly added party's type records whether
                                            // the filer already appears as self represented (1) or
                                            // as attorney (2).
                                            if (foundFilerCode && efile.Parties.Count() > partyIndex && efile.Parties[partyIndex].CasePartyType != null)
                                            {
                                                switch (efile.Parties[partyIndex].CasePartyType.SpecialUseCode)
                                                {
                                                    case 1:
                                                        // Self Represented
                                                        selfRepPartyTypeIdFound = true;
                                                        break;
                                                    case 2:
                                                        // Attorney
                                                        attorneyPartyTypeIdFound = true;
                                                        break;
                                                    default:
                                                        break;
                                                }
                                            }
                                            // Advances for every participant, including
                                            // non-filers, to stay aligned with efile.Parties.
                                            partyIndex++;

                                        }
                                    }

                                    // Runs when no participant marked the filer as attorney or
                                    // self represented.
                                    if (!attorneyPartyTypeIdFound && !selfRepPartyTypeIdFound)
                                    {
                                        // A case-insensitive comparison, so "NEW", "New" and "new"
                                        // all take the first branch.
                                        if (string.Compare(efile.EfileType, "new", true) == 0)
                                        {
                                            // if this is a new case and no party is designated the filer as "self represented" or "attorney" 
                                            // whatever in put, do not specify attorney so we don't get the attorney role when we assign filer as role.
                                            // ignore the filing role
                                            attorneyPartyTypeIdFound = true;
                                        }
                                        else
                                        {
                                            //for existing cases, check the bar number of the document submitter
                                            //against the bar numbers of the parties in the case
                                            string barNumber = GetPartyBarNumber(filingAttorney);
                                            // The bar-number match needs both a bar number and a
                                            // case already found by ExistingCaseCheck.
                                            if (!string.IsNullOrEmpty(barNumber) && efile.CaseId > 0)
                                            {
                                                // Strips leading zeros, then keeps only digits. For
                                                // example, "00A1234" becomes "A1234" and then
                                                // "1234". Stored bar numbers get the same treatment
                                                // below, so both sides compare in the same form.
                                                barNumber = new string(barNumber.TrimStart(new[] { '0' }).Where(c => char.IsDigit(c)).ToArray());
                                                using (cGlobal global = new cGlobal())
                                                {
                                                    CourtDataLayer dataLayer = global.DataLayer = new CourtDataLayer(true, connection.ConnectionString, true, 0);
                                                    try
                                                    {
                                                        global.Load(connection.SettingsGroup, false);
                                                        using (cCase existingCase = new cCase(global.DataLayer.DataBase, global))
                                                        {
                                                            // Loads the stored case by the id ExistingCaseCheck
                                                            // put on efile, so its parties and court type are
                                                            // available.
                                                            existingCase.Load(efile.CaseId);
                                                            if (existingCase.CaseParties != null && existingCase.CaseParties.Count() > 0)
                                                            {
                                                                // Only parties with a linked Party record and a
                                                                // non-empty bar number take part in the match.
                                                                List<cCaseParty> caseParties = existingCase.CaseParties.Where(x => x.Party != null && !string.IsNullOrEmpty(x.Party.BarNumber)).ToList();
                                                                if (caseParties != null && caseParties.Count() > 0)
                                                                {
                                                                    foreach (cCaseParty party in caseParties)
                                                                    {
                                                                        // The first party whose normalized bar number equals
                                                                        // the filer's ends the search on every path: no
                                                                        // parent, parent not found, or after the flag is
                                                                        // set.
                                                                        if (string.Compare(new string(party.Party.BarNumber.TrimStart(new[] { '0' }).Where(c => char.IsDigit(c)).ToArray()), barNumber) == 0)
                                                                        {
                                                                            if (party.ParentCasePartyID <= 0) break;
                                                                            cCaseParty parentParty = party.ParentCaseParties.GetByCasePartyID(party.ParentCasePartyID);

                                                                            if (parentParty == null) break;
                                                                            // The parent party's case party type is looked up
                                                                            // within the case's own court type. Special use code
                                                                            // 1 or 2 then sets the matching flag, as in the
                                                                            // participant loop.
                                                                            cCasePartyType casePartyType = global.CasePartyTypes.GetByCourtTypeIDCasePartyType(existingCase.CourtTypeID, parentParty.CasePartyType);
                                                                            if (casePartyType != null && casePartyType.SpecialUseCode > 0)
                                                                            {
                                                                                switch (casePartyType.SpecialUseCode)
                                                                                {
                                                                                    case 1:
                                                                                        // Self Represented
                                                                                        selfRepPartyTypeIdFound = true;
                                                                                        break;
                                                                                    case 2:
                                                                                        // Attorney
                                                                                        attorneyPartyTypeIdFound = true;
                                                                                        break;
                                                                                }
                                                                                casePartyType = null;
                                                                            }
                                                                            parentParty = null;
                                                                            break;
                                                                        }
                                                                    }
                                                                    caseParties = null;
                                                                }
                                                            }
                                                        }
                                                    }
                                                    finally
                                                    {
                                                        if (dataLayer != null)
                                                        {
                                                            dataLayer.Dispose();
                                                        }
                                                    }
                                                }
                                            }
                                        }
                                    }
                                    // Adds the filer as an extra party only when the lookup above
                                    // found a type id or a pro se party. The two found flags go
                                    // into the plaintiff-attorney and defense-attorney positions,
                                    // and selfRepPartyTypeId becomes the existing party id.
                                    if (attorneyPartyTypeId > 0 || selfRepPartyTypeId > 0)
                                    {
                                        ProcessPartyInfo(eFileSVC, efile, niemCaseType, filingAttorney, attorneyPartyTypeId.ToString(), attorneyPartyTypeIdFound, selfRepPartyTypeIdFound, "", "", selfRepPartyTypeId);
                                    }

                                    DateTime? DocReceivedDate = null;
                                    // The same first-entry check as in ProcessRecordFilingRequest.
                                    // The received date becomes the FACC submission date.
                                    if (recordFilingRequest.RecordFilingRequestMessage.CoreFilingMessage.DocumentReceivedDate != null && recordFilingRequest.RecordFilingRequestMessage.CoreFilingMessage.DocumentReceivedDate.Count > 0 && recordFilingRequest.RecordFilingRequestMessage.CoreFilingMessage.DocumentReceivedDate[0].DateRepresentations != null && recordFilingRequest.RecordFilingRequestMessage.CoreFilingMessage.DocumentReceivedDate[0].DateRepresentations.Count > 0)
                                    {
                                        DocReceivedDate = recordFilingRequest.RecordFilingRequestMessage.CoreFilingMessage.DocumentReceivedDate[0].DateValue;
                                    }
                                    if (DocReceivedDate != null)
                                        efile.FACCSubmissionDate = ((DocReceivedDate.Value));


                                    DateTime? DocPostDate = null;
                                    // The post date comes from the docketing message. Without one,
                                    // SubmissionDate keeps whatever value efile already holds.
                                    if (recordFilingRequest.RecordFilingRequestMessage.RecordDocketingMessage.DocumentPostDate != null && recordFilingRequest.RecordFilingRequestMessage.RecordDocketingMessage.DocumentPostDate.Count > 0 && recordFilingRequest.RecordFilingRequestMessage.RecordDocketingMessage.DocumentPostDate[0].DateRepresentations != null && recordFilingRequest.RecordFilingRequestMessage.RecordDocketingMessage.DocumentPostDate[0].DateRepresentations.Count > 0)
                                    {
                                        DocPostDate = recordFilingRequest.RecordFilingRequestMessage.RecordDocketingMessage.DocumentPostDate[0].DateValue;
                                    }
                                    if (DocPostDate != null)
                                        efile.SubmissionDate = DocPostDate.Value;

                                    //Initial Lead Document
                                    string fileId = efile.EFileId.ToString();

                                    // The claim amount is read only when there is exactly one lead
                                    // document, from the control id named "claimamount" in any
                                    // letter case. A missing or unparsable value gives 0 through
                                    // TryParse.
                                    if (recordFilingRequest.RecordFilingRequestMessage.CoreFilingMessage.FilingLeadDocument.Count == 1)
                                    {
                                        decimal caseClaimAmount = 0;

                                        decimal.TryParse(recordFilingRequest.RecordFilingRequestMessage.CoreFilingMessage.FilingLeadDocument[0].DocumentFileControlID.FirstOrDefault(x => string.Equals(x.Id, "claimamount", StringComparison.CurrentCultureIgnoreCase))?.Value, out caseClaimAmount);

                                        efile.CaseClaimAmount = caseClaimAmount;
                                    }
                                    // Jury demand is set only for civil filings; a missing
                                    // indicator counts as false.
                                    if (recordFilingRequest.RecordFilingRequestMessage.CoreFilingMessage.CivilCase != null)
                                    { efile.CaseJuryDemandIndicator = recordFilingRequest.RecordFilingRequestMessage.CoreFilingMessage.CivilCase.JuryDemandIndicator?.Value ?? false; }

                                    var leadDocument = recordFilingRequest.RecordFilingRequestMessage.RecordDocketingMessage.ReviewedLeadDocument;
                                    if (leadDocument != null)
                                    {
                                        // A rejected or absent lead document adds nothing; only
                                        // accepted ones with a non-empty image reach AddDocument.
                                        if (leadDocument.IsDocumentAccepted)
                                        {
                                            // A document attached by reference is fetched from the
                                            // core message by ParentDocumentId. Otherwise the
                                            // inline DocumentImage is used.
                                            byte[] doc = leadDocument.IsDocumentAttachedByReference ? EcfHelper.GetDocumentImageById(recordFilingRequest.RecordFilingRequestMessage.CoreFilingMessage, leadDocument.ParentDocumentId) : leadDocument.DocumentImage;
                                            if (doc != null && doc.Length > 0)
                                            {
                                                // Prefers the docket code. If it is empty, the
                                                // registered action description is used, and a
                                                // failure reading it is logged while processing
                                                // continues with docType as it stands.
                                                string docType = leadDocument.DocketCode;
                                                try
                                                {
                                                    if (string.IsNullOrEmpty(docType)) docType = leadDocument.DocumentMetadata.RegisterActionDescriptionText.Value;
                                                }
                                                catch (Exception exc)
                                                {
                                                    { EFileLogEntry eLog = new EFileLogEntry() { Action = "InitiateCourtCase", PartyId = user.PartyId, ApplicationPath = UtiltyMethods.GetApplicationPath() };
                                                    {
                                                        eLog.ErrorInfo = exc.ToString();
                                                        eLog.ActionResult = "ERROR";
                                                        EFileLog.WriteEntry(connection, user, eLog);
                                                    }}
                                                }
                                                int docketCodeID = 0;

                                                { Benchmark.Core.DocketCode dCode = eFileSVC.DocumentTypes(efile.CourtType, efile.CaseType, efile.CrossRefNumber).FirstOrDefault(d => string.Equals(d.Code?.Trim(), docType, System.StringComparison.OrdinalIgnoreCase) || string.Equals(d.EFileDescription?.Trim(), docType, System.StringComparison.OrdinalIgnoreCase));
                                                {
                                                    if (dCode != null)
                                                    {
                                                        docketCodeID = dCode.DocketCodeId;
                                                        docType = dCode.EFileDescription;
                                                    }
                                                }}

                                                // Defaults used when the original file name cannot
                                                // be found. The MIME type is fixed for every
                                                // document.
                                                string mimeType = "application/pdf";
                                                string fileName = "file.pdf";

                                                if (recordFilingRequest.RecordFilingRequestMessage.CoreFilingMessage.FilingLeadDocument != null && recordFilingRequest.RecordFilingRequestMessage.CoreFilingMessage.FilingLeadDocument.Count > 0 && recordFilingRequest.RecordFilingRequestMessage.RecordDocketingMessage.ReviewedLeadDocument != null && !string.IsNullOrEmpty(recordFilingRequest.RecordFilingRequestMessage.RecordDocketingMessage.ReviewedLeadDocument.ParentDocumentId))
                                                {
                                                    // The client's original file name comes from the
                                                    // lead document whose Id equals the reviewed
                                                    // document's ParentDocumentId, and only when
                                                    // ClientDocumentId is non-empty.
                                                    IEnumerable<Oasis.LegalXml.CourtFiling.v40.Ecf.DocumentType> leadDocTypes = recordFilingRequest.RecordFilingRequestMessage.CoreFilingMessage.FilingLeadDocument.Where(x => x.Id == recordFilingRequest.RecordFilingRequestMessage.RecordDocketingMessage.ReviewedLeadDocument.ParentDocumentId);
                                                    if (leadDocTypes != null && leadDocTypes.Count() > 0)
                                                    {
                                                        Oasis.LegalXml.CourtFiling.v40.Ecf.DocumentType leadDocType = leadDocTypes.ElementAt(0);
                                                        if (leadDocType != null && !string.IsNullOrEmpty(leadDocType.ClientDocumentId))
                                                        {
                                                            fileName = leadDocType.ClientDocumentId;
                                                            leadDocType = null;
                                                        }
                                                        leadDocTypes = null;
                                                    }
                                                }

                                                // The length argument is one less than the array
                                                // size; for example, a 2048-byte image passes 2047.
                                                // The -1 and false arguments are the same for lead
                                                // and connected documents.
                                                eFileSVC.AddDocument(efile, doc, doc.Length - 1, mimeType, fileName, docketCodeID, docType, -1, false);

                                                // Shrinks and drops the local reference once the
                                                // service call has returned.
                                                Array.Resize<byte>(ref doc, 0);
                                                doc = null;

                                            }
                                        }
                                    }

                                    //Attachmetns to lead
                                    //Attached Documents
                                    if (recordFilingRequest.RecordFilingRequestMessage.RecordDocketingMessage.ReviewedConnectedDocument != null && recordFilingRequest.RecordFilingRequestMessage.RecordDocketingMessage.ReviewedConnectedDocument.Count > 0)
                                    {
                                        // i pairs the i-th FilingConnectedDocument with the i-th
                                        // ReviewedConnectedDocument by position. A filing document
                                        // with no reviewed entry at that position gets null and is
                                        // skipped.
                                        int i = 0;
                                        // Declared outside the loop and cleared only inside the
                                        // try below. If the fallback image is also empty, the flag
                                        // stays set for the next document.
                                        bool hasOnlyDocumentMetadata = false;
                                        foreach (Oasis.LegalXml.CourtFiling.v40.Ecf.DocumentType document in recordFilingRequest.RecordFilingRequestMessage.CoreFilingMessage.FilingConnectedDocument)
                                        {
                                            Oasis.LegalXml.CourtFiling.v40.Ecf.ReviewedDocumentType response = recordFilingRequest.RecordFilingRequestMessage.RecordDocketingMessage.ReviewedConnectedDocument.ElementAtOrDefault(i);
                                            if (response != null && response.IsDocumentAccepted)
                                            {
                                                // Same image source rule as the lead document. When
                                                // neither source gives bytes, the filing's own
                                                // DocumentImage is used and the docket data is taken
                                                // from the filing document instead of the review.
                                                byte[] Doc = response.IsDocumentAttachedByReference ? EcfHelper.GetDocumentImageById(recordFilingRequest.RecordFilingRequestMessage.CoreFilingMessage, response.ParentDocumentId) : response.DocumentImage;
                                                if (Doc == null)
                                                {
                                                    Doc = document.DocumentImage;
                                                    hasOnlyDocumentMetadata = true;
                                                }
                                                if (Doc != null && Doc.Length > 0)
                                                {
                                                    string docType = "";
                                                    // The docket code comes from whichever object
                                                    // supplied the image: the review response or the
                                                    // filing document.
                                                    if (!hasOnlyDocumentMetadata)
                                                    {
                                                        docType = response.DocketCode;
                                                    }
                                                    else
                                                    {
                                                        docType = document.DocketCode;
                                                    }

                                                    try
                                                    {
                                                        // Probate changes.  The document types may come in as attached or supporting.  Evaluate the docket description based on what we received.
                                                        if (!hasOnlyDocumentMetadata)
                                                        {
                                                            // Falls back to the registered action description of
                                                            // the same source. An exception here is logged and
                                                            // the document is still added with docType as it
                                                            // stands.
                                                            if (string.IsNullOrEmpty(docType))
                                                            {
                                                                docType = response.DocumentMetadata.RegisterActionDescriptionText.Value;
                                                            }
                                                        }
                                                        else
                                                        {
                                                            // Reset here so the next connected document starts
                                                            // from the review response again.
                                                            hasOnlyDocumentMetadata = false;
                                                            if (string.IsNullOrEmpty(docType))
                                                            {
                                                                docType = document.DocumentMetadata.RegisterActionDescriptionText.Value;
                                                            }
                                                        }

                                                    }
                                                    catch (Exception exc)
                                                    {
                                                        { EFileLogEntry eLog = new EFileLogEntry() { Action = "ProcessRecordFiling", PartyId = user.PartyId, ApplicationPath = UtiltyMethods.GetApplicationPath() };
                                                        {
                                                            eLog.ErrorInfo = exc.ToString();
                                                            eLog.ActionResult = "ERROR";
                                                            EFileLog.WriteEntry(connection, user, eLog);
                                                        }}
                                                    }
                                                    // Same catalog match as for the lead document; an
                                                    // unmatched type keeps id 0 and the raw docket text.
                                                    int docketCodeID = 0;
                                                    { Benchmark.Core.DocketCode dCode = eFileSVC.DocumentTypes(efile.CourtType, efile.CaseType, efile.CrossRefNumber).FirstOrDefault(d => string.Equals(d.Code?.Trim(), docType, System.StringComparison.OrdinalIgnoreCase) || string.Equals(d.EFileDescription?.Trim(), docType, System.StringComparison.OrdinalIgnoreCase));
                                                    {
                                                        if (dCode != null)
                                                        {
                                                            docketCodeID = dCode.DocketCodeId;
                                                            docType = dCode.EFileDescription;
                                                        }
                                                    }}
                                                    // Connected documents always keep the default name;
                                                    // no client file name lookup is done for them.
                                                    string mimeType = "application/pdf";
                                                    string fileName = "file.pdf";

                                                    // Same length-minus-one argument as for the lead
                                                    // document.
                                                    eFileSVC.AddDocument(efile, Doc, Doc.Length - 1, mimeType, fileName, docketCodeID, docType, -1, false);

                                                    Array.Resize<byte>(ref Doc, 0);
                                                    Doc = null;

                                                }
                                            }
                                            // Increments for every filing document, accepted or
                                            // not, so the pairing by position never drifts.
                                            i++;
                                        }
                                    }

                                    #region Create Case In Database

                                    try
                                    {
                                        bool isExistingCase = false;
                                        bool isNewCaseFile = false;
                                        int iniCaseId = 0;
                                        string caseNumber = "";
                                        string accessRightsResult = "";

                                        // A case found by ExistingCaseCheck supplies the initial
                                        // case id for ExistingFile.
                                        if (efile.CaseId > 0) iniCaseId = efile.CaseId;

                                        // A case number already stored on efile by
                                        // ExistingCaseCheck takes priority over the tracking ids
                                        // in the message.
                                        if (!string.IsNullOrEmpty(efile.CaseNumber))
                                        {
                                            caseNumber = efile.CaseNumber;
                                        }
                                        else
                                        {
                                            // Otherwise the first tracking id is used unless it is
                                            // empty or exactly "NEW CASE". This comparison is
                                            // case-sensitive, unlike the one in ExistingCaseCheck.
                                            if (niemCaseType.CaseTrackingID.Count > 0 && !string.IsNullOrEmpty(niemCaseType.CaseTrackingID[0].Value) && (niemCaseType.CaseTrackingID[0].Value != "NEW CASE"))
                                            {
                                                caseNumber = niemCaseType.CaseTrackingID[0].Value;
                                                // Reformats the number when the first tracking id
                                                // reads "NOT FOUND" or the docketing message carries
                                                // its own tracking id.
                                                if (caseNumber == "NOT FOUND" || recordFilingRequest.RecordFilingRequestMessage.RecordDocketingMessage.CaseTrackingID != null)
                                                {
                                                    isNewCaseFile = true;
                                                    { Benchmark.Business.CourtCase existingCase = DependencyInjection.BenchmarkServices.Get<Benchmark.Business.CourtCase>(connection, user);
                                                    {
                                                        // The formatted number replaces the raw one; an
                                                        // empty result or a docketing tracking id leads into
                                                        // the block below.
                                                        caseNumber = existingCase.GetFormattedCaseNumber(caseNumber, true, true);
                                                        if (string.IsNullOrEmpty(caseNumber) || recordFilingRequest.RecordFilingRequestMessage.RecordDocketingMessage.CaseTrackingID != null)
                                                        {
                                                            if (recordFilingRequest.RecordFilingRequestMessage.RecordDocketingMessage.CaseTrackingID != null)
                                                            {
                                                                // The docketing message's tracking id is formatted
                                                                // with the second flag false, unlike the call above.
                                                                string newAdditionalInfoCaseNum = existingCase.GetFormattedCaseNumber(recordFilingRequest.RecordFilingRequestMessage.RecordDocketingMessage.CaseTrackingID.Value.ToString(), false, true);
                                                                if (!string.IsNullOrEmpty(newAdditionalInfoCaseNum))
                                                                {
                                                                    if (newAdditionalInfoCaseNum.Trim().ToUpper() != "NOT FOUND")
                                                                    {
                                                                        // A formatted number ending in "-" is not used. For
                                                                        // example, "ABC-" leaves caseNumber as it was, and
                                                                        // if that is empty it becomes "PENDING" just below.
                                                                        if (newAdditionalInfoCaseNum.Substring(newAdditionalInfoCaseNum.Length - 1, 1) != "-")
                                                                            caseNumber = newAdditionalInfoCaseNum;
                                                                        // isNewCaseFile is always true at this point, so
                                                                        // this turns an empty number into "PENDING" with no
                                                                        // initial case id.
                                                                        if (isNewCaseFile && caseNumber == "")
                                                                        {
                                                                            caseNumber = "PENDING";
                                                                            iniCaseId = 0;
                                                                        }
                                                                    }
                                                                    else
                                                                    {
                                                                        // A docketing number that formats to "NOT FOUND"
                                                                        // also becomes "PENDING", with the initial case id
                                                                        // cleared.
                                                                        caseNumber = "PENDING";
                                                                        iniCaseId = 0;
                                                                    }
                                                                }
                                                            }
                                                        }
                                                    }}
                                                }
                                            }
                                        }
                                        // Any non-empty number, including "PENDING", sends the
                                        // filing down the existing-file path.
                                        if (caseNumber != "")
                                            isExistingCase = true;

                                        string FilingType = "New";
                                        // Defaults to true when the setting is missing. A present
                                        // but unparsable value, such as "maybe", makes TryParse
                                        // set it to false.
                                        bool SuppressAutoDockets = true;
                                        string suppressAutoDockets = ConfigurationHelper.GetSetting("SuppressAutoDockets");
                                        if (!string.IsNullOrEmpty(suppressAutoDockets))
                                        {
                                            Boolean.TryParse(suppressAutoDockets, out SuppressAutoDockets);
                                        }
                                        efile.SuppressAutoDockets = SuppressAutoDockets;

                                        if (isExistingCase)
                                        {
                                            FilingType = "Existing";
                                            // Attaches efile to the case by initial id and number;
                                            // both caseNumber and accessRightsResult are passed by
                                            // ref.
                                            eFileSVC.ExistingFile(efile, iniCaseId, ref caseNumber, ref accessRightsResult);
                                            // Presentation must be set on efile before
                                            // SubmitFiling in both branches.
                                            efile.Presentation = DependencyInjection.BenchmarkServices.PresentationFor(connection, user, efile);
                                            eFileSVC.SubmitFiling(efile); // Benchmark.Business.EFile records the filing, its parties and documents in one submission (levels 1 to 3)
                                            // eFileSVC.SubmitFiling(efile, 2, FilingType, true);
                                            // eFileSVC.SubmitFiling(efile, 3, FilingType, true);
                                        }
                                        else
                                        {
                                            // eFileSVC.CreateCase(efile); (SubmitFiling creates the case of a filing with no case, and records it as "New")
                                            efile.Presentation = DependencyInjection.BenchmarkServices.PresentationFor(connection, user, efile);
                                            eFileSVC.SubmitFiling(efile); // levels 1 to 3 and -1 in one submission
                                            // eFileSVC.SubmitFiling(efile, 2, "New", true);
                                            // eFileSVC.SubmitFiling(efile, 3, "New", true);
                                            // eFileSVC.SubmitFiling(efile, -1, "New", true);
                                        }
                                        // Runs only after submission succeeds and uses
                                        // efile.EFileId as it stands then. A failure here or later
                                        // skips ConfirmNumber and goes to the catch below.
                                        eFileSVC.SaveFilingXML(efile.EFileId, recordFilingRequestFileName);
                                        // Uses the ids efile holds after submission and saving,
                                        // for example "5012-77".
                                        ConfirmNumber = efile.EFileId.ToString() + "-" + efile.CaseId.ToString();
                                        { EFileLogEntry entry = new EFileLogEntry() { Action = "eFiling Successful", FilingNumber = newRequestId, EFileID = efile.EFileId, PartyId = user.PartyId, ApplicationPath = UtiltyMethods.GetApplicationPath() };
                                        {
                                            entry.AddParam("Confirm Number", ConfirmNumber);
                                            EFileLog.WriteEntry(connection, user, entry);
                                        }}
                                    }
                                    catch (Exception exc)
                                    {
                                        { EFileLogEntry eLog = new EFileLogEntry() { Action = "ProcessRecordFiling", FilingNumber = newRequestId, PartyId = user.PartyId, ApplicationPath = UtiltyMethods.GetApplicationPath() };
                                        {
                                            // Failures in case creation are logged with the filing
                                            // number, and the method still returns id normally.
                                            eLog.ErrorInfo = exc.ToString();
                                            eLog.ActionResult = "ERROR";
                                            EFileLog.WriteEntry(connection, user, eLog);
                                        }}
                                    }
                                    #endregion
                                }}
                            }
                        }
                    }}
                }
            }
            catch (Exception ex)
            {
                // Errors raised outside the case-creation try, such as a missing submitter or lead
                // document, end up here with the filing number in the log.
                ConnectionInfo connection = BusinessActions.GetConnection();
                using (CurrentUser user = new CurrentUser())
                {
                    { EFileLogEntry eLog = new EFileLogEntry() { Action = "ProcessRecordFiling", FilingNumber = newRequestId, PartyId = user.PartyId, ApplicationPath = UtiltyMethods.GetApplicationPath() };
                    {
                        eLog.ErrorInfo = ex.ToString();
                        eLog.ActionResult = "ERROR";
                        EFileLog.WriteEntry(connection, user, eLog);
                    }}
                }
            }
            // Returns the year, case type and seconds text, or an empty string if
            // ProcessFilingFees or GetCaseType threw first.
            return id;
        }

        /// <summary>
        /// Returns the Id of the organization or person representation. Other representation types
        /// give an empty string. The as-cast followed by .Id throws when the representation object
        /// is not the matching ECF type.
        /// </summary>
        private string GetPartyIdForEntityRepresentationType(EntityType entity)
        {
            string id = string.Empty;
            switch ((Niem.NiemCore.v20.EntityRepresentationTpes)entity.EntityRepresentationType)
            {
                case Niem.NiemCore.v20.EntityRepresentationTpes.AttorneyRepresentation:
                case Niem.NiemCore.v20.EntityRepresentationTpes.MinorRepresentation:
                case Niem.NiemCore.v20.EntityRepresentationTpes.OrganizationRepresentation:
                    id = ((entity.EntityRepresentation) as Oasis.LegalXml.CourtFiling.v40.Ecf.OrganizationType).Id;
                    break;
                case Niem.NiemCore.v20.EntityRepresentationTpes.DemographicRepresentation:
                case Niem.NiemCore.v20.EntityRepresentationTpes.PersonRepresentation:
                case Niem.NiemCore.v20.EntityRepresentationTpes.RestrictedMinorRepresentation:
                    id = ((entity.EntityRepresentation) as Oasis.LegalXml.CourtFiling.v40.Ecf.PersonType).Id;
                    break;
            }
            return id;
        }
        /// <summary>
        /// Looks up the case named by the tracking ids and copies its id, court type, case type and
        /// number into efile when found. Returns true only when the first tracking id is "NEW
        /// CASE", ignoring case; with no tracking ids it returns false and looks nothing up.
        /// </summary>
        private bool ExistingCaseCheck(CaseType niemCaseType, ConnectionInfo connection, eFile efile)
        {
            bool newCaseFiling = false;
            if (niemCaseType.CaseTrackingID.Count() > 0)
            {
                string caseNumber = niemCaseType.CaseTrackingID[0].Value;
                string uniformCaseNumber = "";
                if (!string.IsNullOrEmpty(caseNumber) && string.Compare(caseNumber, "NEW CASE", true) == 0)
                {
                    newCaseFiling = true;
                }
                // The second tracking id is read as the uniform case number only when the first is
                // not "NEW CASE".
                if (!newCaseFiling && niemCaseType.CaseTrackingID.Count() > 1)
                {
                    uniformCaseNumber = niemCaseType.CaseTrackingID[1].Value;
                }

                using (cGlobal global = new cGlobal())
                {
                    CourtDataLayer dataLayer = global.DataLayer = new CourtDataLayer(true, connection.ConnectionString, true, 0);
                    try
                    {
                        // Loads the court settings for this connection before the case-number
                        // existence checks below.
                        global.Load(connection.SettingsGroup, false);

                        using (cCase tempCase = new cCase(global.DataLayer.DataBase, global))
                        {
                            // Lookup order: the case number if it exists in the database,
                            // otherwise the uniform number, then a no-spaces match on the case
                            // number if neither found a case.
                            if (!string.IsNullOrEmpty(caseNumber) && global.DoesCaseNumberExistsInDB(caseNumber))
                            {
                                tempCase.LoadByCaseNumber(ref caseNumber);
                            }
                            else if (!string.IsNullOrEmpty(uniformCaseNumber) && global.DoesUniformCaseNumberExistsInDB(uniformCaseNumber))
                            {
                                tempCase.LoadByUniformCaseNumber(ref uniformCaseNumber);
                            }
                            if (tempCase.CaseID <= 0 && !string.IsNullOrEmpty(caseNumber))
                            {
                                // Runs even when the case number is "NEW CASE", because that text
                                // is non-empty.
                                tempCase.LoadByCaseNumberNoSpaces(ref caseNumber);
                            }
                            // A CaseID of 0 or less means no lookup succeeded and efile is left as
                            // it was.
                            if (tempCase != null && tempCase.CaseID > 0)
                            {
                                efile.CaseId = tempCase.CaseID;
                                efile.CourtType = tempCase.CourtTypeID;
                                efile.CaseType = tempCase.CaseTypeID;
                                efile.CaseNumber = tempCase.CaseNumber;
                            }
                        }
                    }
                    finally
                    {
                        if (dataLayer != null)
                        {
                            dataLayer.Dispose();
                        }
                    }
                }
            }
            return newCaseFiling;
        }
        /// <summary>
        /// Adds up every allowance charge into FeeAmount, but only charges with a positive amount
        /// become fee entries. For example, charges of 100 and 0 give FeeAmount 100 and one fee.
        /// Any charge not marked prepaid sets PaymentWaiverRequested. Nothing happens without a
        /// payment message and its Payment element.
        /// </summary>
        private void ProcessFilingFees(eFile efile, PaymentMessageType pmt)
        {
            decimal totalAllowanceAmount = 0;
            decimal payAmount = 0;

            if (pmt != null && pmt.Payment != null)
            {
                // Read once, so every fee created in this call gets the same Assessed value.
                bool autoAssessFee = UtiltyMethods.AutoAssessFee();
                foreach (Oasis.UniversalBusinessLanguage.AllowanceChargeType allowanceCharge in pmt.AllowanceCharge)//There could be more than one AmountforAllowanceCharge
                {

                    // Zero and negative amounts still count toward the total even though they are
                    // not added as fees.
                    totalAllowanceAmount += allowanceCharge.Amount.Value;

                    { Benchmark.Core.CourtCaseFee fee = new Benchmark.Core.CourtCaseFee() { Amount = allowanceCharge.Amount.Value, FeeCode = allowanceCharge.ID.Value.ToString(), Assessed = autoAssessFee };
                    {
                        // One non-prepaid charge is enough; the flag is never cleared again.
                        if (allowanceCharge.PrepaidIndicator.Value == false)
                        {
                            efile.PaymentWaiverRequested = true;
                        }
                        if (fee.Amount > 0) efile.Fees.Add(fee);
                    }}

                }

                efile.FeeAmount = totalAllowanceAmount;


                // The payment authorization number is set only when the payment id is present and
                // non-empty.
                if ((pmt.Payment.ID != null) && (!string.IsNullOrEmpty(pmt.Payment.ID.Value)))
                {
                    efile.PayAuthNumber = pmt.Payment.ID.Value;
                }
                // A decimal's text is never empty, so PayAmount always takes the paid amount.
                if (!string.IsNullOrEmpty(pmt.Payment.PaidAmount.Value.ToString()))
                {
                    payAmount = pmt.Payment.PaidAmount.Value;
                }
                efile.PayAmount = payAmount;
                // Payer name is copied as given, including null.
                efile.PayerName = pmt.PayerName;
                // Only an address with exactly five lines is used, in the order address 1, address
                // 2, city, state and zip. Any other count leaves the payer address fields
                // untouched.
                if (pmt.Address != null && pmt.Address.AddressLine != null && pmt.Address.AddressLine.Count() == 5)
                {
                    string line1 = !string.IsNullOrEmpty(pmt.Address.AddressLine[0].Value) ? pmt.Address.AddressLine[0].Value : string.Empty;
                    string line2 = !string.IsNullOrEmpty(pmt.Address.AddressLine[1].Value) ? pmt.Address.AddressLine[1].Value : string.Empty;
                    string line3 = !string.IsNullOrEmpty(pmt.Address.AddressLine[2].Value) ? pmt.Address.AddressLine[2].Value : string.Empty;
                    string line4 = !string.IsNullOrEmpty(pmt.Address.AddressLine[3].Value) ? pmt.Address.AddressLine[3].Value : string.Empty;
                    string line5 = !string.IsNullOrEmpty(pmt.Address.AddressLine[4].Value) ? pmt.Address.AddressLine[4].Value : string.Empty;

                    efile.PayerAddress1 = line1;
                    efile.PayerAddress2 = line2;
                    efile.PayerCity = line3;
                    efile.PayerState = line4;
                    efile.PayerZip = line5;
                }
            }
        }
        /// <summary>
        /// Collects every alias whose first entity reference equals partyID, ignoring case, as
        /// "[name|type]" items joined by commas. For example, aliases Alpha/AKA and Beta with no
        /// type give "[Alpha|AKA],[Beta|]". An empty string means no alias matched.
        /// </summary>
        private string ProcessAliasData(List<AliasType> aliasElement, string partyID)
        {
            string returnVal = string.Empty;
            if (aliasElement != null && aliasElement.Count() > 0)
            {
                foreach (AliasType alias in aliasElement)
                {
                    if (alias.EntityReference != null && alias.EntityReference.Count() > 0)
                    {
                        if (string.Compare(partyID, alias.EntityReference[0].Ref, true) == 0)
                        {
                            string aliasType = "";
                            // The alternate name is cast without a null check; the type code is
                            // optional and defaults to an empty string.
                            string aliasName = ((Niem.Proxy.xsd.v20.String)alias.AliasAlternateName).Value;
                            if (alias.AliasAlternateNameTypeCode != null && alias.AliasAlternateNameTypeCode.Count() > 0)
                                aliasType = ((Niem.Proxy.xsd.v20.String)alias.AliasAlternateNameTypeCode[0]).Value;
                            if (string.IsNullOrEmpty(returnVal))
                            {
                                returnVal = string.Format("[{0}|{1}]", aliasName, aliasType);
                            }
                            else
                            {
                                returnVal += string.Format(",[{0}|{1}]", aliasName, aliasType);
                            }
                        }
                    }
                }
            }
            return returnVal;
        }
        /// <summary>
        /// Adds the submitter's email addresses to the attorney party found by bar number. Both a
        /// bar number and an email are required. Each address already on file is only logged. New
        /// ones are saved at once: the first becomes PRIMARY when the party has no active primary,
        /// and later ones become SECONDARY.
        /// </summary>
        private void ProcessAttorneyEmail(EntityType attorney, long requestId, CurrentUser user, ConnectionInfo connection)
        {
            if (attorney != null)
            {
                string email = GetPartyContactEmail(attorney);
                string barNumber = GetPartyBarNumber(attorney);
                if (!string.IsNullOrEmpty(barNumber) && !string.IsNullOrEmpty(email))
                {
                    // Split on ';' always returns at least one element, so the check below always
                    // passes. Parts are not trimmed before they are compared or saved.
                    string[] emailAddresses = email.Split(';');
                    if (emailAddresses != null && emailAddresses.Count() > 0)
                    {
                        using (cGlobal global = new cGlobal())
                        {
                            CourtDataLayer dataLayer = global.DataLayer = new CourtDataLayer(true, connection.ConnectionString, true, 0);
                            try
                            {
                                global.Load(connection.SettingsGroup, false);
                                // Settings are loaded on top of the global load, before the party
                                // is found by bar number.
                                global.Settings.Load(connection.SettingsGroup);
                                using (cParty party = cParty.PartyAttorneys.GetByBarNumber(global, barNumber))
                                {
                                    if (party != null && party.PartyID > 0)//attorney party found
                                    {
                                        bool primaryFound = false;
                                        // Only an active email whose type is "primary", in any
                                        // letter case, counts as an existing primary.
                                        IEnumerable<cPartyEMail> primaryEmails = party.PartyEMails.Where(x => x.Active && string.Compare(x.EMailType, "primary", true) == 0);
                                        if (primaryEmails != null && primaryEmails.Count() > 0)
                                        {
                                            primaryFound = true;
                                        }
                                        foreach (string addr in emailAddresses)
                                        {
                                            using (cPartyEMail existingEmail = party.PartyEMails.GetByEmailAddress(addr))
                                            {
                                                if (existingEmail == null) //this email addr does not already exist for this party
                                                {
                                                    { EFileLogEntry entry = new EFileLogEntry() { Action = "Adding new attorney email address.", FilingNumber = requestId, ErrorInfo = "" };
                                                    {
                                                        entry.AddParam("Email Address", addr);
                                                        EFileLog.WriteEntry(connection, user, entry);
                                                    }}
                                                    using (cPartyEMail newEmail = party.PartyEMails.CreateNew())
                                                    {
                                                        newEmail.EMailAddress = addr;
                                                        // Once one new address becomes PRIMARY, the local
                                                        // flag keeps every later address in this call
                                                        // SECONDARY.
                                                        if (!primaryFound)
                                                        {
                                                            newEmail.EMailType = "PRIMARY";
                                                            primaryFound = true;
                                                        }
                                                        else
                                                        {
                                                            newEmail.EMailType = "SECONDARY";
                                                        }
                                                        newEmail.Active = true;
                                                        // New addresses are stored as not tied to any case.
                                                        newEmail.CreatedWithinCaseID = 0;
                                                        newEmail.Save();
                                                        party.PartyEMails.Refresh();
                                                    }
                                                }
                                                else
                                                {
                                                    { EFileLogEntry entry = new EFileLogEntry() { Action = "Email address already exists for attorney party!", FilingNumber = requestId, ErrorInfo = "" };
                                                    {
                                                        entry.AddParam("Email Address", addr);
                                                        EFileLog.WriteEntry(connection, user, entry);
                                                    }}
                                                }
                                            }
                                        }
                                    }
                                }
                            }
                            finally
                            {
                                if (dataLayer != null)
                                {
                                    dataLayer.Dispose();
                                }
                            }
                        }
                    }
                }
            }
        }
        /// <summary>
        /// Returns the organization email for organization representations. For person
        /// representations it returns the email from the last contact-information entry read, since
        /// each ToSimpleType call overwrites the previous value. Other cases give an empty string.
        /// </summary>
        private string GetPartyContactEmail(EntityType entity)
        {
            string countryName = null;
            string countryCode = null;
            GetCountryNameAndCode(ref countryName, ref countryCode, entity);
            switch ((Niem.NiemCore.v20.EntityRepresentationTpes)entity.EntityRepresentationType)
            {
                case Niem.NiemCore.v20.EntityRepresentationTpes.AttorneyRepresentation:
                case Niem.NiemCore.v20.EntityRepresentationTpes.MinorRepresentation:
                case Niem.NiemCore.v20.EntityRepresentationTpes.OrganizationRepresentation:
                    Oasis.LegalXml.CourtFiling.v40.Ecf.OrganizationType organization = entity.EntityRepresentation as Oasis.LegalXml.CourtFiling.v40.Ecf.OrganizationType;
                    if (organization != null)
                    {
                        string organizationBaseName;
                        string organizationCode;
                        string organizationName;
                        string organizationNumberIdentification;
                        string organizationSource;
                        string Location = "";
                        string orgType = "";//The case of Organization-- Restorin the AddtionalInfo we need organition type to find link and we may not have it
                        string alias;
                        string aliasCode;
                        string aliasDescription;
                        string representationAlias;
                        string representationAliasCode;
                        string representationAliasDescription;
                        string organizationContactName;
                        string organizationContactDetail;
                        string organizationEmail;
                        // Location and orgType are passed by value as empty strings; only the out
                        // values matter, and only the email is returned.
                        organization.ToSimpleType(out organizationBaseName, out organizationCode, out organizationName, out organizationNumberIdentification, out organizationSource, Location, orgType, out alias, out aliasCode, out aliasDescription, out representationAlias, out representationAliasCode, out representationAliasDescription, out organizationContactName, out organizationContactDetail, out organizationEmail);
                        return organizationEmail;
                    }
                    break;
                case Niem.NiemCore.v20.EntityRepresentationTpes.DemographicRepresentation:
                case Niem.NiemCore.v20.EntityRepresentationTpes.PersonRepresentation:
                case Niem.NiemCore.v20.EntityRepresentationTpes.RestrictedMinorRepresentation:
                    Oasis.LegalXml.CourtFiling.v40.Ecf.PersonType persontype = entity.EntityRepresentation as Oasis.LegalXml.CourtFiling.v40.Ecf.PersonType;
                    Niem.NiemCore.v20.PersonType person = entity.EntityRepresentation as Niem.NiemCore.v20.PersonType;
                    // The name and contact fields come from the NIEM core person view, while the
                    // contact list is read from the ECF person view of the same object.
                    if (person != null)
                    {
                        string givenName;
                        string middleName;
                        string lastName;
                        string suffixName;
                        string birthDate;
                        string genderCode;
                        string fullName;
                        string rawName;
                        person.ToSimpleType(out givenName, out birthDate, out genderCode, out middleName, out lastName, out suffixName, out rawName, out fullName);
                        string title = "";
                        string summary = "";
                        string telephone = "";
                        string fax = "";
                        string mobile = "";
                        string gender = "";
                        string firstName = "";
                        string companyName = "";
                        string email = "";
                        if (!string.IsNullOrWhiteSpace(rawName))
                        {
                            int index = rawName.IndexOf(" ");
                            if (index > 0)
                            {
                                string fName = rawName.Substring(0, index);

                            }
                        }
                        if ((persontype != null) && (persontype.PersonAugmentation != null))
                        {
                            foreach (Niem.NiemCore.v20.ContactInformationType contInfo in persontype.PersonAugmentation.ContactInformation)
                            {
                                contInfo.ToSimpleType(out title, out summary, out telephone, out fax, out mobile, out gender, out firstName, out companyName, out email);
                            }
                        }

                        return email;
                    }
                    break;
            }
            return string.Empty;
        }
        /// <summary>
        /// Returns the filer type code of a person representation: the first ID of the last
        /// other-identification whose first category is "FILER_TYPE_CODE", ignoring case.
        /// Organization representations always give an empty string, and the caller parses the
        /// result as a DRAVENORFilerRoleType.
        /// </summary>
        private string GetFilerTypeCode(EntityType entity)
        {
            string result = string.Empty;
            switch ((Niem.NiemCore.v20.EntityRepresentationTpes)entity.EntityRepresentationType)
            {
                case Niem.NiemCore.v20.EntityRepresentationTpes.AttorneyRepresentation:
                case Niem.NiemCore.v20.EntityRepresentationTpes.MinorRepresentation:
                case Niem.NiemCore.v20.EntityRepresentationTpes.OrganizationRepresentation:
                    Oasis.LegalXml.CourtFiling.v40.Ecf.OrganizationType organization = entity.EntityRepresentation as Oasis.LegalXml.CourtFiling.v40.Ecf.OrganizationType;
                    if (organization != null)
                    {
                        string organizationBaseName;
                        string organizationCode;
                        string organizationName;
                        string organizationNumberIdentification;
                        string organizationSource;
                        string Location = "";
                        string orgType = "";//The case of Organization-- Restorin the AddtionalInfo we need organition type to find link and we may not have it
                        string alias;
                        string aliasCode;
                        string aliasDescription;
                        string representationAlias;
                        string representationAliasCode;
                        string representationAliasDescription;
                        string organizationContactName;
                        string organizationContactDetail;
                        string organizationEmail;
                        organization.ToSimpleType(out organizationBaseName, out organizationCode, out organizationName, out organizationNumberIdentification, out organizationSource, Location, orgType, out alias, out aliasCode, out aliasDescription, out representationAlias, out representationAliasCode, out representationAliasDescription, out organizationContactName, out organizationContactDetail, out organizationEmail);
                    }
                    break;
                case Niem.NiemCore.v20.EntityRepresentationTpes.DemographicRepresentation:
                case Niem.NiemCore.v20.EntityRepresentationTpes.PersonRepresentation:
                case Niem.NiemCore.v20.EntityRepresentationTpes.RestrictedMinorRepresentation:
                    Oasis.LegalXml.CourtFiling.v40.Ecf.PersonType persontype = entity.EntityRepresentation as Oasis.LegalXml.CourtFiling.v40.Ecf.PersonType;
                    Niem.NiemCore.v20.PersonType person = entity.EntityRepresentation as Niem.NiemCore.v20.PersonType;
                    if (person != null)
                    {
                        string givenName;
                        string middleName;
                        string lastName;
                        string suffixName;
                        string birthDate;
                        string genderCode;
                        string fullName;
                        string rawName;
                        person.ToSimpleType(out givenName, out birthDate, out genderCode, out middleName, out lastName, out suffixName, out rawName, out fullName);
                        string title = "";
                        string summary = "";
                        string telephone = "";
                        string fax = "";
                        string mobile = "";
                        string gender = "";
                        string firstName = "";
                        string companyName = "";
                        string email = "";
                        if (!string.IsNullOrWhiteSpace(rawName))
                        {
                            int index = rawName.IndexOf(" ");
                            if (index > 0)
                            {
                                string fName = rawName.Substring(0, index);

                            }
                        }
                        if ((persontype != null) && (persontype.PersonAugmentation != null))
                        {
                            foreach (Niem.NiemCore.v20.ContactInformationType contInfo in persontype.PersonAugmentation.ContactInformation)
                            {
                                contInfo.ToSimpleType(out title, out summary, out telephone, out fax, out mobile, out gender, out firstName, out companyName, out email);
                            }
                        }
                        if (person.PersonOtherIdentification != null && person.PersonOtherIdentification.Count() > 0)
                        {
                            foreach (Niem.NiemCore.v20.IdentificationType idType in person.PersonOtherIdentification)
                            {
                                // A later matching identification overwrites an earlier one, so
                                // the last match wins.
                                if (idType.IdentificationCategories != null && idType.IdentificationCategories.Count() > 0 && idType.IdentificationID != null && idType.IdentificationID.Count() > 0 && string.Compare(((Niem.Proxy.xsd.v20.String)idType.IdentificationCategories[0]).Value, "FILER_TYPE_CODE", true) == 0)
                                {
                                    result = idType.IdentificationID[0].Value;
                                }
                            }
                        }
                    }
                    break;
            }
            return result;
        }
        /// <summary>
        /// Same walk as GetFilerTypeCode, but it matches the category "FILER_TYPE", ignoring case,
        /// and returns that identification's first ID. Organization representations always give an
        /// empty string.
        /// </summary>
        private string GetFilerTypeDesc(EntityType entity)
        {
            string result = string.Empty;
            switch ((Niem.NiemCore.v20.EntityRepresentationTpes)entity.EntityRepresentationType)
            {
                case Niem.NiemCore.v20.EntityRepresentationTpes.AttorneyRepresentation:
                case Niem.NiemCore.v20.EntityRepresentationTpes.MinorRepresentation:
                case Niem.NiemCore.v20.EntityRepresentationTpes.OrganizationRepresentation:
                    Oasis.LegalXml.CourtFiling.v40.Ecf.OrganizationType organization = entity.EntityRepresentation as Oasis.LegalXml.CourtFiling.v40.Ecf.OrganizationType;
                    if (organization != null)
                    {
                        string organizationBaseName;
                        string organizationCode;
                        string organizationName;
                        string organizationNumberIdentification;
                        string organizationSource;
                        string Location = "";
                        string orgType = "";//The case of Organization-- Restorin the AddtionalInfo we need organition type to find link and we may not have it
                        string alias;
                        string aliasCode;
                        string aliasDescription;
                        string representationAlias;
                        string representationAliasCode;
                        string representationAliasDescription;
                        string organizationContactName;
                        string organizationContactDetail;
                        string organizationEmail;
                        organization.ToSimpleType(out organizationBaseName, out organizationCode, out organizationName, out organizationNumberIdentification, out organizationSource, Location, orgType, out alias, out aliasCode, out aliasDescription, out representationAlias, out representationAliasCode, out representationAliasDescription, out organizationContactName, out organizationContactDetail, out organizationEmail);
                    }
                    break;
                case Niem.NiemCore.v20.EntityRepresentationTpes.DemographicRepresentation:
                case Niem.NiemCore.v20.EntityRepresentationTpes.PersonRepresentation:
                case Niem.NiemCore.v20.EntityRepresentationTpes.RestrictedMinorRepresentation:
                    Oasis.LegalXml.CourtFiling.v40.Ecf.PersonType persontype = entity.EntityRepresentation as Oasis.LegalXml.CourtFiling.v40.Ecf.PersonType;
                    Niem.NiemCore.v20.PersonType person = entity.EntityRepresentation as Niem.NiemCore.v20.PersonType;
                    if (person != null)
                    {
                        string givenName;
                        string middleName;
                        string lastName;
                        string suffixName;
                        string birthDate;
                        string genderCode;
                        string fullName;
                        string rawName;
                        person.ToSimpleType(out givenName, out birthDate, out genderCode, out middleName, out lastName, out suffixName, out rawName, out fullName);
                        string title = "";
                        string summary = "";
                        string telephone = "";
                        string fax = "";
                        string mobile = "";
                        string gender = "";
                        string firstName = "";
                        string companyName = "";
                        string email = "";
                        if (!string.IsNullOrWhiteSpace(rawName))
                        {
                            int index = rawName.IndexOf(" ");
                            if (index > 0)
                            {
                                string fName = rawName.Substring(0, index);

                            }
                        }
                        if ((persontype != null) && (persontype.PersonAugmentation != null))
                        {
                            foreach (Niem.NiemCore.v20.ContactInformationType contInfo in persontype.PersonAugmentation.ContactInformation)
                            {
                                contInfo.ToSimpleType(out title, out summary, out telephone, out fax, out mobile, out gender, out firstName, out companyName, out email);
                            }
                        }
                        if (person.PersonOtherIdentification != null && person.PersonOtherIdentification.Count() > 0)
                        {
                            foreach (Niem.NiemCore.v20.IdentificationType idType in person.PersonOtherIdentification)
                            {
                                // Last match wins here too. A "FILER_TYPE_CODE" category does not
                                // match, because the whole string is compared.
                                if (idType.IdentificationCategories != null && idType.IdentificationCategories.Count() > 0 && idType.IdentificationID != null && idType.IdentificationID.Count() > 0 && string.Compare(((Niem.Proxy.xsd.v20.String)idType.IdentificationCategories[0]).Value, "FILER_TYPE", true) == 0)
                                {
                                    result = idType.IdentificationID[0].Value;
                                }
                            }
                        }
                    }
                    break;
            }
            return result;
        }

        /// <summary>
        /// Returns the bar number of a person representation, or an empty string for organizations
        /// and other types. The category must be exactly "BAR_NUMBER", case-sensitive, and the last
        /// matching identification wins.
        /// </summary>
        private string GetPartyBarNumber(EntityType entity)
        {
            string BarNumber = string.Empty;
            switch ((Niem.NiemCore.v20.EntityRepresentationTpes)entity.EntityRepresentationType)
            {
                case Niem.NiemCore.v20.EntityRepresentationTpes.AttorneyRepresentation:
                case Niem.NiemCore.v20.EntityRepresentationTpes.MinorRepresentation:
                case Niem.NiemCore.v20.EntityRepresentationTpes.OrganizationRepresentation:
                    Oasis.LegalXml.CourtFiling.v40.Ecf.OrganizationType organization = entity.EntityRepresentation as Oasis.LegalXml.CourtFiling.v40.Ecf.OrganizationType;
                    if (organization != null)
                    {
                        string organizationBaseName;
                        string organizationCode;
                        string organizationName;
                        string organizationNumberIdentification;
                        string organizationSource;
                        string Location = "";
                        string orgType = "";//The case of Organization-- Restorin the AddtionalInfo we need organition type to find link and we may not have it
                        string alias;
                        string aliasCode;
                        string aliasDescription;
                        string representationAlias;
                        string representationAliasCode;
                        string representationAliasDescription;
                        string organizationContactName;
                        string organizationContactDetail;
                        string organizationEmail;
                        organization.ToSimpleType(out organizationBaseName, out organizationCode, out organizationName, out organizationNumberIdentification, out organizationSource, Location, orgType, out alias, out aliasCode, out aliasDescription, out representationAlias, out representationAliasCode, out representationAliasDescription, out organizationContactName, out organizationContactDetail, out organizationEmail);
                    }
                    break;
                case Niem.NiemCore.v20.EntityRepresentationTpes.DemographicRepresentation:
                case Niem.NiemCore.v20.EntityRepresentationTpes.PersonRepresentation:
                case Niem.NiemCore.v20.EntityRepresentationTpes.RestrictedMinorRepresentation:
                    Oasis.LegalXml.CourtFiling.v40.Ecf.PersonType persontype = entity.EntityRepresentation as Oasis.LegalXml.CourtFiling.v40.Ecf.PersonType;
                    Niem.NiemCore.v20.PersonType person = entity.EntityRepresentation as Niem.NiemCore.v20.PersonType;
                    if (person != null)
                    {
                        string givenName;
                        string middleName;
                        string lastName;
                        string suffixName;
                        string birthDate;
                        string genderCode;
                        string fullName;
                        string rawName;
                        person.ToSimpleType(out givenName, out birthDate, out genderCode, out middleName, out lastName, out suffixName, out rawName, out fullName);
                        string title = "";
                        string summary = "";
                        string telephone = "";
                        string fax = "";
                        string mobile = "";
                        string gender = "";
                        string firstName = "";
                        string companyName = "";
                        string email = "";
                        if (!string.IsNullOrWhiteSpace(rawName))
                        {
                            int index = rawName.IndexOf(" ");
                            if (index > 0)
                            {
                                string FirstName = rawName.Substring(0, index);
                            }
                        }
                        if (persontype != null && persontype.PersonAugmentation != null)
                        {
                            foreach (Niem.NiemCore.v20.ContactInformationType contInfo in persontype.PersonAugmentation.ContactInformation)
                            {
                                contInfo.ToSimpleType(out title, out summary, out telephone, out fax, out mobile, out gender, out firstName, out companyName, out email);
                            }
                        }
                        // Bar number support
                        foreach (Niem.NiemCore.v20.IdentificationType idType in person.PersonOtherIdentification)
                        {
                            if (idType.IdentificationCategories != null && idType.IdentificationCategories.Count() > 0 && string.Equals(((Niem.Proxy.xsd.v20.String)idType.IdentificationCategories[0]).Value, "BAR_NUMBER"))
                            {
                                if (idType.IdentificationID != null && idType.IdentificationID.Count() > 0)
                                {
                                    BarNumber = idType.IdentificationID[0].Value;

                                    string tempBarNumber = null;
                                    // Normalizes like the bar match in InitiateCourtCase. For
                                    // example, "0012-34" becomes "12-34" and then "1234". If
                                    // nothing is left, as with "000", the original value is kept.
                                    tempBarNumber = BarNumber.TrimStart(new[] { '0' });
                                    tempBarNumber = new string(tempBarNumber.Where(c => char.IsDigit(c)).ToArray());
                                    if (!string.IsNullOrEmpty(tempBarNumber) && String.Compare(tempBarNumber, BarNumber, true) != 0)
                                    {
                                        BarNumber = tempBarNumber;
                                    }
                                }
                            }
                        }
                    }
                    break;
            }
            return BarNumber;
        }

        /// <summary>
        /// Adds one party to efile through UpdateParty, with -1 as the second argument.
        /// Organizations put the organization name in the last-name position and alias values in
        /// the positions a person call uses for title, summary and phone numbers. Organizations
        /// always get existingPartyId 0 and no date. Other representation types add nothing, which
        /// shifts the party index used by InitiateCourtCase.
        /// </summary>
        private void ProcessPartyInfo(Benchmark.Business.EFile svc, eFile efile, CaseType civilCase, EntityType entity,
                                            string partyTypeID, bool plaintiffsAttorney, bool defensesAttorney, string deathDate = "",
                                            string alias = "", int existingPartyId = 0)
        {
            // Both bar number and country are computed before the switch and sent with either kind
            // of party.
            string barNumber = GetPartyBarNumber(entity);
            string trustNumber = null;
            string countryName = null;
            string countryCode = null;
            GetCountryNameAndCode(ref countryName, ref countryCode, entity);
            switch ((Niem.NiemCore.v20.EntityRepresentationTpes)entity.EntityRepresentationType)
            {
                case Niem.NiemCore.v20.EntityRepresentationTpes.AttorneyRepresentation:
                case Niem.NiemCore.v20.EntityRepresentationTpes.MinorRepresentation:
                case Niem.NiemCore.v20.EntityRepresentationTpes.OrganizationRepresentation:
                    Oasis.LegalXml.CourtFiling.v40.Ecf.OrganizationType organization = entity.EntityRepresentation as Oasis.LegalXml.CourtFiling.v40.Ecf.OrganizationType;
                    if (organization != null)
                    {
                        string organizationBaseName;
                        string organizationCode;
                        string organizationName;
                        string organizationNumberIdentification;
                        string organizationSource;
                        string Location = "";
                        string orgType = "";//The case of Organization-- Restorin the AddtionalInfo we need organition type to find link and we may not have it
                        string organizationAlias;
                        string aliasCode;
                        string aliasDescription;
                        string representationAlias;
                        string representationAliasCode;
                        string representationAliasDescription;
                        string organizationContactName;
                        string organizationContactDetail;
                        string emailaddress;
                        organization.ToSimpleType(out organizationBaseName, out organizationCode, out organizationName, out organizationNumberIdentification, out organizationSource, Location, orgType, out organizationAlias, out aliasCode, out aliasDescription, out representationAlias, out representationAliasCode, out representationAliasDescription, out organizationContactName, out organizationContactDetail, out emailaddress);
                        // alias is the bracketed alias list from ProcessAliasData; the
                        // organization's own alias fields go in separately.
                        svc.UpdateParty(efile, -1, partyTypeID, organizationName, "", "", "", organizationAlias, aliasCode, aliasDescription, representationAlias, representationAliasCode, "", "", emailaddress, false, organizationContactName, plaintiffsAttorney, defensesAttorney, barNumber, null, false, alias, countryName, countryCode, 0);
                        // Pass in the XML element from EFileWebService                                                                                                     
                    }
                    break;
                case Niem.NiemCore.v20.EntityRepresentationTpes.DemographicRepresentation:
                case Niem.NiemCore.v20.EntityRepresentationTpes.PersonRepresentation:
                case Niem.NiemCore.v20.EntityRepresentationTpes.RestrictedMinorRepresentation:
                    Oasis.LegalXml.CourtFiling.v40.Ecf.PersonType persontype = entity.EntityRepresentation as Oasis.LegalXml.CourtFiling.v40.Ecf.PersonType;
                    Niem.NiemCore.v20.PersonType person = entity.EntityRepresentation as Niem.NiemCore.v20.PersonType;
                    if (person != null)
                    {
                        string givenName;
                        string middleName;
                        string lastName;
                        string suffixName;
                        string birthDate;
                        string genderCode;
                        string fullName;
                        string rawName;
                        person.ToSimpleType(out givenName, out birthDate, out genderCode, out middleName, out lastName, out suffixName, out rawName, out fullName);
                        // The first name is the raw name up to its first space. For example,
                        // "First Last" gives "First"; a name with no space, or one that starts
                        // with a space, gives an empty first name.
                        int nameIndex = string.IsNullOrWhiteSpace(rawName) ? -1 : rawName.IndexOf(' ');
                        string firstName = nameIndex > 0 ? rawName.Substring(0, nameIndex) : string.Empty;
                        string title = "";
                        string summary = "";
                        string telephone = "";
                        string fax = "";
                        string mobile = "";
                        string gender = "";
                        string contactName = "";
                        string companyName = "";
                        string email = "";
                        // The death date is passed in the birth-date position of UpdateParty. Only
                        // the decedent receives a non-null value.
                        string tempBirthDate = deathDate;

                        if (persontype != null && persontype.PersonAugmentation != null)
                        {
                            // Each contact entry overwrites the previous values, so the last entry
                            // supplies title, phones and email.
                            foreach (Niem.NiemCore.v20.ContactInformationType contInfo in persontype.PersonAugmentation.ContactInformation)
                            {
                                contInfo.ToSimpleType(out title, out summary, out telephone, out fax, out mobile, out gender, out contactName, out companyName, out email);
                            }
                        }
                        svc.UpdateParty(efile, -1, partyTypeID, lastName, middleName, firstName, suffixName, title, summary, telephone, fax, mobile, "", "", email, false, contactName, plaintiffsAttorney, defensesAttorney, barNumber, tempBirthDate, false, alias, countryName, countryCode, existingPartyId);
                    }
                    break;
            }
        }
        /// <summary>
        /// Retrieves the country name and country code for an EntityRepresentationType
        /// </summary>
        /// <param name="countryName">Country Name ref</param>
        /// <param name="countryCode">Country Code ref</param>
        /// <param name="entity">The Entity Representation</param>
        private void GetCountryNameAndCode(ref string countryName, ref string countryCode, EntityType entity)
        {
            // Walks contact information down to structured street addresses and sets the country
            // code from CountryCodeType items and the country name from the text of any other
            // item. Later items overwrite earlier ones. When nothing matches, the ref arguments
            // keep their incoming values, which the callers pass in as null.
            List<ContactInformationType> contactInfoTypes = null;
            switch ((Niem.NiemCore.v20.EntityRepresentationTpes)entity.EntityRepresentationType)
            {
                case Niem.NiemCore.v20.EntityRepresentationTpes.AttorneyRepresentation:
                case Niem.NiemCore.v20.EntityRepresentationTpes.MinorRepresentation:
                case Niem.NiemCore.v20.EntityRepresentationTpes.OrganizationRepresentation:
                    Oasis.LegalXml.CourtFiling.v40.Ecf.OrganizationType organization = entity.EntityRepresentation as Oasis.LegalXml.CourtFiling.v40.Ecf.OrganizationType;
                    contactInfoTypes = organization.OrganizationPrimaryContactInformation;
                    break;
                case Niem.NiemCore.v20.EntityRepresentationTpes.DemographicRepresentation:
                case Niem.NiemCore.v20.EntityRepresentationTpes.PersonRepresentation:
                case Niem.NiemCore.v20.EntityRepresentationTpes.RestrictedMinorRepresentation:
                    Oasis.LegalXml.CourtFiling.v40.Ecf.PersonType person = entity.EntityRepresentation as Oasis.LegalXml.CourtFiling.v40.Ecf.PersonType;
                    // Person contact information is used only when the augmentation and its list
                    // are both present. The organization branch reads its primary contact list
                    // directly.
                    if (person.PersonAugmentation != null && person.PersonAugmentation.ContactInformation != null)
                    {
                        contactInfoTypes = (person.PersonAugmentation.ContactInformation);
                    }
                    break;
            }

            if (contactInfoTypes != null)
            {
                foreach (ContactInformationType cit in contactInfoTypes)
                {
                    if (cit.ContactMeans != null && cit.ContactMeans.Count() > 0)
                    {
                        foreach (object contactMeans in cit.ContactMeans)
                        {
                            // Exact type comparisons, so subclasses of AddressType or
                            // StructuredAddressType are skipped.
                            if (contactMeans.GetType() == typeof(AddressType))
                            {

                                AddressType address = (AddressType)contactMeans;
                                if (address != null)
                                {
                                    if (address.AddressRepresentations != null && address.AddressRepresentations.Count() > 0)
                                    {
                                        foreach (object addressRepresentation in address.AddressRepresentations)
                                        {
                                            if (addressRepresentation.GetType() == typeof(StructuredAddressType))
                                            {
                                                StructuredAddressType streetAddress = (StructuredAddressType)addressRepresentation;
                                                if (streetAddress != null)
                                                {
                                                    if (streetAddress.LocationCountry != null && streetAddress.LocationCountry.Count() > 0)
                                                    {
                                                        foreach (object locationCountry in streetAddress.LocationCountry)
                                                        {
                                                            if (locationCountry.GetType() == typeof(CountryCodeType))
                                                            {
                                                                countryCode = ((CountryCodeType)locationCountry).Value.ToString();
                                                            }
                                                            else
                                                            {
                                                                countryName = locationCountry.ToString();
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
            }
        }
        /// <summary>
        /// Returns the Id attribute of the participant's role code, not its text value. The case
        /// and message arguments play no part. It throws when the entity is not an ECF
        /// CaseParticipantType or its role code is not a proxy String.
        /// </summary>
        private string GetCasePartyType(EntityType entity, CaseType civilCase, CoreFilingMessageType coreFilingMessage)
        {
            string id = string.Empty;
            string partyCode = string.Empty;
            switch ((Niem.NiemCore.v20.EntityRepresentationTpes)entity.EntityRepresentationType)
            {
                case Niem.NiemCore.v20.EntityRepresentationTpes.AttorneyRepresentation:
                case Niem.NiemCore.v20.EntityRepresentationTpes.MinorRepresentation:
                case Niem.NiemCore.v20.EntityRepresentationTpes.OrganizationRepresentation:
                    id = ((entity.EntityRepresentation) as Oasis.LegalXml.CourtFiling.v40.Ecf.OrganizationType).Id;
                    partyCode = (((entity as Oasis.LegalXml.CourtFiling.v40.Ecf.CaseParticipantType).CaseParticipantRoleCode) as Niem.Proxy.xsd.v20.String).Id;
                    break;
                case Niem.NiemCore.v20.EntityRepresentationTpes.DemographicRepresentation:
                case Niem.NiemCore.v20.EntityRepresentationTpes.PersonRepresentation:
                case Niem.NiemCore.v20.EntityRepresentationTpes.RestrictedMinorRepresentation:
                    id = ((entity.EntityRepresentation) as Oasis.LegalXml.CourtFiling.v40.Ecf.PersonType).Id;
                    partyCode = (((entity as Oasis.LegalXml.CourtFiling.v40.Ecf.CaseParticipantType).CaseParticipantRoleCode) as Niem.Proxy.xsd.v20.String).Id;
                    break;
            }

            return partyCode;
        }
        /// <summary>
        /// Finds the side of a party by id, checking in this order: initiating parties give
        /// "Plaintiff", respondent parties give "Defendant", initiating or prosecution attorney
        /// references give "plaintiff's" (ASCII apostrophe), and respondent or defense attorney
        /// references give "defendant’s" (typographic apostrophe). Returns an empty string when
        /// none match.
        /// </summary>
        private string GetPartyTypeByPartyID(string inid, CaseType civilCase, CoreFilingMessageType coreFilingMessage)
        {
            string id = string.Empty;

            List<EntityType> initialParties = EcfHelper.GetCaseInitiatingParties(civilCase, true, coreFilingMessage);
            List<EntityType> respondantParties = EcfHelper.GetCaseRespondantParties(civilCase, true, coreFilingMessage);



            foreach (EntityType entity in initialParties)
            {

                // Reset before each entity, so an entity of another representation type compares
                // as empty.
                id = "";

                switch ((Niem.NiemCore.v20.EntityRepresentationTpes)entity.EntityRepresentationType)
                {
                    case Niem.NiemCore.v20.EntityRepresentationTpes.AttorneyRepresentation:
                    case Niem.NiemCore.v20.EntityRepresentationTpes.MinorRepresentation:
                    case Niem.NiemCore.v20.EntityRepresentationTpes.OrganizationRepresentation:
                        id = ((entity.EntityRepresentation) as Oasis.LegalXml.CourtFiling.v40.Ecf.OrganizationType).Id;
                        break;
                    case Niem.NiemCore.v20.EntityRepresentationTpes.DemographicRepresentation:
                    case Niem.NiemCore.v20.EntityRepresentationTpes.PersonRepresentation:
                    case Niem.NiemCore.v20.EntityRepresentationTpes.RestrictedMinorRepresentation:
                        id = ((entity.EntityRepresentation) as Oasis.LegalXml.CourtFiling.v40.Ecf.PersonType).Id;
                        break;
                }
                if (inid == id)
                    return "Plaintiff";
            }

            foreach (EntityType entity in respondantParties)
            {

                id = "";

                switch ((Niem.NiemCore.v20.EntityRepresentationTpes)entity.EntityRepresentationType)
                {
                    case Niem.NiemCore.v20.EntityRepresentationTpes.AttorneyRepresentation:
                    case Niem.NiemCore.v20.EntityRepresentationTpes.MinorRepresentation:
                    case Niem.NiemCore.v20.EntityRepresentationTpes.OrganizationRepresentation:
                        id = ((entity.EntityRepresentation) as Oasis.LegalXml.CourtFiling.v40.Ecf.OrganizationType).Id;
                        break;
                    case Niem.NiemCore.v20.EntityRepresentationTpes.DemographicRepresentation:
                    case Niem.NiemCore.v20.EntityRepresentationTpes.PersonRepresentation:
                    case Niem.NiemCore.v20.EntityRepresentationTpes.RestrictedMinorRepresentation:
                        id = ((entity.EntityRepresentation) as Oasis.LegalXml.CourtFiling.v40.Ecf.PersonType).Id;
                        break;
                }
                if (inid == id)
                    return "Defendant";
            }

            foreach (CaseOfficialType paType in EcfHelper.GetCaseAugmentation(civilCase).CaseInitiatingAttorney)
            {

                foreach (ReferenceType refType in paType.RoleOfPersonReference)
                {
                    if (refType.Ref == inid)
                        return "plaintiff's attorney";
                }

            }


            foreach (CaseOfficialType paType in EcfHelper.GetCaseAugmentation(civilCase).CaseProsecutionAttorney)
            {

                foreach (ReferenceType refType in paType.RoleOfPersonReference)
                {
                    if (refType.Ref == inid)
                        return "plaintiff's attorney";
                }

            }

            foreach (CaseOfficialType paType in EcfHelper.GetCaseAugmentation(civilCase).CaseRespondentAttorney)
            {

                foreach (ReferenceType refType in paType.RoleOfPersonReference)
                {
                    if (refType.Ref == inid)
                    {
                        return "defendant’s attorney";
                    }
                }

            }

            foreach (CaseOfficialType paType in EcfHelper.GetCaseAugmentation(civilCase).CaseDefenseAttorney)
            {

                foreach (ReferenceType refType in paType.RoleOfPersonReference)
                {
                    if (refType.Ref == inid)
                    {
                        return "defendant’s attorney";
                    }
                }

            }

            return "";
        }
        /// <summary>
        /// Returns the text value of the participant's role code. InitiateCourtCase uses it when
        /// the Id attribute from GetCasePartyType is empty, and as the second party-type lookup.
        /// </summary>
        private string GetCasePartyTypeOLD(EntityType entity)
        {
            string id = string.Empty;
            string partyCode = string.Empty;
            switch ((Niem.NiemCore.v20.EntityRepresentationTpes)entity.EntityRepresentationType)
            {
                case Niem.NiemCore.v20.EntityRepresentationTpes.AttorneyRepresentation:
                case Niem.NiemCore.v20.EntityRepresentationTpes.MinorRepresentation:
                case Niem.NiemCore.v20.EntityRepresentationTpes.OrganizationRepresentation:
                    id = ((entity.EntityRepresentation) as Oasis.LegalXml.CourtFiling.v40.Ecf.OrganizationType).Id;
                    partyCode = (((entity as Oasis.LegalXml.CourtFiling.v40.Ecf.CaseParticipantType).CaseParticipantRoleCode) as Niem.Proxy.xsd.v20.String).Value;
                    break;
                case Niem.NiemCore.v20.EntityRepresentationTpes.DemographicRepresentation:
                case Niem.NiemCore.v20.EntityRepresentationTpes.PersonRepresentation:
                case Niem.NiemCore.v20.EntityRepresentationTpes.RestrictedMinorRepresentation:
                    id = ((entity.EntityRepresentation) as Oasis.LegalXml.CourtFiling.v40.Ecf.PersonType).Id;
                    partyCode = (((entity as Oasis.LegalXml.CourtFiling.v40.Ecf.CaseParticipantType).CaseParticipantRoleCode) as Niem.Proxy.xsd.v20.String).Value;
                    break;
            }

            return partyCode;
        }
        /// <summary>
        /// Finds a participant's bar number among the attorney lists, checked in this order:
        /// initiating, respondent, prosecution, defense. The first non-empty result wins. An entity
        /// with no resolvable id gives an empty string at once.
        /// </summary>
        private string GetCasePartyBarNumber(CaseType civilCase, EntityType entity)
        {
            string id = string.Empty;
            string barNumber = string.Empty;
            Niem.NiemCore.v20.EntityRepresentationTpes entityRepType = entity.EntityRepresentationType;
            switch (entityRepType)
            {
                case Niem.NiemCore.v20.EntityRepresentationTpes.AttorneyRepresentation:
                case Niem.NiemCore.v20.EntityRepresentationTpes.MinorRepresentation:
                case Niem.NiemCore.v20.EntityRepresentationTpes.OrganizationRepresentation:
                    id = ((entity.EntityRepresentation) as Oasis.LegalXml.CourtFiling.v40.Ecf.OrganizationType).Id;
                    break;
                case Niem.NiemCore.v20.EntityRepresentationTpes.DemographicRepresentation:
                case Niem.NiemCore.v20.EntityRepresentationTpes.PersonRepresentation:
                case Niem.NiemCore.v20.EntityRepresentationTpes.RestrictedMinorRepresentation:
                    id = ((entity.EntityRepresentation) as Oasis.LegalXml.CourtFiling.v40.Ecf.PersonType).Id;
                    break;
            }
            if (id == string.Empty) return "";

            foreach (CaseOfficialType attorney in EcfHelper.GetCaseAugmentation(civilCase).CaseInitiatingAttorney)
            {
                barNumber = GetBarNumberFromCaseOfficialType(attorney, id);
                if (barNumber != "") return barNumber;
            }

            foreach (CaseOfficialType attorney in EcfHelper.GetCaseAugmentation(civilCase).CaseRespondentAttorney)
            {
                barNumber = GetBarNumberFromCaseOfficialType(attorney, id);
                if (barNumber != "") return barNumber;
            }

            foreach (CaseOfficialType attorney in EcfHelper.GetCaseAugmentation(civilCase).CaseProsecutionAttorney)
            {
                barNumber = GetBarNumberFromCaseOfficialType(attorney, id);
                if (barNumber != "") return barNumber;
            }

            foreach (CaseOfficialType attorney in EcfHelper.GetCaseAugmentation(civilCase).CaseDefenseAttorney)
            {
                barNumber = GetBarNumberFromCaseOfficialType(attorney, id);
                if (barNumber != "") return barNumber;
            }

            return barNumber;
        }
        /// <summary>
        /// Returns a bar ID when one of the official's references equals id and a role text is
        /// either attorney label, compared ignoring case with an ASCII apostrophe. For each bar
        /// identification it takes the position of the source text matching a fixed bar association
        /// name and returns the ID at that position.
        /// </summary>
        private string GetBarNumberFromCaseOfficialType(CaseOfficialType cot, string id)
        {
            foreach (ReferenceType refType in cot.RoleOfPersonReference)
            {
                if (refType.Ref == id)
                {
                    foreach (TextType text in cot.CaseOfficialRoleText)
                    {
                        if (string.Compare(text.Value, "plaintiff's attorney", true) == 0 ||
                        string.Compare(text.Value, "defendant's attorney", true) == 0)
                        {
                            foreach (JudicialOfficialBarMembershipType membershipType in cot.JudicialOfficialBarMembership)
                            {
                                foreach (IdentificationType idType in membershipType.JudicialOfficialBarIdentification)
                                {
                                    int index = -1;
                                    foreach (TextType barSource in idType.IdentificationSourceText)
                                    {
                                        // If no source text matches, the loop ends on the last
                                        // position. For example, two unmatched sources give
                                        // position 1, and the second ID is returned when one
                                        // exists.
                                        index++;
                                        if (barSource.Value != null && barSource.Value.ToLower().Trim() == "florida bar association")
                                            break;
                                    }
                                    if (index > -1 && idType.IdentificationID.Count > index)
                                    {
                                        return idType.IdentificationID[index].Value;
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
        /// Returns the role code value of the first participant whose representation id or
        /// participant id equals id. A null id gives an empty string, and so does no match.
        /// </summary>
        private string GetCasePartyType(CaseType civilCase, string id)
        {
            if (id == null) return string.Empty;

            foreach (Oasis.LegalXml.CourtFiling.v40.Ecf.CaseParticipantType caseParticipantType in EcfHelper.GetEcfCaseAugmentation(civilCase).CaseParticipant)
            {
                switch ((Niem.NiemCore.v20.EntityRepresentationTpes)caseParticipantType.EntityRepresentationType)
                {
                    case Niem.NiemCore.v20.EntityRepresentationTpes.AttorneyRepresentation:
                    case Niem.NiemCore.v20.EntityRepresentationTpes.MinorRepresentation:
                    case Niem.NiemCore.v20.EntityRepresentationTpes.OrganizationRepresentation:
                        if (((caseParticipantType.EntityRepresentation) as Oasis.LegalXml.CourtFiling.v40.Ecf.OrganizationType).Id == id)
                        { return ((caseParticipantType as Oasis.LegalXml.CourtFiling.v40.Ecf.CaseParticipantType).CaseParticipantRoleCode as Niem.Proxy.xsd.v20.String).Value; }
                        break;
                    case Niem.NiemCore.v20.EntityRepresentationTpes.DemographicRepresentation:
                    case Niem.NiemCore.v20.EntityRepresentationTpes.PersonRepresentation:
                    case Niem.NiemCore.v20.EntityRepresentationTpes.RestrictedMinorRepresentation:
                        if (((caseParticipantType.EntityRepresentation) as Oasis.LegalXml.CourtFiling.v40.Ecf.PersonType).Id == id)
                        { return ((caseParticipantType as Oasis.LegalXml.CourtFiling.v40.Ecf.CaseParticipantType).CaseParticipantRoleCode as Niem.Proxy.xsd.v20.String).Value; }
                        break;
                }
                // The participant's own Id is checked after the representation id, so either one
                // can identify the party.
                if (((caseParticipantType) as Oasis.LegalXml.CourtFiling.v40.Ecf.CaseParticipantType).Id == id)
                { return ((caseParticipantType as Oasis.LegalXml.CourtFiling.v40.Ecf.CaseParticipantType).CaseParticipantRoleCode as Niem.Proxy.xsd.v20.String).Value; }
            }
            return string.Empty;
        }
        /// <summary>
        /// Returns, as text, the id of the first case party type for this court and case type whose
        /// trimmed code or description equals partyType, ignoring case. For example, "oth" matches
        /// a type coded "OTH". "0" means no match.
        /// </summary>
        private string GetCasePartyTypeID(int courtTypeID, int caseTypeID, string partyType, Benchmark.Business.EFile svc)
        {
            return (svc.GetCasePartyTypesForCourtType(courtTypeID, caseTypeID).FirstOrDefault(t => string.Equals(t.CasePartyType?.Trim(), partyType, System.StringComparison.OrdinalIgnoreCase) || string.Equals(t.Description?.Trim(), partyType, System.StringComparison.OrdinalIgnoreCase))?.CasePartyTypeId ?? 0).ToString();

        }

        /// <summary>
        /// Takes the last unit name of the last court in the case augmentation and matches it
        /// against each court type's description or code, ignoring case. If that fails it matches
        /// the description against actDesc. Returns 0 when both fail.
        /// </summary>
        private int GetCourtTypeID(CoreFilingMessageType coreFilingMessage, Benchmark.Business.EFile svc, string actDesc)
        {
            string desc = string.Empty;
            foreach (Niem.Domains.Jxdm.v40.CourtType court in EcfHelper.GetCaseAugmentation(coreFilingMessage.Case).CaseCourt)
            {
                foreach (TextType text in court.OrganizationUnitName)
                {
                    desc = text.Value;
                }
            }

            return (svc.GetCourtTypes(coreFilingMessage.FilingId.ToString()).FirstOrDefault(c => string.Equals(c.CourtTypeDescription?.Trim(), desc, System.StringComparison.OrdinalIgnoreCase) || string.Equals(c.CourtType?.Trim(), desc, System.StringComparison.OrdinalIgnoreCase)) ?? svc.GetCourtTypes(coreFilingMessage.FilingId.ToString()).FirstOrDefault(c => string.Equals(c.CourtTypeDescription?.Trim(), actDesc, System.StringComparison.OrdinalIgnoreCase)))?.CourtTypeId ?? 0;
        }

        /// <summary>
        /// Matches the message's case type code against the code or description of every court
        /// type's case types. If none match, it searches only under the court type from
        /// GetCourtTypeID with an empty activity description. An empty code returns 0 at once.
        /// </summary>
        private int GetCaseTypeID(CoreFilingMessageType coreFilingMessage, Benchmark.Business.EFile svc)
        {
            string desc = string.Empty;
            desc = EcfHelper.GetCaseType(coreFilingMessage.Case as CaseType);
            if (desc == string.Empty) return 0;
            int caseTypeId = 0;
            caseTypeId = svc.GetCourtTypes(coreFilingMessage.FilingId.ToString()).SelectMany(c => svc.GetCaseTypes(c.CourtTypeId, coreFilingMessage.FilingId.ToString())).FirstOrDefault(t => string.Equals(t.CaseType?.Trim(), desc, System.StringComparison.OrdinalIgnoreCase) || string.Equals(t.CaseTypeDescription?.Trim(), desc, System.StringComparison.OrdinalIgnoreCase))?.CaseTypeId ?? 0;
            if (caseTypeId > 0) return caseTypeId;
            return svc.GetCaseTypes(GetCourtTypeID(coreFilingMessage, svc, ""), coreFilingMessage.FilingId.ToString()).FirstOrDefault(t => string.Equals(t.CaseType?.Trim(), desc, System.StringComparison.OrdinalIgnoreCase) || string.Equals(t.CaseTypeDescription?.Trim(), desc, System.StringComparison.OrdinalIgnoreCase))?.CaseTypeId ?? 0;
        }

        /// <summary>
        /// For an accepted reviewed document, saves the raw image under the
        /// recordFilingFilesSaveFolder setting, in a subfolder named by the request id, then
        /// replaces the document content with the StampDocument result. Returns the generated
        /// docket id, or an empty string when the document is null or not accepted.
        /// </summary>
        private string AddDocketEntry(
            CoreFilingMessageType coreFilingMessage,
            string caseNumber,
            ReviewedDocumentType reviewedDocument,
            System.DateTime filingReceivedTime,
            long requestId)
        {
            string docketId = string.Empty;

            if (reviewedDocument != null)
            {
                if (reviewedDocument.IsDocumentAccepted)
                {
                    string docketCode = reviewedDocument.DocketCode;
                    string docketDescription = reviewedDocument.DocketText;
                    DateTime? DocFiledDate = null;
                    if (reviewedDocument.DocumentFiledDate != null && reviewedDocument.DocumentFiledDate.Count > 0 && reviewedDocument.DocumentFiledDate[0].DateRepresentations != null && reviewedDocument.DocumentFiledDate[0].DateRepresentations.Count > 0)
                    {
                        DocFiledDate = reviewedDocument.DocumentFiledDate[0].DateValue;
                    }
                    // A missing filed date falls back to the current time.
                    if (DocFiledDate == null) DocFiledDate = DateTime.Now;

                    // "D" plus the seconds since midnight in culture-formatted text; for example,
                    // 3600.25 seconds gives "D3600.25". The same text names the saved PDF file.
                    docketId = "D" + DateTime.Now.TimeOfDay.TotalSeconds.ToString();

                    byte[] documentImage = reviewedDocument.IsDocumentAttachedByReference ? EcfHelper.GetDocumentImageById(coreFilingMessage, reviewedDocument.ParentDocumentId) : reviewedDocument.DocumentImage;
                    if (documentImage != null && documentImage.Length > 0)
                    {
                        string path = ConfigurationHelper.GetSetting("recordFilingFilesSaveFolder") + "\\" + requestId.ToString();
                        // CreateDirectory does nothing when the folder already exists, so repeat
                        // calls for one request share a folder.
                        Directory.CreateDirectory(path);

                        string tempFileName = path + "\\" + docketId + ".PDF";
                        // An earlier file with the same docket id is replaced.
                        if (File.Exists(tempFileName))
                            File.Delete(tempFileName);
                        File.WriteAllBytes(tempFileName, documentImage);

                        // The stamped bytes, not the raw ones saved above, become the reviewed
                        // document's content.
                        byte[] WatermarkedImage = StampDocument(documentImage, caseNumber, docketId, filingReceivedTime, requestId);
                        int fileNumber = reviewedDocument.SequenceNumber;
                        string mimeType = "application/pdf";
                        // Content names pad the sequence number to five digits; for example,
                        // sequence 7 gives "STAMPEDDOC00007" and "STAMPEDATT00007".
                        reviewedDocument.SetDocumentContent(mimeType, WatermarkedImage, "", fileNumber, "STAMPEDDOC" + fileNumber.ToString().PadLeft(5, '0'), "STAMPEDATT" + fileNumber.ToString().PadLeft(5, '0'));

                        documentImage = null;
                        WatermarkedImage = null;
                    }
                }
            }

            return docketId;
        }

        /// <summary>
        /// Returns the first identification value of the first filing party id in the lead
        /// document's metadata. Each level is checked for null and emptiness, so a missing piece
        /// gives an empty string instead of an exception.
        /// </summary>
        private string GetFilingPartyIdFromFilingLeadDocument(Oasis.LegalXml.CourtFiling.v40.Ecf.DocumentType filingLeadDocument)
        {
            string filingPartyId = string.Empty;
            if (filingLeadDocument != null &&
                filingLeadDocument.DocumentMetadata != null &&
                filingLeadDocument.DocumentMetadata.FilingPartyID != null &&
                filingLeadDocument.DocumentMetadata.FilingPartyID.Count > 0 &&
                filingLeadDocument.DocumentMetadata.FilingPartyID[0] != null &&
                filingLeadDocument.DocumentMetadata.FilingPartyID[0].IdentificationID != null &&
                filingLeadDocument.DocumentMetadata.FilingPartyID[0].IdentificationID.Count() > 0 &&
                filingLeadDocument.DocumentMetadata.FilingPartyID[0].IdentificationID[0] != null)
            {
                filingPartyId = filingLeadDocument.DocumentMetadata.FilingPartyID[0].IdentificationID[0].Value;
            }
            return filingPartyId;
        }
        private byte[] StampDocument(byte[] documentImage, string caseNumber, string docketId, System.DateTime filingReceivedTime, long requestId)
        {
            return documentImage;
        }
    }
}
