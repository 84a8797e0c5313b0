/*
 * Resolves the records a citation import needs: a statute from the cached agency-statute list, a
 * party with its names, address and phones, any existing case that matches the citation, and image
 * files for the citation. The six statute lookups follow one pattern. Each scans
 * _dataLayer.Globals.AgencyStatutes, keeps the last matching row, returns null on a third match,
 * and maps the row's StatuteID to a cStatute through Globals.Statutes. AddPartyToCase calls
 * FindMatchingParty, which can rewrite citation.LastName, and calls GetPhoneTupleFromCitationPhone
 * for each phone field. Image lookups read settings whose keys start with the current DAOPrefix
 * value.
 */
using System;
using System.Collections.Generic;
using System.Linq;

using FENRIZA.Court;
using RalvaTor;
using System.ServiceModel;
using System.Security.Cryptography;


using ElvaRo;

using System.IO;
using System.Reflection;

using FENRIZA.Court.Business;
using WinSCP;

namespace CitationDataReader
{
    public partial class CitationImport : IDisposable
    {
        /// <summary>
        /// Looks up a statute by agency and violation code. Stored codes go through
        /// FormatForComparison, while the input is only trimmed and lowercased before the two are
        /// compared.
        /// </summary>
        cStatute GetStatuteFromAgencyStatuteTableByAgencyIDAndViolationCode(int agencyID, string violationCode)
        {
            // The guard trims, so a null or whitespace-only code also returns null before the
            // cached list is scanned.
            if ((violationCode ?? "").Trim() == string.Empty)
            {
                return null;
            }

            cAgencyStatute agencyStatute = null;
            // matchCount is checked before it is incremented, so the scan returns null only when a
            // third matching row appears. With one or two matches the last one found is kept.
            int matchCount = 0;

            foreach (cAgencyStatute tmpagencyStatute in _dataLayer.Globals.AgencyStatutes)
            {
                // Force a compare in the same case for things like Alaska's auxills. set this to lowercase
                if (FormatForComparison(tmpagencyStatute.ViolationCode) == (violationCode ?? "").Trim().ToLower() && tmpagencyStatute.AgencyID == agencyID)
                {
                    if (matchCount > 1)
                    {
                        // more than one statute fit these parameters we do not know which statute is correct
                        return null;
                    }

                    agencyStatute = tmpagencyStatute;
                    matchCount += 1;
                }
            }
            // A matching row whose StatuteID is 0 or less counts as no match, so null is returned
            // instead of calling GetByID.
            if (agencyStatute != null && agencyStatute.StatuteID > 0)
            {
                return _dataLayer.Globals.Statutes.GetByID(agencyStatute.StatuteID);
            }
            return null;
        }

        /// <summary>
        /// Same scan as the agency and violation-code lookup, but it matches the local description
        /// trimmed and lowercased on both sides, so "Speeding " and "speeding" match for the same
        /// agency.
        /// </summary>
        cStatute GetStatuteFromAgencyStatuteTableByAgencyIDAndDescription(int agencyID, string description)
        {
            if ((description ?? "").Trim() == string.Empty)
            {
                return null;
            }

            cAgencyStatute agencyStatute = null;
            int matchCount = 0;

            foreach (cAgencyStatute tmpagencyStatute in _dataLayer.Globals.AgencyStatutes)
            {
                // we actually want the AgencyStatuteDescription here this is the Local description
                if ((tmpagencyStatute.AgencyStatuteDescription ?? "").Trim().ToLower() == (description ?? "").Trim().ToLower() && tmpagencyStatute.AgencyID == agencyID)
                {
                    if (matchCount > 1)
                    {
                        // more than one statute fit these parameters we do not know which statute is correct
                        return null;
                    }

                    agencyStatute = tmpagencyStatute;
                    matchCount += 1;
                }
            }
            if (agencyStatute != null && agencyStatute.StatuteID > 0)
            {
                return _dataLayer.Globals.Statutes.GetByID(agencyStatute.StatuteID);
            }
            return null;
        }

