/*
 * Attaches imported citation images to case dockets, moves the image files into a configured
 * outbox folder, and resolves the officer party ID for a citation. ProcessCitationImage and
 * ProcessOtherCitationImages both pass each source file to CheckToMoveImageFileToOutBox after
 * attaching it, and all three append their failures to the shared _importIssues text. Officer
 * lookup goes through GetOfficer, which tries lookups that take the agency, then lookups that
 * ignore it, then can create a new officer party, stopping at the first nonzero party ID. Each
 * rule that matches writes its name to the shared _officerRule field, which GetOfficer resets to
 * "NoMatch" at the start of every lookup.
 */
using System;
using System.ComponentModel;
using System.Data.SqlClient;
using System.IO;
using System.Linq;
using System.Web.Script.Serialization;
using FENRIZA.Court.Business;
using FENRIZA.SharedRemoting;
using RalvaTor;
using WinSCP;

namespace CitationDataReader
{
    public partial class CitationImport : IDisposable
    {
        /// <summary>
        /// Attaches the citation's main image file to its auto docket or, when no file name is
        /// given, may add a default citation image to the new case instead. Only names ending in
        /// .tif or .pdf are attached; a file with any other extension still goes through the PDF/A
        /// check, the count refresh and the save of the auto docket, and is moved to the outbox.
        /// Errors from AddCitationImageToCase are recorded in _importIssues rather than thrown.
        /// </summary>
        private void ProcessCitationImage(cCitation cit, cCase newCase)
        {
            //First make sure the tif file is there
            if (cit.CitationTifFileNameForCitationDataReader.Trim().Length == 0)
            {
                // The default image is added when the system is not a muni system, or when the
                // court type description contains "parking" in any letter case; a muni case that
                // is not parking and has no file gets no image.
                if (!Globals.Settings.MuniSystem || newCase.CourtType.CourtTypeDescription.Trim().ToLower()
                    .IndexOf("parking") > -1)
                {
                    //Verify muni setting or citation is parking
                    //Copy the empty summons image to the case
                    try
                    {
                        newCase.AddCitationImageToCase();
                    }
                    catch (Exception exception)

                    {
                        // A blank line separates issues, but only once there is already text, so
                        // the first message does not start with line breaks.
                        if (_importIssues != string.Empty)
                        {
                            _importIssues += "\r\n\r\n";
                        }

                        _importIssues += "Could not add citation image to the case due to error: " + exception;
                    }
                }
            }
            else
            {
                // With no auto docket nothing is attached, but the file is still moved to the
                // outbox below.
                if (cit.CitationAutoDocket() != null)
                {
                    // The extension test is case-insensitive, so "X.TIF" and "x.tif" both take
                    // this branch.
                    if (cit.CitationTifFileNameForCitationDataReader.ToLower().EndsWith(".tif"))
                    {
                        cit.CitationAutoDocket()
                            .AddTiffDocument(cit.CitationTifFileNameForCitationDataReader, 1); // add as TIFF image
                    }
                    else if (cit.CitationTifFileNameForCitationDataReader.ToLower().EndsWith(".pdf"))
                    {
                        // add as PDF image

                        //create document object
                        var pdfDocument = cit.CitationAutoDocket().get_Documents(0).CreateNew();

                        // The new document points back to the auto docket through its ID and table
                        // name.
                        pdfDocument.SourceTableID = cit.CitationAutoDocket().ID;
                        pdfDocument.SourceTableName = cit.CitationAutoDocket().GetTableName;
                        pdfDocument.DocumentSequence = 1;
                        // PageSequence comes from the count of the docket's document list as read
                        // here, before the first Save below.
                        pdfDocument.PageSequence = cit.CitationAutoDocket().get_Documents(1).Count();
                        pdfDocument.DocumentExtension = "pdf";

                        // The record is saved, given its image path, and saved again; SaveImage,
                        // which takes in the source file, is the last step and runs only after
                        // both saves have returned.
                        pdfDocument.Save();
                        pdfDocument.SetImagePath();
                        pdfDocument.Save();
                        pdfDocument.SaveImage(cit.CitationTifFileNameForCitationDataReader, true, true);
                    }

                    // After either kind of attachment, the document list gets the PDF/A check,
                    // DocumentCount is refreshed from the list, the icon is updated, and the final
                    // save stores the count and icon.
                    cit.CitationAutoDocket().get_Documents(1).CheckConvertForPDFA(false);
                    cit.CitationAutoDocket().DocumentCount = cit.CitationAutoDocket().get_Documents(1).Count();
                    cit.CitationAutoDocket().UpdateDocketIcon();
                    cit.CitationAutoDocket().Save();
                }

                //Move the citation file to the output images folder
                CheckToMoveImageFileToOutBox(cit.CitationTifFileNameForCitationDataReader);
            }
        }

