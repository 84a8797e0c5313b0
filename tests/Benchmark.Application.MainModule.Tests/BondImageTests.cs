/*
 * Checks that filing a bond's documents on a docket turns the bond type's post docket code ID into
 * its code text and passes the photo bytes and extension through unchanged. The private
 * SaveBondImagesToDocket is reached through reflection, and the court case service mock records
 * the AddCaseDocket call that results.
 */
using System.Collections.Generic;
using System.Reflection;
using Benchmark.Application.Logging;
using Benchmark.Application.MainModule.BondManagement;
using Benchmark.Application.MainModule.CourtCaseManagement;
using Benchmark.Domain.MainModule.CourtDocketCodes;
using Benchmark.Domain.MainModule.Entities;
using Moq;
using Xunit;

namespace Benchmark.Application.MainModule.Tests
{
    /// <summary>The bond import files the bond's image on the case docket.</summary>
    public class BondImageTests
    {
        [Fact]
        public void An_image_without_a_docket_code_is_filed_under_the_bond_types_post_docket_code()
        {
            var codes = new Mock<ICourtDocketCodeRepository>();
            // Only ID 7 is set up, matching PostDocketCodeID below, so the expected BONDPOST can
            // only come from looking up that ID.
            codes.Setup(r => r.ItemById(7)).Returns(new cDocketCode { DocketCodeID = 7, DocketCode = "BONDPOST" });
            var cases = new Mock<ICourtCaseManagementService>();
            var logService = new Mock<ILogService>();
            // Logger() returns a mock logger, so calls the service makes on it reach an object
            // instead of the null a loose mock would return.
            logService.Setup(l => l.Logger()).Returns(new Mock<log4net.ILog>().Object);
            var service = Fakes.Create<BondManagementService>(logService.Object, codes.Object, cases.Object);
            var photo = new byte[] { 1, 2, 3 };
            var bond = new SydeRen.BondEntity { Documents = new List<SydeRen.DocumentDTO> { new SydeRen.DocumentDTO { Photo = photo, Extension = "jpg" } } };

            // The arguments are the bond, the bond type and the case ID; 5 is the case the docket
            // entry is expected under.
            typeof(BondManagementService).GetMethod("SaveBondImagesToDocket", BindingFlags.NonPublic | BindingFlags.Instance)
                .Invoke(service, new object[] { bond, new cBondType { PostDocketCodeID = 7 }, 5 });

            // Moq matches arrays by reference, so this passes only if the very array given to the
            // bond reaches AddCaseDocket.
            cases.Verify(c => c.AddCaseDocket(5, "BONDPOST", photo, "jpg"), Times.Once());
        }
    }
}