        /// <summary>
        /// Matches statute code and violation code together across all agencies. The first pass
        /// compares AgencyStatuteCode as stored with the trimmed, lowercased input, so a stored
        /// code with uppercase letters or padding cannot match there. The second pass formats the
        /// stored code with FormatForComparison.
        /// </summary>
        cStatute GetStatuteFromAgencyStatuteTableByStatuteCodeAndViolationCode(string statuteNumber, string violationCode)
        {
            if ((statuteNumber ?? "").Trim() == string.Empty || (violationCode ?? "").Trim() == string.Empty)
            {
                return null;
            }

            cAgencyStatute agencyStatute = null;
            int matchCount = 0;

            foreach (cAgencyStatute tmpagencyStatute in _dataLayer.Globals.AgencyStatutes)
            {
                // Force a compare in the same case for things like Alaska's auxills. set this to lowercase
                if (tmpagencyStatute.AgencyStatuteCode == (statuteNumber ?? "").Trim().ToLower())
                {
                    if (FormatForComparison(tmpagencyStatute.ViolationCode) == (violationCode ?? "").Trim().ToLower())
                    {
                        if (matchCount > 1)
                        {
                            // more than one statute fit these parameters we do not know which statute is correct
                            return null;
                        }
                        agencyStatute = tmpagencyStatute;
                        matchCount += 1;
                    }
                }
            }
            // Runs only when the strict pass found nothing, so a strict hit is never replaced by a
            // loose one.
            if (matchCount == 0)
            {
                // try to find a statute match with loose comparison
                foreach (cAgencyStatute tmpagencyStatute in _dataLayer.Globals.AgencyStatutes)
                {
                    // Force a compare in the same case for things like Alaska's auxills. set this to lowercase
                    if (FormatForComparison(tmpagencyStatute.AgencyStatuteCode) == (statuteNumber ?? "").Trim().ToLower())
                    {
                        if (FormatForComparison(tmpagencyStatute.ViolationCode) == (violationCode ?? "").Trim().ToLower())
                        {
                            if (matchCount > 1)
                            {
                                // more than one statute fit these parameters we do not know which statute is correct
                                return null;
                            }
                            agencyStatute = tmpagencyStatute;
                            matchCount += 1;
                        }
                    }
                }
            }
            if (agencyStatute != null && agencyStatute.StatuteID > 0)
            {
                return _dataLayer.Globals.Statutes.GetByID(agencyStatute.StatuteID);
            }
            return null;
        }

        /// <summary>
        /// Same two-pass scheme on the statute code alone, across every agency: an exact comparison
        /// with the stored code first, then the FormatForComparison form if nothing matched.
        /// </summary>
        cStatute GetStatuteFromAgencyStatuteTableByStatuteCode(string statuteNumber)
        {
            if ((statuteNumber ?? "").Trim() == string.Empty)
            {
                return null;
            }

            cAgencyStatute agencyStatute = null;
            int matchCount = 0;

            foreach (cAgencyStatute tmpagencyStatute in _dataLayer.Globals.AgencyStatutes)
            {
                // Force a compare in the same case for things like Alaska's auxills. set this to lowercase
                if (tmpagencyStatute.AgencyStatuteCode == (statuteNumber ?? "").Trim().ToLower())
                {
                    if (matchCount > 1)
                    {
                        // more than one statute fit these parameters we do not know which statute is correct
                        return null;
                    }
                    agencyStatute = tmpagencyStatute;
                    matchCount += 1;
                }
            }
            if (matchCount == 0)
            {
                // try to find a statute match with loose comparison
                foreach (cAgencyStatute tmpagencyStatute in _dataLayer.Globals.AgencyStatutes)
                {
                    // Force a compare in the same case for things like Alaska's auxills. set this to lowercase
                    if (FormatForComparison(tmpagencyStatute.AgencyStatuteCode) == (statuteNumber ?? "").Trim().ToLower())
                    {
                        if (matchCount > 1)
                        {
                            // more than one statute fit these parameters we do not know which statute is correct
                            return null;
                        }

                        agencyStatute = tmpagencyStatute;
                        matchCount += 1;
                    }
                }
            }
            if (agencyStatute != null && agencyStatute.StatuteID > 0)
            {
                return _dataLayer.Globals.Statutes.GetByID(agencyStatute.StatuteID);
            }
            return null;
        }

