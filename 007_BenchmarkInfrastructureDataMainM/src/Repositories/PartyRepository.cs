/*
 * Serves party data and related lookups from the main module unit of work: names, addresses,
 * phones, attributes, rights, court types, agency jurisdictions, logins and party matches. Every
 * method casts the inherited UnitOfWork to IMainModuleUnitOfWork and throws
 * InvalidOperationException, with a message formatted around the repository's runtime type name,
 * when that cast yields null. Methods that filter entity sets return deferred queries that run
 * only when the caller enumerates them, while those built on unit-of-work calls copy their results
 * into an array first. The field-by-field Exists checks compare trimmed, lower-cased text and
 * report whether Count is above zero.
 */
using System;
using System.Globalization;
using System.Linq;
using Benchmark.Domain.MainModule.Entities;
using Benchmark.Domain.MainModule.Parties;
using Benchmark.Infrastructure.Data.MainModule.Resources;
using Benchmark.Infrastructure.Data.MainModule.UnitOfWork;
using FENRIZA.Domain.Core.Specification;
using FENRIZA.Infrastructure.CrossCutting.Logging;
using FENRIZA.Infrastructure.Data.Core;
using FENRIZA.Infrastructure.Data.Core.Extensions;

namespace Benchmark.Infrastructure.Data.MainModule.Repositories
{
    /// <summary>
    /// IRepository implementation for cParty entities
    /// </summary>
    public class PartyRepository : Repository<cParty>, IPartyRepository
    {
        #region Constructor

        /// <summary>
        /// Initializes a new instance of the <see cref="PartyRepository"/> class.
        /// </summary>
        /// <param name="unitOfWork">The unit of work.</param>
        /// <param name="traceManager">The trace manager.</param>
        public PartyRepository(IMainModuleUnitOfWork unitOfWork, ITraceManager traceManager)
            : base(unitOfWork, traceManager) { }

        #endregion

        #region NamesForParty

        /// <summary>
        /// Names for party.
        /// </summary>
        /// <param name="specification">The specification.</param>
        /// <returns>
        /// Queryable of cPartyName for the specified party.
        /// </returns>
        public IQueryable<cPartyName> NamesForParty(ISpecification<cPartyName> specification)
        {
            // A null specification is rejected before the unit of work is touched, since
            // SatisfiedBy is called on it below.
            if (specification == null)
            {
                throw new ArgumentNullException("specification");
            }

            var uow = UnitOfWork as IMainModuleUnitOfWork;

            if (uow != null)
            {
                // SatisfiedBy supplies the filter expression and the identity Select leaves the
                // rows unchanged, so the query stays deferred and runs only when the caller
                // enumerates it.
                return uow.PartyNames.Where(specification.SatisfiedBy()).Select(pn => pn);
            }

            throw new InvalidOperationException(string.Format(CultureInfo.InvariantCulture,
                                                              Messages.exception_InvalidStoreContext, GetType().Name));
        }

        #endregion

        #region ItemById
        /// <summary>
        /// Item by id including Party's address,phone and names
        /// </summary>
        /// <param name="id">The party id.</param>
        /// <returns>cParty</returns>
        public cParty ItemById(int id)
        {
            // Ids of zero or below are rejected up front; for example ItemById(0) throws
            // ArgumentException without any query being built.
            if (id <= 0)
            {
                throw new ArgumentException("id");
            }

            //this overload does not take a specification.
            var iUow = UnitOfWork as IMainModuleUnitOfWork;

            if (iUow != null)
            {
                // The Include calls ask for the party's Addresses, Phones and Names together with
                // the party. SingleOrDefault returns null when no party has this PartyID and
                // throws InvalidOperationException if more than one does.
                return iUow.Parties.Include(p => p.Addresses).Include(p => p.Phones).Include(p => p.Names).Where(p => p.PartyID == id).SingleOrDefault();
            }

            throw new InvalidOperationException(string.Format(CultureInfo.InvariantCulture,
                                                              Messages.exception_InvalidStoreContext, GetType().Name));
        }

