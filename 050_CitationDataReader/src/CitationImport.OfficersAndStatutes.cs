/*
 * Resolves imported citation data to court records held in the cached lists under
 * _dataLayer.Globals. Officer lookups match on agency, active flag, badge number and name, and
 * return a PartyID, or 0 when nothing matches. Statute lookups go through GetStatute, which asks
 * Globals.GetStatute to resolve the statute and record the rule that matched in _statuteRule. When
 * nothing is found, it appends a message to _importIssues. GetMostSeriousStatute calls GetStatute
 * once per charge and keeps the statute ranked most serious by the ChargeLevel and ChargeDegree
 * lookups. GetStatute_Old tries a fixed order of agency-specific and then general statute
 * searches, and records in _statuteRule the first search that succeeded.
 */
using System;
using System.Data;
using System.Data.OleDb;
using System.Linq;
using FENRIZA.Court.Business;
using FENRIZA.SharedRemoting;
using RalvaTor;

namespace CitationDataReader
{
    public partial class CitationImport : IDisposable
    {
        #region Methods

        #region Private

        /// <summary>
        /// Finds an active officer in the given agency whose badge number matches and who has a
        /// party name matching both last and first name. Names are compared trimmed and
        /// case-insensitively. Returns the PartyID, or 0 if there is no match.
        /// </summary>
        private int GetOfficerByAgencyAndActiveBadgeNumberAndLastNameAndFirstName(int AgencyID, string badgeNumber, string lastName, string firstName)
        {
            // All three values are required, so an officer is never matched on a blank badge or a
            // blank name.
            if (string.IsNullOrWhiteSpace(badgeNumber) || string.IsNullOrWhiteSpace(lastName) || string.IsNullOrWhiteSpace(firstName))
            {
                return 0;
            }

            // Officers are scanned from the highest PartyID down, so when several officers
            // qualify, the one with the largest PartyID is returned.
            foreach (cParty officer in _dataLayer.Globals.PartyOfficers.OrderByDescending(t => t.PartyID))
            {
                // Badge numbers are compared trimmed, lower-cased and with leading zeros removed.
                // For example, " 00123 " and "123" both become "123" and match.
                if (officer.BadgeNumber.Trim().ToLower().TrimStart('0') == badgeNumber.Trim().ToLower().TrimStart('0') && officer.Active && officer.AgencyID == AgencyID)
                {
                    // Every name on the officer is checked. Any single matching name qualifies the
                    // officer, so the order of names only affects when the loop stops, not the
                    // PartyID returned.
                    foreach (cPartyName name in officer.PartyNames.OrderByDescending(t => t.PartyNameID))
                    {
                        if ((name.LastOrBusinessName ?? "").Trim().ToLower() == (lastName ?? "").Trim().ToLower())
                        {
                            if ((name.FirstName ?? "").Trim().ToLower() == (firstName ?? "").Trim().ToLower())
                            {
                                return officer.PartyID;
                            }
                        }
                    }
                }
            }

            // 0 is the "not found" value that every officer lookup in this file returns.
            return 0;
        }

        /// <summary>
        /// Same search as the full-name version, but the first name only has to agree on its first
        /// letter. Last names and initials are compared trimmed and upper-cased. Returns the
        /// PartyID, or 0 if there is no match.
        /// </summary>
        private int GetOfficerByAgencyAndActiveBadgeNumberAndLastNameAndFirstInitial(int AgencyID, string badgeNumber, string lastName, string firstName)
        {
            int officerID = 0;

            if (string.IsNullOrWhiteSpace(badgeNumber) || string.IsNullOrWhiteSpace(lastName) || string.IsNullOrWhiteSpace(firstName))
            {
                return 0;
            }

            // Narrows to active officers of the agency with a matching normalized badge, ordered
            // by descending PartyID. It then keeps the first officer that has any name whose last
            // name matches and whose first name starts with the same letter. Example: input "j"
            // matches a stored first name "John", because both give 'J'. A stored null first name
            // yields '\0', which never equals a real initial.
            var officer = _dataLayer.Globals.PartyOfficers
                .Where(x => x.Active && x.AgencyID == AgencyID && x.BadgeNumber.Trim().ToLower().
                    TrimStart('0') == badgeNumber.Trim().ToLower().TrimStart('0'))
                .OrderByDescending(x => x.PartyID)
                .ToList()
                .Where(x => x.PartyNames.FirstOrDefault(y => (y.LastOrBusinessName ?? "").Trim().ToUpper() == (lastName ?? "").Trim().ToUpper()
                    && (y.FirstName ?? "").Trim().ToUpper().FirstOrDefault() == (firstName ?? "").Trim().ToUpper().FirstOrDefault()) != null).FirstOrDefault();

            if (officer != null)
            {
                officerID = officer.PartyID;
            }

            return officerID;
        }

