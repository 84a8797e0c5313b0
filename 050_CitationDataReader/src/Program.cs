/*
 * Imports one parsed citation record into the court system and marks the import record as
 * processed. ImportCitation first resolves an agency, a court type with its plaintiff, and a
 * jurisdiction with its county branch, using service settings and the lookup collections on
 * Globals. It then finds or builds a case, loads or creates the matching citation row, and copies
 * the citation fields onto it. Next it attaches defendant, plaintiff and officer parties, charges,
 * images and a court event, and finally saves the record with ReadyToProcess 2. The _importIssues
 * field is reset at the start and collects non-fatal lookup failures, which are copied into
 * ImportErrors at the end.
 */
using System;
using System.IO;
using System.IO.Compression;
using System.Linq;
using System.Text.RegularExpressions;
using System.Xml.Serialization;


using FENRIZA;
using FENRIZA.Court.Business;
using FENRIZA.AppServices;
using RalvaTor;
using WinSCP;
using System.Net.Mail;
using System.Xml.Schema;
using System.Runtime.InteropServices;






namespace CitationDataReader
{
    public partial class CitationImport : IDisposable
    {
    #region Methods
    

        /// <summary>
        /// Returns false only for a DECLINED citation and true on every other completed path,
        /// including duplicates that are rejected. newRecord is true on first import and false on
        /// reopen, and the method reassigns it as existing cases are discovered. Any exception
        /// raised after the lookups is wrapped with the citation number and rethrown.
        /// </summary>
        private bool ImportCitation(CitationEntity citation, bool newRecord)
            {
                // Copies the logged-in party's rights onto the database object only when the
                // database has none yet, so rights that are already set are never replaced.
                if ((Globals.Database.Rights == null) && (Globals.LoggedInParty.Rights != null))
                {
                    Globals.Database.SetRights(Globals.LoggedInParty.Rights);
                }
                // A declined citation stops here, before any case or citation object is created.
                // It is saved with ReadyToProcess 2, the same value the normal path stores when it
                // finishes.
                if (citation.Status == "DECLINED") // DECLINED citation
                {
                    citation.ReadyToProcess = 2;
                    SaveCitationImportRecord(citation);
                    return false;
                }
                // _importIssues holds the issues for this one citation only. Each later failed
                // lookup appends a message, separated from the previous one by a blank line (two
                // CRLFs).
                _importIssues = string.Empty;
                _ = string.Empty;
                // NoCase means an existing case is reused without refreshing its fields, parties
                // or charges. ArrestingCaseExists means the citation joins a case found through a
                // similar citation, which also skips the case-building and party steps.
                bool NoCase = false;
                bool _allowmultiplecitationspercase = false;
                bool ArrestingCaseExists = false;

                // useofficertofindagency counts as true only when its trimmed, lower-cased text is
                // exactly "true". skipcriminal, by contrast, goes through bool.TryParse.
                string strUseOfficerToFindAgency = CitationServiceSettingSingleton.GetInstance().GetServiceSetting("useofficertofindagency");
                bool boolUseOfficerToFindAgency = false;
                string strSkipCriminal = CitationServiceSettingSingleton.GetInstance().GetServiceSetting("skipcriminal");
                bool boolSkipCriminal = false;
                bool.TryParse(strSkipCriminal, out boolSkipCriminal);
                // The comma-separated lists are wrapped in commas so that Contains(",X,") matches
                // only whole items. For example, a setting of "M1,M2" becomes ",M1,M2,", which
                // contains ",M2," but not ",M,".
                string strSkipChargeLevel = "," + CitationServiceSettingSingleton.GetInstance().GetServiceSetting("skipchargelevel") + ",";
                string strSkipCourtType = "," + CitationServiceSettingSingleton.GetInstance().GetServiceSetting("skipcourttype") + ",";
                bool skipCriminalCase = false;
                bool skipCourtTypeCase = false;
                bool CreateCase = true;

                // A missing setting is treated as empty so that Trim below does not fail on null.
                if (strUseOfficerToFindAgency == null)
                {
                    strUseOfficerToFindAgency = "";
                }
                if (strUseOfficerToFindAgency.Trim().ToLower() == "true")
                {
                    boolUseOfficerToFindAgency = true;
                }

                // Zero stands for "no agency found", and every later fallback tests for that
                // value.
                int AgencyID = 0;
                
                string strAgency = CitationServiceSettingSingleton.GetInstance().GetServiceSetting("Agency");
                int intPlaintiff;
                if ((citation.Agency.Trim() == string.Empty) || (citation.Agency.Trim() == "0")) // 0 included because intent was to clear field and default field is 0
                {
                    // AgencyID is still zero at this point, so only the setting decides whether to
                    // look up the officer. When GetOfficer returns a positive ID, the officer
                    // party is loaded and its own AgencyID is used.
                    if ((AgencyID == 0) && (boolUseOfficerToFindAgency))
                    {
                        int iOfficerID = GetOfficer(citation, AgencyID, true);
                        if (iOfficerID > 0)
                        {
                            cParty oOfficer = new cParty(Globals.Database, Globals);
                            oOfficer.Load(iOfficerID);
                            AgencyID = oOfficer.AgencyID;
                        }
                    }

                    // The "Agency" setting is the default. Its ID is kept only if
                    // Globals.PartyAgencies contains it, so a non-numeric setting or one naming an
                    // unknown agency, such as "17" when no agency 17 exists, leaves AgencyID at 0.
                    if (AgencyID == 0)
                    {
                        Int32.TryParse(strAgency, out AgencyID);
                        if (AgencyID > 0)
                        {
                            if (Globals.PartyAgencies.GetByID(AgencyID) == null)
                            {
                                AgencyID = 0;
                            }
                        }
                        else
                        {
                            AgencyID = 0;
                        }
                    }

                }
                else if ((citation.Agency.Trim() != string.Empty))
                {
                    // try to find agency by party agency code
                    cParty oAgency = null;
                    // A non-blank agency value is matched in three passes, in priority order:
                    // eCitationAgencyMap, then ORINumber, then DisplayName. Each comparison is
                    // trimmed and case-insensitive, so "abc " matches a map value of "ABC". The
                    // first match in collection order wins.
                    foreach (cParty oParty in Globals.PartyAgencies)
                    {
                        if (oParty.eCitationAgencyMap.Trim().ToLower() == citation.Agency.Trim().ToLower())
                        {
                            oAgency = oParty;
                            AgencyID = oParty.PartyID;
                            break;
                        }
                    }

                    // The ORI pass runs only if the map pass found nothing.
                    if (oAgency == null)
                    {
                        foreach (cParty oParty in Globals.PartyAgencies)
                        {
                            if (oParty.ORINumber.Trim().ToLower() == citation.Agency.Trim().ToLower())
                            {
                                oAgency = oParty;
                                AgencyID = oParty.PartyID;
                                break;
                            }
                        }
                    }

                    // The display-name pass is the last text match that is tried.
                    if (oAgency == null)
                    {
                        foreach (cParty oParty in Globals.PartyAgencies)
                        {
                            if (oParty.DisplayName.Trim().ToLower() == citation.Agency.Trim().ToLower())
                            {
                                oAgency = oParty;
                                AgencyID = oParty.PartyID;
                                break;
                            }
                        }
                    }

                    // When no text match is found, the "Agency" setting is tried first, then the
                    // citation's agency text parsed as an ID. Whichever is used must exist in
                    // PartyAgencies. Officer lookup comes last here, whereas for a blank agency it
                    // comes first.
                    if (AgencyID == 0)
                    {
                        Int32.TryParse(strAgency, out AgencyID);

                        if (AgencyID == 0)
                        {
                            Int32.TryParse(citation.Agency, out AgencyID);

                        }
                        if (AgencyID > 0)
                        {
                            if (Globals.PartyAgencies.GetByID(AgencyID) == null)
                            {
                                AgencyID = 0;
                            }
                        }
                        else
                        {
                            AgencyID = 0;
                        }
                        if ((AgencyID == 0) && (boolUseOfficerToFindAgency))
                        {
                            int iOfficerID = GetOfficer(citation, AgencyID, true);
                            if (iOfficerID > 0)
                            {
                                cParty oOfficer = new cParty(Globals.Database, Globals);
                                oOfficer.Load(iOfficerID);
                                AgencyID = oOfficer.AgencyID;
                            }
                        }
                    }
                }
                // An unresolved agency does not stop the import. The case and citation are saved
                // with AgencyID 0 and the problem is recorded as an issue.
                if (AgencyID == 0)
                {
                    if (_importIssues != string.Empty)
                    {
                        _importIssues += "\r\n\r\n";
                    }
                    _importIssues += "Could not Find Agency with Agency= " + citation.Agency;
                }
                // The court type comes from the courtTypeID setting, but a positive
                // SecretDefaultCourtTypeID on the citation overrides it.
                string strCourtTypeID = CitationServiceSettingSingleton.GetInstance().GetServiceSetting("courtTypeID");
                int CourtTypeID = 0;
                int.TryParse(strCourtTypeID, out CourtTypeID);
                if (citation.SecretDefaultCourtTypeID > 0)
                {
                    CourtTypeID = citation.SecretDefaultCourtTypeID;
                }
                cCourtType oCourtType = null;
                int PlaintiffID = 0;
                
                // The plaintiff is the agency when the court type has UseAgencyAsPlaintiff set and
                // an agency was found; otherwise it is the court type's DefaultPlaintiffPartyID.
                // If the court type is unknown, PlaintiffID stays 0 and no plaintiff party is
                // added later.
                if (CourtTypeID > 0)
                {
                    oCourtType = Globals.CourtTypes.GetByCourtTypeID(CourtTypeID);
                    if (oCourtType != null)
                    {
                        if (oCourtType.UseAgencyAsPlaintiff && AgencyID != 0)
                        {
                            PlaintiffID = AgencyID;
                        }
                        else
                        {
                            PlaintiffID = oCourtType.DefaultPlaintiffPartyID;
                        }
                    }
                }
                // oCourtType is null both when CourtTypeID is not positive and when the ID is not
                // in Globals.CourtTypes, and both cases record the same issue.
                if (oCourtType == null)
                {
                    if (_importIssues != string.Empty)
                    {
                        _importIssues += "\r\n\r\n";
                    }
                    _importIssues += "Could not Find Court Type with CourtTypeID= " + CourtTypeID.ToString();
                }
                // CountyBranchID is taken from the resolved jurisdiction's DefaultCountyBranchID.
                // If it is still 0 when the case is built, the defaultbranchid setting is used.
                int CountyBranchID = 0;

                string strJurisdiction = CitationServiceSettingSingleton.GetInstance().GetServiceSetting("Jurisdiction");
                int JurisdictionID = 0;
                if ((citation.JurisdictionNumber.Trim() == string.Empty) || (citation.JurisdictionNumber.Trim() == "0")) // 0 included because intent was to clear field and default field is 0
                {
                    // For a blank or "0" jurisdiction the Jurisdiction setting is used, kept only
                    // if it exists in Globals.Jurisdictions, and that jurisdiction supplies the
                    // default branch.
                    Int32.TryParse(strJurisdiction, out JurisdictionID);
                    if (JurisdictionID > 0)
                    {
                        cJurisdiction oJurisdiction = Globals.Jurisdictions.GetByID(JurisdictionID);
                        if (oJurisdiction == null)
                        {
                            JurisdictionID = 0;
                        }
                        else
                        {
                            CountyBranchID = oJurisdiction.DefaultCountyBranchID;
                        }
                    }
                    else
                    {
                        JurisdictionID = 0;
                    }
                }
                else if ((citation.JurisdictionNumber.Trim() != string.Empty))
                {
                    // try to find jurisdiction by eCitation map
                    foreach (cJurisdiction oJurisdiction in Globals.Jurisdictions)
                    {
                        // The jurisdiction is matched only on eCitationMap, trimmed and
                        // case-insensitive, and the first match wins.
                        if (oJurisdiction.eCitationMap.Trim().ToLower() == citation.JurisdictionNumber.Trim().ToLower())
                        {
                            JurisdictionID = oJurisdiction.JurisdictionID;
                            CountyBranchID = oJurisdiction.DefaultCountyBranchID;
                            break;
                        }
                    }

                    // With no map match the Jurisdiction setting is the only fallback. Unlike the
                    // agency, the citation's own value is never parsed as an ID.
                    if (JurisdictionID == 0)
                    {
                        Int32.TryParse(strJurisdiction, out JurisdictionID);
                        if (JurisdictionID > 0)
                        {
                            cJurisdiction oJurisdiction = Globals.Jurisdictions.GetByID(JurisdictionID);
                            if (oJurisdiction == null)
                            {
                                JurisdictionID = 0;
                            }
                            else
                            {
                                CountyBranchID = oJurisdiction.DefaultCountyBranchID;
                            }
                        }
                        else
                        {
                            JurisdictionID = 0;
                        }
                    }
                }
                // As with the agency, a missing jurisdiction is recorded as an issue and the
                // import continues with JurisdictionID 0.
                if (JurisdictionID == 0)
                {
                    if (_importIssues != string.Empty)
                    {
                        _importIssues += "\r\n\r\n";
                    }
                    _importIssues += "Could not Find Jurisdiction with Jurisdictionid= " + citation.JurisdictionNumber;
                }
                // oStatute is declared outside the case-building step so that a statute chosen
                // there is reused for the single-charge path further down.
                cStatute oStatute = null;
                // Every path starts from a blank case object, and the finally block disposes
                // whichever case oCase refers to when the method leaves.
                cCase oCase = new cCase(_dataLayer.DataBase, Globals);
                try
                {
                    // On reopen, the case is looked up by citation number and agency.
                    if (!newRecord) // find Case by CitationNumber
                    {
                        //** When Reopening Citations
                        oCase = GetCaseFromCitationNumberAndAgencyID(citation, AgencyID);
                        // With no usable case, allowMultipleCitationsPerCase must parse as true
                        // before a case with a similar citation is searched for; an unparsable
                        // setting counts as false. If a case is found it is loaded and the
                        // citation joins it. Otherwise a fresh case is started and newRecord
                        // becomes true.
                        if ((oCase == null) || (oCase.CaseID <= 0))
                        {
                            if (bool.TryParse(CitationServiceSettingSingleton.GetInstance().GetServiceSetting("allowMultipleCitationsPerCase"), out _allowmultiplecitationspercase) && _allowmultiplecitationspercase)
                            {
                                int intCaseID = DoesCaseExistWithSimilarCitation(citation);
                                if (intCaseID > 0)
                                {
                                    newRecord = false;
                                    oCase = new cCase(_dataLayer.DataBase, Globals);
                                    oCase.Load(intCaseID);
                                    ArrestingCaseExists = true;
                                }
                                else
                                {
                                    newRecord = true;
                                    oCase = new cCase(_dataLayer.DataBase, Globals);
                                }
                            }
                            else
                            {
                                newRecord = true;
                                oCase = new cCase(_dataLayer.DataBase, Globals);
                            }
                        }
                        else
                        {
                            // An existing case is refreshed only when a pending case is wanted,
                            // the case is still PEND and ReadyToProcess is not 2. For example,
                            // CreatePendingCase with status "PEND" and ReadyToProcess 1 leaves
                            // NoCase false; any other combination sets it.
                            if (citation.CreatePendingCase)
                            {
                                if (oCase.CaseStatus != "PEND" || citation.ReadyToProcess == 2)
                                {
                                    NoCase = true;
                                }
                            }
                            else
                            {
                                NoCase = true; // if we don't want a pending case then we have already created one on declined
                            }
                        }
                    }
                    else
                    {
                        //** When first importing citations
                        oCase = GetCaseFromCitationNumberAndAgencyID(citation, AgencyID);
                        // On first import, no case exists yet for this citation number and agency.
                        if (oCase == null)
                        {
                            // The number is already in the database but not on a case for this
                            // agency. Only a record with ReadyToProcess 1 goes on to the
                            // similar-case search or a new case.
                            if (DoesCitationNumberAlreadyExistsInDB(citation))
                            {
                                if (citation.ReadyToProcess == 1)
                                {
                                    if (bool.TryParse(CitationServiceSettingSingleton.GetInstance().GetServiceSetting("allowMultipleCitationsPerCase"), out _allowmultiplecitationspercase) && _allowmultiplecitationspercase)
                                    {
                                        int intCaseID = DoesCaseExistWithSimilarCitation(citation);
                                        if (intCaseID > 0)
                                        {
                                            newRecord = false;
                                            oCase = new cCase(_dataLayer.DataBase, Globals);
                                            oCase.Load(intCaseID);
                                            ArrestingCaseExists = true;
                                        }
                                        else
                                        {
                                            newRecord = true;
                                            oCase = new cCase(_dataLayer.DataBase, Globals);
                                        }
                                    }
                                    else
                                    {
                                        newRecord = true;
                                        oCase = new cCase(_dataLayer.DataBase, Globals);
                                    }

                                }
                                else
                                {
                                    // Any other ReadyToProcess value marks the record as a
                                    // duplicate. It is set to 0 with a reason, saved, and reported
                                    // as handled by returning true.
                                    newRecord = false;
                                    WriteLog("Citation Import - Duplicate Citation Number: " + citation.CitationNumber, "", "", ActionResultType.INFORMATION);
                                    citation.ReadyToProcess = 0;
                                    citation.UnableToProcessReason = "Duplicate Citation Number: " + citation.CitationNumber;
                                    SaveCitationImportRecord(citation);
                                    return true;
                                }
                            }
                            else
                            {
                                // The number is not in the database at all, so the similar-case
                                // search depends only on allowMultipleCitationsPerCase.
                                if (bool.TryParse(CitationServiceSettingSingleton.GetInstance().GetServiceSetting("allowMultipleCitationsPerCase"), out _allowmultiplecitationspercase) && _allowmultiplecitationspercase)
                                {
                                    int intCaseID = DoesCaseExistWithSimilarCitation(citation);
                                    if (intCaseID > 0)
                                    {
                                        newRecord = false;
                                        oCase = new cCase(_dataLayer.DataBase, Globals);
                                        oCase.Load(intCaseID);
                                        ArrestingCaseExists = true;
                                    }
                                    else
                                    {
                                        newRecord = true;
                                        oCase = new cCase(_dataLayer.DataBase, Globals);
                                    }
                                }
                                else
                                {
                                    // newRecord is already true in this branch, so only a fresh
                                    // case object is needed.
                                    oCase = new cCase(_dataLayer.DataBase, Globals);
                                }
                            }
                        }
                        else
                        {
                            // A case already holds this citation number for this agency, and a
                            // warning is logged before deciding whether to reuse it.
                            WriteLog("Citation Import - Case(ID=" + oCase.CaseID.ToString() + " #=" + oCase.CaseNumber + ") Exists with Duplicate Citation #: " + citation.CitationNumber, "", "", ActionResultType.WARNING);
                            
                            
                            // rejectDuplicateCitations set to true forces ReadyToProcess to 0,
                            // which sends the record into the duplicate branch below.
                            bool boolRejectDuplicateCitations = false;
                            bool.TryParse(CitationServiceSettingSingleton.GetInstance().GetServiceSetting("rejectDuplicateCitations"), out boolRejectDuplicateCitations);
                            if (boolRejectDuplicateCitations)
                            {
                                citation.ReadyToProcess = 0;
                            }

                           

                            // With ReadyToProcess 1 the existing case is reused. Its fields are
                            // refreshed only when a pending case is wanted and its status is
                            // already PEND; otherwise NoCase is set.
                            if (citation.ReadyToProcess == 1)
                            {
                                newRecord = false;
                                if (citation.CreatePendingCase)
                                {
                                    if (oCase.CaseStatus != "PEND") // if already a pending case we don't have to do anything
                                    {
                                        NoCase = true;
                                    }
                                }
                                else
                                {
                                    NoCase = true; // if we don't want a pending case then we have already created one on declined
                                }
                            }
                            else
                            {
                                // Any other ReadyToProcess value is saved as a duplicate with
                                // ReadyToProcess 0 and its reason, and the method returns true.
                                newRecord = false;
                                citation.ReadyToProcess = 0;
                                citation.UnableToProcessReason = "Duplicate Citation Number: " + citation.CitationNumber;
                                SaveCitationImportRecord(citation);
                                return true;
                            }
                        }
                    }
                        //** Case creation handled here
                        if (!NoCase && !ArrestingCaseExists)
                        {
                            // The case-building block runs only for a case that is neither reused
                            // as is nor joined through a similar citation.
                            oCase.ArrestingCaseNumber = citation.ArrestingCaseNumber;
                            // Court type and case type are chosen only for a brand-new case. A
                            // refreshed existing case keeps its own values.
                            if (newRecord)
                            {
                                cCase oArrestingCase = null;
                                int intArrestingCaseType = 0;
                                //** Getting Arresting Case Number - Start
                                if (oCase.ArrestingCaseNumber.Trim().Length > 0)
                                {
                                    // The arresting-case lookup needs both the arresting case
                                    // number and the party matched from the citation.
                                    int intPartyID = FindMatchingParty(citation);
                                    oArrestingCase = GetCaseFromArrestingCaseNumber(oCase.ArrestingCaseNumber, intPartyID);
                                }

                                // A matching arresting case passes on its court type, case type,
                                // open year and sequence number. The new case is told apart from
                                // it by the next free defendant-identifier letter.
                                if (oArrestingCase != null)
                                {
                                    oCase.CourtTypeID = oArrestingCase.CourtTypeID;
                                    CourtTypeID = oArrestingCase.CourtTypeID;
                                    oCase.CaseTypeID = oArrestingCase.CaseTypeID;
                                    intArrestingCaseType = oArrestingCase.CaseTypeID;
                                    oCase.CaseOpenYear = oArrestingCase.CaseOpenYear;
                                    oCase.CaseSequenceNumber = oArrestingCase.CaseSequenceNumber;
                                    oCase.DefendantIdentifier = oCase.GetNextAvailableCaseNumberLetter("");
                                }
                                else
                                {
                                    //** Getting Court Type from Statutes if no Arresting Case Number - Start
                                    string strForcedCourtTypeID = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_ArrestingCaseNumberCourtTypeID");
                                    // The forced court type and case type settings, keyed by
                                    // DAOPrefix, apply only when an arresting case number was
                                    // given but no case matched it.
                                    int ForcedCourtTypeID = 0;
                                    int.TryParse(strForcedCourtTypeID, out ForcedCourtTypeID);
                                    if (ForcedCourtTypeID > 0 && oCase.ArrestingCaseNumber.Trim().Length > 0)
                                    {
                                        string strForcedCaseTypeID = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_ArrestingCaseNumberCaseTypeID");
                                        int ForcedCaseTypeID = 0;
                                        int.TryParse(strForcedCaseTypeID, out ForcedCaseTypeID);
                                        CourtTypeID = ForcedCourtTypeID;
                                        intArrestingCaseType = ForcedCaseTypeID;
                                    }
                                    else
                                    {
                                        // Otherwise the statute decides the court type. Citations
                                        // with more than one charge use GetMostSeriousStatute; a
                                        // single charge or a missing list uses the citation's own
                                        // statute fields.
                                        if (citation.Charges != null && citation.Charges.Count > 1)
                                        {
                                            oStatute = GetMostSeriousStatute(citation, Globals, AgencyID);
                                        }
                                        else
                                        {
                                            oStatute = GetStatute(citation.StatuteNumber, citation.StatuteDescription, citation.StateStatuteNum, citation.ViolationCode, AgencyID);
                                        }
                                        
                                        // If the statute's ChargeLevel is in skipchargelevel, for
                                        // example ",M1,M2," with a ChargeLevel of "M2", no case is
                                        // kept. skipCriminalCase then selects the charge-level log
                                        // message and later skips parties and charges.
                                        if ((oStatute != null) && (strSkipChargeLevel.Trim().Length > 0) && (oStatute.ChargeLevel.Trim().Length > 0) && (strSkipChargeLevel.Contains("," + oStatute.ChargeLevel + ",")))
                                        {
                                            CreateCase = false;
                                            skipCriminalCase = true;
                                        }
                                        // The statute's default court type is looked up by its
                                        // CourtType code in skipcourttype. A listed code cancels
                                        // the case; an unlisted one adopts the statute's court
                                        // type and case type. This check runs even after the
                                        // charge-level skip has already fired.
                                        if ((oStatute != null) && (oStatute.DefaultCourtTypeID > 0))
                                        {
                                            if (strSkipCourtType.Contains("," + Globals.CourtTypes.GetByCourtTypeID(oStatute.DefaultCourtTypeID).CourtType + ","))
                                            {
                                                CreateCase = false;
                                                skipCourtTypeCase = true;
                                            }
                                            else
                                            {
                                                CourtTypeID = oStatute.DefaultCourtTypeID;
                                                intArrestingCaseType = oStatute.DefaultCaseTypeID;
                                            }
                                        }
                                    }
                                }
                                // The court type is always written. The case type is written only
                                // when positive, so a zero leaves whatever the new case object
                                // already holds.
                                oCase.CourtTypeID = CourtTypeID;
                                if (intArrestingCaseType > 0)
                                {
                                    oCase.CaseTypeID = intArrestingCaseType;
                                }
                                // A citation that carries an UnableToProcessReason is always filed
                                // as a pending case.
                                if (citation.UnableToProcessReason.Trim().Length > 0)
                                {
                                    citation.CreatePendingCase = true;
                                }
                                // MemoryCaseCitationNumber is set before CreateNewCase is called.
                                oCase.MemoryCaseCitationNumber = citation.CitationNumber;
                                oCase.CreateNewCase(_dataLayer.DataBase.GetCurrentDateTime(), false, 0, false, citation.CreatePendingCase); // this statement will auto generate the default case number for a case type.
                                
                                
                            }
                            // The branch falls back to the defaultbranchid setting only when the
                            // jurisdiction gave none.
                            if (CountyBranchID == 0)
                            {
                                Int32.TryParse(CitationServiceSettingSingleton.GetInstance().GetServiceSetting("defaultbranchid"), out CountyBranchID);
                            }
                            oCase.CountyBranchID = CountyBranchID;
                            oCase.AgencyID = AgencyID;
                            oCase.JurisdictionID = JurisdictionID;
                            //because caseopendate can default to 1899 and then we had a case open in 1899
                            if (oCase.CaseOpenDate == DateTime.MinValue)
                            {
                                oCase.CaseOpenDate = DateTime.Now;
                            }
                            // The open year is always taken from CaseOpenDate. This replaces any
                            // year copied from an arresting case: for example, an arresting year
                            // of 2020 with a new case opened in 2024 ends up as 2024.
                            oCase.CaseOpenYear = oCase.CaseOpenDate.Year;
                            // The status depends only on CreatePendingCase: PEND when set, OPEN
                            // otherwise.
                            if (citation.CreatePendingCase)
                            {
                                oCase.CaseStatus = "PEND";
                            }
                            else
                            {
                                oCase.CaseStatus = "OPEN";
                            }

                            // When the case is kept, it is saved and its ID and number are copied
                            // onto the citation record.
                            if (CreateCase)
                            {
                                oCase.Save(DateTime.Now);
                                WriteLog("Citation Import - Case Saved(ID=" + oCase.CaseID.ToString() + " #=" + oCase.CaseNumber + ") Citation #: " + citation.CitationNumber, "", "", ActionResultType.INFORMATION);

                                citation.CaseID = oCase.CaseID;
                                citation.CaseNumber = oCase.CaseNumber;
                            }
                            else
                            {
                                // A skipped case is deleted and the citation record's CaseID is
                                // cleared. The charge-level reason is logged in preference to the
                                // court-type reason when both apply.
                                citation.CaseID = 0;
                                oCase.Delete(true);
                                if (skipCriminalCase)
                                {
                                    WriteLog("Citation Import - PENDING Case NOT saved based on charge level ( Citation #: " + citation.CitationNumber + " ChargeLevel:  " + oStatute.ChargeLevel + ")", "", "", ActionResultType.INFORMATION);
                                }
                                else if (skipCourtTypeCase)
                                {
                                    WriteLog("Citation Import - PENDING Case NOT saved based on court type ( Citation #: " + citation.CitationNumber + " CourtType:  " + oStatute.DefaultCourtTypeCode + ")", "", "", ActionResultType.INFORMATION);
                                }
                            }
                          
                            // A blank citation number is only recorded as an issue; the import
                            // still continues.
                            if (citation.CitationNumber.Trim() == string.Empty)
                            {
                                if (_importIssues != string.Empty)
                                {
                                    _importIssues += "\r\n\r\n";
                                }
                                _importIssues += "Citation Number is blank";
                            }
                        }
                        cCitation oCitation = null;
                        // The non-short-circuit | evaluates both operands, so Citations.Count()
                        // always runs. The citation row is looked up by number when the case has
                        // no citations yet or the citation is joining a similar-citation case.
                        if (oCase.Citations.Count() == 0 | ArrestingCaseExists)
                        {
                            oCitation = new cCitation(Globals.Database, Globals);
                            // Single quotes in the citation number are doubled to fit inside the
                            // SQL literal, so O'Hara is queried as O''Hara. A null number is
                            // queried as an empty string.
                            oCitation.Load("SELECT * FROM tblCitation WITH(NOLOCK) WHERE CitationNumber='" + (citation.CitationNumber ?? string.Empty).Replace("'", "''") + "'");
                            // With no row found, a new citation is created on the case. It is
                            // detached at once when the case is not being kept.
                            if (oCitation.CitationID == 0)
                            {
                                oCitation = oCase.Citations.CreateNew();
                                if (!CreateCase)
                                {
                                    oCitation.CaseID = 0;
                                }
                            }
                            else
                            {
                                // An existing citation with no case is attached to this case and
                                // saved. One that already belongs to another case is left alone,
                                // and a new citation is created on this case instead.
                                if (CreateCase)
                                {
                                    if (oCitation.CaseID == 0)
                                    {
                                        oCase.Citations.AddItemNoEvents(oCitation);
                                        oCitation.CaseID = oCase.CaseID;
                                        oCitation.Save();
                                    }
                                    else
                                    {
                                        oCitation = oCase.Citations.CreateNew();
                                    }
                                }
                                else
                                {
                                    // When the case is skipped, the citation's auto-docket entry
                                    // is deleted and it is detached from any case before saving.
                                    if (oCitation.CaseDocketID > 0)
                                    {
                                        oCitation.CitationAutoDocket().Delete(true);
                                        oCitation.CaseDocketID = 0;
                                    }
                                    oCitation.CaseID = 0;
                                    oCitation.Save();
                                }
                            }
                        }
                        else
                        {
                            // A case that already has citations reuses the one whose number
                            // matches exactly.
                            oCitation = oCase.Citations.FirstOrDefault(x => x.CitationNumber == citation.CitationNumber);
                        }

                        oCitation.CitationTifFileNameForCitationDataReader = citation.CitationTifFileName;
                        oCitation.CitationOtherImageFileNameForCitationDataReader = citation.CitationOtherImageFileName;

                        oCitation.ViolationDate = citation.ViolationDate;
                        // ViolationTime receives the full ViolationDate value, including its time
                        // part.
                        oCitation.ViolationTime = citation.ViolationDate;
                        oCitation.CitationNumber = citation.CitationNumber;
                        oCitation.CheckDigit = citation.CheckDigit;
                        oCitation.ViolationCityName = citation.ViolationCityName;
                        oCitation.ViolationLocation = citation.ViolationLocation;
                        oCitation.HazardousMaterials = citation.HazardousMaterials;
                        oCitation.AgencyID = AgencyID;
                        oCitation.JurisdictionID = JurisdictionID;
                        // intPlaintiff is reused as a scratch variable for TryParse, so
                        // non-numeric text such as "2019A" stores 0.
                        Int32.TryParse(citation.VehicleYear, out intPlaintiff);
                        oCitation.VehicleYear = intPlaintiff;
                        oCitation.VehicleMake = citation.VehicleMake;
                        oCitation.VehicleModel = citation.VehicleModel;
                        oCitation.VehicleStyle = citation.VehicleStyle;
                        oCitation.VehicleColor = citation.VehicleColor;
                        oCitation.VehicleTagNumber = citation.VehicleTagNumber;
                        oCitation.VehicleState = citation.VehicleState;
                        Int32.TryParse(citation.VehicleTagExpirationYear, out intPlaintiff);
                        oCitation.VehicleTagExpirationYear = intPlaintiff;
                        Int32.TryParse(citation.ActualSpeed, out intPlaintiff);
                        oCitation.ActualSpeed = intPlaintiff;
                        Int32.TryParse(citation.PostedSpeed, out intPlaintiff);
                        oCitation.PostedSpeed = intPlaintiff;
                        oCitation.AlcoholLevel = citation.BAC;
                        oCitation.CompanionCitation = citation.CompanionCitation;
                        oCitation.Crash = citation.Crash;
                        oCitation.CourtDate = citation.CourtDate;
                        oCitation.ParkingMeterNumber = citation.ParkingMeterNumber;
                        // Comments and OtherComments are joined by a space and trimmed, so an
                        // empty Comments leaves OtherComments unchanged.
                        oCitation.OtherComments = (citation.Comments + " " + citation.OtherComments).Trim();
                        oCitation.CitationServiceRawData = citation.RawImportData;
                        oCitation.CommercialVehicle = citation.CommercialVehicle;
                        oCitation.VehicleTrailerTagNumber = citation.VehicleTrailerTagNumber;
                        oCitation.DistanceFeet = citation.DistanceFeet;
                        oCitation.DistanceMiles = citation.DistanceMiles;
                        oCitation.DirectionN = citation.DirectionN;
                        oCitation.DirectionS = citation.DirectionS;
                        oCitation.DirectionE = citation.DirectionE;
                        oCitation.DirectionW = citation.DirectionW;
                        oCitation.OfNode = citation.OfNode;
                        oCitation.ViolationCarelessDriving = citation.ViolationCarelessDriving;
                        oCitation.ViolationDevice = citation.ViolationDevice;
                        oCitation.ViolationROW = citation.ViolationROW;
                        oCitation.ViolationLane = citation.ViolationLane;
                        oCitation.ViolationPassing = citation.ViolationPassing;
                        oCitation.ViolationChildRestraint = citation.ViolationChildRestraint;
                        oCitation.ViolationDUI = citation.ViolationDUI;
                        oCitation.ViolationSeatbelt = citation.ViolationSeatbelt;
                        oCitation.ViolationEquipment = citation.ViolationEquipment;
                        oCitation.ViolationTagExpired = citation.ViolationTagExpired;
                        oCitation.ViolationTagExpiredLess = citation.ViolationTagExpiredLess;
                        oCitation.ViolationTagExpiredMore = citation.ViolationTagExpiredMore;
                        oCitation.ViolationInsurance = citation.ViolationInsurance;
                        oCitation.ViolationDLExpired = citation.ViolationDLExpired;
                        oCitation.ViolationDLExpiredLess = citation.ViolationDLExpiredLess;
                        oCitation.ViolationDLExpiredMore = citation.ViolationDLExpiredMore;
                        oCitation.ViolationNoDL = citation.ViolationNoDL;
                        oCitation.ViolationSuspendedDL = citation.ViolationSuspendedDL;
                        oCitation.PropertyDamage = citation.PropertyDamage;
                        oCitation.PropertyDamageAmount = citation.PropertyDamageAmount;
                        oCitation.Injury = citation.Injury;
                        oCitation.SeriousInjury = citation.SeriousInjury;
                        oCitation.FatalInjury = citation.FatalInjury;
                        oCitation.MethodOfArrest = (short)citation.MethodOfArrest;
                        oCitation.CriminalCourtAppearanceRequired = citation.CriminalCourtAppearanceRequired;
                        oCitation.InfractionCourtAppearanceRequired = citation.InfractionCourtAppearanceRequired;
                        oCitation.ArrestDeliveredTo = citation.ArrestDeliveredTo;
                        oCitation.ArrestDeliveredDate = citation.ArrestDeliveredDate;
                        oCitation.DUILicenseSurrendered = citation.DUILicenseSurrendered;
                        oCitation.DUILicenseNotSurrenderedReason = citation.DUILicenseNotSurrenderedReason;
                        oCitation.DUITemporaryPermitEligible = citation.DUITemporaryPermitEligible;
                        oCitation.DUITemporaryPermitNotEligibleReason = citation.DUITemporaryPermitNotEligibleReason;
                        oCitation.DUIBAROffice = citation.DUIBAROffice;
                        oCitation.AggressiveDriver = citation.AggressiveDriver;
                        oCitation.CriminalIndicator = citation.CriminalIndicator;
                        oCitation.FineAmount = citation.FineAmount;
                        oCitation.Motorcycle = citation.Motorcycle;
                        oCitation.SixteenPassengerVehicle = citation.Passenger16;
                        oCitation.OfficerReExam = citation.OfficerReExam;
                        oCitation.DUIPassengerUnder18 = citation.DUIPassengerUnder18;
                        oCitation.GPSLatitude = citation.GPSLatitude;
                        oCitation.GPSLongitude = citation.GPSLongitude;
                        oCitation.SpeedMeasuringDevice = citation.SpeedMeasuringDevice;
                        oCitation.DLSeized = citation.DLSeized;
                        oCitation.OfficerDeliveryVerification = citation.OfficerDeliveryVerification;
                        oCitation.RoadType = citation.RoadCd;
                        // This first save gives the citation the ID that the charges use later.
                        // The completion fields set next are persisted by the second save after
                        // officer matching.
                        oCitation.Save();
                        oCitation.CompleteByUserID = oCitation.CreateByUserID;
                        oCitation.CompleteDate = DateTime.Now;

                        // A case that is still unnumbered here, such as a reused case or one that
                        // skipped the creation step, is given a number now.
                        if (oCase.CaseNumber.Trim().Length == 0)
                        {
                            oCase.CreateNewCase(_dataLayer.DataBase.GetCurrentDateTime(), false, 0, false, citation.CreatePendingCase);
                        }

                        // Officers are matched by trooper ID, badge, parsed name and agency. When
                        // there is no match, the citation stores the free text "full name badge"
                        // instead of an ID.
                        int intOfficerID = GetOfficer(citation.TrooperID, citation.OfficerBadgeNumber, citation.OfficerParsedFirstName(), citation.OfficerMiddleName, citation.OfficerParsedLastName(), AgencyID, false);
                        if (intOfficerID > 0)
                        {
                            oCitation.OfficerID = intOfficerID;
                        }
                        else
                        {
                            oCitation.OfficerInformation = citation.OfficerFullName() + " " + citation.OfficerBadgeNumber;
                        }
                        // The second officer follows the same rule, using the Officer2 fields.
                        int intOfficer2ID = GetOfficer(citation.Trooper2ID, citation.Officer2BadgeNumber, citation.Officer2ParsedFirstName(), citation.Officer2MiddleName, citation.Officer2ParsedLastName(), AgencyID, false);
                        if (intOfficer2ID > 0)
                        {
                            oCitation.Officer2ID = intOfficer2ID;
                        }
                        else
                        {
                            oCitation.Officer2Information = citation.Officer2FullName() + " " + citation.Officer2BadgeNumber;
                        }
                        oCitation.Save();

                        // Parties, charges and the issue logging run only when the case was
                        // neither reused as is nor skipped by charge level or court type.
                        if ((!NoCase) && (!skipCriminalCase) && (!skipCourtTypeCase))
                        {
                            // Defendant, plaintiff and officer parties are set up only when the
                            // citation is not joining a similar-citation case.
                            if (!ArrestingCaseExists)
                            {
                                intPlaintiff = 0;
                                int intDefendantID = 0;
                                // AddPartyToCase returns the defendant party ID. Its out value
                                // lands in intPlaintiff and is used below as the defendant's
                                // PartyAddressID.
                                intDefendantID = AddPartyToCase(oCase, citation, out intPlaintiff);
                                if (intDefendantID != 0)
                                {
                                    oCase.FirstDefendantID = intDefendantID;
                                }
                                oCase.FirstPlaintiffID = PlaintiffID;

                                // must have both a defendant and a plaintiff to add parties
                                oCase.Save(DateTime.Now);

                                // The defendant is added as DEF only if the case lacks it, so
                                // reimports do not duplicate it. The case style is recomputed and
                                // saved after the party is in place.
                                if (intDefendantID != 0)
                                {
                                    cCaseParty oCaseParty;
                                    if (oCase.CaseParties.GetByPartyIDCasePartyType(intDefendantID, "DEF") == null)
                                    {
                                        oCaseParty = oCase.CaseParties.CreateNew("DEF");
                                        oCaseParty.PartyID = intDefendantID;
                                        oCaseParty.Save();
                                    }
                                    else
                                    {
                                        oCaseParty = oCase.CaseParties.GetByPartyIDCasePartyType(intDefendantID, "DEF");
                                    }
                                    oCase.CaseStyle = oCase.GetCaseStyle;
                                    oCase.Save(DateTime.Now);

                                    // The address link is created when the defendant has none;
                                    // otherwise the first existing link is repointed to the new
                                    // address.
                                    if (intPlaintiff != 0)
                                    {
                                        if (oCaseParty.CasePartyAddresses.Count() == 0)
                                        {
                                            cCasePartyAddress oCasePartyAddress = oCaseParty.CasePartyAddresses.CreateNew();
                                            oCasePartyAddress.CasePartyID = oCaseParty.CasePartyID;

                                            oCasePartyAddress.PartyAddressID = intPlaintiff;
                                            oCasePartyAddress.Save();
                                        }
                                        else
                                        {
                                            oCaseParty.CasePartyAddresses.ElementAt(0).PartyAddressID = intPlaintiff;
                                            oCaseParty.CasePartyAddresses.ElementAt(0).Save();
                                        }
                                    }

                                    // The photo path is the outbox setting, the citation number
                                    // and this suffix joined with no separator, so the setting
                                    // must end with one. For example, "Photos\" and A100 give
                                    // "Photos\A100.DriverPhoto.jpg".
                                    string driverPhotoExtension = ".DriverPhoto.jpg";

                                    string strOutbox = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_Outbox");

                                    if (File.Exists(strOutbox + oCitation.CitationNumber + driverPhotoExtension))
                                    {
                                        // The image record is tied to the case and the defendant
                                        // party and saved before the photo file is added to it
                                        // under the "Driver Photo" label.
                                        cPartyImage oPartyImage = oCaseParty.Party.PartyImages.CreateNew();

                                        string[] arrfilename = new string[] { strOutbox + oCitation.CitationNumber + driverPhotoExtension };
                                            
                                        oPartyImage.CaseID = oCase.CaseID;
                                        oPartyImage.PartyID = oCaseParty.PartyID;
                                        oPartyImage.Save();
                                        oPartyImage.AddImage(arrfilename, "Driver Photo");
                                    }
                                }
                                else
                                {
                                    // Without a defendant, the case keeps no DEF party and the tag
                                    // number and state are recorded as an issue.
                                    if (_importIssues != string.Empty)
                                    {
                                        _importIssues += "\r\n\r\n";
                                    }
                                    _importIssues += "Could not Find Defendant with TagNumber= " + citation.VehicleTagNumber + " , TagState= " + citation.VehicleState;
                                }

                                // The plaintiff is added as PLTF once, only for a positive ID, and
                                // the case style is recomputed.
                                if (PlaintiffID > 0)
                                {
                                    if (oCase.CaseParties.GetByPartyIDCasePartyType(PlaintiffID, "PLTF") == null)
                                    {
                                        cCaseParty oCaseParty = oCase.CaseParties.CreateNew("PLTF");
                                        oCaseParty.PartyID = PlaintiffID;
                                        oCaseParty.Save();
                                    }
                                    else
                                    {
                                        cCaseParty oCaseParty = oCase.CaseParties.GetByPartyIDCasePartyType(PlaintiffID, "PLTF");
                                    }
                                    oCase.CaseStyle = oCase.GetCaseStyle;
                                    oCase.Save(DateTime.Now);
                                }
                                // A matched officer is added as an OFF party and set as both the
                                // sworn-by officer and the case officer. Otherwise the officer
                                // details are recorded as an issue.
                                if (intOfficerID > 0)
                                {
                                    if (oCase.CaseParties.GetByPartyIDCasePartyType(intOfficerID, "OFF") == null)
                                    {
                                        cCaseParty oCaseParty = oCase.CaseParties.CreateNew("OFF");
                                        oCaseParty.PartyID = intOfficerID;
                                        oCaseParty.Save();
                                    }
                                    else
                                    {
                                        cCaseParty oCaseParty = oCase.CaseParties.GetByPartyIDCasePartyType(intOfficerID, "OFF");
                                    }
                                    oCase.SwornByOfficerID = intOfficerID;
                                    oCase.OfficerID = intOfficerID;
                                    oCase.Save(DateTime.Now);
                                }
                                else
                                {
                                    if (_importIssues != string.Empty)
                                    {
                                        _importIssues += "\r\n\r\n";
                                    }
                                    _importIssues += "Could not Find Officer (" + citation.OfficerFullName() + ") with BadgeNumber=" + citation.OfficerBadgeNumber + ", TrooperID=" + citation.TrooperID;
                                }
                            }

                            cCaseCharge oCaseCharge = null;
                            // These settings map a charge status of void or approved to a
                            // configured initial charge status code.
                            string strInitialChargeStatusVoid = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_InitialChargeStatusVoid");
                            string strInitialChargeStatusApproved = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_InitialChargeStatusApproved");
                            string strInitialChargeStatus = string.Empty;

                            // Every CitationCharge becomes a new case charge. The DECLINED test is
                            // always true here, because declined citations have already returned.
                            if ((citation.Charges.Count > 0) && (citation.Status != "DECLINED"))
                            {
                                foreach (CitationCharge ccCharge in citation.Charges)
                                {
                                    // oStatute is cleared on each pass so that every charge looks
                                    // up its own statute rather than reusing the previous one.
                                    oStatute = null;
                                    oCaseCharge = oCase.CaseCharges.CreateNew();
                                    oCaseCharge.ArrestingCaseNumber = citation.ArrestingCaseNumber;
                                    oCaseCharge.ArrestDate = oCitation.ViolationDate.Date;
                                    oCaseCharge.OffenseDate = oCitation.ViolationDate;
                                    oCaseCharge.CitationID = oCitation.CitationID;
                                    // Without an arresting case number, the charge uses the
                                    // citation number, with "-" and the check digit appended when
                                    // one exists: A100 with check digit 7 gives A100-7.
                                    if (oCaseCharge.ArrestingCaseNumber.Trim().Length == 0)
                                    {
                                        if (oCitation.CheckDigit.Trim().Length == 0)
                                        {
                                            oCaseCharge.ArrestingCaseNumber = oCitation.CitationNumber;
                                        }
                                        else
                                        {
                                            oCaseCharge.ArrestingCaseNumber = oCitation.CitationNumber + "-" + oCitation.CheckDigit;
                                        }
                                    }
                                    
                                    // Void or approved statuses are compared case-insensitively
                                    // and used only when their setting is non-blank. Otherwise the
                                    // InitialChargeStatus/citationfiled lookup code is used, then
                                    // the court type default. If neither exists, the value left by
                                    // the previous charge is kept, since the variable lives
                                    // outside the loop.
                                    if (string.Compare(ccCharge.Status, "void", true) == 0 && strInitialChargeStatusVoid.Trim().Length > 0)
                                    {
                                        strInitialChargeStatus = strInitialChargeStatusVoid;
                                    }
                                    else if (string.Compare(ccCharge.Status, "approved", true) == 0 && strInitialChargeStatusApproved.Trim().Length > 0)
                                    {
                                        strInitialChargeStatus = strInitialChargeStatusApproved;
                                    }
                                    else
                                    {
                                        cLookup oLookup = Globals.Lookups.GetByLookupGroupLookupKey("InitialChargeStatus", "citationfiled");
                                        if (oLookup != null)
                                        {
                                            strInitialChargeStatus = oLookup.Code;
                                        }
                                        else if (oCase.CourtType != null)
                                        {
                                            strInitialChargeStatus = oCase.CourtType.DefaultInitialChargeStatus;
                                        }
                                    }
                                    oCaseCharge.InitialChargeStatus = strInitialChargeStatus;

                                    string StatuteDescription = "";
                                    if (oStatute == null)
                                    {
                                        // Each charge's statute is found from its section and
                                        // description only, and that description is kept in case
                                        // no statute matches.
                                        oStatute = GetStatute(ccCharge.StatuteSection, ccCharge.StatuteDescription, "", "", AgencyID);
                                        StatuteDescription = ccCharge.StatuteDescription;
                                    }

                                    int StatuteID = 0;
                                    if (oStatute != null)
                                    {
                                        StatuteID = oStatute.StatuteID;
                                    }

                                    // The charges fill in the court type only while it is still 0,
                                    // using the statute's default and otherwise the resolved
                                    // CourtTypeID.
                                    if (oCase.CourtTypeID == 0)
                                    {
                                        if ((oStatute != null) && (oStatute.DefaultCourtTypeID > 0))
                                        {
                                            oCase.CourtTypeID = oStatute.DefaultCourtTypeID;
                                            oCase.Save(DateTime.Now);
                                        }
                                        else
                                        {
                                            oCase.CourtTypeID = CourtTypeID;
                                            oCase.Save(DateTime.Now);
                                        }
                                    }
                                    // The case type is taken from the statute only while it is
                                    // still 0, so the first charge with a default decides it.
                                    if ((oStatute != null) && (oStatute.DefaultCaseTypeID > 0) && (oCase.CaseTypeID == 0))
                                    {
                                        oCase.CaseTypeID = oStatute.DefaultCaseTypeID;
                                        oCase.Save(DateTime.Now);
                                    }

                                    oCaseCharge.InitialStatuteID = StatuteID;
                                    oCaseCharge.StatuteID = StatuteID;

                                    if (oStatute == null)
                                    {
                                        oCaseCharge.InitialStatuteDescription = StatuteDescription;
                                    }
                                    else
                                    {
                                        oCaseCharge.InitialStatuteDescription = oStatute.StatuteShortDescription;
                                    }
                                    oCaseCharge.ArrestingAgencyID = AgencyID;

                                    // A zero fine on the citation leaves the charge's own fine
                                    // amount untouched.
                                    if (oCitation.FineAmount != 0.00M)
                                    {
                                        oCaseCharge.FineAmount = oCitation.FineAmount;
                                    }

                                    oCaseCharge.Save(DateTime.Now);
                                    oCaseCharge.CitationID = oCitation.CitationID;

                                    // The construction-zone and school-zone settings name a
                                    // citation field to fill from each charge. Because the same
                                    // field is written on every pass, the last charge's value is
                                    // what remains.
                                    string strConstructionZoneFieldName = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_ConstructionZoneFieldName");
                                    if (strConstructionZoneFieldName.Trim().Length > 0)
                                    {
                                        oCitation.set_FieldByName(strConstructionZoneFieldName, ccCharge.ConstructionZone);
                                        oCitation.Save();
                                    }

                                    string strSchoolZoneFieldName = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_SchoolZoneFieldName");
                                    if (strSchoolZoneFieldName.Trim().Length > 0)
                                    {
                                        oCitation.set_FieldByName(strSchoolZoneFieldName, ccCharge.SchoolZone);
                                        oCitation.Save();
                                    }
                                    // The case is saved after each charge, so the charges already
                                    // processed stay stored if a later one fails.
                                    oCase.Save(DateTime.Now);
                                }
                            }
                            else
                            {
                                // With no charge list, a single charge is built. The first
                                // existing charge is reused unless the case has none or the
                                // citation is joining a similar-citation case; | again evaluates
                                // both sides.
                                if (oCase.CaseCharges.Count() == 0 | ArrestingCaseExists)
                                {
                                    oCaseCharge = oCase.CaseCharges.CreateNew();
                                }
                                else
                                {
                                    oCaseCharge = (cCaseCharge)oCase.CaseCharges.GetFirstItemInCollection();
                                }

                                oCaseCharge.ArrestDate = oCitation.ViolationDate.Date;
                                oCaseCharge.ArrestingCaseNumber = citation.ArrestingCaseNumber;
                                oCaseCharge.OffenseDate = oCitation.ViolationDate;
                                oCaseCharge.CitationID = oCitation.CitationID;
                                // This overwrites the arresting case number set two lines above
                                // with number-checkdigit. An empty check digit gives a trailing
                                // dash, such as "A100-".
                                oCaseCharge.ArrestingCaseNumber = oCitation.CitationNumber + "-" + oCitation.CheckDigit;
                                oCaseCharge.ComplaintNumber = citation.ComplaintNumber;
                                // Here the status is read from the citation itself rather than
                                // from a charge, with the same fallbacks as in the loop.
                                if (string.Compare(citation.Status, "void", true) == 0 && strInitialChargeStatusVoid.Trim().Length > 0)
                                {
                                    strInitialChargeStatus = strInitialChargeStatusVoid;
                                }
                                else if (string.Compare(citation.Status, "approved", true) == 0 && strInitialChargeStatusApproved.Trim().Length > 0)
                                {
                                    strInitialChargeStatus = strInitialChargeStatusApproved;
                                }
                                else
                                {
                                    cLookup oLookup = Globals.Lookups.GetByLookupGroupLookupKey("InitialChargeStatus", "citationfiled");
                                    if (oLookup != null)
                                    {
                                        strInitialChargeStatus = oLookup.Code;
                                    }
                                    else if (oCase.CourtType != null)
                                    {
                                        strInitialChargeStatus = oCase.CourtType.DefaultInitialChargeStatus;
                                    }
                                }
                                oCaseCharge.InitialChargeStatus = strInitialChargeStatus;

                                // first charge only
                                if (oStatute == null)
                                {
                                    // A statute already chosen while building the case is reused;
                                    // only when there is none is it looked up from the citation's
                                    // statute fields.
                                    oStatute = GetStatute(citation.StatuteNumber, citation.StatuteDescription, citation.StateStatuteNum, citation.ViolationCode, AgencyID);
                                }
                                int StatuteID = 0;
                                if (oStatute != null)
                                {
                                    StatuteID = oStatute.StatuteID;
                                }

                                // Unlike the multi-charge loop, the statute's default court type
                                // and case type here replace the case values even when they are
                                // already set.
                                if ((oStatute != null) && (oStatute.DefaultCourtTypeID > 0))
                                {
                                    oCase.CourtTypeID = oStatute.DefaultCourtTypeID;
                                    oCase.Save(DateTime.Now);
                                }
                                else
                                {
                                    oCase.CourtTypeID = CourtTypeID;
                                    oCase.Save(DateTime.Now);
                                }
                                if ((oStatute != null) && (oStatute.DefaultCaseTypeID > 0))
                                {
                                    oCase.CaseTypeID = oStatute.DefaultCaseTypeID;
                                    oCase.Save(DateTime.Now);
                                }

                                oCaseCharge.InitialStatuteID = StatuteID;
                                oCaseCharge.StatuteID = StatuteID;

                                if (oStatute == null)
                                {
                                    oCaseCharge.InitialStatuteDescription = citation.StatuteDescription;
                                }
                                else
                                {
                                    oCaseCharge.InitialStatuteDescription = oStatute.StatuteShortDescription;
                                }
                                oCaseCharge.ArrestingAgencyID = AgencyID;

                                if (oCitation.FineAmount != 0.00M)
                                {
                                    oCaseCharge.FineAmount = oCitation.FineAmount;
                                }

                                oCaseCharge.Save(DateTime.Now);
                                oCaseCharge.CitationID = oCitation.CitationID;
                            }

                            // When TCATSHasErrors is set, ValidateCitationForTCATS is switched on
                            // and saved.
                            if (oCitation.TCATSHasErrors)
                            {
                                oCitation.ValidateCitationForTCATS = true;
                                oCitation.Save();
                            }

                            // The officer and statute match logs pass the _officerRule and
                            // _statuteRule fields, which are not set in this method.
                            WriteLog("Officer Match for Case(ID=" + oCase.CaseID.ToString() + " #=" + oCase.CaseNumber + ") Citation #: " + citation.CitationNumber, _officerRule, "", ActionResultType.INFORMATION);
                            WriteLog("Statute Match for Case(ID=" + oCase.CaseID.ToString() + " #=" + oCase.CaseNumber + ") Citation #: " + citation.CitationNumber, _statuteRule, "", ActionResultType.INFORMATION);
                            // The collected issues are stored on the record as ImportErrors and
                            // logged with their blank-line separators replaced by "|".
                            if (_importIssues != string.Empty)
                            {
                                citation.ImportErrors = _importIssues;
                                WriteLog("Import Issues for Case(ID=" + oCase.CaseID.ToString() + " #=" + oCase.CaseNumber + ") Citation #: " + citation.CitationNumber, "", " Issues=" + _importIssues.Replace("\r\n\r\n", "|"), ActionResultType.WARNING);
                            }
                        }

                        // Images are processed on every path that reaches this point, including
                        // skipped and reused cases.
                        ProcessCitationImage(oCitation, oCase);
                        ProcessOtherCitationImages(oCitation, oCase);

                        // A CourtDate of DateTime.MinValue means no court date, so no event is
                        // considered.
                        if (citation.CourtDate != DateTime.MinValue)
                        {
                            string strSkipAutoSchedule = CitationServiceSettingSingleton.GetInstance().GetServiceSetting("skipautoschedule");
                            bool boolSkipAutoSchedule = false;
                            bool.TryParse(strSkipAutoSchedule, out boolSkipAutoSchedule);
                            int iEventTypeID;
                            Int32.TryParse(CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_EventTypeID"), out iEventTypeID);
                            // Scheduling runs unless skipautoschedule is true, but a positive
                            // DAOPrefix_EventTypeID forces it. For example, skip true with type 0
                            // does nothing, while skip true with type 5 calls
                            // CheckAndSetEventIfNeeded with 5 even if the case already has events.
                            if ((!boolSkipAutoSchedule) || (iEventTypeID > 0))
                            {

                                if ((oCase.CaseEvents == null) || (oCase.CaseEvents.Count() == 0) || (iEventTypeID > 0))
                                {
                                    oCase.CheckAndSetEventIfNeeded(citation.CourtDate, iEventTypeID);
                                }
                            }
                        }
                        // The case number is copied back only for a case that was kept.
                        if (CreateCase)
                        {
                            citation.CaseNumber = oCase.CaseNumber;
                        }
                        // Marking the record with 2 and saving it is the last step, so a failure
                        // earlier in the try block leaves the record's stored ready state
                        // unchanged.
                        citation.ReadyToProcess = 2;
                        SaveCitationImportRecord(citation);
                    }
                    catch (Exception exc)
                    {
                        // if the calling classes are going to destroy the BusinessEntity we cannot simply blindly destroy it.  Wrap the exception.
                        throw new Exception("Import Citation Exception For Citation #: " + citation.CitationNumber, exc);
                    }
                    finally
                    {
                        // The finally block disposes the case on every exit from the try block,
                        // including the duplicate returns and wrapped exceptions. The declined
                        // return happens before any case exists.
                        if (oCase != null)
                        {
                            oCase.Dispose();
                        }
                    }
                    // Reached only after a full import; duplicates return true earlier and
                    // declined citations return false.
                    return true;
            }
            #endregion
    
    }
}
