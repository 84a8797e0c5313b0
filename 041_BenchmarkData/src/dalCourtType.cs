/*
 * Reads two lookup lists, court types and court type presentations. Each list comes from a stored
 * procedure run with no parameters on a command from the base class. Every reader row is mapped
 * into a typed collection, and both reads follow the same steps: create the command, execute the
 * reader, map, dispose.
 */
using System.Data.OleDb;
using System.Data.SqlTypes;
    using Benchmark.Core;
    // using Benchmark.Core.ContractHelpers; (declared nowhere in the suite)
    using Benchmark.Core.Database;
    // using Benchmark.Core.Exceptions; (declared nowhere in the suite)
    using FENRIZA.AppServices.Utility;

namespace Benchmark.Data
{
public class dalCourtType: baseDal, Core.ICourtType, Core.IDAL, IdalCourtTypeDataService
    {
        #region Stored Procs
        
        private const string spGetCourtTypePresentations = "Web_GetCourtTypePresentations";
        
        private const string spGetCourtTypes = "Web_GetCourtTypes";
        
        #endregion


        public dalCourtType(Core.ConnectionInfo connection, Core.IUser user, Core.ICache cache) : base(connection, user, cache) { }

        public Core.CourtCaseCourtTypes GetCourtTypes()
        {
            var courtTypes = new Core.CourtCaseCourtTypes();
            using (var cmd = NewCommand(spGetCourtTypes))
            {
                using (var reader = cmd.ExecuteReader())
                {
                    // The empty collection built above is discarded, and the mapped collection is
                    // returned instead; both using blocks dispose the reader and the command
                    // before the return.
                    courtTypes = reader.ReaderToCoreObjectCollection<Core.CourtCaseCourtTypes, Core.CourtCaseCourtType>(true);
                }
            }
            return courtTypes;
        }

        public Core.CourtTypePresentations GetPresentations()
        {
            var presentations = new Core.CourtTypePresentations();
            using (var cmd = NewCommand(spGetCourtTypePresentations))
            {
                using (var reader = cmd.ExecuteReader())
                {
                    presentations = reader.ReaderToCoreObjectCollection<Core.CourtTypePresentations, Core.CourtTypePresentation>(true);
                }
            }
            return presentations;
        }

        /// <summary>
        /// Explicit implementation, so the base class's Cache is reachable through IDAL without
        /// adding a public member to this class.
        /// </summary>
        ICache IDAL.Cache
        {
            get { return Cache; }
        }
    }
}