        /// <summary>
        /// Files an additional citation image, such as a notice, on a new case docket whose code is
        /// chosen from service settings by markers in the file name, then moves the file to the
        /// outbox. Does nothing when the other-image file name is null or empty. When the citation
        /// already points at a docket that holds no documents, the citation is repointed to the new
        /// docket and, if configured, the old one is deleted.
        /// </summary>
        private void ProcessOtherCitationImages(cCitation cit, cCase newCase)
        {
            if (!string.IsNullOrEmpty(cit.CitationOtherImageFileNameForCitationDataReader))
            {
                // A configured _OtherImageDocketCode is used for every file; each marker check
                // below runs only while the code is still empty, so the first nonempty setting
                // found is kept.
                var otherImageDocketCode = CitationServiceSettingSingleton.GetInstance()
                    .GetServiceSetting(DAOPrefix + "_OtherImageDocketCode");

                // Markers are case-sensitive substring tests. A name containing "_FN_1" also
                // contains "_FN_", so the plain first, second and court notice settings are always
                // tried before the numbered ones. Example: "A_SN_2.pdf" with an empty
                // _SecondNoticeDocketCode falls through to _SecondNoticeDocketCodeV2.
                if (otherImageDocketCode.Length == 0 &&
                    cit.CitationOtherImageFileNameForCitationDataReader.Contains("_FN_"))
                {
                    otherImageDocketCode = CitationServiceSettingSingleton.GetInstance()
                        .GetServiceSetting(DAOPrefix + "_FirstNoticeDocketCode");
                }

                if (otherImageDocketCode.Length == 0 &&
                    cit.CitationOtherImageFileNameForCitationDataReader.Contains("_SN_"))
                {
                    otherImageDocketCode = CitationServiceSettingSingleton.GetInstance()
                        .GetServiceSetting(DAOPrefix + "_SecondNoticeDocketCode");
                }

                if (otherImageDocketCode.Length == 0 &&
                    cit.CitationOtherImageFileNameForCitationDataReader.Contains("_CN_"))
                {
                    otherImageDocketCode = CitationServiceSettingSingleton.GetInstance()
                        .GetServiceSetting(DAOPrefix + "_CourtNoticeDocketCode");
                }

                // The numbered variants start here; each applies only if every setting tried
                // before it produced an empty code.
                if (otherImageDocketCode.Length == 0 &&
                    cit.CitationOtherImageFileNameForCitationDataReader.Contains("_FN_1"))
                {
                    otherImageDocketCode = CitationServiceSettingSingleton.GetInstance()
                        .GetServiceSetting(DAOPrefix + "_FirstNoticeDocketCodeV1");
                }

                if (otherImageDocketCode.Length == 0 &&
                    cit.CitationOtherImageFileNameForCitationDataReader.Contains("_SN_1"))
                {
                    otherImageDocketCode = CitationServiceSettingSingleton.GetInstance()
                        .GetServiceSetting(DAOPrefix + "_SecondNoticeDocketCodeV1");
                }

                if (otherImageDocketCode.Length == 0 &&
                    cit.CitationOtherImageFileNameForCitationDataReader.Contains("_CN_1"))
                {
                    otherImageDocketCode = CitationServiceSettingSingleton.GetInstance()
                        .GetServiceSetting(DAOPrefix + "_CourtNoticeDocketCodeV1");
                }

                if (otherImageDocketCode.Length == 0 &&
                    cit.CitationOtherImageFileNameForCitationDataReader.Contains("_FN_2"))
                {
                    otherImageDocketCode = CitationServiceSettingSingleton.GetInstance()
                        .GetServiceSetting(DAOPrefix + "_FirstNoticeDocketCodeV2");
                }

                if (otherImageDocketCode.Length == 0 &&
                    cit.CitationOtherImageFileNameForCitationDataReader.Contains("_SN_2"))
                {
                    otherImageDocketCode = CitationServiceSettingSingleton.GetInstance()
                        .GetServiceSetting(DAOPrefix + "_SecondNoticeDocketCodeV2");
                }

                if (otherImageDocketCode.Length == 0 &&
                    cit.CitationOtherImageFileNameForCitationDataReader.Contains("_CN_2"))
                {
                    otherImageDocketCode = CitationServiceSettingSingleton.GetInstance()
                        .GetServiceSetting(DAOPrefix + "_CourtNoticeDocketCodeV2");
                }

                if (otherImageDocketCode.Length == 0 &&
                    cit.CitationOtherImageFileNameForCitationDataReader.Contains("_FN_3"))
                {
                    otherImageDocketCode = CitationServiceSettingSingleton.GetInstance()
                        .GetServiceSetting(DAOPrefix + "_FirstNoticeDocketCodeV3");
                }

                if (otherImageDocketCode.Length == 0 &&
                    cit.CitationOtherImageFileNameForCitationDataReader.Contains("_SN_3"))
                {
                    otherImageDocketCode = CitationServiceSettingSingleton.GetInstance()
                        .GetServiceSetting(DAOPrefix + "_SecondNoticeDocketCodeV3");
                }

                if (otherImageDocketCode.Length == 0 &&
                    cit.CitationOtherImageFileNameForCitationDataReader.Contains("_CN_3"))
                {
                    otherImageDocketCode = CitationServiceSettingSingleton.GetInstance()
                        .GetServiceSetting(DAOPrefix + "_CourtNoticeDocketCodeV3");
                }

                // If the chosen code is empty or unknown, dc is null or has no positive ID, and
                // the docket is created with DocketCodeID 0.
                var dc = Globals.DocketCodes.GetByDocketCode(otherImageDocketCode);
                var docketCodeId = dc != null && dc.DocketCodeID > 0 ? dc.DocketCodeID : 0;

                // create other citation docket
                var newDocket = newCase.CaseDockets.CreateNew();
                newDocket.DocketCodeID = docketCodeId;
                // The docket date is the current date from Globals with the time part dropped.
                newDocket.DocketDate = Globals.GetCurrentDateTime.Date;
                // Without a valid code the docket gets fixed text; otherwise it takes the docket
                // code's own text, which is why dc is only dereferenced in the else branch.
                if (newDocket.DocketCodeID <= 0)
                {
                    newDocket.DocketText = "ADDITIONAL CITATION IMAGES";
                }
                else
                {
                    newDocket.DocketText = dc.DocketText;
                }

                // The docket is saved before any document is attached, and the PDF document below
                // takes its SourceTableID from newDocket.ID after this save.
                newDocket.Save();

                if (cit.CitationOtherImageFileNameForCitationDataReader.ToLower().EndsWith(".tif"))
                {
                    newDocket.AddTiffDocument(cit.CitationOtherImageFileNameForCitationDataReader, 1);    // add as TIFF image
                }
                else if (cit.CitationOtherImageFileNameForCitationDataReader.ToLower().EndsWith(".pdf")) // add as PDF image
                {
                    //create document object
                    var pdfDocument = newDocket.get_Documents(0).CreateNew();

                    pdfDocument.SourceTableID = newDocket.ID;
                    pdfDocument.SourceTableName = newDocket.GetTableName;
                    pdfDocument.DocumentSequence = 1;
                    // Here the page sequence is fixed at 1, whereas the main-image path derives it
                    // from the docket's existing document count.
                    pdfDocument.PageSequence = 1;
                    pdfDocument.DocumentExtension = "pdf";

                    pdfDocument.Save();
                    pdfDocument.SetImagePath();
                    pdfDocument.Save();
                    pdfDocument.SaveImage(cit.CitationOtherImageFileNameForCitationDataReader, true, true);
                }

                // As with the main image, the documents get the PDF/A check, the count and icon
                // are refreshed, and a final save stores them.
                newDocket.get_Documents(1).CheckConvertForPDFA(false);
                newDocket.DocumentCount = newDocket.get_Documents(0).Count();
                newDocket.SetDocketIcon();
                newDocket.Save();

                //Move the citation file to the output images folder
                CheckToMoveImageFileToOutBox(cit.CitationOtherImageFileNameForCitationDataReader);

                //If this setting is on, delete the original first notice & update the citationorigdocketid 
                if (cit.CaseDocketID > 0)
                {
                    // The original docket is looked up on the citation's parent case, not on
                    // newCase.
                    var origdocket = cit.ParentCase.CaseDockets.GetByCaseDocketID(cit.CaseDocketID);

                    // Only an original docket with no documents is replaced; one that already
                    // holds an image stays linked to the citation and is kept.
                    if (origdocket.DocumentCount == 0)
                    {
                        // The flag stays false when the setting is missing or not a valid bool, so
                        // deletion happens only for a value TryParse reads as true, such as
                        // "True".
                        var deleteOriginalAutoDocketWithNoImage = false;
                        bool.TryParse(CitationServiceSettingSingleton.GetInstance()
                            .GetServiceSetting(DAOPrefix + "_DeleteOriginalAutoDocketWithNoImage"), out deleteOriginalAutoDocketWithNoImage);

                        // The citation is repointed and saved before any deletion, so even with
                        // deletion off the citation refers to the docket that carries the image.
                        cit.CaseDocketID = newDocket.CaseDocketID;    //set the autodocketid to the new docket
                        cit.Save();
                        if (deleteOriginalAutoDocketWithNoImage)
                        {
                            origdocket.Delete(true);
                        }
                    }
                }

            }
        }