        /// <summary>
        /// Looser variant that ignores the first name. An active officer in the agency with a
        /// matching badge and any name with the same last name qualifies. Returns the PartyID, or
        /// 0.
        /// </summary>
        private int GetOfficerByAgencyAndActiveBadgeNumberAndLastName(int AgencyID, string badgeNumber, string lastName)
        {
            int officerID = 0;

            if (string.IsNullOrWhiteSpace(badgeNumber) || string.IsNullOrWhiteSpace(lastName))
            {
                return 0;
            }

            // Same badge and agency filter as the initial-based search. Among those officers, the
            // one with the highest PartyID that has a last-name match wins.
            var officer = _dataLayer.Globals.PartyOfficers
                .Where(x => x.Active && x.AgencyID == AgencyID && x.BadgeNumber.Trim().ToLower().
                    TrimStart('0') == badgeNumber.Trim().ToLower().TrimStart('0'))
                .OrderByDescending(x => x.PartyID)
                .ToList()
                .Where(x => x.PartyNames.FirstOrDefault(y => (y.LastOrBusinessName ?? "").Trim().ToUpper() == (lastName ?? "").Trim().ToUpper()) != null).FirstOrDefault();

            if (officer != null)
            {
                officerID = officer.PartyID;
            }

            return officerID;
        }

        /// <summary>
        /// Like the agency version, but officers from any agency are considered. Requires badge,
        /// last name and first name, and returns the highest qualifying PartyID, or 0.
        /// </summary>
        private int GetOfficerByActiveBadgeNumberAndLastNameAndFirstName(string badgeNumber, string lastName, string firstName)
        {
            if (string.IsNullOrWhiteSpace(badgeNumber) || string.IsNullOrWhiteSpace(lastName) || string.IsNullOrWhiteSpace(firstName))
            {
                return 0;
            }

            foreach (cParty officer in _dataLayer.Globals.PartyOfficers.OrderByDescending(t => t.PartyID))
            {
                if (officer.Active && officer.BadgeNumber.Trim().ToLower().TrimStart('0') == badgeNumber.Trim().ToLower().TrimStart('0'))
                {
                    foreach (cPartyName name in officer.PartyNames.OrderByDescending(t => t.PartyNameID))
                    {
                        if ((name.LastOrBusinessName ?? "").Trim().ToLower() == (lastName ?? "").Trim().ToLower())
                        {
                            if ((name.FirstName ?? "").Trim().ToLower() == (firstName ?? "").Trim().ToLower())
                            {
                                return officer.PartyID;
                            }
                        }
                    }
                }
            }

            return 0;
        }

        /// <summary>
        /// Widest badge search: agency and names are ignored. Returns the PartyID of the active
        /// officer with the highest PartyID whose normalized badge matches, or 0.
        /// </summary>
        private int GetOfficerByActiveBadgeNumber(string badgeNumber)
        {
            if (string.IsNullOrWhiteSpace(badgeNumber))
            {
                return 0;
            }

            foreach (cParty officer in _dataLayer.Globals.PartyOfficers.OrderByDescending(t => t.PartyID))
            {
                // Uses the same leading-zero-insensitive comparison as the other badge searches,
                // so "0045" and "45" are treated as the same badge.
                if (officer.Active && officer.BadgeNumber.Trim().ToLower().TrimStart('0') == badgeNumber.Trim().ToLower().TrimStart('0'))
                {
                    return officer.PartyID;
                }
            }

            return 0;
        }

