/*
 * Maps a court case, read from the case service and a few stored procedures, into the benchmark
 * court-case model: parties, events, notes, dockets, charges, sentences, fees, payments, history
 * and case emails. Most public methods take a case tracking id and call Service with Role and the
 * id as a string. They map each reply item field by field, and a null reply or null Result gives
 * an empty collection. Docket codes load once per instance through a Lazy backed by a per-user
 * Cache entry. Dockets and charges built during loading are stored as JSON in Session, which is
 * how GetCaseChargeByID later finds a charge by id.
 */
using System;
using System.Collections.Generic;
using Microsoft.Collections.Extensions; // MultiValueDictionary (package Microsoft.Experimental.Collections)
using System.Data;
using System.Data.Common;
using System.Globalization;
using System.Linq;
using System.Text.RegularExpressions;
using Benchmark.Core;
using Benchmark.Core.Attributes;
using Benchmark.Core.Database;
using Benchmark.Core.Entities;
using Benchmark.Data.CalsaVex.Model;
using Benchmark.Data.CalsaVex.Model.DocumentTemplate;
using Clerk.CaseManagement.CCIS.Contracts;
using Clerk.CaseManagement.CCIS.Contracts.Model;
using Clerk.CaseManagement.CCIS.Contracts.Model.Reply;
using Clerk.CaseManagement.CCIS.Contracts.Model.SearchCriteria;
// using CourtDataLayer; (CourtDataLayer is a class of FENRIZA.Court.Business, not a namespace)
using Newtonsoft.Json;
using ElvaRo;
using CaseSearchResult = Benchmark.Core.CaseSearchResult;

namespace Benchmark.Data.CalsaVex
{
    public partial class SeventhCase : baseSeventh, ICase, IDAL
    {
        private dalNotes _notes;
        /// <summary>
        /// Built on the first read of _docketCodes and then kept for the life of this instance, so
        /// a cache refresh after that first read is not seen here. Lazy's default thread-safe mode
        /// runs _getDocketCodes only once, even when several threads read it at the same time.
        /// </summary>
        private Lazy<MultiValueDictionary<string, DocketCode>> _docketCodesLazy;

        public SeventhCase(IUser user, ConnectionInfo connection, dalNotes notes, ICache cache, ISession session, ISetting settings)
            : base(user, connection, cache, session, settings)
        {
            _notes = notes;
            // Only the factory is stored here; no database or cache work happens until
            // _docketCodes is first read.
            _docketCodesLazy = new Lazy<MultiValueDictionary<string, DocketCode>>(_getDocketCodes);

        }

        /// <summary>
        /// JSON helpers used for every Cache and Session value in this class, so anything stored
        /// there has to survive a Json.NET round trip with default settings.
        /// </summary>
        private static string ToJson<T>(T item)
        {
            return JsonConvert.SerializeObject(item);
        }

        private static T FromJson<T>(string json)
        {
            return JsonConvert.DeserializeObject<T>(json);
        }

        /// <summary>
        /// Returns docket codes grouped by code string, where one code may map to several
        /// DocketCode entries that GetCaseDocket tells apart by docket text. With no cache it
        /// returns an empty map, so every lookup later falls back to a blank DocketCode. On a cache
        /// miss it loads from the database and stores the map as JSON. On a hit it only
        /// deserializes the stored JSON.
        /// </summary>
        internal MultiValueDictionary<string, DocketCode> _getDocketCodes()
        {
            if (!Cache.Exists())
            {
                return new MultiValueDictionary<string, DocketCode>();
            }
            else if (!Cache.Contains("SeventhCase_DocketCodes_" + User.PartyId))
            {
                DocketCodes dates = new DocketCodes();
                using (var c = NewCommand("Web_GetAllDocketCodes"))
                {
                    // The list is filtered by the current user's party id, so the cache key
                    // includes that id and each user gets his own list for the next hour.
                    c.NewParameter.Int32Parameter("@JudgeID", User.PartyId);
                    using (var r = c.ExecuteReader())
                    {
                        dates = r.ReaderToCoreObjectCollection<DocketCodes, DocketCode>(true);
                    }
                }
                MultiValueDictionary<string, DocketCode> dockets = new MultiValueDictionary<string, DocketCode>();
                // Duplicate codes are kept: Add on a MultiValueDictionary appends to that key's
                // list instead of replacing it, so a code used by two docket texts yields a list
                // of two.
                foreach (var single in dates)
                {
                    dockets.Add(single.Code, single);
                }
                Cache.Insert("SeventhCase_DocketCodes_" + User.PartyId, ToJson(dockets), DateTime.UtcNow.AddHours(1), TimeSpan.Zero);
                // The map is read back from the cached string instead of returning the local one,
                // so the miss path and the hit path both hand out a freshly deserialized copy.
                return FromJson<MultiValueDictionary<string, DocketCode>>(Cache.Get<string>("SeventhCase_DocketCodes_" + User.PartyId));
            }
            else
            {
                return FromJson<MultiValueDictionary<string, DocketCode>>(Cache.Get<string>("SeventhCase_DocketCodes_" + User.PartyId));
            }
        }

        internal MultiValueDictionary<string, DocketCode> _docketCodes { get { return _docketCodesLazy.Value; } }

        /// <summary>
        /// Session map of docket entries keyed by CaseDocketId, filled by GetCaseDockets. Each get
        /// deserializes a new dictionary, so changes to the returned object are lost until it is
        /// assigned back through the setter. Without a session the getter yields an empty map and
        /// the setter drops the value.
        /// </summary>
        internal Dictionary<int, SeventhCaseEntry> _dockets
        {
            get { var r = new Dictionary<int, SeventhCaseEntry>(); if (Session.Exists()) { r = FromJson<Dictionary<int, SeventhCaseEntry>>(Convert.ToString(Session["SeventhCase_CaseDockets"])); } return r != null ? r : new Dictionary<int, SeventhCaseEntry>(); }
            set { if (Session.Exists()) { Session["SeventhCase_CaseDockets"] = ToJson(value); } }
        }
        /// <summary>
        /// Docket map under its own session key. It follows the same rule as _dockets: read a copy,
        /// change it, assign it back.
        /// </summary>
        internal Dictionary<int, SeventhCaseEntry> _docketDocs
        {
            get { var r = new Dictionary<int, SeventhCaseEntry>(); if (Session.Exists()) { r = FromJson<Dictionary<int, SeventhCaseEntry>>(Convert.ToString(Session["SeventhCase_DocketDocuments"])); } return r != null ? r : new Dictionary<int, SeventhCaseEntry>(); }
            set { if (Session.Exists()) { Session["SeventhCase_DocketDocuments"] = ToJson(value); } }
        }
        /// <summary>
        /// Session map of charges keyed by the positional CaseChargeId that GetCaseChargesCitations
        /// hands out (1, 2, 3 in reply order); GetCaseChargeByID looks charges up here.
        /// </summary>
        internal Dictionary<int, SeventhCaseChargeEntry> _caseCharges
        {
            get { var r = new Dictionary<int, SeventhCaseChargeEntry>(); if (Session.Exists()) { r = FromJson<Dictionary<int, SeventhCaseChargeEntry>>(Convert.ToString(Session["SeventhCase_CaseCharges"])); } return r != null ? r : new Dictionary<int, SeventhCaseChargeEntry>(); }
            set { if (Session.Exists()) { Session["SeventhCase_CaseCharges"] = ToJson(value); } }
        }

        /// <summary>
        /// Builds every party of the case, including representation. Parties without a person or
        /// organization come back null from GetCaseParty and are left out.
        /// </summary>
        public DocCourtCaseParties CasePartiesInternal(int caseid)
        {
            CasePartyReply reply = Service.GetParties(Role, CaseIdentifierType.BCLCaseTrackingId, caseid.ToString(), true, true, true, true, PartyRepresentationOptionType.IncludeAllRepresentationtypes);
            DocCourtCaseParties s = new DocCourtCaseParties();
            // A null reply or null Result gives an empty collection, never null.
            if (reply != null && reply.Result != null)
            {
                foreach (CcisParty party in reply.Result)
                {
                    DocCourtCaseParty p = GetCaseParty(party, caseid);
                    if (p == null)
                    {
                        continue;
                    }

                    // The booking lookup takes only the case id, so every party in the case gets
                    // the same custody location, and it is fetched again for each party. A case
                    // with no unreleased booking leaves the Booking default.
                    Booking b = GetBookingNumberAndLocationForCase(caseid);
                    p.Party.CustodyLocationDescription = b.CustodyLocation;

                    s.Add(p);
                }
            }
            return s;
        }

        /// <summary>
        /// Fetches the same party list as CasePartiesInternal but builds only the first party
        /// flagged VC-FPD, compared case-insensitively. Returns null when the reply is empty, when
        /// no party has the flag, or when that party has neither a person nor an organization.
        /// </summary>
        private CourtCaseParty GetCaseDefendantParty(int caseId)
        {
            CasePartyReply reply = Service.GetParties(Role, CaseIdentifierType.BCLCaseTrackingId, caseId.ToString(), true, true, true, true, PartyRepresentationOptionType.IncludeAllRepresentationtypes);
            if (reply != null && reply.Result != null)
            {
                var party = reply.Result.FirstOrDefault(x => x.PartyFlags?.Any(y => StringComparer.CurrentCultureIgnoreCase.Compare(y.CcisCode, "VC-FPD") == 0) == true);
                if (party == null)
                {
                    return null;
                }
                return GetCaseParty(party, caseId);
            }
            return null;
        }

        /// <summary>
        /// Wraps an already built DocParty in a case-party record. It copies the contact fields and
        /// uses type as both the case-party type and the party type. The email is the first entry
        /// of p.Emails (GetParty orders these newest first), or null when there are none.
        /// </summary>
        public DocCourtCaseParty CasePartyFromParty(DocParty p, string type, int caseid)
        {
            DocCourtCaseParty c = new DocCourtCaseParty();
            c.Address1 = p.Address1;
            c.Address2 = p.Address2;
            c.City = p.City;
            c.CaseId = caseid;
            c.CasePartyType = type;
            // An unrecognized type passes through unchanged; see GetShortPartyType.
            c.CasePartyTypeShort = GetShortPartyType(c.CasePartyType);
            c.EMailAddress = p.Emails.Count > 0 ? p.Emails[0].Email : null;
            c.PartyName = p.DisplayName;
            c.PartyId = p.PartyId;
            c.PartyType = type;
            c.PhoneNumber = p.Phone;
            c.PhoneType = p.PhoneType;
            c.State = p.State;
            c.Zip = p.Zip;
            c.CasePartyAddress = new DocPartyAddress { Address1 = p.Address1, Address2 = p.Address2, City = p.City, State = p.State, Zip = p.Zip, Active = true };
            c.Party = p;
            return c;
        }