        /// <summary>
        /// Matches the violation code across all agencies' rows, so the same code used by three
        /// agencies reaches the cutoff and returns null.
        /// </summary>
        cStatute GetStatuteFromAgencyStatuteTableByViolationCode(string violationCode)
        {
            if ((violationCode ?? "").Trim() == string.Empty || (violationCode ?? "").Trim() == string.Empty)
            {
                return null;
            }

            cAgencyStatute agencyStatute = null;
            int matchCount = 0;

            foreach (cAgencyStatute tmpagencyStatute in _dataLayer.Globals.AgencyStatutes)
            {
                // Force a compare in the same case for things like Alaska's auxills. set this to lowercase
                if (FormatForComparison(tmpagencyStatute.ViolationCode) == (violationCode ?? "").Trim().ToLower())
                {
                    if (matchCount > 1)
                    {
                        // more than one statute fit these parameters we do not know which statute is correct
                        return null;
                    }
                    agencyStatute = tmpagencyStatute;
                    matchCount += 1;
                }
            }
            if (agencyStatute != null && agencyStatute.StatuteID > 0)
            {
                return _dataLayer.Globals.Statutes.GetByID(agencyStatute.StatuteID);
            }
            return null;

        }

        /// <summary>
        /// Description lookup without the agency filter; an input of "Speeding" matches any
        /// agency's row whose description trims and lowercases to "speeding".
        /// </summary>
        cStatute GetStatuteFromAgencyStatuteTableByDescription(string description)
        {
            if ((description ?? "").Trim() == string.Empty)
            {
                return null;
            }

            cAgencyStatute agencyStatute = null;
            int matchCount = 0;

            foreach (cAgencyStatute tmpagencyStatute in _dataLayer.Globals.AgencyStatutes)
            {
                // we actually want the AgencyStatuteDescription here this is the Local description
                if ((tmpagencyStatute.AgencyStatuteDescription ?? "").Trim().ToLower() == (description ?? "").Trim().ToLower())
                {
                    if (matchCount > 1)
                    {
                        // more than one statute fit these parameters we do not know which statute is correct
                        return null;
                    }

                    agencyStatute = tmpagencyStatute;
                    matchCount += 1;
                }
            }
            if (agencyStatute != null && agencyStatute.StatuteID > 0)
            {
                return _dataLayer.Globals.Statutes.GetByID(agencyStatute.StatuteID);
            }
            return null;
        }

        /// <summary>
        /// Splits a citation phone field into a (type, number) pair. Null, empty or whitespace
        /// input returns null, and AddPartyToCase then skips that field.
        /// </summary>
        Tuple<string, string> GetPhoneTupleFromCitationPhone(string citationPhone)
        {
            Tuple<string, string> itemToReturn = null;

            if (!string.IsNullOrWhiteSpace(citationPhone))
            {
                string citationPhoneType = string.Empty;
                string citationPhoneNumber = string.Empty;
                // "CELL|5551234" gives ("CELL", "5551234"). Any other part count after empty
                // pieces are dropped, such as "A|B|C" or "|5551234", leaves both strings empty.
                // Parts are not trimmed, so "CELL | 555" keeps the inner spaces.
                if (citationPhone.Contains("|"))
                {
                    string[] c = citationPhone.Trim().Split(new string[] { "|" }, StringSplitOptions.RemoveEmptyEntries);
                    if (c.Length == 2)
                    {
                        citationPhoneType = c[0];
                        citationPhoneNumber = c[1];
                    }
                }
                else
                {
                    // Without a pipe, the whole trimmed value is the number and the type stays
                    // empty.
                    citationPhoneNumber = citationPhone.Trim();
                }

                // add phone to return results
                itemToReturn = new Tuple<string, string>(citationPhoneType, citationPhoneNumber);
            }
            return itemToReturn;
        }

