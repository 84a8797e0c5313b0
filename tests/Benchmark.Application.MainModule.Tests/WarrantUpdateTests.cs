/*
 * Checks that ApplyUpdateToCaseProcessAction still records an executed status when the reply's
 * agency code matches nothing. The three repository mocks share one unit of work. The process
 * action found by warrant number is a plain object, so the test reads its ExecuteStatusCode back
 * after the call.
 */
using System;
using System.Linq;
using Benchmark.Application.MainModule.WarrantManagement;
using Benchmark.Domain.MainModule.CaseProcessActions;
using Benchmark.Domain.MainModule.CourtCases;
using Benchmark.Domain.MainModule.Entities;
using Benchmark.Domain.MainModule.Warrants;
using FENRIZA.Domain.Core;
using Moq;
using Xunit;

namespace Benchmark.Application.MainModule.Tests
{
    /// <summary>A jail's warrant reply updates the warrant's process actions.</summary>
    public class WarrantUpdateTests
    {
        [Fact]
        public void An_executed_reply_with_an_unknown_agency_code_still_marks_the_warrant_executed()
        {
            // One unit of work object is returned by all three repositories, so each repository
            // hands the service the same instance.
            IUnitOfWork unitOfWork = new Mock<IUnitOfWork>().Object;
            var requests = new Mock<IWarrantRequestRepository>();
            requests.Setup(r => r.UnitOfWork).Returns(unitOfWork);
            var cases = new Mock<ICourtCaseRepository>();
            cases.Setup(r => r.UnitOfWork).Returns(unitOfWork);
            var warrant = new cCaseProcessAction { CaseProcessActionID = 10, CaseID = 5, CourtCase = new cCase { CaseID = 5 } };
            var actions = new Mock<ICaseProcessActionRepository>();
            actions.Setup(r => r.UnitOfWork).Returns(unitOfWork);
            actions.Setup(r => r.GetProcessActionsByWarrantNumber("W-100")).Returns(new[] { warrant }.AsQueryable());
            var service = Fakes.Create<WarrantManagementService>(requests.Object, cases.Object, actions.Object);

            // NOSUCH is an agency code with nothing set up behind it; the call must still return
            // true and copy the E status onto the action.
            Assert.True(service.ApplyUpdateToCaseProcessAction("W-100", "NOSUCH", new DateTime(2024, 3, 1), null, "E"));
            Assert.Equal("E", warrant.ExecuteStatusCode);
        }
    }
}
