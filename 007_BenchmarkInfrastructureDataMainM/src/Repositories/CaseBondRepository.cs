/*
 * Reads case bond records through the unit of work, cast to IMainModuleUnitOfWork. The simpler
 * methods return a bond id or lists filtered by case, by charge or by bond number.
 * GetBondEntitiesByBondNumber instead builds export entities by joining bonds to bond types, court
 * case numbers, defendant party data and charges with their statutes. Every method throws
 * InvalidOperationException, with a message naming the repository type, when the unit of work is
 * not an IMainModuleUnitOfWork. Bond and booking numbers are compared after trimming and
 * lowercasing both sides, so surrounding whitespace and letter case never block a match.
 */
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Security.Principal;
using FENRIZA.Infrastructure.CrossCutting.Logging;
using FENRIZA.Infrastructure.Data.Core;
using Benchmark.Domain.MainModule.Entities;
using Benchmark.Domain.MainModule.CaseBonds;
using FENRIZA.Infrastructure.Data.Core.Extensions;
using Benchmark.Infrastructure.Data.MainModule.UnitOfWork;
using m = Benchmark.Infrastructure.Data.MainModule.Resources.Messages;

namespace Benchmark.Infrastructure.Data.MainModule.Repositories
{
    /// <summary>
    /// Adds case-bond-specific queries on top of the generic Repository base, which supplies
    /// UnitOfWork.
    /// </summary>
    public class CaseBondRepository : Repository<cCaseBond>, ICaseBondRepository
    {
        public CaseBondRepository(IMainModuleUnitOfWork unitOfWork, ITraceManager traceManager) : base(unitOfWork, traceManager)
        {
        }

        /// <summary>
        /// Returns 0 when no bond matches all four values, so 0 means "not found" to callers. If
        /// several rows match, FirstOrDefault takes one without any ordering.
        /// </summary>
        public int GetCaseBondIdByCaseIdCaseChargeIdBookingNumberBondNumber(int caseId, int caseChargeId, string bookingNumber, string bondNumber)
        {
            // The cast gives null when the unit of work is of another type, and control then falls
            // through to the throw below.
            var activeContext = UnitOfWork as IMainModuleUnitOfWork;
            if (activeContext != null)
            {
                int caseBondId = 0;
                // Case and charge ids must match exactly, while the text fields ignore case and
                // outer spaces; for example " B123 " matches a stored "b123".
                var caseBond = activeContext.CaseBonds.FirstOrDefault(x => (x.CaseID == caseId && x.CaseChargeID == caseChargeId && bookingNumber.Trim().ToLower() == x.BookingNumber.Trim().ToLower()
                    && bondNumber.Trim().ToLower() == x.BondNumber.Trim().ToLower()));
                if (caseBond != null)
                {
                    caseBondId = caseBond.CaseBondID;
                }
                return caseBondId;
            }

            throw new InvalidOperationException(String.Format(CultureInfo.InvariantCulture, m.exception_InvalidStoreContext, GetType().Name));  
        }

        /// <summary>
        /// ToList runs the query immediately and returns an empty list, not null, when the case has
        /// no bonds.
        /// </summary>
        public IList<cCaseBond> GetCaseBondsByCaseId(int caseId)
        {
            var activeContext = UnitOfWork as IMainModuleUnitOfWork;
            if (activeContext != null)
            {
                return activeContext.CaseBonds.Where(x => (x.CaseID == caseId)).ToList();
            }

            throw new InvalidOperationException(String.Format(CultureInfo.InvariantCulture, m.exception_InvalidStoreContext, GetType().Name));
        }

        /// <summary>
        /// Same as the case lookup but filtered on the charge; gives an empty list when nothing
        /// matches.
        /// </summary>
        public IList<cCaseBond> GetCaseBondsByCaseChargeId(int caseChargeId)
        {
            var activeContext = UnitOfWork as IMainModuleUnitOfWork;
            if (activeContext != null)
            {
                return activeContext.CaseBonds.Where(x => (x.CaseChargeID == caseChargeId)).ToList();
            }

            throw new InvalidOperationException(String.Format(CultureInfo.InvariantCulture, m.exception_InvalidStoreContext, GetType().Name));
        }

        /// <summary>
        /// Can return several bonds, because the trimmed, lowercased number is not assumed to be
        /// unique.
        /// </summary>
        public IList<cCaseBond> GetCaseBondsByBondNumber(string bondNumber)
        {
            var activeContext = UnitOfWork as IMainModuleUnitOfWork;
            if (activeContext != null)
            {
                return activeContext.CaseBonds.Where(x => x.BondNumber.Trim().ToLower() == bondNumber.Trim().ToLower()).ToList();
            }

            throw new InvalidOperationException(String.Format(CultureInfo.InvariantCulture, m.exception_InvalidStoreContext, GetType().Name));
        }