        /// <summary>
        /// Finds or creates the citation's party, adds the citation's name, address and phones when
        /// they are new, and returns the PartyID. It returns 0 when no party matched and
        /// PullPartyInfoFromTag is set; addressID is then 0 too.
        /// </summary>
        private int AddPartyToCase(cCase newCase, global::RalvaTor.CitationEntity citation, out int addressID)
        {
            addressID = 0;
            int partyID = 0;
            cParty party = null;
            // The setting is read on each call. Anything bool.TryParse does not read as true,
            // including a missing value, keeps the case-party check on.
            string skipPartyMatch = CitationServiceSettingSingleton.GetInstance().GetServiceSetting("skippartymatch");
            bool skipPartyMatchBool = false;
            bool.TryParse(skipPartyMatch, out skipPartyMatchBool);

            // Allow this service to skip checking the IDs of parties against existing parties.
            if (!skipPartyMatchBool)
            {
                // Check to see if we have a match on the primary party
                foreach (cCaseParty cp in newCase.CaseParties)
                {
                    // A case party matches only when last, first, middle and suffix names are all
                    // equal after trimming and uppercasing.
                    if (cp.PrimaryPartyName != null && cp.PrimaryPartyName.LastOrBusinessName.Trim().ToUpper() == citation.LastName.Trim().ToUpper()
                        && cp.PrimaryPartyName.FirstName.Trim().ToUpper() == citation.FirstName.Trim().ToUpper()
                        && cp.PrimaryPartyName.MiddleName.Trim().ToUpper() == citation.MiddleName.Trim().ToUpper()
                        && cp.PrimaryPartyName.SuffixName.Trim().ToUpper() == citation.Suffix.Trim().ToUpper()
                        )
                    {
                        partyID = cp.PartyID;
                        party = cp.Party;
                        break;
                    }
                }
            }
            // Runs when the case-party check was skipped or found nothing. FindMatchingParty may
            // also replace citation.LastName with the value the matcher leaves.
            if (partyID == 0)
            {
                partyID = FindMatchingParty(citation);
            }

            // With no match, a new party is built from the citation. Text fields are trimmed and
            // uppercased, and the SSN has dashes and spaces removed, so "12-34 56" is stored as
            // "123456".
            if (partyID == 0)
            {
                // Do not create new party if we didn't get party info from the service
                if (citation.PullPartyInfoFromTag)
                {
                    // A tag-based citation with no found party adds nothing and reports 0 to the
                    // caller.
                    return 0;
                }

                // No match found, create new party
                party = new cParty(null, null)
                {
                    DOB = citation.DOB,
                    Gender = citation.Gender.Trim().ToUpper(),
                    Race = citation.Race.Trim().ToUpper(),
                    SSN = citation.SSN.Trim().ToUpper().Replace("-", string.Empty).Replace(" ", string.Empty),
                    Height = citation.Height.Trim().ToUpper(),
                    Weight = citation.Weight.Trim().ToUpper(),
                    EyeColor = citation.EyeColor.Trim().ToUpper(),
                    HairColor = citation.HairColor.Trim().ToUpper(),
                    DriversLicenseNumber = citation.DriversLicenseNumber.Trim().ToUpper(),
                    DriversLicenseState = citation.DriversLicenseState.Trim().ToUpper(),
                    DriversLicenseClass = citation.DriversLicenseClass.Trim().ToUpper(),
                    DriversLicenseExpirationYear = citation.DLExpiredYear,
                    Active = true
                };

                // The new party is saved before any names, addresses or phones are created on it.
                party.Save();
            }
            else
            {
                // A matched party is reloaded by ID, even when the case-party loop already
                // supplied a party object. Only non-empty citation values overwrite its fields, so
                // blanks never clear stored data, and an expiration year of 0 or less is ignored.
                party = new cParty(null, null);
                party.Load(partyID);

                if (citation.Height.Trim() != string.Empty)
                    party.Height = citation.Height.Trim().ToUpper();

                if (citation.Weight.Trim() != string.Empty)
                    party.Weight = citation.Weight.Trim().ToUpper();

                if (citation.EyeColor.Trim() != string.Empty)
                    party.EyeColor = citation.EyeColor.Trim().ToUpper();

                if (citation.HairColor.Trim() != string.Empty)
                    party.HairColor = citation.HairColor.Trim().ToUpper();

                // License number, state and class are uppercased but not trimmed, unlike the
                // fields above.
                if (citation.DriversLicenseNumber.Trim() != string.Empty)
                    party.DriversLicenseNumber = citation.DriversLicenseNumber.ToUpper();

                if (citation.DriversLicenseState.Trim() != string.Empty)
                    party.DriversLicenseState = citation.DriversLicenseState.ToUpper();

                if (citation.DriversLicenseClass.Trim() != string.Empty)
                    party.DriversLicenseClass = citation.DriversLicenseClass.ToUpper();

                if (citation.DLExpiredYear > 0)
                    party.DriversLicenseExpirationYear = citation.DLExpiredYear;
            }

            // Only non-tag citations report a missing last name. Issues in _importIssues are
            // joined by a blank line, so a second issue follows "\r\n\r\n".
            if (citation.LastName.Trim() == string.Empty && !citation.PullPartyInfoFromTag)
            {
                if (_importIssues != string.Empty)
                    _importIssues += "\r\n\r\n";
                _importIssues += "Last Name Missing From Citation";
            }

            // Check to see if name is on file already
            bool addname = true;
            // Stored names are compared with the same trimmed, uppercase four-part rule as the
            // case-party check.
            foreach (cPartyName partyName in party.PartyNames)
            {
                if (partyName.LastOrBusinessName.Trim().ToUpper() == citation.LastName.Trim().ToUpper()
                    && partyName.FirstName.Trim().ToUpper() == citation.FirstName.Trim().ToUpper()
                    && partyName.MiddleName.Trim().ToUpper() == citation.MiddleName.Trim().ToUpper()
                    && partyName.SuffixName.Trim().ToUpper() == citation.Suffix.Trim().ToUpper()
                    )
                {
                    addname = false;
                    break;
                }
            }

            // citation didn't have a name to add
            if (citation.LastName.Trim().Length == 0 && citation.FirstName.Trim().Length == 0)
            {
                // A citation whose last and first names are both blank adds no name, even when a
                // middle name or suffix is present.
                addname = false;
            }

            if (addname)
            {
                // The new name is typed Alias when PartyNames counts more than one entry after
                // CreateNew, and Primary otherwise.
                cPartyName partyName = party.PartyNames.CreateNew();
                partyName.FirstName = citation.FirstName.Trim().ToUpper();
                partyName.MiddleName = citation.MiddleName.Trim().ToUpper();
                partyName.LastOrBusinessName = citation.LastName.Trim().ToUpper();
                partyName.SuffixName = citation.Suffix.Trim().ToUpper();

                // Save name as alias if it is for the same party
                if (party.PartyNames.Count() > 1)
                    partyName.PartyNameType = (short)ePartyNameType.Alias;
                else
                    partyName.PartyNameType = (short)ePartyNameType.Primary;

                partyName.Save();
            }

            // Check to see if the address is on file already
            addname = true;
            // addressID is set for every stored address before the comparison. On a match it holds
            // that address's ID; with no match it ends as the last address's ID unless a new
            // address is saved below.
            foreach (cPartyAddress partyAddress in party.PartyAddresses)
            {
                addressID = partyAddress.PartyAddressID;
                // Do not save duplicate addresses!
                if ((partyAddress.Address1.Trim().ToUpper() == citation.Address1.Trim().ToUpper()
                            && partyAddress.City.Trim().ToUpper() == citation.City.Trim().ToUpper()
                            && partyAddress.State.Trim().ToUpper() == citation.State.Trim().ToUpper()))
                {
                    // The zip matches when it is equal, or when a nine-character citation zip
                    // ending in "0000" has a first five equal to the stored zip. For example,
                    // citation "123450000" matches stored "12345". The && binds tighter than the
                    // ||.
                    if (partyAddress.Zip.Trim().ToUpper() == citation.Zip.Trim().ToUpper()
                        || citation.Zip.Length == 9 && citation.Zip.EndsWith("0000")
                            && partyAddress.Zip.Trim().ToUpper() == citation.Zip.Substring(0, 5).ToUpper())
                    {
                        addname = false;
                        break;
                    }

                }

            }

            // citation didn't have an address to add
            if (citation.Address1.Trim().Length == 0 && citation.City.Trim().Length == 0 && citation.State.Trim().Length == 0 && citation.Zip.Trim().Length == 0)
            {
                // A citation with all four address fields blank adds no address.
                addname = false;
            }

            if (addname)
            {
                string addressType = string.Empty;
                // A null DAOPrefix becomes empty, and an empty prefix leaves addressType empty
                // without reading a setting.
                DAOPrefix = DAOPrefix ?? "";
                if (DAOPrefix.Length > 0)
                {
                    addressType = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_DefaultAddressType") ?? "";
                }
                cPartyAddress partyAddress = party.PartyAddresses.CreateNew();
                partyAddress.Address1 = citation.Address1.Trim().ToUpper();
                partyAddress.City = citation.City.Trim().ToUpper();
                partyAddress.State = citation.State.Trim().ToUpper();
                partyAddress.Zip = citation.Zip.Trim().ToUpper();
                // Transform 9 digit zip codes into 5 digit if
                // - zip code ends with 0000 and is 9 digit in length
                // OR
                // - the 9 digit zip code starts with 0000 (SOME VIOLATORS SCREW THIS UP :) )
                if (citation.Zip.EndsWith("0000") && citation.Zip.Length == 9)
                {
                    // For "123450000" this yields "12345". The new five-character value then fails
                    // the nine-length check below.
                    citation.Zip = citation.Zip.Substring(0, 5);
                }
                if (citation.Zip.StartsWith("0000") && citation.Zip.Length == 9)
                {
                    // For "000012345", Substring(4, 5) yields "12345".
                    citation.Zip = citation.Zip.Substring(4, 5);
                }
                // The address records the case it was created in and takes the configured default
                // type, which is empty when none is set.
                partyAddress.CreatedWithinCaseID = newCase.CaseID;
                partyAddress.Active = true;
                partyAddress.AddressType = addressType;
                partyAddress.Save();
                // addressID now points at the address just saved.
                addressID = partyAddress.PartyAddressID;
            }

            // Phone and Telephone are parsed separately. Tuple equality compares values, so an
            // identical pair from both fields is added once.
            List<Tuple<string, string>> phoneItems = new List<Tuple<string, string>>();
            Tuple<string, string> tup1 = GetPhoneTupleFromCitationPhone(citation.Phone);
            Tuple<string, string> tup2 = GetPhoneTupleFromCitationPhone(citation.Telephone);
            if (tup1 != null && !phoneItems.Contains(tup1)) phoneItems.Add(tup1);
            if (tup2 != null && !phoneItems.Contains(tup2)) phoneItems.Add(tup2);
            foreach (Tuple<string, string> phoneItem in phoneItems)
            {
                // A phone is skipped when the party already has a number that matches after the
                // stored number is trimmed, ignoring case. The parsed number is compared as
                // parsed.
                if (party.PartyPhones.FirstOrDefault(x => string.Equals(x.PhoneNumber.Trim(), phoneItem.Item2, StringComparison.CurrentCultureIgnoreCase)) == null)
                {
                    cPartyPhone partyPhone = party.PartyPhones.CreateNew();

                    partyPhone.PhoneType = phoneItem.Item1;
                    partyPhone.PhoneNumber = phoneItem.Item2;
                    partyPhone.Save();
                }
            }
            // Returns the ID of the reloaded or newly saved party.
            return party.PartyID;
        }