        /// <summary>
        /// Matches only on name, ignoring badge and agency. An active officer with any party name
        /// whose last and first names both equal the inputs (trimmed, case-insensitive) qualifies.
        /// Returns the highest such PartyID, or 0.
        /// </summary>
        private int GetOfficerByActiveLastNameAndFirstName(string lastName, string firstName)
        {
            if (string.IsNullOrWhiteSpace(lastName) || string.IsNullOrWhiteSpace(firstName))
            {
                return 0;
            }

            foreach (cParty officer in _dataLayer.Globals.PartyOfficers.OrderByDescending(t => t.PartyID))
            {
                if (officer.Active)
                {
                    foreach (cPartyName name in officer.PartyNames.OrderByDescending(t => t.PartyNameID))
                    {
                        if ((name.LastOrBusinessName ?? "").Trim().ToLower() == (lastName ?? "").Trim().ToLower())
                        {
                            if ((name.FirstName ?? "").Trim().ToLower() == (firstName ?? "").Trim().ToLower())
                            {
                                return officer.PartyID;
                            }
                        }
                    }
                }
            }

            return 0;
        }

        /// <summary>
        /// Picks the citation charge whose statute ranks as most serious. Statutes are resolved
        /// through GetStatute, so every charge that cannot be resolved adds a message to
        /// _importIssues. Returns null when no charge resolves.
        /// </summary>
        private cStatute GetMostSeriousStatute(CitationEntity citation, cGlobal globals, int agencyID)
        {

            cStatute result = null;

            // Both lookup groups supply the DisplayOrder values used for ranking. If either group
            // is missing or empty, no ranking is possible and the else branch is used instead.
            cLookups chargeLevelLookups = Globals.Lookups.GetLookups("ChargeLevel", "", "");
            cLookups chargeDegreeLookups = Globals.Lookups.GetLookups("ChargeDegree", "", "");
            cLookup chargeLevel;
            cLookup currChargeLevel;
            cLookup chargeDegree;
            cLookup currChargeDegree;

            if (chargeLevelLookups != null && chargeLevelLookups.Count() > 0 && chargeDegreeLookups != null && chargeDegreeLookups.Count() > 0)
            {
                cStatute mostSeriousStatute = null;

                // Each charge is resolved with an empty state code and violation code, so only the
                // statute section, description and agency take part in the match.
                foreach (CitationCharge charge in citation.Charges)
                {
                    result = GetStatute(charge.StatuteSection, charge.StatuteDescription, "", "", agencyID);

                    if (result != null)
                    {
                        // The first statute that resolves becomes the current best. Later ones
                        // replace it only if they rank strictly higher.
                        if (mostSeriousStatute == null)
                        {
                            mostSeriousStatute = result;
                        }
                        else
                        {
                            // Translates each statute's ChargeLevel and ChargeDegree codes into
                            // lookup rows. If a level row is not found, the comparison is skipped
                            // and the current best stays.
                            chargeLevel = chargeLevelLookups.GetByLookupGroupCode("ChargeLevel", result.ChargeLevel);
                            currChargeLevel = chargeLevelLookups.GetByLookupGroupCode("ChargeLevel", mostSeriousStatute.ChargeLevel);
                            chargeDegree = chargeDegreeLookups.GetByLookupGroupCode("ChargeDegree", result.ChargeDegree);
                            currChargeDegree = chargeDegreeLookups.GetByLookupGroupCode("ChargeDegree", mostSeriousStatute.ChargeDegree);

                            if ((chargeLevel != null) && (currChargeLevel != null))
                            {
                                // A lower DisplayOrder means more serious. Example: a new level
                                // with order 1 against a current level with order 2 replaces the
                                // best. Equal levels (2 and 2) fall through to degree, where
                                // degree 1 beats degree 3. Full ties keep the earlier charge.
                                if (chargeLevel.DisplayOrder < currChargeLevel.DisplayOrder)
                                {
                                    mostSeriousStatute = result;
                                }
                                else if (chargeLevel.DisplayOrder == currChargeLevel.DisplayOrder && (chargeDegree != null) && (currChargeDegree != null) &&
                                    (chargeDegree.DisplayOrder < currChargeDegree.DisplayOrder))
                                {
                                    mostSeriousStatute = result;
                                }
                            }
                        }
                    }
                }

                // Overwrites result, which otherwise still holds the statute from the last charge
                // processed.
                result = mostSeriousStatute;
            }
            else
            {
                // Without ranking lookups, only the first charge is resolved and the other charges
                // are not looked at.
                result = GetStatute(citation.Charges[0].StatuteSection, citation.Charges[0].StatuteDescription, "", "", agencyID);
            }

            return result;

        }