        /// <summary>
        /// Moves a processed image file into the folder named by the _OutBox service setting,
        /// adding a timestamp suffix when a file of that name is already there. Nothing happens
        /// when the path has no backslash or ends in one, the outbox setting is blank, or the
        /// source file is missing. A failed move is logged and recorded in _importIssues, and the
        /// file stays where it was.
        /// </summary>
        private void CheckToMoveImageFileToOutBox(string filePath)
        {
            var outBoxPath = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_OutBox");

            //Move the citation tif file to the output images folder
            var iFileName = filePath.LastIndexOf(@"\") + 1;

            // iFileName is where the name after the last backslash starts. Example:
            // "C:\in\abc.tif" gives 6, so fileOnly is "abc.tif"; a path with no backslash gives 0
            // and is skipped.
            if (iFileName > 0 && iFileName < filePath.Length)
            {
                if (!string.IsNullOrWhiteSpace(outBoxPath))
                {
                    var fileOnly = filePath.Substring(iFileName);

                    if (File.Exists(filePath) && !string.IsNullOrWhiteSpace(fileOnly))
                    {
                        // Only the file name is kept, so the file lands directly in the outbox
                        // folder whatever folder it came from.
                        outBoxPath = Path.Combine(outBoxPath, fileOnly);

                        if (!File.Exists(outBoxPath))
                        {
                            try
                            {
                                // If this throws, the file stays at filePath and the error is
                                // recorded below.
                                File.Move(filePath, outBoxPath);
                            }
                            catch (Exception ex11)
                            {
                                WriteLog("Move image file", "filePath: " + filePath + " outBoxPath: " + outBoxPath,
                                    ex11.ToString(), ActionResultType.ERROR);

                                if (_importIssues != string.Empty)
                                {
                                    _importIssues += "\r\n\r\n";
                                }

                                _importIssues += "Could not move citation image to outbox due to error: " + ex11;
                            }
                        }
                        else if (filePath.ToLower() != outBoxPath.ToLower())
                        {
                            // This branch runs when the outbox already has a file of that name and
                            // the source is a different path, compared case-insensitively; if
                            // filePath already is that outbox file, nothing is moved.
                            var ext = "";

                            if (outBoxPath.LastIndexOf(".") > -1)
                            {
                                // The extension is the text from the last dot to the end and is
                                // taken out so the timestamp can go before it. Example:
                                // "C:\out\abc.tif" becomes "C:\out\abc_<MMddyy_HHmmss>.tif"; a
                                // path with no dot just gets the suffix appended.
                                ext = outBoxPath.Substring(outBoxPath.LastIndexOf("."),
                                    outBoxPath.Length -
                                    outBoxPath.LastIndexOf("."));
                                outBoxPath = outBoxPath.Replace(ext, "");
                            }

                            // The suffix is local time to the second in the pattern
                            // _MMddyy_HHmmss.
                            outBoxPath = outBoxPath + DateTime.Now.ToString("_MMddyy_HHmmss") + ext;

                            try
                            {
                                File.Move(filePath, outBoxPath);
                            }
                            catch (Exception ex)
                            {
                                // Logged as an ERROR action and also appended to _importIssues
                                // with the same blank-line separator used elsewhere.
                                WriteLog("Move image file", "filePath: " + filePath + " outBoxPath: " + outBoxPath,
                                    ex.ToString(), ActionResultType.ERROR);

                                if (_importIssues != string.Empty)
                                {
                                    _importIssues += "\r\n\r\n";
                                }

                                _importIssues += "Could not move citation image to outbox due to error: " + ex;
                            }
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Tries officer lookups that take the agency ID, in a fixed order:
        /// GetOfficerByECitationMapField, then badge with full name, badge with first initial, and
        /// badge with last name, returning the first nonzero party ID. Each match sets _officerRule
        /// to that rule's name; with no match it returns 0 and leaves _officerRule unchanged.
        /// </summary>
        private int GetOfficerForAgency(int AgencyID, string officerId, string officerBadgeNumber, string officerLastName, string officerFirstName)
        {
            var officer = 0;

            if (officer == 0)
            {
                // officerId is compared by GetOfficerByECitationMapField against both the map
                // field and the state ID number, and that lookup can fall back to officers of
                // other agencies.
                officer = GetOfficerByECitationMapField(AgencyID, officerId);
                if (officer > 0)
                {
                    _officerRule = "GetOfficerByECitationMapField";
                }
            }

            if (officer == 0)
            {
                officer = GetOfficerByAgencyAndActiveBadgeNumberAndLastNameAndFirstName(AgencyID,
                    officerBadgeNumber, officerLastName, officerFirstName);
                if (officer > 0)
                {
                    _officerRule = "GetOfficerByAgencyAndActiveBadgeNumberAndLastNameAndFirstName";
                }
            }

            // Each rule runs only if every rule before it returned 0, so the earliest matching
            // rule decides the officer.
            if (officer == 0)
            {
                officer = GetOfficerByAgencyAndActiveBadgeNumberAndLastNameAndFirstInitial(AgencyID,
                officerBadgeNumber, officerLastName, officerFirstName);
                if (officer > 0)
                {
                    _officerRule = "GetOfficerByAgencyAndActiveBadgeNumberAndLastNameAndFirstInitial";
                }
            }


            if (officer == 0)
            {
                officer = GetOfficerByAgencyAndActiveBadgeNumberAndLastName(AgencyID,
                officerBadgeNumber, officerLastName);
                if (officer > 0)
                {
                    _officerRule = "GetOfficerByAgencyAndActiveBadgeNumberAndLastName";
                }
            }


            return officer;
        }

        /// <summary>
        /// Same cascade as the overload above, taking the ID from TrooperID and the names from the
        /// citation's parsed officer first and last names.
        /// </summary>
        private int GetOfficerForAgency(CitationEntity citation, int AgencyID)
        {
            var officer = 0;

            if (officer == 0)
            {
                officer = GetOfficerByECitationMapField(AgencyID, citation.TrooperID);
                if (officer > 0)
                {
                    _officerRule = "GetOfficerByECitationMapField";
                }
            }

            if (officer == 0)
            {
                officer = GetOfficerByAgencyAndActiveBadgeNumberAndLastNameAndFirstName(AgencyID,
                    citation.OfficerBadgeNumber, citation.OfficerParsedLastName(), citation.OfficerParsedFirstName());
                if (officer > 0)
                {
                    _officerRule = "GetOfficerByAgencyAndActiveBadgeNumberAndLastNameAndFirstName";
                }
            }

            if (officer == 0)
            {
                officer = GetOfficerByAgencyAndActiveBadgeNumberAndLastNameAndFirstInitial(AgencyID,
                citation.OfficerBadgeNumber, citation.OfficerParsedLastName(), citation.OfficerParsedFirstName());
                if (officer > 0)
                {
                    _officerRule = "GetOfficerByAgencyAndActiveBadgeNumberAndLastNameAndFirstInitial";
                }
            }


            if (officer == 0)
            {
                officer = GetOfficerByAgencyAndActiveBadgeNumberAndLastName(AgencyID,
                citation.OfficerBadgeNumber, citation.OfficerParsedLastName());
                if (officer > 0)
                {
                    _officerRule = "GetOfficerByAgencyAndActiveBadgeNumberAndLastName";
                }
            }


            return officer;
        }

        /// <summary>
        /// Officer lookups that ignore the agency: badge with first and last name, then badge
        /// alone, then first and last name alone. The whole cascade is skipped, returning 0, when
        /// the requireofficeragencymatch setting reads as true.
        /// </summary>
        private int GetOfficerNonAgency(string officerBadgeNumber, string officerLastName, string officerFirstName)
        {
            var officer = 0;

            // A missing setting becomes "", which TryParse rejects, leaving the flag false so the
            // lookups still run. Example: " TRUE " trims and lowercases to "true" and turns them
            // off.
            var requireAgencyMatch = (CitationServiceSettingSingleton.GetInstance().GetServiceSetting("requireofficeragencymatch") ?? "").Trim().ToLower();

            var requireAgencyMatchFound = false;

            bool.TryParse(requireAgencyMatch, out requireAgencyMatchFound);

            if (requireAgencyMatchFound == false)
            {
                if (officer == 0)
                {
                    officer = GetOfficerByActiveBadgeNumberAndLastNameAndFirstName(
                    officerBadgeNumber, officerLastName, officerFirstName);

                    if (officer > 0)
                    {
                        _officerRule = "GetOfficerByActiveBadgeNumberAndLastNameAndFirstName";
                    }
                }


                if (officer == 0)
                {
                    // Badge alone is tried before the name-only rule, so an active badge match is
                    // preferred over a match on names only.
                    officer = GetOfficerByActiveBadgeNumber(
                    officerBadgeNumber);

                    if (officer > 0)
                    {
                        _officerRule = "GetOfficerByActiveBadgeNumber";
                    }
                }


                if (officer == 0)
                {
                    officer = GetOfficerByActiveLastNameAndFirstName(
                    officerLastName, officerFirstName);

                    if (officer > 0)
                    {
                        _officerRule = "GetOfficerByActiveLastNameAndFirstName";
                    }
                }
            }

            return officer;
        }

        /// <summary>
        /// Same cascade as the overload above, with badge and parsed names taken from the citation.
        /// </summary>
        private int GetOfficerNonAgency(CitationEntity citation)
        {
            var officer = 0;

            var requireAgencyMatch = (CitationServiceSettingSingleton.GetInstance().GetServiceSetting("requireofficeragencymatch") ?? "").Trim().ToLower();

            var requireAgencyMatchFound = false;

            bool.TryParse(requireAgencyMatch, out requireAgencyMatchFound);

            if (requireAgencyMatchFound == false)
            {
                if (officer == 0)
                {
                    officer = GetOfficerByActiveBadgeNumberAndLastNameAndFirstName(
                    citation.OfficerBadgeNumber, citation.OfficerParsedLastName(), citation.OfficerParsedFirstName());

                    if (officer > 0)
                    {
                        _officerRule = "GetOfficerByActiveBadgeNumberAndLastNameAndFirstName";
                    }
                }


                if (officer == 0)
                {
                    officer = GetOfficerByActiveBadgeNumber(
                    citation.OfficerBadgeNumber);

                    if (officer > 0)
                    {
                        _officerRule = "GetOfficerByActiveBadgeNumber";
                    }
                }


                if (officer == 0)
                {
                    officer = GetOfficerByActiveLastNameAndFirstName(
                    citation.OfficerParsedLastName(), citation.OfficerParsedFirstName());

                    if (officer > 0)
                    {
                        _officerRule = "GetOfficerByActiveLastNameAndFirstName";
                    }
                }
            }

            return officer;
        }

        /// <summary>
        /// When the addofficerifnotfound setting equals "true" after trimming and lowercasing,
        /// creates and saves a new active officer party from the citation and returns its PartyID;
        /// otherwise returns 0. The party is also added to the cached officer lists, so later
        /// lookups in the same run can match it.
        /// </summary>
        private int GetOfficerAddNotFound(CitationEntity citation, int AgencyID)
        {
            var officer = 0;
            if ((CitationServiceSettingSingleton.GetInstance().GetServiceSetting("addofficerifnotfound") ?? "").Trim().ToLower() ==
                   "true")
            {
                var party = new cParty(null, null);

                party.PrimaryPartyType = "OFF";
                // Leading zeros are dropped from badge, state ID and map field, in line with the
                // zero-insensitive comparison in GetOfficerByECitationMapField. Example: TrooperID
                // "00789" is stored as "789".
                party.BadgeNumber = citation.OfficerBadgeNumber.TrimStart('0');
                party.StateIDNumber = citation.TrooperID.TrimStart('0');
                party.eCitationAgencyMap = citation.TrooperID.ToString().TrimStart('0');

                // With no badge left after trimming, the map field taken from TrooperID is used as
                // the badge.
                if (party.BadgeNumber.Trim().Length == 0 && party.eCitationAgencyMap.Trim().Length > 0)
                {
                    party.BadgeNumber = party.eCitationAgencyMap;
                }

                party.AgencyID = AgencyID;
                party.Active = true;
                // PartyCode starts from the citation's badge, trimmed and without leading zeros,
                // not from the fallback badge chosen above.
                party.PartyCode = citation.OfficerBadgeNumber.Trim().TrimStart('0');

                if (_dataLayer.Globals.PartyAgencies.GetByID(AgencyID) != null)
                {
                    // With a known agency, the code becomes badge, hyphen and agency display name,
                    // cut to the first 50 characters. Example: "123" and "County Sheriff" give
                    // "123-County Sheriff"; an unknown agency leaves the badge alone.
                    if ((party.PartyCode + "-" + _dataLayer.Globals.PartyAgencies.GetByID(AgencyID).DisplayName).Length > 50)
                    {
                        party.PartyCode =
                            (party.PartyCode + "-" + _dataLayer.Globals.PartyAgencies.GetByID(AgencyID).DisplayName).Substring(0,
                                50);
                    }
                    else
                    {
                        party.PartyCode = party.PartyCode + "-" + _dataLayer.Globals.PartyAgencies.GetByID(AgencyID).DisplayName;
                    }
                }

                party.ShowInBatchScan = true;
                // The party is saved before its name record is created through party.PartyNames.
                party.Save();

                var partyName = party.PartyNames.CreateNew();

                partyName.FirstName = citation.OfficerParsedFirstName();
                partyName.MiddleName = citation.OfficerMiddleName;
                partyName.LastOrBusinessName = citation.OfficerParsedLastName();
                partyName.SuffixName = "";
                // The name is stored as the primary name type with an empty suffix.
                partyName.PartyNameType = (short)ePartyNameType.Primary;
                partyName.Save();

                // Adding to the shared cached lists lets GetOfficerByECitationMapField, which
                // scans PartyOfficers, find this officer for the next citation; any exception from
                // Add is swallowed, so a cache failure does not stop the import.
                if (_dataLayer.Globals.PartyOfficers.Contains(party) == false)
                {
                    try
                    {
                        _dataLayer.Globals.PartyOfficers.Add(party);
                    }
                    catch
                    {
                        //do nothing
                    }
                }

                if (_dataLayer.Globals.PartyOfficers_Active.Contains(party) == false)
                {
                    try
                    {
                        _dataLayer.Globals.PartyOfficers_Active.Add(party);
                    }
                    catch
                    {
                        //do nothing
                    }
                }


                // PartyID is read after the saves; _officerRule is set only when it is positive.
                officer = party.PartyID;
                if (officer > 0)
                {
                    _officerRule = "NoMatch-AddOfficerIfNotFound";
                }
            }

            return officer;
        }

        /// <summary>
        /// Same steps as the entity overload above, but badge, trooper ID and all three name parts,
        /// including the middle name, come from parameters.
        /// </summary>
        private int GetOfficerAddNotFound(string officerBadgeNumber, string trooperId, string officerFirstName, string officerMiddleName, string officerLastName, int AgencyID)
        {
            var officer = 0;
            if ((CitationServiceSettingSingleton.GetInstance().GetServiceSetting("addofficerifnotfound") ?? "").Trim().ToLower() ==
                   "true")
            {
                var party = new cParty(null, null);

                party.PrimaryPartyType = "OFF";
                party.BadgeNumber = officerBadgeNumber.TrimStart('0');
                party.StateIDNumber = trooperId.TrimStart('0');
                party.eCitationAgencyMap = trooperId.ToString().TrimStart('0');

                if (party.BadgeNumber.Trim().Length == 0 && party.eCitationAgencyMap.Trim().Length > 0)
                {
                    party.BadgeNumber = party.eCitationAgencyMap;
                }


                party.AgencyID = AgencyID;
                party.Active = true;
                party.PartyCode = officerBadgeNumber.Trim().TrimStart('0');

                if (_dataLayer.Globals.PartyAgencies.GetByID(AgencyID) != null)
                {
                    if ((party.PartyCode + "-" + _dataLayer.Globals.PartyAgencies.GetByID(AgencyID).DisplayName).Length > 50)
                    {
                        party.PartyCode =
                            (party.PartyCode + "-" + _dataLayer.Globals.PartyAgencies.GetByID(AgencyID).DisplayName).Substring(0,
                                50);
                    }
                    else
                    {
                        party.PartyCode = party.PartyCode + "-" + _dataLayer.Globals.PartyAgencies.GetByID(AgencyID).DisplayName;
                    }
                }

                party.ShowInBatchScan = true;

                party.Save();

                var partyName = party.PartyNames.CreateNew();

                partyName.FirstName = officerFirstName;
                partyName.MiddleName = officerMiddleName;
                partyName.LastOrBusinessName = officerLastName;
                partyName.SuffixName = "";
                partyName.PartyNameType = (short)ePartyNameType.Primary;
                partyName.Save();


                if (_dataLayer.Globals.PartyOfficers.Contains(party) == false)
                {
                    try
                    {
                        _dataLayer.Globals.PartyOfficers.Add(party);
                    }
                    catch
                    {
                        //do nothing
                    }
                }

                if (_dataLayer.Globals.PartyOfficers_Active.Contains(party) == false)
                {
                    try
                    {
                        _dataLayer.Globals.PartyOfficers_Active.Add(party);
                    }
                    catch
                    {
                        //do nothing
                    }
                }

                officer = party.PartyID;
                if (officer > 0)
                {
                    _officerRule = "NoMatch-AddOfficerIfNotFound";
                }
            }

            return officer;
        }

        /// <summary>
        /// Resolves an officer party ID: lookups with the agency first, then lookups without it,
        /// then, unless dontAdd is true, creation of a new officer. Returns 0 when nothing matches
        /// and nothing is added.
        /// </summary>
        private int GetOfficer(string trooperId, string officerBadgeNumber, string officerFirstName, string officerMiddleName, string officerLastName,
            int AgencyID, bool dontAdd)
        {
            // Reset so that _officerRule reads "NoMatch" whenever no rule below succeeds,
            // including the early return.
            _officerRule = "NoMatch";

            // With no trooper ID, badge or last name there is nothing to match or add, so 0 is
            // returned without creating an officer; a first name alone is not enough.
            if (string.IsNullOrWhiteSpace(trooperId) && string.IsNullOrWhiteSpace(officerBadgeNumber) &&
                string.IsNullOrWhiteSpace(officerLastName))
            {
                return 0;
            }

            var officer = GetOfficerForAgency(AgencyID, trooperId, officerBadgeNumber, officerLastName, officerFirstName);

            if (officer == 0)
            {
                officer = GetOfficerNonAgency(officerBadgeNumber, officerLastName, officerFirstName);
            }

            if (officer == 0 && dontAdd == false)
            {
                officer = GetOfficerAddNotFound(officerBadgeNumber, trooperId, officerFirstName, officerMiddleName, officerLastName, AgencyID);
            }

            return officer;
        }

        /// <summary>
        /// Entity version of the lookup; unlike the string overload it has no early return for
        /// blank officer data, so the cascade and, unless dontAdd is set, the creation step still
        /// run.
        /// </summary>
        private int GetOfficer(CitationEntity citation,
            int AgencyID, bool dontAdd)
        {
            _officerRule = "NoMatch";

            var officer = GetOfficerForAgency(citation, AgencyID);

            if (officer == 0)
            {
                officer = GetOfficerNonAgency(citation);
            }

            if (officer == 0 && dontAdd == false)
            {
                officer = GetOfficerAddNotFound(citation, AgencyID);
            }

            return officer;
        }

        /// <summary>
        /// Finds an active officer whose map field or state ID number equals mapfield, comparing
        /// trimmed, lowercased values with leading zeros removed. Example: "00456" matches " 456".
        /// Officers are scanned from the highest PartyID down, so the newest matching party wins.
        /// The first pass requires the given agency; a second pass over all agencies runs unless
        /// requireofficeragencymatch reads as true.
        /// </summary>
        private int GetOfficerByECitationMapField(int AgencyID, string mapfield)
        {
            if (string.IsNullOrWhiteSpace(mapfield))
            {
                return 0;
            }

            // ToList takes a snapshot of the ordered officer list before the loop starts.
            foreach (var officer in _dataLayer.Globals.PartyOfficers.OrderByDescending(t => t.PartyID).ToList())
            {
                // For one officer the map field is checked before the state ID, but the scan stops
                // at the first officer matching on either.
                if (officer.AgencyID == AgencyID &&
                           officer.eCitationAgencyMap.Trim().ToLower().TrimStart('0') == mapfield.Trim().ToLower().TrimStart('0') &&
                           officer.Active)
                {
                    return officer.PartyID;
                }
                else if (officer.AgencyID == AgencyID &&
                           officer.StateIDNumber.Trim().ToLower().TrimStart('0') == mapfield.Trim().ToLower().TrimStart('0') &&
                           officer.Active)
                {
                    return officer.PartyID;
                }

            }

            var requireAgencyMatch = (CitationServiceSettingSingleton.GetInstance().GetServiceSetting("requireofficeragencymatch") ?? "").Trim().ToLower();

            var requireAgencyMatchFound = false;

            bool.TryParse(requireAgencyMatch, out requireAgencyMatchFound);

            if (requireAgencyMatchFound == false)
            {
                // Second pass: the same comparisons with the agency test dropped, so an officer
                // from another agency can be returned.
                foreach (var officer in _dataLayer.Globals.PartyOfficers.OrderByDescending(t => t.PartyID).ToList())
                {
                    if (officer.eCitationAgencyMap.Trim().ToLower().TrimStart('0') == mapfield.Trim().ToLower().TrimStart('0') &&
                               officer.Active)
                    {
                        return officer.PartyID;
                    }
                    else if (officer.StateIDNumber.Trim().ToLower().TrimStart('0') == mapfield.Trim().ToLower().TrimStart('0') &&
                               officer.Active)
                    {
                        return officer.PartyID;
                    }

                }
            }

            // 0 means no active officer matched in any pass that was allowed to run.
            return 0;
        }


    }
}