        /// <summary>
        /// Returns an existing party's ID for the citation, or 0. Tag-based citations are looked up
        /// by vehicle tag and state; others go to GetMatchingParty with name, SSN, license number,
        /// race, gender and DOB.
        /// </summary>
        private int FindMatchingParty(CitationEntity citation)
        {
            if (citation.PullPartyInfoFromTag)
            {
                // A null result from the tag lookup falls through to return 0.
                cParty defendant = _dataLayer.Globals.GetPartyFromSvcByTagNumber(citation.VehicleTagNumber, citation.VehicleState);
                if (defendant != null)
                    return defendant.PartyID;
            }
            else
            {
                string cleanupLastName = citation.LastName;

                cParty defendant = _dataLayer.Globals.GetMatchingParty(
                    citation.FirstName, ref cleanupLastName, "", "", "", "",
                    citation.SSN, citation.DriversLicenseNumber,
                    citation.Race, citation.Gender, citation.DOB);

                // The last name passed by ref is written back to the citation even when no party
                // is found, so later name comparisons in AddPartyToCase use the returned value.
                citation.LastName = cleanupLastName;

                if (defendant != null)
                    return defendant.PartyID;
            }

            return 0;
        }

        /// <summary>
        /// A blank or null citation number is reported as not existing, without calling Globals.
        /// </summary>
        public bool DoesCitationNumberAlreadyExistsInDB(CitationEntity citation)
        {
            if ((citation.CitationNumber ?? "").Trim() == "")
            {
                return false;
            }

            return Globals.DoesCitationNumberExistsInDB(citation.CitationNumber);
        }