        #endregion

        #region ItemByPartyCode

        /// <summary>
        /// Item by party code.
        /// </summary>
        /// <param name="specification">The specification.</param>
        /// <returns>
        /// cParty
        /// </returns>
        public IQueryable<cParty> ItemByPartyCode(ISpecification<cParty> specification)
        {
            // The matching rule comes entirely from the specification, so a null one is rejected
            // here.
            if (specification == null)
            {
                throw new ArgumentNullException("specification");
            }

            var uow = UnitOfWork as IMainModuleUnitOfWork;

            if (uow != null)
            {
                // Returns a deferred queryable that may yield zero, one or several parties; the
                // caller decides how many to take.
                return uow.Parties.Where(specification.SatisfiedBy()).Select(p => p);
            }

            throw new InvalidOperationException(string.Format(CultureInfo.InvariantCulture,
                                                              Messages.exception_InvalidStoreContext, GetType().Name));
        }

        #endregion

        #region OfficerByBadgeId

        /// <summary>
        /// Officers the by badge id.
        /// </summary>
        /// <param name="specification">The specification.</param>
        /// <returns>
        /// cParty
        /// </returns>
        public cParty OfficerByBadgeId(ISpecification<cParty> specification)
        {
            if (specification == null)
            {
                throw new ArgumentNullException("specification");
            }

            var uow = UnitOfWork as IMainModuleUnitOfWork;

            if (uow != null)
            {
                // FirstOrDefault returns null when nothing matches; with several matches and no
                // ordering, which party comes back is left to the store.
                return uow.Parties.Where(specification.SatisfiedBy()).Select(p => p).FirstOrDefault();
            }

            throw new InvalidOperationException(string.Format(CultureInfo.InvariantCulture,
                                                              Messages.exception_InvalidStoreContext, GetType().Name));
        }

        #endregion

        #region FindPartyMatch

        /// <summary>
        /// Finds the party match.
        /// </summary>
        /// <param name="lastName">The last name.</param>
        /// <param name="firstName">The first name.</param>
        /// <param name="businessName">The business name.</param>
        /// <param name="fdleNumber">The FDLE number.</param>
        /// <param name="docNumber">The doc number.</param>
        /// <param name="fbiNumber">The fbi number.</param>
        /// <param name="inmateID">The inmate ID.</param>
        /// <param name="ssn">The SSN.</param>
        /// <param name="driverLicenseNumber">The driver license number.</param>
        /// <param name="race">The race.</param>
        /// <param name="dateOfBirth">The date of birth.</param>
        /// <param name="gender">The gender.</param>
        /// <param name="middleName">Name of the middle.</param>
        /// <param name="minMatchScore">The min match score.</param>
        /// <returns></returns>
        public IQueryable<cParty> FindPartyMatch(string lastName, string firstName, string businessName, string fdleNumber, string docNumber, string fbiNumber, string inmateID, string ssn, string driverLicenseNumber, string race, DateTime? dateOfBirth, string gender, string middleName, int minMatchScore)
        {
            var uow = UnitOfWork as IMainModuleUnitOfWork;
            if (uow != null)
            {
                // activeOnly is fixed to true, so callers cannot ask for inactive parties through
                // this method.
                var activeOnly = true;
                // The argument order differs from this method's parameter list: ssn goes before
                // fdleNumber, and inmateID, activeOnly and middleName come after minMatchScore, so
                // reordering either list must keep them aligned. ToArray runs the call immediately
                // and AsQueryable wraps the in-memory copy, so later LINQ on the result runs over
                // that array.
                return uow.Jail_PartyMatch(lastName, firstName, businessName, ssn, fdleNumber, docNumber, fbiNumber, driverLicenseNumber, race, dateOfBirth, gender, minMatchScore, inmateID, activeOnly, middleName).Select(p => p).ToArray().AsQueryable();
            }
            throw new InvalidOperationException(string.Format(CultureInfo.InvariantCulture,
                                                              Messages.exception_InvalidStoreContext, GetType().Name));
        }
        #endregion