        /// <summary>
        /// Maps one service party into a case-party record with contact details, defendant and
        /// plaintiff flags, and attorneys. Returns null when the party has neither a person nor an
        /// organization; CasePartiesInternal treats that as a party to skip.
        /// </summary>
        public DocCourtCaseParty GetCaseParty(CcisParty party, int caseid)
        {
            var p = party.Person;
            var o = party.Organization;
            if (p == null && o == null)
            {
                return null;
            }

            var parentdoc = new DocCourtCaseParty();
            // GetParty chooses the best address, phone and email, and the contact fields below are
            // copied from its result rather than from the raw service party.
            parentdoc.Party = GetParty(parentdoc.CasePartyType, parentdoc.CaseId, IntConvert(party.PartyTrackingId), p, o);
            if (parentdoc.Party == null)
            {
                return null;
            }

            // att is the first representation and atts is the whole list. The first fills the
            // single-attorney fields, and the whole list fills Attorneys.
            var att = party.IsNull(x => x.Representation.FirstOrDefault());
            var atts = party.Representation;
            parentdoc.PartyId = parentdoc.Party.PartyId;
            parentdoc.Address1 = parentdoc.Party.Address1;
            parentdoc.Address2 = parentdoc.Party.Address2;
            parentdoc.CaseId = caseid;
            parentdoc.CasePartyType = party.IsNull(x => x.Type.CodeDescription);
            parentdoc.CasePartyTypeShort = GetShortPartyType(parentdoc.CasePartyType);
            // The flags are compared case-insensitively under the current culture, so 'vc-fpd'
            // counts. A party without PartyFlags is neither defendant nor plaintiff, and because
            // the two checks are independent a party can be both.
            parentdoc.Defendant = party.PartyFlags?.Any(x => StringComparer.CurrentCultureIgnoreCase.Compare(x.CcisCode, "VC-FPD") == 0) == true;
            parentdoc.Plaintiff = party.PartyFlags?.Any(x => StringComparer.CurrentCultureIgnoreCase.Compare(x.CcisCode, "VC-FPP") == 0) == true;
            parentdoc.City = parentdoc.Party.City;
            parentdoc.EMailAddress = parentdoc.Party.Emails.Count > 0 ? parentdoc.Party.Emails[0].Email : null;
            parentdoc.PartyName = parentdoc.Party.DisplayName;
            parentdoc.PartyType = party.IsNull(x => x.Type.CodeDescription);
            parentdoc.PhoneNumber = parentdoc.Party.Phone;
            parentdoc.PhoneType = parentdoc.Party.PhoneType;
            parentdoc.State = parentdoc.Party.State;
            parentdoc.Zip = parentdoc.Party.Zip;
            // The case-party address mirrors the address GetParty chose and is marked active.
            parentdoc.CasePartyAddress = new DocPartyAddress { Address1 = parentdoc.Address1, Address2 = parentdoc.Address2, City = parentdoc.City, State = parentdoc.State, Zip = parentdoc.Zip, Active = true };

            if (att != null)
            {
                // The attorney party is built with the representation's type text as its party
                // type, so when that text is exactly ATTORNEY, GetParty uses the SPN as PartyId.
                parentdoc.AttParty = (Party)GetParty(att.IsNull(x => x.Type.CodeDescription), parentdoc.CaseId, IntConvert(att.TrackingId), att.Person, att.Organization);
                parentdoc.AttParty.Attorney = true;
                parentdoc.AttorneyDeactivateDate = att.IsNull(x => DateTimeConvert(x.EffectiveEndDate));
                parentdoc.AttorneyAppointDate = att.IsNull(x => DateTimeConvert(x.EffectiveStartDate));
                parentdoc.AttorneyName = parentdoc.AttParty.DisplayName;
                parentdoc.AttorneyId = parentdoc.AttParty.PartyId;
                parentdoc.Attorneys = new CasePartyAttorneys(atts.Select(x =>
                {
                    // Every representation, the first included, is built again here, so the first
                    // attorney appears both in AttParty and as the first item of Attorneys.
                    Benchmark.Data.CalsaVex.Model.DocumentTemplate.DocParty p2 = GetParty(x.IsNull(y => y.Type.CodeDescription), parentdoc.CaseId, IntConvert(x.TrackingId), x.Person, x.Organization);
                    p2.Attorney = true;
                    var ar = new CasePartyAttorney();
                    ar.AttParty = p2;
                    ar.AttorneyDeactivateDate = x.IsNull(y => DateTimeConvert(y.EffectiveEndDate));
                    ar.AttorneyAppointDate = x.IsNull(y => DateTimeConvert(y.EffectiveStartDate));
                    ar.AttorneyName = p2.DisplayName;
                    ar.AttorneyId = p2.PartyId;
                    ar.CaseId = IntConvert(x.TrackingId);
                    return ar;
                }));

            }
            return parentdoc;
        }

        /// <summary>
        /// Shortens a free-text party type by substring match after upper-casing, checked in the
        /// order DEFENDANT, PLAINTIFF, ATTORNEY. 'Attorney for Defendant' therefore becomes DEF,
        /// while 'Witness' comes back as 'Witness'.
        /// </summary>
        private string GetShortPartyType(string partyType)
        {
            var p = partyType.ToUpper();
            if (p.Contains("DEFENDANT"))
                return "DEF";
            if (p.Contains("PLAINTIFF"))
                return "PLTF";
            if (p.Contains("ATTORNEY"))
                return "ATT";
            return partyType; //inconsistency on CCIS
        }

        /// <summary>
        /// Keeps only the digits, then formats 7 digits as ###-#### and 10 digits as (###)
        /// ###-####, so '555.123.4567' becomes '(555) 123-4567'. Any other length, text with no
        /// digits, a value too large for long, null or blank input, or any exception returns the
        /// input unchanged.
        /// </summary>
        public static string FormatPhoneNumber(string phoneNumber)
        {
            try
            {
                if (!string.IsNullOrWhiteSpace(phoneNumber))
                {
                    string strippedPhone = new string(phoneNumber.Where(c => char.IsDigit(c)).ToArray());
                    long number = 0;
                    if (long.TryParse(strippedPhone, out number))
                    {
                        if (strippedPhone.Length == 7)
                            return string.Format("{0:###-####}", number);
                        else if (strippedPhone.Length == 10)
                            return string.Format("{0:(###) ###-####}", number);
                    }
                }
            }
            catch { }

            return phoneNumber;
        }

        /// <summary>
        /// Builds a document-template party from a person or an organization. It picks one address,
        /// phone and email from the contact lists and copies identity fields. Returns null only
        /// when both inputs are null. For an organization, person is replaced by a new empty
        /// CcisEntityPerson, so the person-only fields come out as defaults.
        /// </summary>
        public Benchmark.Data.CalsaVex.Model.DocumentTemplate.DocParty GetParty(string partyType, int caseId, int partyId, CcisEntityPerson person, CcisEntityOrganization org)
        {
            if (person == null && org == null)
            {
                return null;
            }

            var addresses = new List<CcisContactAddress>();
            var phones = new List<CcisContactTelephone>();
            // Aliases and mugshots stay empty for an organization; only a person supplies them.
            var aliases = new List<CcisEntityPerson>();
            var mugshots = new List<CcisMugshot>();
            var emails = new List<CcisContactEmail>();
            string spn = null;
            string lname = null;
            if (person != null)
            {
                addresses = person.IsNull(x => x.ContactInfo.AddressInfo);
                phones = person.IsNull(x => x.ContactInfo.TelephoneInfo);
                emails = person.IsNull(x => x.ContactInfo.EmailInfo);
                mugshots = person.IsNull(x => x.Mugshots);
                aliases = person.Aliases;
                lname = person.LastName;
                spn = person.SPN;
            }
            else
            {
                addresses = org.IsNull(x => x.ContactInfo.AddressInfo);
                phones = org.IsNull(x => x.ContactInfo.TelephoneInfo);
                emails = org.IsNull(x => x.ContactInfo.EmailInfo);
                lname = org.Name;
                spn = org.SPN;
            }

            if (person == null)
            {
                person = new CcisEntityPerson();
            }
            // Addresses, aliases and mugshots are set to empty lists when the contact info gave
            // none, so the orderings and projections below can enumerate them.
            addresses = addresses ?? new List<CcisContactAddress>();
            aliases = aliases ?? new List<CcisEntityPerson>();
            mugshots = mugshots ?? new List<CcisMugshot>();
            // Address order: clerk-owned (CLRK, any case) first, then Mailing Address before
            // Physical Address before any other type, then latest EffectiveStartDate. Because the
            // owner key sorts first, a clerk physical address beats a non-clerk mailing address.
            var addr = addresses == null ? null : addresses.OrderBy(x => {
                return x.IsNull(y => y.OwningAgency.CodeDescription)?.ToUpper() == "CLRK" ? 0 : 1;
            })
                .ThenByDescending(x => {
                    if (x.IsNull(y => y.Type.CodeDescription) == "Mailing Address")
                    {
                        return 1;
                    }
                    if (x.IsNull(y => y.Type.CodeDescription) == "Physical Address")
                    {
                        return 0;
                    }

                    return -1;
                })
                .ThenByDescending(x => DateTimeConvert(x.EffectiveStartDate)).FirstOrDefault();

            // Phone order: clerk-owned first, then latest start date, then type. 'Phone Number'
            // ranks -1, otherwise the numeric LocalCode ranks, and a non-numeric code ranks 0. The
            // type only breaks ties between equal start dates.
            var phone = phones == null ? null : phones.OrderBy(x => {
                return x.IsNull(y => y.OwningAgency.CodeDescription)?.ToUpper() == "CLRK" ? 0 : 1;
            })
                .ThenByDescending(x => DateTimeConvert(x.EffectiveStartDate)).ThenBy(x => {
                    if (x.Type?.CodeDescription == "Phone Number")
                        return -1;
                    int i;
                    int.TryParse(x.Type?.LocalCode,out i);
                    return i;
                }).FirstOrDefault();
            // The email is simply the newest by EffectiveStartDate; the owning agency plays no
            // part.
            var email = emails == null ? null : emails.OrderByDescending(x => DateTimeConvert(x.EffectiveStartDate)).Select(x => x.EmailAddress).FirstOrDefault();

            var docParty = new Benchmark.Data.CalsaVex.Model.DocumentTemplate.DocParty();
            
            // Address1 and Address2 are the first and second street lines of the chosen address.
            docParty.Address1 = addr.IsNull(y => y.Street, new StreetLines()).FirstOrDefault();
            docParty.Address2 = addr.IsNull(y => y.Street, new StreetLines()).SecondOrDefault();
            docParty.AddressType = addr.IsNull(x => x.Type.CodeDescription);
            docParty.BarNumber = person.BarNumber;
            docParty.CaseId = caseId;
            docParty.City = addr.IsNull(x => x.City);
            docParty.Country = addr.IsNull(x => x.Country.CodeDescription);
            docParty.CountryCode = addr.IsNull(x => x.Country.LocalCode);
            docParty.DateOfBirth = person.DateOfBirth;
            docParty.DateOfDeath = person.DateOfDeath;
            docParty.DOB = DateTimeConvert(person.DateOfBirth);
            docParty.DOD = DateTimeConvert(person.DateOfDeath);
            docParty.DriversLicenseNumber = person.DLNumber;
            docParty.EmailAddress = email;
            docParty.EyeColor = person.IsNull(x => x.EyeColor.CodeDescription);
            docParty.FBINumber = person.FbiId;
            docParty.FirstName = person.FirstName;
            docParty.Gender = person.IsNull(x => x.Gender.CodeDescription);
            docParty.HairColor = person.IsNull(x => x.HairColor.CodeDescription);
            docParty.Height = person.Height;
            docParty.SuffixName = person.Suffix;
            // FullName becomes the last or business name only when lname and FirstName are both
            // blank and FullName is not. An organization's Name therefore still wins whenever it
            // is present.
            docParty.LastOrBusinessName = string.IsNullOrWhiteSpace(lname) && string.IsNullOrWhiteSpace(person.FirstName) && !string.IsNullOrWhiteSpace(person.FullName) ? person.FullName : lname; //if LASTNAME is null then FULLNAME is the lastname
            docParty.MiddleName = person.MiddleName;
            // Type holds the position in newest-first order, so the most recent email is '0' and
            // the next is '1'.
            docParty.Emails = emails == null ? new UserEmails() : new UserEmails(emails.OrderByDescending(x => DateTimeConvert(x.EffectiveStartDate)).Select((x, i) => { return new UserEmail { Email = x.EmailAddress, Type = i.ToString() }; }));
            docParty.PartyId = partyType == "ATTORNEY" ? IntConvert(spn) : partyId; //attorneys don't have a partyid field, use SPN for uniquenesss
            docParty.PrimaryPartyType = "";
            // The number goes through FormatPhoneNumber, so ten digits come out as (###) ###-####,
            // while the type text is copied as given.
            docParty.Phone = FormatPhoneNumber(phone.IsNull(x => x.PhoneNumber));
            docParty.PhoneType = phone.IsNull(x => x.Type.CodeDescription);
            docParty.Race = person.IsNull(x => x.Race.CodeDescription);
            docParty.SSN = person.Ssn;
            docParty.State = addr.IsNull(x => x.State.LocalCode);
            docParty.Weight = person.Weight;
            docParty.Zip = addr.IsNull(x => x.PostalCode);
            docParty.PartyType = partyType;
            docParty.SPN = spn;
            // Unlike the single chosen address, every address is listed here, newest first, and
            // each is marked active. AddressType joins owning agency and type with a space, so
            // 'CLRK' and 'Mailing Address' give 'CLRK Mailing Address'. A blank agency gives just
            // the type.
            docParty.Addresses = new PartyAddresses(addresses.OrderByDescending(x => DateTimeConvert(x.EffectiveStartDate)).Select(x =>
            {
                var a = new PartyAddress();
                a.Active = true;
                a.Address1 = x.IsNull(y => y.Street, new StreetLines()).FirstOrDefault();
                a.Address2 = x.IsNull(y => y.Street, new StreetLines()).SecondOrDefault();
                a.AddressType = x.IsNull(y => y.OwningAgency.CodeDescription) + (string.IsNullOrWhiteSpace(x.IsNull(y => y.OwningAgency.CodeDescription)) ? "" : " ") + x.IsNull(y => y.Type.CodeDescription);
                a.CaseId = caseId;
                a.City = x.IsNull(y => y.City);
                a.Country = x.IsNull(y => y.Country.CodeDescription);
                // These entries carry the partyId argument, not the SPN-based PartyId used for
                // attorneys above.
                a.PartyId = partyId;
                a.State = x.IsNull(y => y.State.LocalCode);
                a.Zip = x.IsNull(y => y.PostalCode);
                return a;
            }));
            docParty.Names = new PartyNames(aliases.Select(x => { return new PartyName { DisplayName = x.FullName, PartyNameType = "ALIAS" }; }));
            // Mugshot ids are converted to integers and listed highest first; GetCaseInternal only
            // checks whether the list is non-empty.
            docParty.MugshotIds = mugshots.OrderByDescending(x => IntConvert(x.MugshotId)).Select(x => IntConvert(x.MugshotId)).ToList();
            return docParty;
        }

