/*
 * Declares the party contract: matching, creating, updating and fetching parties, judges, officers
 * and agencies. It also covers resolving name ids, user login, recent cases, mugshot images and
 * agency jurisdictions. A party from FindPartyMatch or CreateParty is the cParty that GetNameId,
 * UpdatePartyInformation and AddPartyMugShotImage take.
 */
using Benchmark.Domain.MainModule.Entities;
using FENRIZA.Utilities.eFile;
using System;
using System.Linq;

namespace Benchmark.Application.MainModule.PartyManagement
{
    public interface IPartyManagementService
    {
        /// <summary>
        /// Takes every identifier a match can use. dateOfBirth is the only nullable value, and the
        /// rest are strings.
        /// </summary>
        cParty FindPartyMatch(string lastName, string firstName, string businessName, string fdleNumber,
            string docNumber, string fbiNumber, string inmateID, string ssn, string driverLicenseNumber, string race,
            DateTime? dateOfBirth, string gender, string middleName);

        void AddParty(cParty party);

        /// <summary>
        /// This overload builds the party from an e-file Person with a party type and returns it,
        /// unlike the void overload above.
        /// </summary>
        cParty AddParty(Person person, string partyType);

        void UpdateParty(cParty party);

        cParty GetJudgeByCode(string judgeCode);

        IQueryable<cParty> GetPartyByPartyCode(string partyCode);

        cParty GetPartyByPartyId(int partyId);

        cParty GetOfficerByBadgeNumber(string badgeNumber);

        cParty CreateAgencyParty(string agencyCode, string agencyName);

        /// <summary>
        /// Every parameter from fdleNumber on defaults to an empty string, so callers pass only the
        /// fields they have. dateOfBirth, height and weight arrive as strings.
        /// </summary>
        cParty CreateParty(string lastOrBusinessName, string firstName, string middleName, string suffixName,
            string address1, string address2, string city, string state, string zipCode, string phoneNumber, string emailAddress,
            string taxIdentificationNumber, string driversLicenseNumber, string height, string weight, string gender, string race,
            string hairColor, string eyeColor, string dateOfBirth, string fdleNumber = "", string docNumber = "", string fbiNumber = "", string inmate = "", string badgeNumber = "", string languageCode = "", string dlState = "",
            string dlYear = "", string ethnicity = "", string dlClass = "", string phoneType = "", string country = "");

        /// <summary>
        /// Two overloads resolve a name id for a party, one from person name parts and one from a
        /// business name.
        /// </summary>
        int GetNameId(cParty party, string lastName, string firstName, string middleName);

        int GetNameId(cParty party, string businessName);

        void UpdatePartyInformation(cParty party, Person eFileParty, int partyNameId);

        cPartyAddress DuplicatePartyAddress(cPartyAddress partyAddress, cParty p);

        cParty GetByID(int? partyId);

        cParty GetByUserLogin(string userLogin);

        /// <summary>
        /// Two login forms: login name with password, or a single user code.
        /// </summary>
        cParty Login(string userLogin, string userPassword);

        cParty Login(string userCode);

        MROCase[] UserRecentCases(int partyId);

        int AddPartyMugShotImage(cParty p, int caseId);

        void UploadPartyMugshot(int partyImageId, int caseId, byte[] imageBytes, int pageSequence);

        IQueryable<cAgencyJurisdiction> GetAgencyJurisdictions(int agencyID);
    }
}