        /// <summary>
        /// Normalizes a code for comparison by treating null as empty, removing parentheses, dots
        /// and spaces, and lower-casing. Example: " (12.3) A " becomes "123a".
        /// </summary>
        private string FormatForComparison(string inString)
        {
            return (inString ?? "").Trim().Replace("(", "").Replace(")", "").Replace(".", "").Replace(" ", "").Trim().ToLower();
        }

        private cStatute GetStatute(string statuteNumber, string description, string stateCode, string violationCode, int agencyID)
        {
            // _statuteRule is passed by reference, so after the call it holds whatever rule name
            // Globals.GetStatute reports for this lookup.
            cStatute statute = Globals.GetStatute(statuteNumber, description, stateCode, violationCode, agencyID, ref _statuteRule);

            // Log issue as statute not found
            if (statute == null)
            {
                // Separates consecutive issue messages with a blank line. The first message gets
                // no leading separator.
                if (!string.IsNullOrEmpty(_importIssues))
                {
                    _importIssues += "\r\n\r\n";
                }

                // The message includes the state code, which is empty whenever the call comes from
                // GetMostSeriousStatute.
                _importIssues += "Could Not Find Statute with Code=" + statuteNumber + " and StateCode=" + stateCode + " and Description=" + description;
                return null;
            }

            return statute;
        }