        /// <summary>
        /// Merges two event sources for one case. The first is rows from Web_GetCaseEvents_Seven,
        /// enriched with calendar details looked up by EventId. The second is the service's court
        /// events, which are marked DisallowAttorneySchedule. The combined list is sorted by
        /// CaseStartDateTime before it is returned.
        /// </summary>
        public CourtCaseEvents CaseEvents(int caseid)
        {
            CourtCaseEvents s = new CourtCaseEvents();
            using (var c = NewCommand("Web_GetCaseEvents_Seven"))
            {
                c.NewParameter.Int32Parameter("@CaseId", caseid);
                using (var r = c.ExecuteReader())
                {
                    s = r.ReaderToCoreObjectCollection<CourtCaseEvents, CourtCaseEvent>(true);
                }
            }

            CourtCaseEvents events = new CourtCaseEvents();
            if (s.Count > 0)
            {
                // The Select is lazy, so GetCalendarCourtEvent runs once per stored row while
                // AddRange enumerates the join.
                var casedata = s.Select(x => InternalService.Event.GetCalendarCourtEvent(x.EventId));
                // The join takes location, type and judge from the calendar event, and start time
                // and result from the stored row. A repeated EventId in the rows yields one output
                // for each matching pair.
                events.AddRange(casedata.Join(s, x => x.EventId, y => y.EventId, (x, y) =>
                {
                    return new Benchmark.Core.CourtCaseEvent()
                    {
                        CaseId = caseid,
                        CaseStartDateTime = y.CaseStartDateTime,
                        CourtRoomDescription = x.Location,
                        EventTypeDescription = x.Type,
                        JudgeDisplayName = x.Judge,
                        JudgeID = x.JudgeId,
                        CourtResult = y.CourtResult,
                        EventId = x.EventId
                    };
                }));
            }

            CaseCourtEventReply reply = Service.GetCourtEvents(Role, CaseIdentifierType.BCLCaseTrackingId, caseid.ToString());
            if (reply != null && reply.Result != null)
            {
                foreach (CcisCaseCourtEvent evt in reply.Result)
                {
                    // Only the first street line of the event location becomes the room text, and
                    // a null Location leaves it null. Service events come straight from the reply,
                    // so the same hearing can appear once from each source.
                    events.Add(new Benchmark.Core.CourtCaseEvent()
                    {
                        CaseId = caseid,
                        CaseStartDateTime = DateTimeConvert(evt.DateTime),
                        CourtRoomDescription = evt.Location?.Street[0],
                        EventTypeDescription = evt.Type.CodeDescription,
                        JudgeDisplayName = evt.PresidingOfficerName,
                        CourtResult = evt.Status.CodeDescription,
                        EventId = IntConvert(evt.EventTrackingID),
                        DisallowAttorneySchedule = true
                    });
                }
            }
            events.Sort(x => x.CaseStartDateTime as IComparable, false);
            return events;
        }


        /// <summary>
        /// Converts service notes into case notes. The text joins the code description and the
        /// comments with a space and skips blank parts, so 'Continuance' with 'per motion' reads
        /// 'Continuance per motion', and a blank description leaves just the comments.
        /// </summary>
        private CourtCaseNotes GetCaseNotes(int caseid)
        {
            CaseNoteReply reply = Service.GetNotes(Role, CaseIdentifierType.BCLCaseTrackingId, caseid.ToString());
            CourtCaseNotes notes = new CourtCaseNotes();
            if (reply != null && reply.Result != null)
            {
                foreach (CcisNote note in reply.Result)
                {
                    notes.Add(new CourtCaseNote()
                    {
                        NoteDate = DateTimeConvert(note.SystemEntryDate),
                        NoteText = string.Join(" ", new string[] { note.NoteCode.CodeDescription, note.Comments }.Where(x => !string.IsNullOrWhiteSpace(x))),
                        CaseNoteId = IntConvert(note.NoteId),
                        PrivateNote = (short)OwningAgencyToPrivateNote(note.IsNull(x => x.OwningAgency.CodeDescription))
                    });
                }
            }
            return notes;
        }


        /// <summary>
        /// Exact, case-sensitive match: only 'JUDGE' maps to Judge security, and every other
        /// agency, null included, maps to Pro.
        /// </summary>
        private CourtCaseNotes.Security OwningAgencyToPrivateNote(string agency)
        {
            if (agency == "JUDGE")
            {
                return CourtCaseNotes.Security.Judge;
            }
            return CourtCaseNotes.Security.Pro;
        }

        /// <summary>
        /// Loads the case's filings and fetches note and bookmark counts for all of them in two
        /// batched procedure calls. It builds one docket per filing through GetCaseDocket and saves
        /// the collected entries to session. Returns an empty collection when the service returns
        /// nothing.
        /// </summary>
        internal CourtCaseDockets GetCaseDockets(int caseid)
        {
            var reply = Service.GetFilings(Role, CaseIdentifierType.BCLCaseTrackingId, caseid.ToString(), 0, 0);
            CourtCaseDockets docks = new CourtCaseDockets();
            // Read once into a local copy; GetCaseDocket adds to this copy, and the copy is
            // written back to session at the end.
            var dinfo = _dockets;
            if (reply != null && reply.Result != null)
            {
                Dictionary<int, CourtCaseDocket> docketsNotes = new Dictionary<int, CourtCaseDocket>();
                using (var nc = NewCommand("Web_GetCaseDocketNoteCounts"))
                {
                    // Both procedures receive the filing ids as one comma-separated string such as
                    // '101,102,103', and their rows are keyed by CaseDocketId. ToDictionary throws
                    // if a procedure returns the same id twice.
                    nc.NewParameter.StringParameter("@CaseDocketID", $"{string.Join(",", reply.Result.Select(x => x.FilingId))}");
                    nc.NewParameter.Int32Parameter("@PartyID", User.PartyId);
                    // The note count depends on which kinds of notes this user may view or edit.
                    nc.NewParameter.BoolParameter("@ViewEditCourtNote", User.ViewEditCourtNote);
                    nc.NewParameter.BoolParameter("@ViewEditJudgeNote", User.ViewEditJudgeNote);
                    nc.NewParameter.BoolParameter("@ViewEditPrivateNote", User.ViewEditPrivateNote);
                    nc.NewParameter.BoolParameter("@ViewEditProsecutorNote", User.ViewEditProsecutorNote);
                    using (var r = nc.ExecuteReader())
                    {
                        docketsNotes = r.ReaderToCoreObjectCollection<CourtCaseDockets, CourtCaseDocket>(true).ToDictionary(x => x.CaseDocketId);
                    }
                }
                Dictionary<int, CourtCaseDocket> bookmarkCounts = new Dictionary<int, CourtCaseDocket>();
                using (var bc = NewCommand("Web_GetCaseDocketBookmarkCounts"))
                {
                    bc.NewParameter.StringParameter("@CaseDocketIds", $"{string.Join(",", reply.Result.Select(x => x.FilingId))}");
                    bc.NewParameter.Int32Parameter("@PartyId", User.PartyId);
                    using (var r = bc.ExecuteReader())
                    {
                        bookmarkCounts = r.ReaderToCoreObjectCollection<CourtCaseDockets, CourtCaseDocket>(true).ToDictionary(x => x.CaseDocketId);
                    }
                }
                // Under IsCyrovex the filings are ordered newest-first, and each gets a descending
                // running number that counts down from the total. Otherwise the service order and
                // its sequence numbers are kept.
                var falist = IsCyrovex ? reply.Result.OrderByDescending(x => DateTimeConvert(x.FileDate)).ThenByDescending(x => IntConvert(x.ViewSequenceNumber)).ToList() : reply.Result;
                // fc-- passes the value before decrementing, so three filings get counts 3, 2 and
                // 1 in list order. GetCaseDocket uses the count only under IsCyrovex.
                int fc = falist.Count;
                foreach (var d in falist)
                {
                    docks.Add(GetCaseDocket(caseid, dinfo, docketsNotes, bookmarkCounts, d, fc--));
                }
            }

            // Written back even when the reply was empty, in which case the unchanged map is
            // stored again.
            _dockets = dinfo;

            return docks;
        }

