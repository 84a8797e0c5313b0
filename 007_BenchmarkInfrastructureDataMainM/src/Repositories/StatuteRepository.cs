namespace Benchmark.Infrastructure.Data.MainModule.Repositories {

    #region Namespaces

    using Benchmark.Domain.MainModule.Entities;
    using Benchmark.Domain.MainModule.Statutes;
    using Benchmark.Infrastructure.Data.MainModule.Resources;
    using Benchmark.Infrastructure.Data.MainModule.UnitOfWork;
    using FENRIZA.Infrastructure.CrossCutting.Logging;
    using FENRIZA.Infrastructure.Data.Core;
    using System;
    using System.Collections.Generic;
    using System.Globalization;
    using System.Linq;

    #endregion

    public class StatuteRepository : Repository<cStatute>, IStatuteRepository {
        #region Class Properties

        /// <summary>
        /// Member order is the sort rank for a statute's charge level; a missing, empty or unparsed
        /// OBTS code ranks as F, the first member, so moving members changes the ordering.
        /// </summary>
        private enum ChargeLevels {
            F,
            M,
            I,
            C,
            L
        }

        /// <summary>
        /// Member order is the sort rank for a statute's charge degree; a missing, empty or
        /// unparsed OBTS code ranks as N, the last member.
        /// </summary>
        private enum ChargeDegrees {
            F,
            S,
            T,
            C,
            L,
            P,
            N
        }

        #endregion // Class Properties

        #region Constructors

        public StatuteRepository(IMainModuleUnitOfWork unitOfWork, ITraceManager traceManager) : base(unitOfWork, traceManager) { }

        #endregion // Constructors

        #region Implemented Interface Members

        #region IStatuteRepository Members

        /// <summary>
        /// Gets the statute an agency uses for the given statute code.
        /// </summary>
        /// <param name="agencyID">The ID of the agency.</param>
        /// <param name="agencyStatuteCode">The agency's statute code.</param>
        /// <param name="userDefinedCode">The user defined code.</param>
        /// <returns>The first matching <see cref="cStatute"/>, or null.</returns>
        /// <exception cref="ArgumentNullException"></exception>
        /// <exception cref="InvalidOperationException"></exception>
        public cStatute GetAgencyStatute (int agencyID, string agencyStatuteCode, string userDefinedCode) {
            // IsNullOrWhiteSpace alone already covers the null and empty cases too.
            if (string.IsNullOrEmpty(agencyStatuteCode) || string.IsNullOrWhiteSpace(agencyStatuteCode))
                throw new ArgumentNullException("agencyStatuteCode");

            // Zero is rejected as an agency id; negative ids still pass through to the stored
            // query.
            if (agencyID == 0) {
                throw new ArgumentNullException("agencyId");
            }

            // The cast fails quietly to null if the unit of work is some other type, which is
            // reported as an invalid store context.
            var context = UnitOfWork as IMainModuleUnitOfWork;

            if (context == null)
                throw new InvalidOperationException(string.Format(CultureInfo.InvariantCulture, Messages.exception_InvalidStoreContext, GetType().Name));

            // Only the first row the agency query returns is used; an empty result gives null.
            return context.Jail_GetStatuteForAgency(agencyID, agencyStatuteCode, userDefinedCode).Select(st => st).FirstOrDefault();
        }

        /// <summary>
        /// Gets the Statutes with the given IDs from the database, 
        /// ordered by the OBTS code of their charge level and then
        /// by the OBTS code of their charge degree.
        /// </summary>
        /// <param name="statIDs">An <see cref="IEnumerable"/> collection
        /// of <see cref="cStatute.StatuteID"/> ID numbers that uniquely identifies 
        /// the <see cref="cStatute"/>s to be retrieved.</param>
        /// <returns>An <see cref="IEnumerable&lt;cStatute>"/>collection of the ranked statutes, or null if none were found.</returns>
        public IEnumerable<cStatute> RankStatutesByLevelThenDegree (IEnumerable<int> statIDs) {
            var context = UnitOfWork as IMainModuleUnitOfWork;

            IEnumerable<cStatute> result = null;
            // ToList runs the statute query now, so the joins below are LINQ to Objects over the
            // lookup rows rather than a single database query.
            var theStatutes = context.Statutes.Where(s => statIDs.Contains(s.StatuteID)).ToList();
            var chargeLevels = context.Lookups.Where(ll => ll.LookupGroup.Equals("ChargeLevel"));
            var chargeDegrees = context.Lookups.Where(ld => ld.LookupGroup.Equals("ChargeDegree"));
            // Left joins keep a statute whose level or degree has no matching lookup code, with a
            // null lookup in that slot.
            var x = (from y in theStatutes
                     join level in chargeLevels
                     on y.ChargeLevel equals level.Code into sl
                from subStat in sl.DefaultIfEmpty()
                     join degree in chargeDegrees
                     on y.ChargeDegree equals degree.Code into s2
                from subStat2 in s2.DefaultIfEmpty()
                select new { statute = y, level = subStat, degree = subStat2 }).ToList();

            // With at least one statute loaded the joins always yield rows, so the branch below
            // only matters when the statute list is empty.
            if (x != null && x.Count() > 0 ) {
                x = x.OrderBy(l => {
                    ChargeLevels levelEl = ChargeLevels.F;
                    if (l.level != null && !string.IsNullOrEmpty(l.level.OBTSCode)) {
                        // Only the first character of the OBTS code is parsed, case-sensitively; a
                        // code "F3" ranks as F. A failed parse sets the out value to 0, which is
                        // F.
                        Enum.TryParse<ChargeLevels>(l.level.OBTSCode.Substring(0, 1), out levelEl);
                    }

                    return (int)levelEl;
                }).ThenBy(l => {
                    ChargeDegrees degreeEl = ChargeDegrees.N;
                    if (l.degree != null && !string.IsNullOrEmpty(l.degree.OBTSCode)) {
                        // A failed parse sets the out value to 0, which is F, not the default N
                        // chosen above.
                        Enum.TryParse<ChargeDegrees>(l.degree.OBTSCode.Substring(0, 1), out degreeEl);
                    }

                    return (int)degreeEl;
                }).ToList();

                // The sorted list is materialized, so this projection only re-reads it in order.
                result = x.Select(r => r.statute);
            } else if (theStatutes != null && theStatutes.Count() > 0 ) {
                result = theStatutes;
            }

            // Null, not an empty sequence, when no statute matches the given ids.
            return result;
        }

        #region Specification Pattern functionality.

        /// <summary>
        /// A data access method that executes a <see cref="StatuteNumberSpecification" /> against the 
        /// data source.
        /// </summary>
        /// <param name="specification">The <see cref="StatuteNumberSpecification" /> to search the data source.</param>
        /// <returns>An <see cref="IQueryable{T}" /> result set.</returns>
        public IQueryable<cStatute> GetByStatuteNumber (StatuteNumberSpecification specification) {
            if (specification == null)
                throw new ArgumentNullException("specification");

            var context = UnitOfWork as IMainModuleUnitOfWork;

            // The query stays deferred; it runs against the store when the caller enumerates it.
            if (context != null)
                return context.Statutes.Where(specification.SatisfiedBy()).Select(s => s);

            throw new InvalidOperationException(string.Format(CultureInfo.InvariantCulture, Messages.exception_InvalidStoreContext, GetType().Name));
        }

        /// <summary>
        /// A data access method that executes a <see cref="StatuteIdSpecification" /> against the 
        /// data source.
        /// </summary>
        /// <param name="specification">The <see cref="StatuteIdSpecification" /> to search the data source.</param>
        /// <returns>The first matching <see cref="cStatute" />, or null.</returns>
        public cStatute GetByStatuteId (StatuteIdSpecification specification) {
            if (specification == null)
                throw new ArgumentNullException("specification");

            var context = UnitOfWork as IMainModuleUnitOfWork;

            if (context != null)
                return context.Statutes.Where(specification.SatisfiedBy()).Select(s => s).FirstOrDefault();

            throw new InvalidOperationException(string.Format(CultureInfo.InvariantCulture, Messages.exception_InvalidStoreContext, GetType().Name));
        }

        /// <summary>
        /// A data access method that executes any statute specification against the data source.
        /// </summary>
        public IQueryable<cStatute> GetBySpecification (FENRIZA.Domain.Core.Specification.ISpecification<cStatute> specification) {
            if (specification == null)
                throw new ArgumentNullException("specification");

            var context = UnitOfWork as IMainModuleUnitOfWork;

            if (context != null)
                return context.Statutes.Where(specification.SatisfiedBy());

            throw new InvalidOperationException(string.Format(CultureInfo.InvariantCulture, Messages.exception_InvalidStoreContext, GetType().Name));
        }

        #endregion // Specification Pattern functionality.

        #endregion // IStatuteRepository Members

        #endregion // Implemented Interface Members
    }
}