        /// <summary>
        /// Resolves a statute by trying a fixed series of searches in order and stopping at the
        /// first hit. _statuteRule is set to a name that identifies which search produced the
        /// result. If every search fails, it logs to _importIssues and returns null.
        /// </summary>
        private cStatute GetStatute_Old(string statuteNumber, string description, string stateCode, string violationCode, int agencyID)
        {
            // Starts from "NoMatch" so the rule name still makes sense when no search succeeds.
            _statuteRule = "NoMatch";

            cStatute statute2 = null;

            // Keeps the raw statute number, because several searches compare against the
            // unstripped form before trying the stripped one.
            string statuteNumberNoReplace = statuteNumber;
            // Strips parentheses, dots and spaces from the three codes so they line up with
            // FormatForComparison output. Example: "12.3(a)" becomes "123a". Case and surrounding
            // whitespace are left to the individual searches.
            statuteNumber = statuteNumber.Replace("(", "").Replace(")", "").Replace(".", "").Replace(" ", "");
            stateCode = stateCode.Replace("(", "").Replace(")", "").Replace(".", "").Replace(" ", "");
            violationCode = violationCode.Replace("(", "").Replace(")", "").Replace(".", "").Replace(" ", "");

            #region Find court specific statute

            // The agency-specific searches run first, from most to least specific: number plus
            // violation code (raw, then stripped), number alone, violation code, and then
            // description. After those come the same searches without the agency filter.
            if (statute2 == null)
            {
                // Try to find statute by action code for the given agency
                statute2 = GetStatuteFromAgencyStatuteTableByAgencyIDAndStatuteCodeAndViolationCode(agencyID, statuteNumberNoReplace, violationCode);
                if (statute2 != null) _statuteRule = "GetStatuteFromAgencyStatuteTableByAgencyIDAndStatuteNumberNoReplaceAndViolationCode";
            }

            if (statute2 == null)
            {
                // Try to find statute by action code for the given agency
                statute2 = GetStatuteFromAgencyStatuteTableByAgencyIDAndStatuteCodeAndViolationCode(agencyID, statuteNumber, violationCode);
                if (statute2 != null) _statuteRule = "GetStatuteFromAgencyStatuteTableByAgencyIDAndStatuteNumberAndViolationCode";
            }

            if (statute2 == null)
            {
                // Try to find statute by action code for the given agency
                statute2 = GetStatuteFromAgencyStatuteTableByAgencyIDAndStatuteCode(agencyID, statuteNumberNoReplace);
                if (statute2 != null) _statuteRule = "GetStatuteFromAgencyStatuteTableByAgencyIDAndStatuteNumberNoReplace";
            }

            if (statute2 == null)
            {
                // Try to find statute by action code for the given agency
                statute2 = GetStatuteFromAgencyStatuteTableByAgencyIDAndStatuteCode(agencyID, statuteNumber);
                if (statute2 != null) _statuteRule = "GetStatuteFromAgencyStatuteTableByAgencyIDAndStatuteNumber";
            }

            if (statute2 == null)
            {
                // Try to find statute by action code for the given agency
                statute2 = GetStatuteFromAgencyStatuteTableByAgencyIDAndViolationCode(agencyID, violationCode);
                if (statute2 != null) _statuteRule = "GetStatuteFromAgencyStatuteTableByAgencyIDAndViolationCode";
            }

            if (statute2 == null)
            {
                // Try to find statute by action code for the given agency
                statute2 = GetStatuteFromAgencyStatuteTableByAgencyIDAndDescription(agencyID, description);
                if (statute2 != null) _statuteRule = "GetStatuteFromAgencyStatuteTableByAgencyIDAndDescription";
            }

            if (statute2 == null)
            {
                // If not found, try to find statute by action code        
                statute2 = GetStatuteFromAgencyStatuteTableByStatuteCodeAndViolationCode(statuteNumberNoReplace, violationCode);
                if (statute2 != null) _statuteRule = "GetStatuteFromAgencyStatuteTableByStatuteNumberNoReplaceAndViolationCode";
            }

            if (statute2 == null)
            {
                // If not found, try to find statute by action code        
                statute2 = GetStatuteFromAgencyStatuteTableByStatuteCodeAndViolationCode(statuteNumber, violationCode);
                if (statute2 != null) _statuteRule = "GetStatuteFromAgencyStatuteTableByStatuteNumberAndViolationCode";
            }

            if (statute2 == null)
            {
                // If not found, try to find statute by action code        
                statute2 = GetStatuteFromAgencyStatuteTableByStatuteCode(statuteNumber);
                if (statute2 != null) _statuteRule = "GetStatuteFromAgencyStatuteTableByStatuteNumber";
            }

            if (statute2 == null)
            {
                // If not found, try to find statute by action code        
                statute2 = GetStatuteFromAgencyStatuteTableByDescription(description);
                if (statute2 != null) _statuteRule = "GetStatuteFromAgencyStatuteTableByDescription";
            }

            #endregion


            // If no agency mapping matched, the general statute list is searched, and only active
            // statutes are considered.
            if (statute2 == null)
            {
                statute2 = GetStatuteByActiveStatuteNumberAndViolationCode(statuteNumber, violationCode);
                if (statute2 != null) _statuteRule = "GetStatuteByActiveStatuteNumberAndViolationCode";
            }

            if (statute2 == null)
            {
                // Try to find statute by action code
                statute2 = GetStatuteByActiveStatuteNumberNoReplace(statuteNumberNoReplace);
                if (statute2 != null) _statuteRule = "GetStatuteByActiveStatuteNumberNoReplace";
            }

            if (statute2 == null)
            {
                // Try to find statute by action code
                statute2 = GetStatuteByActiveStatuteNumber(statuteNumber);
                if (statute2 != null) _statuteRule = "GetStatuteByActiveStatuteNumber";
            }

            if (statute2 == null)
            {
                // Try to find statute by action code
                statute2 = GetStatuteByActiveStateStatuteCode(stateCode);
                if (statute2 != null) _statuteRule = "GetStatuteByActiveStateStatuteCode";
            }

            if (statute2 == null)
            {
                // Try to find statute by action code
                statute2 = GetStatuteByActiveUserDefinedCode(statuteNumber);
                if (statute2 != null) _statuteRule = "GetStatuteByActiveUserDefinedCode";
            }

            if (statute2 == null)
            {
                // If not found, try to find by description        
                statute2 = GetStatuteByActiveDescription(description);
                if (statute2 != null) _statuteRule = "GetStatuteByActiveDescription";
            }

            // Log issue as Statute Code not found
            if (statute2 == null)
            {
                // Uses the same blank-line separator between issue messages as GetStatute.
                if (_importIssues != string.Empty)
                {
                    _importIssues += "\r\n\r\n";
                }

                _importIssues += "Could Not Find Statute with Code=" + statuteNumber + " and StateCode=" + stateCode + " and Description=" + description;
                return null;
            }

            return statute2;

        }