        /// <summary>
        /// Builds one docket from a filing by looking up its docket code and its note and bookmark
        /// counts. It records the result in docks under CaseDocketId, replacing any earlier entry
        /// for that id. Passing null for docks skips the record.
        /// </summary>
        internal CourtCaseDocket GetCaseDocket(int caseid, Dictionary<int, SeventhCaseEntry> docks, Dictionary<int, CourtCaseDocket> docketsNotes, Dictionary<int, CourtCaseDocket> bookmarkCounts, CcisFiling filing, int count = 0)
        {
            // A code absent from the map yields a single new DocketCode, so DocketCodeID,
            // GeneralDescription and HighlightArgb take that object's defaults.
            IReadOnlyCollection<DocketCode> dockets = _docketCodes.ContainsKey(filing.FilingCode.LocalCode) ? _docketCodes[filing.FilingCode.LocalCode] : new List<DocketCode>() { new DocketCode() };

            // A code shared by several entries is resolved by comparing the trimmed docket text
            // with the filing description, ignoring case. With no match, the first entry is used.
            var docketCode = dockets.Count == 1 ? dockets.First() : dockets.FirstOrDefault(x => string.Compare(x.DocketText?.Trim(), filing.FilingCode?.CodeDescription?.Trim(), true) == 0);
            docketCode = docketCode == null ? dockets.First() : docketCode;
            // Under IsCyrovex with a positive count, the running number replaces
            // ViewSequenceNumber as the item number; a count of 0 keeps the service number. The
            // (int) cast truncates the file sequence, so 12.5 is stored as 12, while the alternate
            // field keeps 12.5. Filings missing from the count maps get 0 notes and 0 bookmarks.
            CourtCaseDocket sh = new CourtCaseDocket()
            {
                DocumentCount = IntConvert(filing.PageCount),
                CaseId = caseid,
                ItemNumber = IsCyrovex && count > 0 ? count : IntConvert(filing.ViewSequenceNumber),
                AlternateItemNumber = IsCyrovex && count > 0 ? (decimal)count : DecimalConvert(filing.ViewSequenceNumber),
                DocketCodeID = docketCode.DocketCodeId,
                GeneralDescription = docketCode.GeneralDescription,
                HighlightArgb = docketCode.HighlightArgb,
                DocketCode = filing.FilingCode.LocalCode,
                DocketDate = DateTimeConvert(filing.FileDate),
                DocketSequenceNumber = IntConvert(filing.ViewSequenceNumber),
                DocketText = filing.FilingCode.CodeDescription + " " + filing.Comments,
                PartyHasAccessToDocketCode = true,
                CCISSequenceNumber = (int)DecimalConvert(filing.FileSequenceNumber),
                AlternateCCISSequenceNumber = DecimalConvert(filing.FileSequenceNumber),
                CaseDocketId = IntConvert(filing.FilingId),
                NoteCount = docketsNotes.ContainsKey(IntConvert(filing.FilingId)) ? docketsNotes[IntConvert(filing.FilingId)].NoteCount : 0,
                BookmarksCount = bookmarkCounts.ContainsKey(IntConvert(filing.FilingId)) ? bookmarkCounts[IntConvert(filing.FilingId)].BookmarksCount : 0
            };
            if (docks != null)
            {
                // The session entry keeps the filing's DocumentIds alongside the built docket,
                // keyed by CaseDocketId.
                SeventhCaseEntry y = new SeventhCaseEntry()
                {
                    caseid = caseid,
                    casedocketid = sh.CaseDocketId,
                    docket = sh,
                    docId = filing.DocumentIds
                };

                if (!docks.ContainsKey(sh.CaseDocketId))
                {
                    docks.Add(sh.CaseDocketId, y);
                }
                else
                {
                    docks[sh.CaseDocketId] = y;
                }
            }

            return sh;
        }

        /// <summary>
        /// Loads charges and, when cit is true, one citation per charge, numbering both by
        /// position. Each charge is saved to the session charge map under its position number, and
        /// the map is written back once at the end.
        /// </summary>
        private Tuple<CourtCaseCharges, CourtCaseCitations> GetCaseChargesCitations(int caseid, bool cit = false, bool loadCase = false)
        {
            CaseChargeReply reply = Service.GetCharge(Role, CaseIdentifierType.BCLCaseTrackingId, caseid.ToString());
            var chargeinfo = _caseCharges;
            CourtCaseCharges charges = new CourtCaseCharges();
            CourtCaseCitations citations = new CourtCaseCitations();
            if (reply != null && reply.Result != null)
            {
                foreach (CcisCharge charge in reply.Result)
                {
                    // The phase used for statute, level and degree is the first with a non-blank
                    // statute code, in the order court, prosecutor, initial. With none, the empty
                    // phase leaves those fields at defaults. Only the court phase supplies an
                    // action-taken date; other charges get DateTime.MinValue.
                    bool courtphase = false;
                    var phase = new CcisBasePhase();
                    if (charge.CourtPhase != null && !string.IsNullOrWhiteSpace(charge.CourtPhase.StatuteCodeIdentification))
                    {
                        phase = charge.CourtPhase;
                        courtphase = true;
                    }
                    else if (charge.ProsecutorPhase != null && !string.IsNullOrWhiteSpace(charge.ProsecutorPhase.StatuteCodeIdentification))
                    {
                        phase = charge.ProsecutorPhase;
                    }
                    else if (charge.InitialPhase != null && !string.IsNullOrWhiteSpace(charge.InitialPhase.StatuteCodeIdentification))
                    {
                        phase = charge.InitialPhase;
                    }
                    // ChargeCount always comes from the prosecutor phase, whichever phase was
                    // chosen. Level is the local code under IsCyrovex and the description
                    // otherwise. CaseChargeId is the 1-based position in this reply, not a service
                    // key, so id 1 names a different charge in another case.
                    CourtCaseCharge casecharge = new CourtCaseCharge()
                    {
                        CaseId = caseid,
                        ChargeCount = IntConvert(charge.IsNull(x => x.ProsecutorPhase.ChargeCount)),
                        CourtFinalPlea = charge.IsNull(x => x.Plea.CodeDescription),
                        OffenseDate = DateTimeConvert(charge.OffenseDate),
                        OBTSNumber = charge.ObtsNumber,
                        CourtActionTakenDescription = charge.IsNull(x => x.CourtPhase.CourtActionTaken.CodeDescription), 
                        CurrentPhaseStatuteDescription = phase.StatuteDescriptionText,
                        Level = IsCyrovex ? phase?.ChargeLevel?.LocalCode : phase?.ChargeLevel?.CodeDescription,
                        Degree = phase.IsNull(x => x.ChargeDegree.CodeDescription),
                        CaseChargeId = charges.Count + 1,
                        CourtActionTakenDate = courtphase ? DateTimeConvert(charge.CourtPhase.CourtDecisionDate) : DateTime.MinValue
                };
                    charges.Add(casecharge);
                    SeventhCaseChargeEntry y = new SeventhCaseChargeEntry()
                    {
                        caseCharge = casecharge,
                        caseChargeId = casecharge.CaseChargeId
                    };

                    // Because ids are positional, the session map keeps only the most recently
                    // loaded charge for each number, whichever case it came from.
                    if (!chargeinfo.ContainsKey(casecharge.CaseChargeId))
                    {
                        chargeinfo.Add(casecharge.CaseChargeId, y);
                    }
                    else
                    {
                        chargeinfo[casecharge.CaseChargeId] = y;
                    }

                    if (cit)
                    {
                        // One extra service call per charge, keyed by the charge's sequence
                        // number. A citation with a blank number is skipped.
                        var citreply = Service.GetCitation(Role, CaseIdentifierType.BCLCaseTrackingId, caseid.ToString(), IntConvert(charge.ChargeSequenceNumber));
                        if (citreply.Result != null && !string.IsNullOrWhiteSpace(citreply.Result.CitationNumber))
                        {
                            // CitationID counts only the citations kept, so it runs 1, 2, 3 even
                            // when some charges have none. Only the year of the tag expiration
                            // date is stored, and the flags go through Convert.ToBoolean.
                            citations.Add(new CourtCaseCitation()
                            {
                                ActualSpeed = IntConvert(citreply.Result.RecordedSpeed),
                                AlcoholLevel = DecimalConvert(citreply.Result.BloodAlcoholContent),
                                CaseID = caseid,
                                CitationID = citations.Count + 1,
                                CitationNumber = citreply.Result.CitationNumber,
                                DistanceFeet = IntConvert(citreply.Result.DistanceInFeet),
                                DUILicenseSurrendered = Convert.ToBoolean(citreply.Result.DuiLicenseSurrendered),
                                FatalInjury = Convert.ToBoolean(citreply.Result.FatalInjury),
                                HazardousMaterials = Convert.ToBoolean(citreply.Result.HazardousMaterialIndicator),
                                Injury = Convert.ToBoolean(citreply.Result.Injury),
                                PostedSpeed = IntConvert(citreply.Result.LegalSpeed),
                                PropertyDamage = Convert.ToBoolean(citreply.Result.PropertyDamageIndicator),
                                PropertyDamageAmount = DecimalConvert(citreply.Result.PropertyDamageAmount),
                                SeriousInjury = Convert.ToBoolean(citreply.Result.SeriousInjury),
                                VehicleColor = citreply.Result.VehicleColor,
                                VehicleMake = citreply.Result.VehicleMake,
                                VehicleState = citreply.Result.VehicleState?.CodeDescription,
                                VehicleStyle = citreply.Result.VehicleStyle,
                                VehicleTagExpirationYear = DateTimeConvert(citreply.Result.VehicleIdentificationExpirationDate).Year,
                                VehicleTagNumber = citreply.Result.VehicleIdentification,
                                VehicleYear = IntConvert(citreply.Result.VehicleYear)
                            });
                        }
                    }
                }
            }

            _caseCharges = chargeinfo;

            return new Tuple<CourtCaseCharges, CourtCaseCitations>(charges, citations);
        }

