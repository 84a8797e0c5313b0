/*
 * Declares the bond contract: adding a bond entity, and fetching bonds by bond number.
 */
using SydeRen;

namespace Benchmark.Application.MainModule.BondManagement
{
    public interface IBondManagementService
    {
        bool AddBond(BondEntity bond);

        BondEntities GetBondsByBondNumber(string bondNumber);
    }
}
