using System;

namespace Benchmark.Core.Interfaces
{
    /// <summary>
    /// IJail
    /// </summary>
    public interface IJail
    {
        /// <summary>
        /// Gets the next event id.
        /// </summary>
        /// <param name="code">The code.</param>
        /// <param name="start">The start.</param>
        /// <returns>Event id.</returns>
        int GetNextEventId(string code, DateTime start);

        /// <summary>
        /// Gets the benchmark party id based on jail party details
        /// </summary>
        /// <param name="firstName">The first name.</param>
        /// <param name="lastName">The last name.</param>
        /// <param name="middleName">The middle name.</param>
        /// <param name="dateOfBirth">The date of birth.</param>
        /// <param name="gender">The gender.</param>
        /// <param name="race">The race.</param>
        /// <returns>Benchmark's jail id.</returns>
        int GetPartyId(
            string firstName,
            string lastName,
            string middleName,
            DateTime dateOfBirth,
            string gender,
            string race);

        /// <summary>
        /// Updates the in custody.
        /// </summary>
        /// <param name="jailPartyId">The jail party id.</param>
        /// <param name="bookingNumber">The booking number.</param>
        /// <param name="dateConfined">The date confined.</param>
        void UpdateInCustody(
            int jailPartyId,
            string bookingNumber,
            DateTime dateConfined);

        /// <summary>
        /// Updates the in custody location.
        /// </summary>
        /// <param name="inCustody">The in custody.</param>
        void UpdateInCustodyLocation(string inCustody);

        /// <summary>
        /// Updates the not in custody location.
        /// </summary>
        /// <param name="notInCustody">The not in custody.</param>
        void UpdateNotInCustodyLocation(string notInCustody);

        /// <summary>
        /// Processes the booking.
        /// </summary>
        /// <param name="jailRefNum">The jail ref num.</param>
        /// <param name="jailPartyRefNum">The jail party ref num.</param>
        /// <returns>
        ///		<c>true</c> if [process booking] was successful; otherwise, <c>false</c>
        /// </returns>
        bool ProcessBooking(int jailRefNum, int jailPartyRefNum);

        /// <summary>
        /// Case numbers for booking found in this jail.
        /// </summary>
        /// <param name="jailRefNum">The jail ref num.</param>
        /// <param name="bookingNumber">The booking number.</param>
        /// <returns>jail case number(s)</returns>
        string CaseNumberForBooking(string jailRefNum, string bookingNumber);

        /// <summary>
        /// Clears the in custody locations.
        /// </summary>
        void ClearCustodyInJail();
    }
}