        /// <summary>
        /// Builds the detailed charge view, with the initial, prosecutor and court phases side by
        /// side. When loadSentence is true it makes one sentence call per charge. Ids count 1, 2, 3
        /// in reply order, the same numbering GetCaseChargesCitations uses, but nothing is written
        /// to session here.
        /// </summary>
        public CourtCaseChargesInfo GetCaseChargesInfo(int caseid, bool loadSentence = true)
        {
            CaseChargeReply reply = Service.GetCharge(Role, CaseIdentifierType.BCLCaseTrackingId, caseid.ToString());
            var charges = new CourtCaseChargesInfo();
            int i = 1;
            if (reply != null && reply.Result != null)
            {
                foreach (CcisCharge charge in reply.Result)
                {
                    string phaseType = "";
                    if (charge.CourtPhase != null && !string.IsNullOrWhiteSpace(charge.CourtPhase.StatuteCodeIdentification))
                    {
                        phaseType = "C";
                    }
                    else if (charge.ProsecutorPhase != null && !string.IsNullOrWhiteSpace(charge.ProsecutorPhase.StatuteCodeIdentification))
                    {
                        phaseType = "P";
                    }
                    else if (charge.InitialPhase != null && !string.IsNullOrWhiteSpace(charge.InitialPhase.StatuteCodeIdentification))
                    {
                        phaseType = "I";
                    }

                    // With loadSentence false the reply is null, so the block below is skipped and
                    // every sentence field stays unset.
                    var chargeSentenceReply = !loadSentence ? null : Service.GetSentence(Role, CaseIdentifierType.BCLCaseTrackingId, caseid.ToString(), IntConvert(charge.ChargeSequenceNumber)) ?? (CaseChargeSentenceReply)null;
                    // Code and description fields are filled from the same CodeDescription value,
                    // so each pair holds identical text.
                    CourtCaseChargeInfo cinfo = new CourtCaseChargeInfo()
                    {
                        ProsecutorSequenceNumber = charge.IsNull(x => IntConvert(x.ProsecutorPhase.ChargeCount), 0),
                        ChargePhase = phaseType,
                        CaseChargeID = i++,
                        ArrestingCaseNumber = charge.ArrestCaseNumber,
                        DispositionJudge = charge.IsNull(x => x.ChargeDisposition.DispositionJudge),
                        CourtActionTaken = charge.IsNull(x => x.CourtPhase.CourtActionTaken.CodeDescription),
                        CourtDecisionDate = DateTimeConvert(charge.IsNull(x => x.CourtPhase.CourtDecisionDate)),
                        TrialType = charge.IsNull(x => x.CourtPhase.TypeOfTrial.CodeDescription),
                        TrialTypeDescription = charge.IsNull(x => x.CourtPhase.TypeOfTrial.CodeDescription),
                        CourtChargeDegree = charge.IsNull(x => x.CourtPhase.ChargeDegree.CodeDescription),
                        CourtChargeDegreeDescription = charge.IsNull(x => x.CourtPhase.ChargeDegree.CodeDescription),
                        CourtGeneralOffenseCharacter = charge.IsNull(x => x.CourtPhase.ChargeGeneralOffense.CodeDescription),
                        CourtGeneralOffenseCharacterDescription = charge.IsNull(x => x.CourtPhase.ChargeGeneralOffense.CodeDescription),
                        CourtChargeLevel = charge.IsNull(x => x.CourtPhase.ChargeLevel.CodeDescription),
                        CourtChargeLevelDescription = charge.IsNull(x => x.CourtPhase.ChargeLevel.CodeDescription),
                        CourtOffenseActivity = charge.IsNull(x => x.CourtPhase.ChargeOffenseActivity.CodeDescription),
                        CourtOffenseActivityDescription = charge.IsNull(x => x.CourtPhase.ChargeOffenseActivity.CodeDescription),
                        CourtChargeStatus = charge.IsNull(x => x.CourtPhase.ChargeStatus.CodeDescription),
                        CourtChargeStatusDescription = charge.IsNull(x => x.CourtPhase.ChargeStatus.CodeDescription),
                        CourtStatuteNumber = charge.IsNull(x => x.CourtPhase.StatuteCodeIdentification),
                        CourtStatuteDescription = charge.IsNull(x => x.CourtPhase.StatuteDescriptionText),
                        CourtActionTakenDescription = charge.IsNull(x => x.ChargeDisposition.Disposition.CodeDescription),
                        InitialChargeDegree = charge.IsNull(x => x.InitialPhase.ChargeDegree.CodeDescription),
                        InitialChargeDegreeDescription = charge.IsNull(x => x.InitialPhase.ChargeDegree.CodeDescription),
                        InitialGeneralOffenseCharacter = charge.IsNull(x => x.InitialPhase.ChargeGeneralOffense.CodeDescription),
                        InitialGeneralOffenseCharacterDescription = charge.IsNull(x => x.InitialPhase.ChargeGeneralOffense.CodeDescription),
                        InitialChargeLevel = charge.IsNull(x => x.InitialPhase.ChargeLevel.CodeDescription),
                        InitialChargeLevelDescription = charge.IsNull(x => x.InitialPhase.ChargeLevel.CodeDescription),
                        InitialOffenseActivity = charge.IsNull(x => x.InitialPhase.ChargeOffenseActivity.CodeDescription),
                        InitialOffenseActivityDescription = charge.IsNull(x => x.InitialPhase.ChargeOffenseActivity.CodeDescription),
                        InitialChargeStatus = charge.IsNull(x => x.InitialPhase.ChargeStatus.CodeDescription),
                        InitialChargeStatusDescription = charge.IsNull(x => x.InitialPhase.ChargeStatus.CodeDescription),
                        InitialStatuteNumber = charge.IsNull(x => x.InitialPhase.StatuteCodeIdentification),
                        InitialStatuteDescription = charge.IsNull(x => x.InitialPhase.StatuteDescriptionText),
                        ArrestDate = DateTimeConvert(charge.InitiatingActionDate),
                        ProsecutorChargeDegree = charge.IsNull(x => x.ProsecutorPhase.ChargeDegree.CodeDescription),
                        ProsecutorChargeDegreeDescription = charge.IsNull(x => x.ProsecutorPhase.ChargeDegree.CodeDescription),
                        ProsecutorGeneralOffenseCharacter = charge.IsNull(x => x.ProsecutorPhase.ChargeGeneralOffense.CodeDescription),
                        ProsecutorGeneralOffenseCharacterDescription = charge.IsNull(x => x.ProsecutorPhase.ChargeGeneralOffense.CodeDescription),
                        ProsecutorChargeLevel = charge.IsNull(x => x.ProsecutorPhase.ChargeLevel.CodeDescription),
                        ProsecutorChargeLevelDescription = charge.IsNull(x => x.ProsecutorPhase.ChargeLevel.CodeDescription),
                        ProsecutorOffenseActivity = charge.IsNull(x => x.ProsecutorPhase.ChargeOffenseActivity.CodeDescription),
                        ProsecutorOffenseActivityDescription = charge.IsNull(x => x.ProsecutorPhase.ChargeOffenseActivity.CodeDescription),
                        ProsecutorChargeStatus = charge.IsNull(x => x.ProsecutorPhase.ChargeStatus.CodeDescription),
                        ProsecutorChargeStatusDescription = charge.IsNull(x => x.ProsecutorPhase.ChargeStatus.CodeDescription),
                        ProsecutorStatuteNumber = charge.IsNull(x => x.ProsecutorPhase.StatuteCodeIdentification),
                        ProsecutorStatuteDescription = charge.IsNull(x => x.ProsecutorPhase.StatuteDescriptionText),
                        ProsecutorFileDate = DateTimeConvert(charge.IsNull(x => x.ProsecutorPhase.ProsecutorFinalActionDate)),
                        ProsecutorFinalActionDescription = charge.IsNull(x => x.ProsecutorPhase.ProsecutorFinalAction.CodeDescription),
                        ArrestingAgency = charge.IsNull(x => x.IssuingAgency.CodeDescription),
                        CourtFinalPlea = charge.IsNull(x => x.Plea.CodeDescription),
                        CourtFinalPleaDescription = charge.IsNull(x => x.Plea.CodeDescription),
                        CourtFinalPleaEnteredDate = DateTimeConvert(charge.IsNull(x => x.PleaDate)),
                        OffenseDate = DateTimeConvert(charge.IsNull(x => x.OffenseDate)),
                        OBTSNumber = charge.ObtsNumber
                    };
                    if (chargeSentenceReply?.Result != null)
                    {
                        cinfo.SentenceEffectiveDate = chargeSentenceReply.IsNull(x => DateTimeConvert(x.Result.EffectiveDate));
                        cinfo.SentenceImposedDate = chargeSentenceReply.IsNull(x => DateTimeConvert(x.Result.DateImposed));
                        cinfo.CommunityServiceHours = chargeSentenceReply.IsNull(x => IntConvert(x.Result.CommunityServiceHours));
                        // Sentence terms arrive as '/'-separated parts; for community control the
                        // first part goes to years and the third part to days. A blank part leaves
                        // its field untouched.
                        var cct = chargeSentenceReply.IsNull(x => x.Result.CommunityControlTermMaximum.Split('/'));
                        if (cct != null && cct.Length > 0)
                        {
                            if (!string.IsNullOrWhiteSpace(cct[0]))
                            {
                                cinfo.CommunityControlYears = DecimalConvert(cct[0]);
                            }

                            if (cct.Length > 1 && !string.IsNullOrWhiteSpace(cct[1]))
                            {
                                cinfo.CommunityControlYears = DecimalConvert(cct[1]);
                            }

                            if (cct.Length > 2 && !string.IsNullOrWhiteSpace(cct[2]))
                            {
                                cinfo.CommunityControlDays = DecimalConvert(cct[2]);
                            }
                        }
                        cinfo.CommunityControlLengthCode = chargeSentenceReply.IsNull(x => x.Result.CommunityControlType.LocalCode);
                        var cmax = chargeSentenceReply.IsNull(x => x.Result.ConfinementTermMaximum.Split('/'));
                        var cmin = chargeSentenceReply.IsNull(x => x.Result.ConfinementTermMinimum.Split('/'));
                        // Confinement parts 0, 1 and 2 map to years, months and days. '1//30'
                        // splits into '1', '' and '30', which sets 1 year and 30 days and leaves
                        // months untouched.
                        if (cmax != null && cmax.Length > 0)
                        {
                            if (!string.IsNullOrWhiteSpace(cmax[0]))
                            {
                                cinfo.MaxConfinementYears = DecimalConvert(cmax[0]);
                            }

                            if (cmax.Length > 1 && !string.IsNullOrWhiteSpace(cmax[1]))
                            {
                                cinfo.MaxConfinementMonths = DecimalConvert(cmax[1]);
                            }

                            if (cmax.Length > 2 && !string.IsNullOrWhiteSpace(cmax[2]))
                            {
                                cinfo.MaxConfinementDays = DecimalConvert(cmax[2]);
                            }
                        }
                        if (cmin != null && cmin.Length > 0)
                        {
                            if (!string.IsNullOrWhiteSpace(cmin[0]))
                            {
                                cinfo.MinConfinementYears = DecimalConvert(cmin[0]);
                            }

                            if (cmin.Length > 1 && !string.IsNullOrWhiteSpace(cmin[1]))
                            {
                                cinfo.MinConfinementMonths = DecimalConvert(cmin[1]);
                            }

                            if (cmin.Length > 2 && !string.IsNullOrWhiteSpace(cmin[2]))
                            {
                                cinfo.MinConfinementDays = DecimalConvert(cmin[2]);
                            }
                        }
                        // Probation and credit for time served use the same years, months, days
                        // layout as confinement.
                        var pmax = chargeSentenceReply.IsNull(x => x.Result.ProbationTermMaximum.Split('/'));
                        if (pmax != null && pmax.Length > 0)
                        {
                            if (!string.IsNullOrWhiteSpace(pmax[0]))
                            {
                                cinfo.ProbationLengthYears = DecimalConvert(pmax[0]);
                            }

                            if (pmax.Length > 1 && !string.IsNullOrWhiteSpace(pmax[1]))
                            {
                                cinfo.ProbationLengthMonths = DecimalConvert(pmax[1]);
                            }

                            if (pmax.Length > 2 && !string.IsNullOrWhiteSpace(pmax[2]))
                            {
                                cinfo.ProbationLengthDays = DecimalConvert(pmax[2]);
                            }
                        }
                        // The single confinement type fills the max, min and general confinement
                        // fields alike, both as code and as description.
                        cinfo.MaxConfinementCode = cinfo.ConfinementTypeCode = chargeSentenceReply.IsNull(x => x.Result.ConfinementType.CodeDescription);
                        cinfo.MinConfinementCode = cinfo.MaxConfinementCode;
                        cinfo.MaxConfinementCodeDescription = cinfo.ConfinementTypeCodeDescription = chargeSentenceReply.IsNull(x => x.Result.ConfinementType.CodeDescription);
                        cinfo.MinConfinementCodeDescription = cinfo.MaxConfinementCodeDescription;
                        cinfo.CostOfSupervisionRate = chargeSentenceReply.IsNull(x => DecimalConvert(x.Result.CostOfSupervision), 0);
                        cinfo.CourtCostAmount = chargeSentenceReply.IsNull(x => DecimalConvert(x.Result.CourtCostAmount), 0);
                        var cts = chargeSentenceReply.IsNull(x => x.Result.CreditForTimeServed.Split('/'));
                        if (cts != null && cts.Length > 0)
                        {
                            if (!string.IsNullOrWhiteSpace(cts[0]))
                            {
                                cinfo.CreditTimeServedYears = DecimalConvert(cts[0]);
                            }

                            if (cts.Length > 1 && !string.IsNullOrWhiteSpace(cts[1]))
                            {
                                cinfo.CreditTimeServedMonths = DecimalConvert(cts[1]);
                            }

                            if (cts.Length > 2 && !string.IsNullOrWhiteSpace(cts[2]))
                            {
                                cinfo.CreditTimeServedDays = DecimalConvert(cts[2]);
                            }
                        }
                        cinfo.DLActionCode = chargeSentenceReply.IsNull(x => x.Result.DLAction.CodeDescription);
                        cinfo.DLActionCodeDescription = chargeSentenceReply.IsNull(x => x.Result.DLAction.CodeDescription);
                        cinfo.FineAmount = chargeSentenceReply.IsNull(x => DecimalConvert(x.Result.FineAmount), 0);
                        cinfo.ProbationTypeCode = chargeSentenceReply.IsNull(x => x.Result.ProbationType.CodeDescription);
                        cinfo.ProbationTypeCodeDescription = chargeSentenceReply.IsNull(x => x.Result.ProbationType.CodeDescription);
                        cinfo.RestitutionAmount = chargeSentenceReply.IsNull(x => DecimalConvert(x.Result.RestitutionAmount), 0);

                        // Only the first five provisions are kept, each in its own numbered slot;
                        // with three provisions, slots 4 and 5 stay null.
                        if (chargeSentenceReply.Result.SentenceProvisions != null)
                        {
                            cinfo.SentenceProvision1 = chargeSentenceReply.Result.SentenceProvisions.Count > 0 ? chargeSentenceReply.Result.SentenceProvisions[0].CodeDescription : null;
                            cinfo.SentenceProvision2 = chargeSentenceReply.Result.SentenceProvisions.Count > 1 ? chargeSentenceReply.Result.SentenceProvisions[1].CodeDescription : null;
                            cinfo.SentenceProvision3 = chargeSentenceReply.Result.SentenceProvisions.Count > 2 ? chargeSentenceReply.Result.SentenceProvisions[2].CodeDescription : null;
                            cinfo.SentenceProvision4 = chargeSentenceReply.Result.SentenceProvisions.Count > 3 ? chargeSentenceReply.Result.SentenceProvisions[3].CodeDescription : null;
                            cinfo.SentenceProvision5 = chargeSentenceReply.Result.SentenceProvisions.Count > 4 ? chargeSentenceReply.Result.SentenceProvisions[4].CodeDescription : null;
                        }
                        if (chargeSentenceReply.Result.SpecialSentenceProvisions != null)
                        {
                            cinfo.SpecialSentenceProvision1 = chargeSentenceReply.Result.SpecialSentenceProvisions.Count > 0 ? chargeSentenceReply.Result.SpecialSentenceProvisions[0].CodeDescription : null;
                            cinfo.SpecialSentenceProvision2 = chargeSentenceReply.Result.SpecialSentenceProvisions.Count > 1 ? chargeSentenceReply.Result.SpecialSentenceProvisions[1].CodeDescription : null;
                            cinfo.SpecialSentenceProvision3 = chargeSentenceReply.Result.SpecialSentenceProvisions.Count > 2 ? chargeSentenceReply.Result.SpecialSentenceProvisions[2].CodeDescription : null;
                            cinfo.SpecialSentenceProvision4 = chargeSentenceReply.Result.SpecialSentenceProvisions.Count > 3 ? chargeSentenceReply.Result.SpecialSentenceProvisions[3].CodeDescription : null;
                            cinfo.SpecialSentenceProvision5 = chargeSentenceReply.Result.SpecialSentenceProvisions.Count > 4 ? chargeSentenceReply.Result.SpecialSentenceProvisions[4].CodeDescription : null;
                        }
                    }
                    charges.Add(cinfo);
                }
            }
            return charges;
        }

