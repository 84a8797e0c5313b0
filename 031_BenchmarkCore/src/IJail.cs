/*
 * Contract for jail booking intake. It matches a booking to a case number and a person to a party
 * id, processes a booking, and updates custody status and location.
 */
using System;

namespace Benchmark.Core
{
	public interface IJail : IDAL
	{
		string CaseNumberForBooking(string jailRefNum, string bookingNumber);

		void ClearCustodyInJail();

		int GetNextEventId(string code, DateTime start);

		/// <summary>
		/// All six identity values are required, five of them strings plus the date of birth, and
		/// none are optional.
		/// </summary>
		int GetPartyId(string firstName, string lastName, string middleName, DateTime dateOfBirth, string gender, string race);

		bool ProcessBooking(int jailRefNum, int jailPartyRefNum);

		void UpdateInCustody(int jailPartyId, string bookingNumber, DateTime dateConfined);

		void UpdateInCustodyLocation(string inCustody);

		void UpdateNotInCustodyLocation(string notInCustody);
	}
}