        /// <summary>
        /// Returns the ID of a case with the same defendant, offense date and officer badge, found
        /// by the stored procedure, or 0. Calling FindMatchingParty here can also change
        /// citation.LastName.
        /// </summary>
        private int DoesCaseExistWithSimilarCitation(CitationEntity citation)
        {
            int id = 0;
            // The party lookup and the procedure call run only when there is a citation, a
            // violation date other than DateTime.MinValue and a non-blank badge number.
            if (citation != null && citation.ViolationDate != DateTime.MinValue && citation.OfficerBadgeNumber.Trim().Length > 0)
            {
                int defendantID = FindMatchingParty(citation);
                if (defendantID > 0)
                {
                    List<KeyValuePair<string, object>> sqlParameters = new List<KeyValuePair<string, object>>();
                    sqlParameters.Add(new KeyValuePair<string, object>("DefendantID", defendantID));
                    // The date is passed as ToShortDateString text, so its format follows the
                    // current culture.
                    sqlParameters.Add(new KeyValuePair<string, object>("OffenseDate", citation.ViolationDate.ToShortDateString()));
                    sqlParameters.Add(new KeyValuePair<string, object>("OfficerBadgeNumber", citation.OfficerBadgeNumber));

                    id = Conversion.CIntFromObj(Globals.Database.ExecuteScalarProcedure("win_FindCaseForSimilarCitation_2_7", sqlParameters));
                }
            }
            return id;
        }

