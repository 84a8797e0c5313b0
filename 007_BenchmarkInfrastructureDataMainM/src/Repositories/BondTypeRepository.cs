/*
 * Looks up one bond type through the main-module unit of work, either by code with trimmed,
 * case-insensitive matching or by numeric id. Both lookups check their input first, return null
 * when nothing matches, and throw InvalidOperationException when the base's unit of work is not
 * the main-module type.
 */
using Benchmark.Domain.MainModule.BondTypes;
using Benchmark.Domain.MainModule.Entities;
using Benchmark.Infrastructure.Data.MainModule.UnitOfWork;
using FENRIZA.Infrastructure.CrossCutting.Logging;
using FENRIZA.Infrastructure.Data.Core;
using System;
using System.Globalization;
using System.Linq;

namespace Benchmark.Infrastructure.Data.MainModule.Repositories
{
    public class BondTypeRepository : Repository<cBondType>, IBondTypeRepository
    {
        public BondTypeRepository(IMainModuleUnitOfWork unitOfWork, ITraceManager traceManager)
            : base(unitOfWork, traceManager)
        { }

        public cBondType ItemByBondTypeCode (string bondTypeCode)
        {
            // Whitespace-only codes are rejected along with null and empty ones.
            if (string.IsNullOrWhiteSpace(bondTypeCode))
            {
                throw new ArgumentNullException("bondTypeCode");
            }

            var gtsPrincipalUnitOfWork = UnitOfWork as IMainModuleUnitOfWork;

            if (gtsPrincipalUnitOfWork != null)
            {
                // A code such as " ab1 " matches a stored "AB1"; if several codes differ only in
                // case or padding, the first match wins.
                return gtsPrincipalUnitOfWork
                    .BondTypes
                    .FirstOrDefault(x => x.BondTypeCode.Trim().ToLower() == bondTypeCode.Trim().ToLower());
            }

            throw new InvalidOperationException(
                string.Format(
                    CultureInfo.InvariantCulture,
                    Resources.Messages.exception_InvalidStoreContext,
                    GetType().Name));
        }

        public cBondType ItemById(int id)
        {
            // Zero and negative ids are rejected, so only positive ids reach the query.
            if (id <= 0)
            {
                throw new ArgumentException("id");
            }

            var gtsPrincipalUnitOfWork = UnitOfWork as IMainModuleUnitOfWork;

            if (gtsPrincipalUnitOfWork != null)
            {
                return gtsPrincipalUnitOfWork
                    .BondTypes
                    .FirstOrDefault(bt => bt.BondTypeID == id);
            }

            // The formatted message carries the concrete repository class name.
            throw new InvalidOperationException(
                string.Format(
                    CultureInfo.InvariantCulture,
                    Resources.Messages.exception_InvalidStoreContext,
                    GetType().Name));
        }
    }
}
