/*
 * Loads a party's documents for a day view and for a follow-up list, in two kinds: in-court
 * documents and package documents. Each method runs one stored procedure with the party ID, plus a
 * date for the two "today" lists. It returns the rows mapped by Utl into the matching collection
 * type. Returning inside the using blocks still disposes the reader and then the command.
 */
using System;
using Benchmark.Core;
using Benchmark.Core.Database;
using Benchmark.Data;
// using AppServices; (declared nowhere in the suite)

namespace Benchmark.Data
{
    public class dalJudgeToday : baseDal, IJudgeToday, IDAL, IdalJudgeTodayDataService
    {
        #region Initialization.

        /// <summary>
        /// Initializes a new instance of the <see cref="dalJudgeToday"/> class.
        /// </summary>
        /// <param name="connection">The potential connection settings to use</param>
        /// <param name="user">The user that is accessing the data</param>
        public dalJudgeToday(ConnectionInfo connection, IUser user, Core.ICache cache)
            : base(connection, user, cache)
        { }

        #endregion

        /// <summary>
        /// The date is passed as given, time of day included, unlike the date-part bounds used in
        /// dalInCourt.
        /// </summary>
        public InCourtDocuments GetTodayDocumentsInCourt(DateTime date, int partyId)
        {
            using (dalCommand command = NewCommand("Web_GetTodayDocuments_InCourt"))
            {                
                command.NewParameter.Int32Parameter("@PartyID", partyId);
                command.NewParameter.DateTimeParameter("@Date", date);
                using (var reader = command.ExecuteReader())
                {
                    return Utl.ReaderToCoreObjectCollection<InCourtDocuments, InCourtDocument>(reader, true);
                }
            }
        }

        /// <summary>
        /// Takes no date; only the party ID is bound.
        /// </summary>
        public InCourtDocuments GetFollowUpDocumentsInCourt(int partyId)
        {
            using (dalCommand command = NewCommand("Web_GetFollowUpDocuments_InCourt"))
            {
                command.NewParameter.Int32Parameter("@PartyID", partyId);

                using (var reader = command.ExecuteReader())
                {
                    return Utl.ReaderToCoreObjectCollection<InCourtDocuments, InCourtDocument>(reader, true);
                }
            }
        }

        /// <summary>
        /// Same parameters as GetTodayDocumentsInCourt, but the rows map to PackageDocument
        /// instead.
        /// </summary>
        public PackageDocuments GetTodayDocumentsPackage(DateTime date, int partyId)
        {
            using (dalCommand command = NewCommand("Web_GetTodayDocuments_Package"))
            {
                command.NewParameter.Int32Parameter("@PartyID", partyId);
                command.NewParameter.DateTimeParameter("@Date", date);

                using (var reader = command.ExecuteReader())
                {
                    return Utl.ReaderToCoreObjectCollection<PackageDocuments, PackageDocument>(reader, true);
                }
            }
        }

        /// <summary>
        /// Package counterpart of GetFollowUpDocumentsInCourt, with only the party ID bound.
        /// </summary>
        public PackageDocuments GetFollowUpDocumentsPackage(int partyId)
        {
            using (dalCommand command = NewCommand("Web_GetFollowUpDocuments_Package"))
            {
                command.NewParameter.Int32Parameter("@PartyID", partyId);

                using (var reader = command.ExecuteReader())
                {
                    return Utl.ReaderToCoreObjectCollection<PackageDocuments, PackageDocument>(reader, true);
                }
            }
        }
    }
}
