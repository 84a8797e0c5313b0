/*
 * Declares the party operations a data store provides: matching an incoming person against
 * existing parties, adding, creating and updating cParty records, resolving name ids, copying
 * addresses, and fetching parties by code, id or badge number.
 */
namespace Benchmark.Domain.MainModule.Entities
{
    using System;
    using System.Linq;

    using FENRIZA.Domain.Core.Entities;

    using FENRIZA.Utilities;

    public interface IGlobalParty
    {
        /// <summary>
        /// Takes every identifier a caller may hold at once; dateOfBirth is nullable for callers
        /// without one.
        /// </summary>
        cParty FindPartyMatch(string lastName, string firstName, string businessName, string fdleNumber, string docNumber, string fbiNumber, string inmateID, string ssn, string driverLicenseNumber, string race, DateTime? dateOfBirth, string gender, string middleName);     
        void AddParty(cParty party);
        /// <summary>
        /// Unlike the void overload, this one takes an eFile person and a party-type string rather
        /// than a ready cParty, and returns a cParty.
        /// </summary>
        cParty AddParty(FENRIZA.Utilities.eFile.Person person, string partyType);
        void UpdateParty(cParty party);
        IQueryable<cParty> GetPartyByPartyCode(string partyCode);
        cParty GetPartyByPartyId(int partyId);
        cParty GetOfficerByBadgeNumber(string badgeNumber);
        /// <summary>
        /// Every field, including height, weight and date of birth, is passed as a string.
        /// </summary>
        cParty CreateParty(string lastOrBusinessName, string firstName, string middleName,
                                string suffixName, string address1, string address2, string city, string state,
                                string zipCode, string phoneNumber, string emailAddress, string taxIdentificationNumber,
                               string driversLicenseNumber, string height, string weight, string gender, string race,
                                string hairColor, string eyeColor, string dateOfBirth,
                                string fdleNumber, string docNumber, string fbiNumber, string inmate, string badgeNumber,
                                string languageCode, string dlState, string dlYear, string ethnicity, string dlClass, string phoneType,
                                string country);

        /// <summary>
        /// Two overloads: one for a person's three name parts, one for a single business name.
        /// </summary>
        int GetNameId(cParty party, string lastName, string firstName, string middleName);
        int GetNameId(cParty party, string businessName);
        void UpdatePartyInformation(cParty party, FENRIZA.Utilities.eFile.Person eFileParty, int partyNameId);
        cPartyAddress DuplicatePartyAddress(cPartyAddress partyAddress, cParty p);
        cParty GetByID(int? partyId);
        MROCase[] UserRecentCases(int partyId);
    }
}