        /// <summary>
        /// Matches an active statute whose normalized number and normalized violation code both
        /// equal the inputs. The inputs are only trimmed and lower-cased here, so they must already
        /// be free of dots, parentheses and spaces to match. GetStatute_Old strips them before
        /// calling.
        /// </summary>
        private cStatute GetStatuteByActiveStatuteNumberAndViolationCode(string statuteNumber, string violationCode)
        {
            cStatute result = null;

            if ((statuteNumber ?? "").Trim() == string.Empty ||
                (violationCode ?? "").Trim() == string.Empty)
            {
                return null;
            }

            int count = 0;

            foreach (cStatute statute in _dataLayer.Globals.Statutes)
            {
                // Stored values go through FormatForComparison. For example, a stored "12.3" only
                // matches the input "123", not "12.3".
                if (FormatForComparison(statute.StatuteNumber) == (statuteNumber ?? "").Trim().ToLower())
                {
                    if (FormatForComparison(statute.ViolationCode) == (violationCode ?? "").Trim().ToLower() && statute.Active)
                    {
                        if (count > 1)
                        {
                            return null;
                        }

                        result = statute;
                        count++;
                    }
                }
            }

            return result;
        }

        /// <summary>
        /// Matches an active statute by number in two passes. The first pass compares the stored
        /// number and the input trimmed and case-insensitively. The second pass runs only if the
        /// first found nothing, and removes dots from the stored number first.
        /// </summary>
        private cStatute GetStatuteByActiveStatuteNumberNoReplace(string statuteNumber)
        {
            cStatute result = null;

            if ((statuteNumber ?? "").Trim() == string.Empty)
            {
                return null;
            }

            int count = 0;

            foreach (cStatute statute in _dataLayer.Globals.Statutes)
            {
                // Assumes StatuteNumber is not null, because it is trimmed without a null check.
                if ((statute.StatuteNumber.Trim().ToLower() == (statuteNumber ?? "").Trim().ToLower()) && statute.Active)
                {
                    if (count > 1)
                    {
                        return null;
                    }

                    result = statute;
                    count++;
                }
            }

            // Fallback for imports that drop the dots. Example: the input "123" finds a stored
            // "12.3" here after failing the exact pass.
            if (count == 0)
            {
                foreach (cStatute statute in _dataLayer.Globals.Statutes)
                {
                    if (statute.StatuteNumber.Replace(".", "").Trim().ToLower() == (statuteNumber ?? "").Trim().ToLower() && statute.Active)
                    {
                        if (count > 1)
                        {
                            return null;
                        }

                        result = statute;
                        count++;
                    }
                }
            }

            return result;

        }