        /// <summary>
        /// Builds one BondEntity per bond whose number matches, ignoring case and outer spaces,
        /// with its defendant and charge details.
        /// </summary>
        public SydeRen.BondEntities GetBondEntitiesByBondNumber(string bondNumber)
        {
            var activeContext = UnitOfWork as IMainModuleUnitOfWork;
            if (activeContext != null)
            {
                // This is an inner join, so a bond whose BondTypeID has no BondTypes row is left
                // out of the result.
                var query = from cb in activeContext.CaseBonds.Where(x => x.BondNumber.Trim().ToLower() == bondNumber.Trim().ToLower())
                            join bt in activeContext.BondTypes on cb.BondTypeID equals bt.BondTypeID
                            select new
                            {
                                // CaseNumber is read through the bond's CourtCase navigation
                                // property.
                                CaseBond = cb,
                                BondType = bt.BondTypeCode,
                                cb.CourtCase.CaseNumber,
                            };

                // Takes the party's first name record with no ordering; a party with no names
                // gives a null DefendantName, and the entity's name fields are then left null.
                var query2 = from x in query
                             join p in activeContext.Parties on x.CaseBond.DefendantPartyID equals p.PartyID
                             select new
                             {
                                 // The join on DefendantPartyID is also inner, so bonds with no
                                 // matching party are dropped.
                                 x.CaseBond,
                                 x.BondType,
                                 x.CaseNumber,
                                 Defendant = p,
                                 DefendantName = p.Names.FirstOrDefault(),
                             };

                // The first ToList runs the joined query. Then each row runs its own CaseCharges
                // query, with InitialStatute and CourtStatute included, so there is one extra
                // database call per bond. The final Select maps the rows in memory.
                // CaseBond.CaseID and each charge's CaseID must be set, because .Value on a null
                // throws. A null BondAmount becomes 0.00. Charge code and description come from
                // CurrentPhaseStatute. ChargeImportID is always 0 and the depositor names are
                // empty strings.
                List<SydeRen.BondEntity> bondEntities = query2
                    .ToList().Select(x => new
                     {
                         x.CaseBond,
                         x.CaseNumber,
                         x.BondType,
                         x.Defendant,
                         x.DefendantName,
                         Charges = activeContext.CaseCharges.Include(cc => cc.InitialStatute).Include(cc => cc.CourtStatute)
                                                .Where(cc => cc.CaseChargeID == x.CaseBond.CaseChargeID).ToList(),
                     }).ToList().Select(x => new SydeRen.BondEntity
                                                        {
                                                            BondNumber = x.CaseBond.BondNumber,
                                                            BondType = x.BondType,
                                                            CaseID = x.CaseBond.CaseID.Value,
                                                            CaseNumber = x.CaseNumber,
                                                            TotalBond = x.CaseBond.BondAmount ?? 0.00M,
                                                            Charges = x.Charges.Select(cc => new SydeRen.ChargeDTO
                                                                                                {
                                                                                                    CaseChargeID = cc.CaseChargeID,
                                                                                                    CaseID = cc.CaseID.Value,
                                                                                                    CaseNumber = x.CaseNumber,
                                                                                                    ChargeCode = cc.CurrentPhaseStatute.ChargeCode,
                                                                                                    ChargeCount = cc.ChargeCount,
                                                                                                    ChargeImportID = 0,
                                                                                                    OffenseDescription = cc.CurrentPhaseStatute.StatuteShortDescription,
                                                                                                    RefNumber = cc.RefNumber
                                                                                                }).ToList(),
                                                            DefendantDLNumber = x.Defendant.DriversLicenseNumber,
                                                            DefendantSSN = x.Defendant.SSN,
                                                            FirstName = x.DefendantName != null ? x.DefendantName.FirstName : null,
                                                            MiddleName = x.DefendantName != null ? x.DefendantName.MiddleName : null,
                                                            LastName = x.DefendantName != null ? x.DefendantName.LastOrBusinessName : null,
                                                            DepositorFirstName = "",
                                                            DepositorMiddleName = "",
                                                            DepositorLastName = "",
                                                        }).ToList();

                // Wraps the list, which is empty rather than null when no bond matches.
                return new SydeRen.BondEntities
                {
                    Bonds = bondEntities,
                };
            }

            // Reached only when the unit of work cast above failed.
            throw new InvalidOperationException(String.Format(CultureInfo.InvariantCulture, m.exception_InvalidStoreContext, GetType().Name));
        }
    }
}