        #region AddressExists

        /// <summary>
        /// Addresses the exists.
        /// </summary>
        /// <param name="partyId">The party id.</param>
        /// <param name="address1">The address1.</param>
        /// <param name="address2">The address2.</param>
        /// <param name="city">The city.</param>
        /// <param name="state">The state.</param>
        /// <param name="zipCode">The zip code.</param>
        /// <returns></returns>
        public bool AddressExists(int partyId, string address1, string address2, string city, string state, string zipCode)
        {
            var uow = UnitOfWork as IMainModuleUnitOfWork;

            if (uow != null)
            {
                // Matches the party's addresses on Address1, Address2, City and Zip, each trimmed
                // and lower-cased on both sides; for example a stored " 12 Main St " equals an
                // input "12 MAIN ST". Count() > 0 turns the number of matches into a yes or no
                // answer.
                return uow.PartyAddresses.Where(a => a.PartyID == partyId && a.Address1.Trim().ToLower() == address1.Trim().ToLower() &&
                                                a.Address2.Trim().ToLower() == address2.Trim().ToLower() &&
                                                a.City.Trim().ToLower() == city.Trim().ToLower() &&
                                                a.Zip.Trim().ToLower() == zipCode.Trim().ToLower()).Count() > 0;


            }

            throw new InvalidOperationException(string.Format(CultureInfo.InvariantCulture,
                                                              Messages.exception_InvalidStoreContext, GetType().Name));
        }

        #endregion

        #region AddressExists
        /// <summary>
        /// Addressese the exists.
        /// </summary>
        /// <param name="specification">The specification.</param>
        /// <returns></returns>
        public bool AddressExists(ISpecification<cPartyAddress> specification)
        {
            if (specification == null)
            {
                throw new ArgumentNullException("specification");
            }
            var uow = UnitOfWork as IMainModuleUnitOfWork;

            if (uow != null)
            {
                // Any reports true as soon as one address satisfies the specification; all
                // matching rules come from the caller.
                return uow.PartyAddresses.Any(specification.SatisfiedBy());
            }

            throw new InvalidOperationException(string.Format(CultureInfo.InvariantCulture,
                                                              Messages.exception_InvalidStoreContext, GetType().Name));

        }
        #endregion

        #region NameExists


        /// <summary>
        /// Checks if a name exists for a Party
        /// </summary>
        /// <param name="partyId"></param>
        /// <param name="lastName"></param>
        /// <param name="firstName"></param>
        /// <param name="middleName"></param>
        /// <returns></returns>
        public bool NameExists(int partyId, string lastName, string firstName, string middleName, string businessName)
        {
            var uow = UnitOfWork as IMainModuleUnitOfWork;

            if (uow != null)
            {

                // IsNullOrWhiteSpace alone decides this branch, since it is also true for null and
                // empty strings. A non-blank business name is compared only with
                // LastOrBusinessName; otherwise first and last names must both match. For example
                // a businessName of "  " falls through to the name comparison.
                if (!string.IsNullOrEmpty(businessName) && !string.IsNullOrWhiteSpace(businessName))
                {                    
                    return uow.PartyNames.Where(pn => pn.PartyID == partyId && pn.LastOrBusinessName.Trim().ToLower() == businessName.Trim().ToLower()).Count() > 0;
                }
                else
                {
                    // Both FirstName and LastOrBusinessName must equal the inputs after trimming
                    // and lower-casing on both sides.
                    return uow.PartyNames.Where(pn => pn.PartyID == partyId && pn.FirstName.Trim().ToLower() == firstName.Trim().ToLower() && pn.LastOrBusinessName.Trim().ToLower() == lastName.Trim().ToLower()).Count() > 0;
                }
            }

            throw new InvalidOperationException(string.Format(CultureInfo.InvariantCulture,
                                                              Messages.exception_InvalidStoreContext, GetType().Name));
        }

