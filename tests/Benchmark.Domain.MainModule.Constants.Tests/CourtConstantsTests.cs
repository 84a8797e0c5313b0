/*
 * Reads the public static constants of CourtConstants.CaseStatus by reflection and keys their
 * Description texts by stored code.
 */
using System.ComponentModel;
using System.Linq;
using System.Reflection;
using Benchmark.Domain.MainModule.Constants;
using Xunit;

namespace Benchmark.Domain.MainModule.Constants.Tests
{
    public class CourtConstantsTests
    {
        [Fact]
        public void CaseStatus_EachStoredCodeHasItsDisplayTextInTheDescriptionAttribute()
        {
            // ToDictionary throws on a duplicate code. A field without a Description attribute
            // throws NullReferenceException.
            var byCode = typeof(CourtConstants.CaseStatus)
                .GetFields(BindingFlags.Public | BindingFlags.Static)
                .ToDictionary(f => (string)f.GetRawConstantValue(),
                              f => f.GetCustomAttribute<DescriptionAttribute>().Description);

            Assert.Equal(8, byCode.Count);
            Assert.Equal("E-File Pending", byCode["EFILEP"]);
            Assert.Equal("Closed", byCode["CLOS"]);
        }
    }
}