        /// <summary>
        /// Reads the case's email count from Web_GetEmailCountForCase as a single integer.
        /// </summary>
        private int GetCaseEmailCount(int caseId)
        {
            using (var c = NewCommand("Web_GetEmailCountForCase"))
            {
                c.NewParameter.Int32Parameter("@CaseId", caseId);
                return c.ExecuteScalarInt();
            }
        }

        /// <summary>
        /// Builds the case header from the service case, or from outsideCase when one is given. It
        /// then adds optional parts: the first defendant (getParties), whether any writ is active
        /// (activeprocess), and booking, agency and reopen status (extra). process receives the raw
        /// case after everything is filled. Returns null for a non-positive id or when no case
        /// comes back.
        /// </summary>
        public CourtCase GetCaseInternal(int caseid, Action<IBaseCcisCaseMaster> process = null, IBaseCcisCaseMaster outsideCase = null, bool extra = true, bool getParties = true, bool activeprocess = true)
        {
            if (caseid <= 0)
            {
                return null;
            }

            // A given outsideCase is used as is, and no service lookup is made.
            var c = outsideCase == null ? Service.GetCase(Role, CaseIdentifierType.BCLCaseTrackingId, caseid.ToString()).Result : outsideCase;
            if (c == null)
            {
                return null;
            }

            var sh = new CourtCase();
            sh.CaseId = IntConvert(c.CaseTrackingID);
            sh.CaseNumber = c.LocalCaseNumber;
            sh.UniformCaseNumber = c.UniformCaseNumber;
            // The email count query runs on every call, whatever the flags.
            sh.CaseEmailCount = GetCaseEmailCount(caseid);
            DateTime tmp;
            // An unparsable CaseStatusDate leaves StatusDate at its default. The Open and Reopened
            // rules below can replace it.
            if (DateTime.TryParse(c.CaseStatusDate, out tmp))
            {
                sh.StatusDate = tmp;
            }
            sh.CaseStyle = c.CaseStyle;
            sh.CourtTypeDescription = c.CaseClassification.CodeDescription;
            sh.CaseTypeDescription = c.CaseSubClassification.CodeDescription;
            sh.CourtTypeID = IntConvert(c.CaseClassification.LocalCode);
            sh.CaseTypeID = IntConvert(c.CaseSubClassification.LocalCode);
            // A CcisCaseMaster joins its current judge names with ' / ', so two judges read 'A /
            // B'. Any other case is cast to CcisCaseResultItem, so outsideCase must be one of
            // those two types.
            sh.Judge = c is CcisCaseMaster ? (((CcisCaseMaster)c).CurrentJudgeNames != null ? string.Join(" / ", ((CcisCaseMaster)c).CurrentJudgeNames) : null) : ((CcisCaseResultItem)c).JudgeName;
            sh.CaseStatus = c.CaseStatus.CodeDescription;
            sh.ClerkFileDate = DateTimeConvert(c.CaseFilingDate);
            if (sh.CaseStatus == "Open")
            {
                sh.StatusDate = sh.ClerkFileDate;
            }
            // Only a full case master carries a balance; a result item reports 0.
            sh.TotalFeesDue = c is CcisCaseMaster ? DecimalConvert(((CcisCaseMaster)c).OutStandingBalance) : 0;

            if (getParties)
            {
                // Loads every party to find the first flagged defendant. ShowMugShot is set when
                // that party has at least one mugshot id.
                var fd = CasePartiesInternal(caseid).FirstOrDefault(x => x.Defendant);
                if (fd != null)
                {
                    sh.FirstDefendantParty = (Benchmark.Core.CourtCaseParty)fd;
                    sh.FirstDefendantId = fd.PartyId;
                    sh.ShowMugShot = fd.Party.MugshotIds.Count > 0;
                }
            }

            if (activeprocess)
            {
                var writ = Service.GetWritOfArrest(Role, CaseIdentifierType.BCLCaseTrackingId, caseid.ToString());
                sh.ActiveProcess = IsActiveProcess(writ);
            }

            if (extra)
            {
                CaseChargeReply chargereply = Service.GetCharge(Role, CaseIdentifierType.BCLCaseTrackingId, caseid.ToString());
                CaseReopenReply reopenreply = Service.GetReopens(Role, CaseIdentifierType.BCLCaseTrackingId, caseid.ToString());
                Booking booking = GetBookingNumberAndLocationForCase(caseid);
                sh.BookingNumber = booking.BookingNumber;
                sh.CustodyLocation = booking.CustodyLocation;

                if (chargereply != null && chargereply.Result != null && chargereply.Result.Count > 0)
                {
                    // The charge with the lowest ChargeSequenceNumber supplies the agency and the
                    // arrest case number, and First takes the first charge holding that minimum.
                    var min = chargereply.Result.Min(x => x.ChargeSequenceNumber);
                    var ch = chargereply.Result.First(x => x.ChargeSequenceNumber == min);
                    sh.Agency = ch.IssuingAgency?.CodeDescription;
                    sh.ArrestingCaseNumber = ch.ArrestCaseNumber;
                }

                if (reopenreply != null && reopenreply.Result != null && reopenreply.Result.Count > 0)
                {
                    // Any reopen without a close date marks the case Reopened and uses the first
                    // such reopen's date as the status date, replacing the Open rule above.
                    if (reopenreply.Result.Any(x => string.IsNullOrWhiteSpace(x.ReopenCloseDate)))
                    {
                        var ro = reopenreply.Result.First(x => string.IsNullOrWhiteSpace(x.ReopenCloseDate));
                        sh.CaseStatus = "Reopened";
                        sh.StatusDate = DateTimeConvert(ro.ReopenDate);
                    }
                }
            }

            if (process != null)
            {
                process(c);
            }

            return sh;
        }