        #endregion

        #region PhoneExistsByPartyId
        /// <summary>
        /// phones the exists by party id.
        /// </summary>
        /// <param name="partyId">The party id.</param>
        /// <param name="phoneNumber">The phone number.</param>
        /// <returns></returns>
        public bool PhoneNumberExists(int partyId, string phoneNumber)
        {
            // Party ids of zero or below and blank phone numbers are rejected before any
            // normalizing or querying.
            if (partyId <= 0)
            {
                throw new ArgumentException("partyId");
            }

            if (string.IsNullOrWhiteSpace(phoneNumber))
            {
                throw new ArgumentException("phoneNumber");
            }

            //remove all of the unwanted characters
            while (phoneNumber.IndexOf(" ") >= 0)
            {
                // Replace removes every space in one pass, so the loop body runs at most once and
                // the condition then finds none.
                phoneNumber = phoneNumber.Replace(" ", "");
            }
            // Strips the usual separators so only the bare characters remain; for example "(555)
            // 123-4567" becomes "5551234567" after the space removal above and this line.
            phoneNumber = phoneNumber.Replace("(", "").Replace(")", "").Replace(".", "").Replace("-", "").Replace("/", "");

            var uow = UnitOfWork as IMainModuleUnitOfWork;

            if (uow != null)
            {
                // The stored number goes through the same stripping inside the query, plus
                // trimming and lower-casing, so "555.123.4567" on record equals the input traced
                // above. Both sides must be stripped alike, or formatted duplicates would not be
                // found.
                return uow.PartyPhones.Where(a => a.PartyID == partyId && a.PhoneNumber.Trim().ToLower().
                                                  Replace("(", "").Replace(")", "").Replace(".", "").Replace("-", "").Replace("/", "").Replace(" ", "") ==
                                                  phoneNumber.Trim().ToLower()).Count() > 0;
            }

            throw new InvalidOperationException(string.Format(CultureInfo.InvariantCulture,
                                                              Messages.exception_InvalidStoreContext, GetType().Name));
        }
        #endregion

        #region GetByUserLogin

        /// <summary>
        /// Returns the first party whose UserLogin equals userLogin, or null when none does; no
        /// active flag is checked here.
        /// </summary>
        public cParty GetByUserLogin(string userLogin)
        {
            var uow = UnitOfWork as IMainModuleUnitOfWork;
            if (uow != null)
            {
                return uow.Parties.Where(p => p.UserLogin == userLogin).FirstOrDefault();
            }
            throw new InvalidOperationException(string.Format(CultureInfo.InvariantCulture,
                                                              Messages.exception_InvalidStoreContext, GetType().Name));
        }

        #endregion

        #region Login(string userLogin, string userPassword)

        /// <summary>
        /// Get a party by user login
        /// </summary>
        /// <param name="userLogin"></param>
        /// <param name="userPassword"></param>
        /// <returns>cParty</returns>
        public cParty Login(string userLogin, string userPassword)
        {
            var uow = UnitOfWork as IMainModuleUnitOfWork;
            if (uow != null)
            {
                // FirstOrDefault yields null when no party has this login.
                return uow.Parties.Where(p => p.UserLogin == userLogin).FirstOrDefault();
            }
            throw new InvalidOperationException(string.Format(CultureInfo.InvariantCulture,
                                                              Messages.exception_InvalidStoreContext, GetType().Name));

        }

        #endregion

        #region Login(string userCode)

        /// <summary>
        /// Get an active party by user auto login code
        /// </summary>
        /// <param name="userCode"></param>
        /// <returns>cParty</returns>
        public cParty Login(string userCode)
        {
            var uow = UnitOfWork as IMainModuleUnitOfWork;
            if (uow != null)
            {
                // Only parties with UserActive set to true qualify; an inactive party with a
                // matching code yields null just as an unknown code does.
                return uow.Parties.Where(p => p.UserAutoLoginCode == userCode && p.UserActive == true).FirstOrDefault();
            }
            throw new InvalidOperationException(string.Format(CultureInfo.InvariantCulture,
                                                              Messages.exception_InvalidStoreContext, GetType().Name));
        }