        /// <summary>
        /// Matches an active statute whose number, after FormatForComparison, equals the input
        /// trimmed and lower-cased. The input must already be stripped of punctuation and spaces.
        /// </summary>
        private cStatute GetStatuteByActiveStatuteNumber(string statuteNumber)
        {
            cStatute result = null;

            if ((statuteNumber ?? "").Trim() == string.Empty)
            {
                return null;
            }

            int count = 0;

            foreach (cStatute statute in _dataLayer.Globals.Statutes)
            {
                if (FormatForComparison(statute.StatuteNumber) == (statuteNumber ?? "").Trim().ToLower() && statute.Active)
                {
                    if (count > 1)
                    {
                        return null;
                    }

                    result = statute;
                    count++;
                }
            }

            return result;
        }

        /// <summary>
        /// Matches an active statute on the violation code. Punctuation and spaces are stripped
        /// from the stored code, and the input is only trimmed and lower-cased.
        /// </summary>
        private cStatute GetStatuteByActiveViolationCode(string violationCode)
        {
            cStatute result = null;

            if ((violationCode ?? "").Trim() == string.Empty)
            {
                return null;
            }

            int count = 0;

            foreach (cStatute statute in _dataLayer.Globals.Statutes)
            {
                if ((statute.ViolationCode ?? "").Trim().ToLower().Replace("(", "").Replace(")", "").Replace(".", "").Replace(" ", "") == (violationCode ?? "").Trim().ToLower() && statute.Active)
                {
                    if (count > 1)
                    {
                        return null;
                    }

                    result = statute;
                    count++;
                }
            }

            return result;
        }

        /// <summary>
        /// Matches an active statute on its state code, normalized with FormatForComparison.
        /// GetStatute_Old passes the already stripped state code.
        /// </summary>
        private cStatute GetStatuteByActiveStateStatuteCode(string stateStatuteCode)
        {
            cStatute result = null;

            if ((stateStatuteCode ?? "").Trim() == string.Empty)
            {
                return null;
            }

            int count = 0;

            foreach (cStatute statute in _dataLayer.Globals.Statutes)
            {
                if (FormatForComparison(statute.StateCode) == (stateStatuteCode ?? "").Trim().ToLower() && statute.Active)
                {
                    if (count > 1)
                    {
                        return null;
                    }

                    result = statute;
                    count++;
                }
            }

            return result;
        }

        /// <summary>
        /// Matches an active statute on its user-defined code, using the same normalization as the
        /// other code searches. GetStatute_Old passes the stripped statute number as the code.
        /// </summary>
        private cStatute GetStatuteByActiveUserDefinedCode(string code)
        {
            cStatute result = null;

            if ((code ?? "").Trim() == string.Empty)
            {
                return null;
            }

            int count = 0;

            foreach (cStatute statute in _dataLayer.Globals.Statutes)
            {
                if (FormatForComparison(statute.UserDefinedCode) == (code ?? "").Trim().ToLower() && statute.Active)
                {
                    if (count > 1)
                    {
                        return null;
                    }

                    result = statute;
                    count++;
                }
            }

            return result;
        }

        /// <summary>
        /// Matches an active statute whose short description equals the input, trimmed and
        /// case-insensitive. No punctuation is stripped, unlike the code searches.
        /// </summary>
        private cStatute GetStatuteByActiveDescription(string description)
        {
            cStatute result = null;

            if ((description ?? "").Trim() == string.Empty)
            {
                //description is an optional import field.  So if there in no description in the import file
                //we do not log this issue to the log file
                return null;
            }

            int count = 0;

            foreach (cStatute statute in _dataLayer.Globals.Statutes)
            {
                if ((statute.StatuteShortDescription ?? "").Trim().ToLower() == (description ?? "").Trim().ToLower() && statute.Active)
                {
                    if (count > 1)
                    {
                        return null;
                    }

                    result = statute;
                    count++;
                }
            }

            return result;
        }

