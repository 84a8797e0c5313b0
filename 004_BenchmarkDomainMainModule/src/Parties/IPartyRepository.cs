namespace Benchmark.Domain.MainModule.Parties
{
    using System;
    using System.Linq;
    using Benchmark.Domain.MainModule.Entities;
    using FENRIZA.Domain.Core;
    using FENRIZA.Domain.Core.Specification;


    /// <summary>
    /// Repository contract for parties, covering matching, names, addresses, phones, logins,
    /// rights, court types, jurisdictions and attributes.
    /// </summary>
    public interface IPartyRepository : IRepository<cParty>
    {
        /// <summary>
        /// Finds candidate parties for the given identifying fields, keeping only those scoring at
        /// least minMatchScore; dateOfBirth is nullable so a search can omit it.
        /// </summary>
        IQueryable<cParty> FindPartyMatch(
            string lastName,
            string firstName,
            string businessName,
            string fdleNumber,
            string docNumber,
            string fbiNumber,
            string inmateID,
            string ssn,
            string driverLicenseNumber,
            string race,
            DateTime? dateOfBirth,
            string gender,
            string middleName,
            int minMatchScore);

        /// <summary>
        /// Gets all of the available names for a given party, ordered by identifier
        /// </summary>
        /// <param name="specification">The specification used to select the names.</param>
        IQueryable<cPartyName> NamesForParty(ISpecification<cPartyName> specification);

        /// <summary>
        /// Gets a party by their identifier, and minimally includes licenses and the name
        /// (which is always populated)
        /// </summary>
        /// <param name="id">The identifier of the party.</param>
        cParty ItemById(int id);

        /// <summary>
        /// Gets information about parties by their party code
        /// </summary>
        /// <param name="specification">The specification used to select the parties.</param>
        IQueryable<cParty> ItemByPartyCode(ISpecification<cParty> specification);

        /// <summary>
        /// Gets an officer by their badge identifier
        /// </summary>
        /// <param name="specification">The specification used to select the officer.</param>
        cParty OfficerByBadgeId(ISpecification<cParty> specification);

        /// <summary>
        /// Returns the <see langword="true"/> if the address matching the given information exists.
        /// </summary>
        /// <param name="partyId">Identifier of the party.</param>
        /// <param name="address1">The first part of the address to check for.</param>
        /// <param name="address2">The second part of the address to check for.</param>
        /// <param name="city">The city to check for.</param>
        /// <param name="state">The state to check for.</param>
        /// <param name="zipCode">The ZIP code to check for.</param>
        /// <returns><see langword="true"/> if the address exists, otherwise <see langword="false"/>.</returns>
        bool AddressExists(int partyId, string address1, string address2, string city, string state, string zipCode);

        /// <summary>
        /// Indicates whether the address specified by the given specification exists.
        /// </summary>
        /// <param name="specification">The specification used as the basis of the search.</param>
        /// <returns><see langword="true"/> if an address exists given the specification, otherwise <see langword="false"/>.</returns>
        bool AddressExists(ISpecification<cPartyAddress> specification);

        /// <summary>
        /// Indicates whether a name exists or not for the specified party.
        /// </summary>
        /// <param name="partyId">Identifier of the party.</param>
        /// <param name="lastName">The last name to check for.</param>
        /// <param name="firstName">The first name to check for.</param>
        /// <param name="middleName">The middle name to check for.</param>
        /// <param name="businessName">Name of the business.</param>
        /// <returns><see langword="true"/> if the name exists, otherwise <see langword="false"/>.</returns>
        bool NameExists(int partyId, string lastName, string firstName, string middleName, string businessName);

        /// <summary>
        /// Indicates whether a phone number exists or not for the specified party.
        /// </summary>
        /// <param name="partyId">The identifier of the party.</param>
        /// <param name="phoneNumber">The phone number to check for.</param>
        /// <returns><see langword="true"/> if the phone number exists, otherwise <see langword="false"/>.</returns>
        bool PhoneNumberExists(int partyId, string phoneNumber);

        /// <summary>
        /// Return a party based on the login code
        /// </summary>
        /// <param name="userLogin">User login.</param>
        /// <returns>The primary party with the given login code.</returns>
        cParty GetByUserLogin(string userLogin);

        /// <summary>
        /// Returns the party whose login code and password both match the given values.
        /// </summary>
        cParty Login(string userLogin, string userPassword);

        /// <summary>
        /// Overload that takes only a user code, with no password.
        /// </summary>
        cParty Login(string userCode);

        /// <summary>
        /// Gets the rights held by the party with the given identifier, as a query.
        /// </summary>
        IQueryable<PartyRights> GetPartyRights(int partyId);

        /// <summary>
        /// Gets the court types linked to the party with the given identifier.
        /// </summary>
        IQueryable<cCourtType> GetPartyCourtTypes(int partyId);

        /// <summary>
        /// User desktop recent case information
        /// </summary>
        /// <param name="partyId">The party.</param>
        string GetUserRecentCases(int partyId);

        /// <summary>
        /// Gets the jurisdictions of an agency, keyed by the agency's party identifier.
        /// </summary>
        IQueryable<cAgencyJurisdiction> GetAgencyJurisdictions(int agencyID);

        /// <summary>
        /// Gets the attributes recorded for the party with the given identifier.
        /// </summary>
        IQueryable<cPartyAttribute> GetPartyAttributes(int partyId);
    }
}