        #endregion

        #region GetPartyRights

        /// <summary>
        /// Gets the rights for the party
        /// </summary>
        /// <param name="partyId"></param>
        /// <returns></returns>
        public IQueryable<PartyRights> GetPartyRights(int partyId)
        {
            var uow = UnitOfWork as IMainModuleUnitOfWork;
            if (uow != null)
            {
                // ToArray runs GetUserRights at once and keeps the rows in memory; the returned
                // queryable then works over that array rather than the store.
                var rights = uow.GetUserRights(partyId).Select(p => p).ToArray();
                return rights.AsQueryable();
            }
            throw new InvalidOperationException(string.Format(CultureInfo.InvariantCulture, Messages.exception_InvalidStoreContext, GetType().Name));

        }

        #endregion

        #region GetPartyCourtTypes

        /// <summary>
        /// Gets the court types that a party belongs to
        /// </summary>
        /// <param name="partyId"></param>
        /// <returns></returns>
        public IQueryable<cCourtType> GetPartyCourtTypes(int partyId)
        {
            var uow = UnitOfWork as IMainModuleUnitOfWork;
            if (uow != null)
            {
                // Same pattern as GetPartyRights: the results are copied into an array before
                // being exposed as a queryable.
                var courtTypes = uow.GetPartyCourtTypes(partyId).Select(p => p).ToArray();
                return courtTypes.AsQueryable();
            }
            throw new InvalidOperationException(string.Format(CultureInfo.InvariantCulture, Messages.exception_InvalidStoreContext, GetType().Name));

        }

        #endregion

        #region GetUserRecentCases

        /// <summary>
        /// Gets the user recent cases for the current user
        /// </summary>
        /// <param name="partyId"></param>
        /// <returns></returns>
        public string GetUserRecentCases(int partyId)
        {
            var uow = UnitOfWork as IMainModuleUnitOfWork;
            if (uow != null)
            {
                // Takes the first string the call returns, or null when it returns none.
                return uow.UserRecentCases(partyId).Select(p => p).FirstOrDefault();
            }
            throw new InvalidOperationException(string.Format(CultureInfo.InvariantCulture, Messages.exception_InvalidStoreContext, GetType().Name));

        }

        #endregion

        #region GetAgencyJurisdictions
        /// <summary>
        /// Gets all the Agency's Jurisications
        /// </summary>
        /// <param name="agencyID"></param>
        /// <returns></returns>
        public IQueryable<cAgencyJurisdiction> GetAgencyJurisdictions(int agencyID)
        {
            var uow = UnitOfWork as IMainModuleUnitOfWork;
            if (uow != null)
            {
                // Returns a deferred query over the agency's jurisdictions; nothing is read until
                // it is enumerated, and an AgencyID with no rows yields an empty sequence.
                return uow.AgencyJurisdictions.Where(aj => aj.AgencyID == agencyID);
            }
            throw new InvalidOperationException(string.Format(CultureInfo.InvariantCulture, Messages.exception_InvalidStoreContext, GetType().Name));

        }
        #endregion

        /// <summary>
        /// Builds a deferred query for the party's attributes, executed only when the caller
        /// enumerates it; a party with no attributes gives an empty result.
        /// </summary>
        public IQueryable<cPartyAttribute> GetPartyAttributes(int partyId)
        {
            var uow = UnitOfWork as IMainModuleUnitOfWork;
            if (uow != null)
            {
                return uow.PartyAttributes.Where(x => x.PartyID == partyId);
            }
            throw new InvalidOperationException(string.Format(CultureInfo.InvariantCulture, Messages.exception_InvalidStoreContext, GetType().Name));

        }
    }
}
