/*
 * Contract for parties, covering lookups by id, bar number or type and a party's addresses, names,
 * images, emails, fees, charges and events. It also handles registration, password history and
 * last-login bookkeeping. Charges, events and fees each have one overload that takes a single id
 * and another that takes a sequence of CaseSearchResult.
 */
using System.Collections.Generic;
using System.Linq.Expressions;
using Benchmark.Core.Entities;

namespace Benchmark.Core
{
	public interface IParty : IDAL
	{
		PartyCaseCharges GetCaseCharges(int id);

		/// <summary>
		/// Passing an IEnumerable of CaseSearchResult instead of an int selects this overload, so
		/// search results can be handed over directly.
		/// </summary>
		PartyCaseCharges GetCaseCharges(IEnumerable<CaseSearchResult> cases);

		PartyCaseEvents GetCaseEvents(int id);

		PartyCaseEvents GetCaseEvents(IEnumerable<CaseSearchResult> cases);

		Parties GetParties(string primaryType);

		Party GetPartyByBarNumber(string barNumber);

		void EditPartyAddress(PartyAddress address, int userId);

		/// <summary>
		/// courtType is a string here, not an int id as in the court-type calls elsewhere.
		/// </summary>
		TemplateObjectRetrieves GetCasePartyAdditionalAttributes(int casePartyId, string courtType);

		Party GetParty(int id, bool attorney);

		PartyAddresses GetPartyAddresses(int id);

		PartyCaseFees GetPartyFees(int id);

		PartyCaseFees GetPartyFees(IEnumerable<CaseSearchResult> cases);

		PartyImages GetPartyImages(int partyId);

		PartyNames GetPartyNames(int id);

		/// <summary>
		/// This method updates users LastLogin timestamp.
		/// Call this action in order to set user's login date on def BL server
		/// </summary>
		/// <param name="partyId">Partyid whoms lastlogin should be set</param>
		/// <returns>True - if operation was success; Otherwise - false</returns>
		bool UpdateUserLastLogin(int partyId);

		bool CanEditPartyCalendars(int partyId);

		PartyEmailAddresses GetPartyEmailAddresses(string term);

		PartyEmailAddresses GetCasePartyEmailAddresses(int casePartyId);

		PersonnelNames GetForwardingListByPartyId(int partyId, int currentPartyID);

		PersonnelNames GetPartyQueueListByPartyId(int partyId, int currentPartyID);

		string ActivateRegistration(int partyid);

		/// <summary>
		/// Takes fourteen positional arguments, thirteen strings followed by lawFirm as an int, so
		/// misordered strings still compile. It returns a string, as ActivateRegistration does.
		/// </summary>
		string Register(string email, string firstName, string lastName, string password, string phone, string registerType,
			string userName, string address, string address2, string city, string state, string zip, string barNumber, int lawFirm);

		void PushCurrentPasswordToOld(int partyId);

		/// <summary>
		/// Remove takes an email id, while update and add take the whole PartyEmailAddress; all
		/// three take the acting party id last.
		/// </summary>
		void RemoveCasePartyEmail(int partyEmailId, int partyId);

		void UpdateCasePartyEmail(PartyEmailAddress email, int partyId);

		void AddCasePartyEmail(PartyEmailAddress email, int partyId);
	}
}
