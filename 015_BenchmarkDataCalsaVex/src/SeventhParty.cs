/*
 * Serves party data by calling the case-management service through the base class's Service,
 * InternalService and Role, and reshaping the replies into the benchmark's party types. The three
 * methods that take case search results share one pattern: for each case, fetch that case's rows
 * from InternalService.Case, map them with a private AutoMapper mapper, stamp each row with the
 * case number and append it to a single result collection. GetParty hands off to GetPartyInternal,
 * which picks either a party lookup or an attorney representation lookup. The base Cache is
 * exposed through IDAL.
 */
using AutoMapper;
using Benchmark.Core;
using Benchmark.Core.Attributes;
// using Benchmark.Core.EF; (declared nowhere in the suite)
using Benchmark.Data.CalsaVex.Model.DocumentTemplate;
using Clerk.CaseManagement.CCIS.Contracts;
using Clerk.CaseManagement.CCIS.Contracts.Model.Reply;
using Clerk.CaseManagement.CCIS.Contracts.Model.Request;
using System;
using System.Collections.Generic;
using System.Linq;
using System.ServiceModel;


namespace Benchmark.Data.CalsaVex
{
    /// <summary>
    /// Keeps no fields of its own; every dependency is held by baseSeventh through the constructor.
    /// </summary>
    public class SeventhParty : baseSeventh, IParty, IDAL
    {
        #region Constructor
        /// <summary>
        /// All five dependencies pass straight to baseSeventh; note that connection comes second
        /// here but first in SeventhReviewCase's constructor.
        /// </summary>
        public SeventhParty(IUser user, Core.ConnectionInfo connection, ICache cache, ISession session, ISetting settings)
            : base(user, connection, cache, session, settings)
        {

        }
        #endregion
        [IgnoreDALMethod]
        public PartyCaseCharges GetCaseCharges(int id)
        {
            throw new NotImplementedException();
        }
        /// <summary>
        /// Cases are handled in the order they are enumerated, with one Charges call per case, and
        /// an empty sequence gives an empty PartyCaseCharges. Two cases with 3 and 2 charges give 5
        /// rows, the first three stamped with the first case's number.
        /// </summary>
        public PartyCaseCharges GetCaseCharges(IEnumerable<CaseSearchResult> cases)
        {
            // A private mapper holding only the charge map is built here, so AutoMapper's static
            // configuration and any other map set up elsewhere in the process are left untouched.
            var mapper = new MapperConfiguration(x => x.CreateMap<CourtCaseCharge, PartyCaseCharge>()).CreateMapper();
            var retVal = new PartyCaseCharges();
            foreach (var c in cases)
            {
                // AutoMapper maps the reply into a list element by element, using the one
                // CourtCaseCharge to PartyCaseCharge map the mapper holds.
                var cmp = mapper.Map<CourtCaseCharges, List<PartyCaseCharge>>(this.InternalService.Case.Charges(c.CaseId));
                // CaseNumber is set after mapping, so it comes from the search result and
                // overrides any value the map produced.
                cmp.ForEach(x => x.CaseNumber = c.CaseNumber);
                retVal.AddRange(cmp);
            }

            return retVal;
        }

        #region Repository
        [IgnoreDALMethod]
        public PartyCaseEvents GetCaseEvents(int id)
        {
            throw new NotImplementedException();
        }
        /// <summary>
        /// Follows the GetCaseCharges pattern, with one CaseEvents call per case.
        /// </summary>
        public PartyCaseEvents GetCaseEvents(IEnumerable<CaseSearchResult> cases)
        {
            var retVal = new PartyCaseEvents();
            // Builds a private mapper holding just the event map, in the same way
            // GetCaseCharges does.
            var mapper = new MapperConfiguration(x => x.CreateMap<CourtCaseEvent, PartyCaseEvent>()).CreateMapper();
            foreach (var c in cases)
            {
                var cmp = mapper.Map<CourtCaseEvents, List<PartyCaseEvent>>(this.InternalService.Case.CaseEvents(c.CaseId));
                cmp.ForEach(x => x.CaseNumber = c.CaseNumber);

                retVal.AddRange(cmp);
            }
            return retVal;
        }

        [IgnoreDALMethod]
        public Parties GetParties(string primaryType)
        {
            throw new NotImplementedException();
        }

        [IgnoreDALMethod]
        public Party GetPartyByBarNumber(string barNumber)
        {
            throw new NotImplementedException();
        }

        [IgnoreDALMethod]
        public void EditPartyAddress(PartyAddress address, int userId)
        {
            throw new NotImplementedException();
        }
        [IgnoreDALMethod]
        public TemplateObjectRetrieves GetCasePartyAdditionalAttributes(int casePartyId, string courtType)
        {
            throw new NotImplementedException();
        }

