/*
 * Tests CourtCase.CanAccessCase against one clerk user who holds right 1 on court type 2 and case
 * type 21. Each test changes one thing, such as the case's security, the case type's web
 * visibility or the court type, and expects access to be refused.
 */
using System.Collections.Generic;
using Benchmark.Core;
using Xunit;

namespace Benchmark.Business.Tests
{
    /// <summary>
    /// Whether a web user may open a case (CourtCase.CanAccessCase): rights to the case's court type and case
    /// type, and the case's security against the user's rights.
    /// </summary>
    public class CaseAccessTests
    {
        /// <summary>
        /// Only the user matters here; every provider argument is null or empty, so the decision
        /// rests on the user's rights and the case fields.
        /// </summary>
        private static CourtCase NewService(User user)
        {
            return new CourtCase(new ConnectionInfo(), user, new List<ICase>(), null, null, new List<ILog>(), null, null, null, null, null, null, null, null, null, null, null, null);
        }

        /// <summary>
        /// Party 8 with permission 1 on court type 2 and case type 21, and no other rights.
        /// </summary>
        private static User Clerk() => new User
        {
            PartyId = 8,
            CourtTypes = new CourtCaseCourtTypes { new CourtCaseCourtType { CourtTypeId = 2, RightPermission = 1 } },
            CaseTypes = new CourtCaseTypes { new CourtCaseType { CaseTypeId = 21, RightPermission = 1 } }
        };

        [Fact]
        public void OpenCaseOfTheUsersCourtAndCaseTypeMayBeOpened()
        {
            // Security 0 on the clerk's own court type and case type is the case the clerk may
            // open.
            var c = new Benchmark.Core.CourtCase { CaseId = 7, CourtTypeID = 2, CaseTypeID = 21, CaseSecurity = 0 };

            Assert.True(NewService(Clerk()).CanAccessCase(c));
            // An allowed check leaves AttorneyOfRecord false on the case object.
            Assert.False(c.AttorneyOfRecord);
        }

        [Fact]
        public void SealedCaseIsRefusedWithoutTheSealedCaseRight()
        {
            // Security 1 on an otherwise allowed case is refused because this clerk holds no extra
            // rights.
            Assert.False(NewService(Clerk()).CanAccessCase(new Benchmark.Core.CourtCase { CaseId = 7, CourtTypeID = 2, CaseTypeID = 21, CaseSecurity = 1 }));
        }

        [Fact]
        public void OpenCaseOfACaseTypeHiddenFromTheWebIsRefusedWithoutTheHiddenTypeRight()
        {
            var user = Clerk();
            // The case type now has HideOnWeb set, so the same open case is refused.
            user.CaseTypes[0].HideOnWeb = true;

            Assert.False(NewService(user).CanAccessCase(new Benchmark.Core.CourtCase { CaseId = 7, CourtTypeID = 2, CaseTypeID = 21, CaseSecurity = 0 }));
        }

        [Fact]
        public void CaseOfACourtTypeTheUserHasNoRightToIsRefused()
        {
            // Court type 3 is not in the clerk's list, so the case is refused even though the case
            // type matches.
            Assert.False(NewService(Clerk()).CanAccessCase(new Benchmark.Core.CourtCase { CaseId = 7, CourtTypeID = 3, CaseTypeID = 21, CaseSecurity = 0 }));
        }
    }
}
