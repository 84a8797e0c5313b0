/*
 * Loads a single case party by its identifier together with its addresses. When the case party
 * points to a party, it also loads that party with its addresses, phones and names.
 * GetByCasePartyID runs two queries against the main-module context and attaches the second result
 * to the first by assigning its Party property.
 */
using System;
using System.Linq;
using Benchmark.Domain.MainModule.CaseParties;
using Benchmark.Domain.MainModule.Entities;
using Benchmark.Infrastructure.Data.MainModule.UnitOfWork;
using FENRIZA.Infrastructure.CrossCutting.Logging;
using FENRIZA.Infrastructure.Data.Core;
using System.Globalization;
using Benchmark.Infrastructure.Data.MainModule.Resources;
using FENRIZA.Infrastructure.Data.Core.Extensions;

namespace Benchmark.Infrastructure.Data.MainModule.Repositories
{
    public class CasePartyRepository : Repository<cCaseParty>, ICasePartyRepository
    {
        public CasePartyRepository(IMainModuleUnitOfWork unitOfWork, ITraceManager traceManager)
            : base(unitOfWork, traceManager)
        { }

        #region ICasePartyRepository Members

        public cCaseParty GetByCasePartyID(int casePartyId)
        {
            // Zero and negative identifiers are rejected before the context is touched.
            if (casePartyId <= 0)
            {
                throw new ArgumentException("casePartyId");
            }

            var context = this.UnitOfWork as IMainModuleUnitOfWork;
            if (context != null)
            {
                // SingleOrDefault returns null when no row matches and throws if more than one
                // does.
                var party = context.CaseParties.Include(x => x.CasePartyAddresses)
                    .SingleOrDefault(cp => cp.CasePartyID == casePartyId);

                // The party lookup is skipped for a null case party or for a null or non-positive
                // PartyID, and Party is then left untouched.
                if (party != null && party.PartyID != null && party.PartyID > 0)
                {
                    party.Party = context.Parties.Include(p => p.Addresses).Include(p => p.Phones).Include(p => p.Names).SingleOrDefault(p => p.PartyID == party.PartyID);
                }

                return party;
            }
            else
                throw new InvalidOperationException(string.Format(CultureInfo.InvariantCulture,
                    Resources.Messages.exception_InvalidStoreContext, GetType().Name));
        }

        #endregion
    }
}