        /// <summary>
        /// Callers reach GetPartyInternal through this IParty member.
        /// </summary>
        public Party GetParty(int id, Boolean attorney)
        {
            return GetPartyInternal(id, attorney);
        }
        /// <summary>
        /// When attorney is false, the id is looked up as a party; when true, it is looked up as an
        /// attorney id in the representation service. Either way, a miss returns a new Party rather
        /// than null.
        /// </summary>
        public Party GetPartyInternal(int id, Boolean attorney)
        {
            if (!attorney)
            {
                // The id is sent as a string, and the flags and IncludeIfAvailable are passed as
                // they stand.
                var res = Service.GetParty(Role, id.ToString(), true, true, true, true, PartyRepresentationOptionType.IncludeIfAvailable);
                if (res.Result != null && res.Result.Count > 0)
                {
                    // Select is deferred, so InternalService.Case.GetParty runs when ElementAt and
                    // Skip enumerate the projection, not on this line.
                    var party = res.Result.Select(p => InternalService.Case.GetParty(p.Type.CodeDescription, 0, id, p.Person, p.Organization));
                    Party retVal = new Party();
                    retVal = party.ElementAt(0);
                    // With several records for one id, the first record becomes the result and the
                    // names and addresses of the rest are appended to it. For example, three
                    // records with one name each give a Party with three names, while its other
                    // fields come from the first record.
                    if (res.Result.Count > 1)
                    {
                        // The foreach casts each remaining projected party to DocParty.
                        foreach (DocParty p in party.Skip(1))
                        {
                            // This adds to the first party's own lists, so its Names and Addresses
                            // must be non-null.
                            retVal.Names.AddRange(p.Names);
                            retVal.Addresses.AddRange(p.Addresses);
                        }
                    }
                    return retVal;
                }
            }
            else
            {
                // The representation is looked up by attorney id, again with the id sent as a
                // string.
                var res = Service.GetRepresentation(RepresentationIdentifierType.AttorneyId, id.ToString());
                if (res != null)
                {
                    // The reply is cast to RepresentationReply to reach its Person and
                    // Organization.
                    var reply = (RepresentationReply)res;
                    return InternalService.Case.GetParty("", 0, id, reply.Person, reply.Organization);
                }
            }
            // Reached when the party lookup returns no records or the representation reply is
            // null.
            return new Party();
        }
        /// <summary>
        /// Returns an empty collection without any lookup.
        /// </summary>
        public PartyAddresses GetPartyAddresses(int id)
        {
            return new PartyAddresses();
        }
        [IgnoreDALMethod]
        public PartyCaseFees GetPartyFees(int id)
        {
            throw new NotImplementedException();
        }
        /// <summary>
        /// Follows the GetCaseCharges pattern, with one CaseFees call per case.
        /// </summary>
        public PartyCaseFees GetPartyFees(IEnumerable<CaseSearchResult> cases)
        {
            var retVal = new PartyCaseFees();
            // Builds a private mapper holding just the fee map. The static AutoMapper
            // configuration is left untouched.
            var mapper = new MapperConfiguration(x => x.CreateMap<CourtCaseFee, PartyCaseFee>()).CreateMapper();
            foreach (var c in cases)
            {
                var cmp = mapper.Map<CourtCaseFees, List<PartyCaseFee>>(this.InternalService.Case.CaseFees(c.CaseId));
                cmp.ForEach(x => x.CaseNumber = c.CaseNumber);

                retVal.AddRange(cmp);
            }
            return retVal;
        }

        [IgnoreDALMethod]
        public PartyImages GetPartyImages(int partyId)
        {
            throw new NotImplementedException();
        }

        [IgnoreDALMethod]
        public PartyNames GetPartyNames(int id)
        {

            // Returns an empty collection without any lookup.
            return new PartyNames();
        }

        [IgnoreDALMethod]
        public bool UpdateUserLastLogin(int partyId)
        {
            throw new NotImplementedException();
        }

        [IgnoreDALMethod]
        public bool CanEditPartyCalendars(int partyId)
        {
            throw new NotImplementedException();
        }

        [IgnoreDALMethod]
        public PartyEmailAddresses GetPartyEmailAddresses(string term)
        {
            throw new NotImplementedException();
        }

        [IgnoreDALMethod]
        public PersonnelNames GetPartyQueueListByPartyId(int partyId, int currentPartyID)
        {
            throw new NotImplementedException();
        }

        [IgnoreDALMethod]
        public PersonnelNames GetForwardingListByPartyId(int partyId)
        {
            throw new NotImplementedException();
        }

        [IgnoreDALMethod]
        public PersonnelNames GetForwardingListByPartyId(int partyId, int currentPartyID)
        {
            throw new NotImplementedException();
        }

        [IgnoreDALMethod]
        public string ActivateRegistration(int partyid)
        {
            throw new NotImplementedException();
        }

        [IgnoreDALMethod]
        public string Register(string email, string firstName, string lastName, string password, string phone, string registerType, string userName, string address, string address2, string city, string state, string zip, string barNumber, int lawFirm)
        {
            throw new NotImplementedException();
        }

        [IgnoreDALMethod]
        public void PushCurrentPasswordToOld(int partyId)
        {
            throw new NotImplementedException();
        }

        [IgnoreDALMethod]
        public PartyEmailAddresses GetCasePartyEmailAddresses(int casePartyId)
        {
            throw new NotImplementedException();
        }

        [IgnoreDALMethod]
        public void RemoveCasePartyEmail(int partyEmailId, int partyId)
        {
            throw new NotImplementedException();
        }

        [IgnoreDALMethod]
        public void UpdateCasePartyEmail(PartyEmailAddress email, int partyId)
        {
            throw new NotImplementedException();
        }

        [IgnoreDALMethod]
        public void AddCasePartyEmail(PartyEmailAddress email, int partyId)
        {
            throw new NotImplementedException();
        }

        #endregion

        /// <summary>
        /// This explicit implementation lets code holding an IDAL reach the base class's Cache.
        /// </summary>
        ICache IDAL.Cache
        {
            get { return this.Cache; }
        }
    }
}