        /// <summary>
        /// Looks up the agency statute table for an entry of the given agency with matching statute
        /// code and violation code, then returns the linked statute from the statute list.
        /// </summary>
        private cStatute GetStatuteFromAgencyStatuteTableByAgencyIDAndStatuteCodeAndViolationCode(int agencyID, string statuteNumber, string violationCode)
        {
            if ((statuteNumber ?? "").Trim() == string.Empty ||
                (violationCode ?? "").Trim() == string.Empty)
            {
                return null;
            }

            cAgencyStatute statuteAgency = null;
            int count = 0;

            foreach (cAgencyStatute sa in _dataLayer.Globals.AgencyStatutes)
            {
                // The first pass compares the stored agency code as is against the trimmed,
                // lower-cased input. Only the violation code is normalized.
                if (sa.AgencyStatuteCode == (statuteNumber ?? "").Trim().ToLower())
                {
                    if (FormatForComparison(sa.ViolationCode) == (violationCode ?? "").Trim().ToLower() && sa.AgencyID == agencyID)
                    {
                        if (count > 1)
                        {
                            return null;
                        }

                        statuteAgency = sa;

                        count++;
                    }
                }
            }

            // If the exact pass found nothing, a second pass normalizes the stored agency code
            // too. Example: a stored "12.3(a)" then matches the input "123a".
            if (count == 0)
            {
                foreach (cAgencyStatute sa in _dataLayer.Globals.AgencyStatutes)
                {
                    if (FormatForComparison(sa.AgencyStatuteCode) == (statuteNumber ?? "").Trim().ToLower())
                    {
                        if (FormatForComparison(sa.ViolationCode) == (violationCode ?? "").Trim().ToLower() && sa.AgencyID == agencyID)
                        {
                            if (count > 1)
                            {
                                return null;
                            }

                            statuteAgency = sa;

                            count++;
                        }
                    }
                }
            }

            // An entry without a positive StatuteID is treated as no match, so no statute lookup
            // is attempted for it.
            if (statuteAgency != null && statuteAgency.StatuteID > 0)
            {
                return _dataLayer.Globals.Statutes.GetByID(statuteAgency.StatuteID);
            }
            else
            {
                return null;
            }
        }

        /// <summary>
        /// Same two-pass agency-table search as above, but only the statute code and agency ID must
        /// match. The violation code is ignored.
        /// </summary>
        private cStatute GetStatuteFromAgencyStatuteTableByAgencyIDAndStatuteCode(int agencyID, string statuteNumber)
        {
            if ((statuteNumber ?? "").Trim() == string.Empty)
            {
                return null;
            }

            cAgencyStatute statuteAgency = null;
            int count = 0;

            foreach (cAgencyStatute sa in _dataLayer.Globals.AgencyStatutes)
            {
                if (sa.AgencyStatuteCode == (statuteNumber ?? "").Trim().ToLower() && sa.AgencyID == agencyID)
                {
                    if (count > 1)
                    {
                        return null;
                    }

                    statuteAgency = sa;

                    count++;
                }
            }

            // Fallback pass that normalizes the stored agency code with FormatForComparison. It
            // runs only when the exact comparison found no entry for this agency.
            if (count == 0)
            {
                foreach (cAgencyStatute sa in _dataLayer.Globals.AgencyStatutes)
                {
                    if (FormatForComparison(sa.AgencyStatuteCode) == (statuteNumber ?? "").Trim().ToLower() && sa.AgencyID == agencyID)
                    {
                        if (count > 1)
                        {
                            return null;
                        }

                        statuteAgency = sa;

                        count++;
                    }
                }
            }

            // Resolves the matched entry to its statute by ID. If the entry has no positive
            // StatuteID, the result is null.
            if (statuteAgency != null && statuteAgency.StatuteID > 0)
            {
                return _dataLayer.Globals.Statutes.GetByID(statuteAgency.StatuteID);
            }
            else
            {
                return null;
            }
        }

        #endregion

        #endregion

    }
}
