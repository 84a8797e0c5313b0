/*
 * Declares one contract that checks an address string and returns a ValidAddressResponse.
 */
namespace Benchmark.Core.Interfaces
{
    public interface IWeaponLicenseProvider
    {
        ValidAddressResponse IsValidAddress(string address);
    }
}