        /// <summary>
        /// A party counts as a juvenile when the clerk file date is before the party's 18th
        /// birthday. Either the first defendant or the first plaintiff can trigger it. CaseParties
        /// must be filled in.
        /// </summary>
        public static bool IsJuvenile(CourtCase Case)
        {
            bool juvenile = false;
            Benchmark.Core.CourtCaseParty plaintiff = Case.CaseParties.FirstOrDefault(x => x.Plaintiff);
            // FirstDefendantParty is read only when FirstDefendantId is positive, and a DOB of
            // DateTime.MinValue counts as unknown. For a party born on day D, a file date of D
            // plus 18 years minus one day counts as juvenile, while D plus 18 years itself does
            // not.
            if (Case.FirstDefendantId > 0 && Case.FirstDefendantParty.Party.DOB > DateTime.MinValue)
            {
                if (Case.ClerkFileDate.Date < Case.FirstDefendantParty.Party.DOB.Date.AddYears(18))
                {
                    juvenile = true;
                }
            }
            if (plaintiff != null && plaintiff.Party.DOB > DateTime.MinValue)
            {
                if (Case.ClerkFileDate.Date < plaintiff.Party.DOB.Date.AddYears(18))
                {
                    juvenile = true;
                }
            }
            return juvenile;
        }

        /// <summary>
        /// True when any writ status contains 'active' as a case-insensitive substring under the
        /// current culture, such as 'Active Warrant'. A null reply, an empty result or only blank
        /// statuses give false.
        /// </summary>
        public static bool IsActiveProcess(CaseWritOfArrestReply writOfArrest)
        {
            if (writOfArrest?.Result?.Count > 0)
            {
                return writOfArrest.Result.Any(x => !string.IsNullOrWhiteSpace(x.Status?.CodeDescription)
                    && CultureInfo.CurrentCulture.CompareInfo.IndexOf(x.Status.CodeDescription, "active", CompareOptions.IgnoreCase) > -1);
            }
            return false;
        }

        /// <summary>
        /// Takes the booking number from the most recent BookingDate and the custody location from
        /// the first booking with no release date; these need not be the same booking. With no
        /// bookings, both stay at the Booking defaults.
        /// </summary>
        internal Booking GetBookingNumberAndLocationForCase(int caseId)
        {
            var reply = Service.GetBookings(Role, CaseIdentifierType.BCLCaseTrackingId, caseId.ToString());

            Booking booking = new Booking();
            if (reply != null && reply.Result != null && reply.Result.Count > 0)
            {
                var bookingnumber = reply.Result.OrderByDescending(x => DateTimeConvert(x.BookingDate)).FirstOrDefault();
                var location = reply.Result.FirstOrDefault(x => string.IsNullOrWhiteSpace(x.ReleaseDate));
                if (bookingnumber != null)
                {
                    booking.BookingNumber = bookingnumber.BookingNumber;
                }
                if (location != null)
                {
                    booking.CustodyLocation = location.BookingLocation.CodeDescription;
                }
            }
            return booking;
        }

        /// <summary>
        /// Finds cases whose parties match chosen fields of one party. matchOn is split on commas
        /// and each part must equal a label exactly, so 'DOB,SSN' matches both, but 'DOB, SSN'
        /// misses SSN because of the space. A blank matchOn returns an empty list without any
        /// lookups.
        /// </summary>
        public CourtCaseHistorys GetMatchingCases(int caseId, int partyId, string matchOn, bool attorney) //get matching case data
        {
            CourtCaseHistorys result = new CourtCaseHistorys();
            if (string.IsNullOrWhiteSpace(matchOn))
            {
                return result;
            }

            Benchmark.Core.Party party = InternalService.Party.GetParty(partyId, attorney);
            CcisCaseSearchCriteria criteria = new CcisCaseSearchCriteria()
            {
                IncludeAkaNames = true,
                IncludeAttorneys = true,
                IncludeJudges = true,
                IncludePartyList = true,
                IncludePersonDescriptors = true,
                IncludePhoneInfo = true,
                PartyRepresentationOptionType = PartyRepresentationOptionType.IncludeAllRepresentationtypes
            };

            var tmatch = matchOn.Split(',');
            if (tmatch.Contains("Last Or Business Name"))
            {
                criteria.LastName = party.LastOrBusinessName;
            }
            if (tmatch.Contains("First Name"))
            {
                criteria.FirstName = party.FirstName;
            }
            if (tmatch.Contains("Middle Name"))
            {
                criteria.MiddleName = party.MiddleName;
            }
            if (tmatch.Contains("DOB"))
            {
                // The birth date search uses the same day for both ends of the range, formatted
                // MM/dd/yyyy.
                criteria.DateOfBirthBeginDate = criteria.DateOfBirthEndDate = party.DOB.ToString("MM/dd/yyyy");
            }
            if (tmatch.Contains("Gender"))
            {
                // Gender is matched by exact description against Genders; when nothing matches, a
                // null gender is sent.
                var gender = Genders.FirstOrDefault(x => x.CodeDescription == party.Gender);
                criteria.Gender = gender;
            }
            if (tmatch.Contains("Drivers License"))
            {
                criteria.DLNumber = party.DriversLicenseNumber;
            }
            if (tmatch.Contains("SSN"))
            {
                criteria.Ssn = party.SSN;
            }
            var results = Service.ExecuteCaseSearch(Role, null, 100, criteria);
            if (results.Result!=null)
            {
                // Every party of every result case yields one history row, so a case with three
                // parties appears three times.
                var history = results.Result
                    .Where(x => x != null && x.PartyList != null)
                    .SelectMany(x => x.PartyList.Select((y, index) => new { c = x, p = y, index = index }))
                    .Select(x =>
                {
                    // The charge load runs once per party row, not once per case. GetCaseCharges
                    // also rewrites the session charge map each time, so the map ends up holding
                    // the last case's charges.
                    var charge = GetCaseCharges(IntConvert(x.c.CaseTrackingID)).FirstOrDefault();
                    return GetHistoryResult(x.p, x.c, charge);
                });
                result.AddRange(history);
            }

            return result;
        }

        /// <summary>
        /// PartyName prefers the person's full name and falls back to the organization name; the
        /// charge fields come from the first charge, which may be null.
        /// </summary>
        private CourtCaseHistory GetHistoryResult(CcisParty p, CcisCaseResultItem x, CourtCaseCharge charge)
        {
            return new CourtCaseHistory()
            {
                CaseId = IntConvert(x.CaseTrackingID),
                CaseNumber = x.LocalCaseNumber,
                CaseOpenDate = DateTimeConvert(x.CaseFilingDate),
                CaseStatus = x.CaseStatus.CodeDescription,
                PartyId = IntConvert(p.PartyTrackingId),
                CourtActionTaken = charge.IfNotNull(s => s.CourtActionTakenDescription),
                PartyName = p.Person != null ? p.Person.FullName : p.Organization?.Name,
                StatuteLongDescription = charge.IfNotNull(s => s.CurrentPhaseStatuteDescription)
            };
        }

        /// <summary>
        /// Lists the dockets that have pages as selectable documents. CaseDocketId serves as both
        /// ids, and the path is 'External'. Calling this also refreshes the session docket map
        /// through GetCaseDockets.
        /// </summary>
        public CaseDocumentList GetSelectableDocuments(int CaseId)
        {
            var dockets = GetCaseDockets(CaseId);
            CaseDocumentList list = new CaseDocumentList();

            list.AddRange(dockets.Where(x => x.DocumentCount > 0)
                .Select(x => new CaseDocument()
                {
                    CaseDocketId = x.CaseDocketId,
                    DocketText = x.DocketText,
                    DocumentId = x.CaseDocketId,
                    DocumentPath = "External"
                }));

            return list;
        }

        /// <summary>
        /// Skips charges, booking and parties but still checks writs; a missing case or a
        /// non-positive CaseId gives null.
        /// </summary>
        public CourtCase CaseExists(int caseId)
        {
            var cs = GetCaseInternal(caseId, null, null, false, false, true);
            if (cs == null || cs.CaseId <= 0)
            {
                return null;
            }
            return cs;
        }

        public CourtCase GetCase(int id, int partyId = 0)
        {
            // Loads extra details and writ status but not parties, so FirstDefendantParty stays
            // unset.
            return GetCaseInternal(id, null, null, true, false);
        }

        /// <summary>
        /// Requires that charges were loaded earlier in this session through Charges,
        /// GetCaseCharges or GetCitations. An id not in the map throws KeyNotFoundException from
        /// the dictionary indexer, and an id from another case returns that case's charge.
        /// </summary>
        public CourtCaseCharge GetCaseChargeByID(int caseChargeId)
        {
            return _caseCharges[caseChargeId].caseCharge;
        }

        public CourtCaseCharges GetCaseCharges(int caseId)
        {
            return Charges(caseId);
        }

        public CourtCaseCharges Charges(int caseId)
        {
            // Citations are not fetched on this path, but the session charge map is still
            // rewritten.
            return GetCaseChargesCitations(caseId).Item1;
        }

        public int GetCaseDocketCount(int caseId)
        {
            return 0;
        }

        public CourtCaseDockets GetCaseDockets(int caseId, int partyId)
        {
            return GetCaseDockets(caseId);
        }

        public CourtCaseEvents GetCaseEvents(int caseId)
        {
            return CaseEvents(caseId);
        }

        /// <summary>
        /// Builds one transaction per payment. Receipt numbers are reduced to digits and dots
        /// before conversion, so 'R-00123' becomes 123.
        /// </summary>
        public CourtCaseTransactions GetCaseTransactions(int caseId)
        {
            CourtCaseTransactions list = new CourtCaseTransactions();
            var reply = Service.GetPayments(Role, CaseIdentifierType.BCLCaseTrackingId, caseId.ToString());
            if (reply.Result != null)
            {
                foreach (CcisPayment pay in reply.Result)
                {
                    list.Add(new CourtCaseTransaction()
                    {
                        AppliedAmount = DecimalConvert(pay.Amount),
                        CreateDate = DateTimeConvert(pay.Date),
                        ReceiptNumber = Convert.ToInt64(Regex.Replace(pay.ReceiptNumber, "[^0-9.]", ""))
                    });
                }
            }
            return list;
        }