        /// <summary>
        /// A blank citation number returns null before Globals is asked for a case within the given
        /// agency.
        /// </summary>
        private cCase GetCaseFromCitationNumberAndAgencyID(CitationEntity citation, int agencyId)
        {
            if ((citation.CitationNumber ?? "").Trim() == "")
            {
                return null;
            }

            return Globals.GetCaseFromCitationNumberAndAgencyID(citation.CitationNumber, agencyId);
        }

        /// <summary>
        /// Same blank guard, but the lookup is not limited to one agency.
        /// </summary>
        private cCase GetCaseFromCitationNumber(CitationEntity citation)
        {
            if ((citation.CitationNumber ?? "").Trim() == "")
            {
                return null;
            }

            return Globals.GetCaseFromCitationNumber(citation.CitationNumber);
        }

        /// <summary>
        /// A blank arresting case number returns null; otherwise the first defendant's ID is passed
        /// along with it.
        /// </summary>
        private cCase GetCaseFromArrestingCaseNumber(string arrestingCaseNumber, int firstDefendantID)
        {
            if ((arrestingCaseNumber ?? "").Trim() == "")
            {
                return null;
            }

            return Globals.GetCaseFromArrestingCaseNumber(arrestingCaseNumber, firstDefendantID);
        }

        /// <summary>
        /// Fills CitationTifFileName and CitationOtherImageFileName, but only when each is empty.
        /// Each search tries the out box first, then the UNC share if one is configured. The other
        /// image appends "_other", so citation 12345 looks for "12345_other.pdf" or
        /// "12345_other.tif".
        /// </summary>
        private void CheckForCitationImages(CitationEntity citation)
        {
            // The share setting is read here only to decide whether to search the share;
            // CheckImageUncForCitationImage reads it again.
            string imageUncFile = CitationServiceSettingSingleton.GetInstance().GetServiceSetting($"{DAOPrefix}_imageUncFile");

            // Check for citation image

            if (string.IsNullOrEmpty(citation.CitationTifFileName))
            {
                string citationTifFilenameNoExt = CheckOutBoxForCitationImage(citation.CitationNumber);

                string citationTifFilenameWithExt = string.Empty;
                // Check file server.
                if (string.IsNullOrEmpty(citationTifFilenameNoExt) && !string.IsNullOrEmpty(imageUncFile))
                {
                    citationTifFilenameWithExt = CheckImageUncForCitationImage(citation.CitationNumber);
                }

                // Both helpers return a full path ending in .pdf or .tif. The out-box result is
                // used first, and an empty string is stored when neither helper finds a file.
                citation.CitationTifFileName = (!string.IsNullOrEmpty(citationTifFilenameNoExt) ? citationTifFilenameNoExt : (!string.IsNullOrEmpty(citationTifFilenameWithExt) ? citationTifFilenameWithExt : string.Empty));
            }

            // Check for citation other image

            if (string.IsNullOrEmpty(citation.CitationOtherImageFileName))
            {
                string citationTifFilenameNoExt = CheckOutBoxForCitationImage(citation.CitationNumber + "_other");

                string citationTifFilenameWithExt = string.Empty;
                // Check file server.
                if (string.IsNullOrEmpty(citationTifFilenameNoExt) && !string.IsNullOrEmpty(imageUncFile))
                {
                    citationTifFilenameWithExt = CheckImageUncForCitationImage(citation.CitationNumber + "_other");
                }

                citation.CitationOtherImageFileName = (!string.IsNullOrEmpty(citationTifFilenameNoExt) ? citationTifFilenameNoExt : (!string.IsNullOrEmpty(citationTifFilenameWithExt) ? citationTifFilenameWithExt : string.Empty));
            }
        }