        public CourtCaseFees GetCaseFees(int caseId)
        {
            return CaseFees(caseId);
        }

        /// <summary>
        /// One fee per assessment. Amount holds the credited total, Outstanding the balance, and
        /// ChgCnt the related charge sequence.
        /// </summary>
        public CourtCaseFees CaseFees(int caseId)
        {
            CaseAssessmentReply reply = Service.GetAssessments(Role, CaseIdentifierType.BCLCaseTrackingId, caseId.ToString());
            CourtCaseFees fees = new CourtCaseFees();
            if (reply != null && reply.Result != null)
            {
                foreach (CcisCaseAssessment assess in reply.Result)
                {
                    fees.Add(new CourtCaseFee()
                    {
                        ChgCnt = assess.RelatedChargeSequence,
                        Fee = assess.IsNull(x => x.FeeType.LocalCode),
                        Description = assess.IsNull(x => x.FeeType.CodeDescription),
                        TotalFee = DecimalConvert(assess.TotalAssessedAmount),
                        Amount = DecimalConvert(assess.TotalCreditAmount),
                        Waived = DecimalConvert(assess.WaivedAmount),
                        Outstanding = DecimalConvert(assess.BalanceAmount),
                        DueDate = DateTimeConvert(assess.DueDate),
                        CaseID = caseId
                    });
                }
            }
            return fees;
        }

        /// <summary>
        /// Builds a history of every case found by the defendant's SPN. Each case gets its fee
        /// total, its earliest event at or after now, and its first charge. Without a VC-FPD party
        /// the result is empty.
        /// </summary>
        public CourtCaseHistorys GetCaseHistory(int caseId)
        {
            CourtCaseHistorys result = new CourtCaseHistorys();

            CourtCaseParty p = GetCaseDefendantParty(caseId);
            if (p != null)
            {
                CaseSearchFilter filter = new CaseSearchFilter()
                {
                    Type = SearchType.SearchBySPN,
                    search = p.Party.SPN,
                    ReturnCount = 0
                };

                var res = InternalService.Search.PerformSearch(filter);
                res.ForEach(s =>
                {
                    // A case id already in the result is skipped before the three lookups, and the
                    // check is repeated under a lock on result just before adding, so each case id
                    // is added only once.
                    if (result.Any(x => x.CaseId == s.CaseId))
                    {
                        return;
                    }
                    CourtCaseFees ccf = this.GetCaseFees(s.CaseId);
                    CourtCaseEvent ce = this.GetCaseEvents(s.CaseId)
                        .OrderBy(x => x.CaseStartDateTime)
                        .FirstOrDefault(x => x.CaseStartDateTime >= DateTime.Now);
                    CourtCaseCharge cc = this.GetCaseCharges(s.CaseId).FirstOrDefault();

                    if (!result.Any(x => x.CaseId == s.CaseId))
                    {
                        lock (result)
                        {
                            if (!result.Any(x => x.CaseId == s.CaseId))
                            {
                                // EventInfo has the form 'id|short date||type', so event 42 gives
                                // '42|<date>||Hearing'. With no upcoming event it stays null.
                                result.Add(new CourtCaseHistory()
                                    {
                                        CaseId = s.CaseId,
                                        CaseNumber = s.CaseNumber,
                                        CaseOpenDate = s.CaseOpenDate,
                                        CaseStatus = s.CaseStatus,
                                        PartyId = s.PartyId,
                                        PartyName = s.Party?.DisplayName,
                                        Fees = ccf.Sum(x => x.TotalFee),
                                        EventInfo = ce != null ? ce.EventId.ToString() + "|" + ce.CaseStartDateTime.ToShortDateString() + "||" + ce.EventTypeDescription : null,
                                        CourtActionTaken = cc?.CourtActionTakenDescription,
                                        StatuteLongDescription = cc?.CurrentPhaseStatuteDescription
                                    });
                            }
                        }

                    }
                });
            }
            return result;
        }

        public CourtCaseNotes GetCaseNotes(int caseId, int partyId)
        {
            return GetCaseNotes(caseId);
        }

        public CourtCaseParties GetCaseParties(int caseId)
        {
            return CasePartiesInternal(caseId).ReturnBase();
        }

        /// <summary>
        /// Adds a row unless the address is blank or already present, compared case-insensitively.
        /// The first name and type seen for an address are the ones kept.
        /// </summary>
        private static void AddPartyEmail(CourtCaseEmailParties emails, string email, string name, string usertype, string emailtype)
        {
            if (!string.IsNullOrWhiteSpace(email) && !emails.Any(x => string.Equals(x.EmailAddress, email, StringComparison.CurrentCultureIgnoreCase)))
            {
                emails.Add(new CourtCaseEmailParty()
                {
                    EmailAddress = email,
                    EmailType = emailtype,
                    Name = name,
                    CasePartyType = usertype
                });
            }
        }

        /// <summary>
        /// Runs the subject and then the body through the template parser with the case as owner
        /// object, reusing one parser and one testrun flag for both.
        /// </summary>
        public CourtCaseEmail GetNotifyClerkEmail(int caseId, string subject, string body)
        {
            DocCourtCase acase = InternalService.TemplateHelper.GetCase(caseId, false, null, false);
            var email = new CourtCaseEmail() { CaseId = caseId };
            var p = new FENRIZAParser(false, false) { OwnerObject = acase, Text = subject };
            bool testrun = false;
            email.EmailSubject = p.Run(ref testrun, true);
            p.Text = body;
            email.EmailBody = p.Run(ref testrun, true);
            return email;
        }

        /// <summary>
        /// Starts from the template email and adds every party's and attorney's addresses, without
        /// duplicates. The electronic service list adds to the same collection. The subject, body
        /// and footer are then parsed against the case. The parsed footer is appended to the body
        /// after a newline, and EmailFooter keeps its unparsed text.
        /// </summary>
        public CourtCaseEmail GetCourtCaseEmail(int caseId, int templateId)
        {
            DocCourtCase acase = InternalService.TemplateHelper.GetCase(caseId, false, null, false);
            var email = ExternalService.Case.GetCourtCaseEmail(caseId, acase.UniformCaseNumber, templateId);
            email.CaseId = caseId;
            // An empty collection is created when the template returns none, so the additions
            // below have somewhere to go.
            if (email.Parties == null)
            {
                email.Parties = new CourtCaseEmailParties();
            }
            foreach (var party in acase.CaseParties)
            {
                foreach (var eml in party.Party.Emails)
                {
                    AddPartyEmail(email.Parties, eml.Email, party.DisplayName, party.CasePartyType, eml.Type);
                }

                // Attorney addresses are tagged with the attorney's own party type rather than the
                // client's.
                if (party.AttParty?.Emails != null)
                {
                    foreach (var eml in party.AttParty.Emails)
                    {
                        AddPartyEmail(email.Parties, eml.Email, party.AttParty.DisplayName, party.AttParty.PartyType, eml.Type);
                    }
                }
            }
            ExternalService.Case.GetElectronicServiceList(caseId, email.Parties, acase.UniformCaseNumber);
            var p = new FENRIZAParser(false, false) { OwnerObject = acase, Text = email.EmailSubject };
            bool testrun = false;
            email.EmailSubject = p.Run(ref testrun, true);
            p.Text = email.EmailBody;
            email.EmailBody = p.Run(ref testrun, true);
            p.Text = email.EmailFooter;
            email.EmailBody = email.EmailBody + Environment.NewLine + p.Run(ref testrun, true);
            return email;
        }

        [IgnoreDALMethodAttribute]
        public CourtCasePaymentPlans GetPaymentPlans(int caseid)
        {
            return new CourtCasePaymentPlans();
        }

        /// <summary>
        /// Also reloads charges and rewrites the session charge map; only the citations are
        /// returned.
        /// </summary>
        public CourtCaseCitations GetCitations(int caseId)
        {
            return GetCaseChargesCitations(caseId, true).Item2;
        }

        public CourtCaseBonds GetBonds(int caseId)
        {
            return new CourtCaseBonds();
        }

        /// <summary>
        /// Sentences are loaded too, because loadSentence defaults to true, which costs one extra
        /// service call per charge.
        /// </summary>
        public CourtCaseChargesInfo GetCharges(int caseId)
        {
            return GetCaseChargesInfo(caseId);
        }

        public bool InvolvedInCase(int caseId, int partyId)
        {
            return false;
        }

        /// <summary>
        /// One action per writ, ordered by issue date. IssuedToPartyDisplayName is filled with the
        /// issuing judge.
        /// </summary>
        public CourtCaseProcessActions GetCaseProcessActions(int caseID, int loggedInPartyID)
        {
            CourtCaseProcessActions actions = new CourtCaseProcessActions();
            var reply = Service.GetWritOfArrest(Role, CaseIdentifierType.BCLCaseTrackingId, caseID.ToString());
            if (reply != null && reply.Result != null)
            {
                actions.AddRange(reply.Result.Select(x => new CourtCaseProcessAction()
                {
                    IssueDate = DateTimeConvert(x.IssuedDate),
                    IssuedToPartyDisplayName = x.IssuingJudge,
                    ExecuteStatusDescription = x.Status.CodeDescription,
                    ExecuteDate = DateTimeConvert(x.StatusDate),
                    ProcessActionType = x.Type.CodeDescription
                }).OrderBy(x => x.IssueDate));
            }
            return actions;
        }

        public string GetFormattedCaseNumber(string caseNumber, bool ucn, bool efile)
        {
            // Under IsCyrovex formatting goes to the external case service; otherwise
            // HandleCaseNumber formats the number locally.
            if (IsCyrovex)
            {
                return ExternalService.Case.GetFormattedCaseNumber(caseNumber, ucn, efile);
            }
            return HandleCaseNumber(caseNumber);
        }

        /// <summary>
        /// Trims and upper-cases the number, then inserts a space after the fourth character when
        /// there is none, so 'ABCD123' becomes 'ABCD 123'. It formats the result, cuts it to 45
        /// characters, and pads the second space-separated part of short results to five digits, so
        /// 'ABCD 12' becomes 'ABCD 00012'.
        /// </summary>
        private string HandleCaseNumber(string caseNumber)
        {
            var ret = caseNumber.Trim().ToUpper();
            if (!ret.Contains(" "))
            {
                ret = ret.Insert(4, " ");
            }
            var tmp = CaseNumberExtensions.FormatCaseNumber(ret, true);
            if (tmp.Trim().Length > 45)
            {
                tmp = tmp.Substring(0, 45);
            }
            // Padding applies only when the trimmed result is under 10 characters.
            if (tmp.Trim().Length < 10)
            {
                String[] arr = tmp.Trim().Split(' ');
                arr[1] = arr[1].PadLeft(5, '0');
                tmp = string.Join(" ", arr);
            }
            return tmp;
        }

        /// <summary>
        /// The explicit IDAL implementation exposes the base class cache to callers that hold this
        /// object as IDAL.
        /// </summary>
        ICache IDAL.Cache { get { return Cache; } }
    }
}