        /// <summary>
        /// Searches the configured share for the given name and returns null when the share setting
        /// is blank or no file exists there.
        /// </summary>
        private string CheckImageUncForCitationImage(string fileNameNoExt)
        {
            string foundfile = null;

            string imageUncFile = CitationServiceSettingSingleton.GetInstance().GetServiceSetting($"{DAOPrefix}_imageUncFile");
            string userName = CitationServiceSettingSingleton.GetInstance().GetServiceSetting($"{DAOPrefix}_uncUserName");
            string domain = CitationServiceSettingSingleton.GetInstance().GetServiceSetting($"{DAOPrefix}_uncDomain");
            string password = CitationServiceSettingSingleton.GetInstance().GetServiceSetting($"{DAOPrefix}_uncPassword");
            string useSecurity = CitationServiceSettingSingleton.GetInstance().GetServiceSetting($"{DAOPrefix}_uncUseSecurity");

            bool impersonate = false;
            // Impersonation is used only when the uncUseSecurity setting parses as true. The
            // Impersonator is disposed as soon as the file check ends.
            bool.TryParse(useSecurity, out impersonate);

            // Check file service

            if (!string.IsNullOrWhiteSpace(imageUncFile))
            {
                if (impersonate)
                {
                    using (new Impersonator(userName, domain, password))
                    {
                        foundfile = CheckForImageFile(Path.Combine(imageUncFile, fileNameNoExt));
                    }
                }
                else
                {
                    foundfile = CheckForImageFile(Path.Combine(imageUncFile, fileNameNoExt));
                }
            }

            return foundfile;
        }

        /// <summary>
        /// Searches the configured out-box directory; when the setting is missing it returns null
        /// without touching the file system.
        /// </summary>
        private string CheckOutBoxForCitationImage(string fileNameNoExt)
        {
            string foundfile = null;

            string directory = CitationServiceSettingSingleton.GetInstance().GetServiceSetting($"{DAOPrefix}_OutBox");

            if (!string.IsNullOrEmpty(directory))
            {
                foundfile = CheckForImageFile(Path.Combine(directory, fileNameNoExt));
            }

            return foundfile;
        }

        /// <summary>
        /// Tries ".pdf" and then ".tif" on the given path and returns the first full path that
        /// exists, so a PDF is used when both are present. Returns null when neither file exists.
        /// </summary>
        private string CheckForImageFile(string filePathNoExt)
        {
            string foundfile = null;
            if (File.Exists(filePathNoExt + ".pdf"))
            {
                foundfile = filePathNoExt + ".pdf";
            }
            if (string.IsNullOrEmpty(foundfile) && File.Exists(filePathNoExt + ".tif"))
            {
                foundfile = filePathNoExt + ".tif";
            }
            return foundfile;
        }
    }
}
