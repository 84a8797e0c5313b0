/*
 * Checks AutoDocketSubscriber, which watches records given to it through Subscribe and, on
 * AutoDocket, adds a docket to the record's case when a watched field has changed. Subscriber
 * wires it to mocks: one rule for tblCaseProcessAction watching ExecuteStatusCode and ExecuteDate
 * with docket code 30, case 5, and an active process-action type 2. The docket and rule
 * repositories share one unit of work, so commits can be verified. Each test subscribes a process
 * action, changes fields, calls AutoDocket, then inspects the case's dockets and the repository
 * calls. xUnit builds a new instance per test, so changes to _servedCode or _case stay within one
 * test.
 */
using System.Linq;
using Benchmark.Application.MainModule.DocketManagement;
using Benchmark.Application.MainModule.LookupManagement;
using Benchmark.Application.MainModule.PartyManagement;
using Benchmark.Domain.MainModule.CaseDockets;
using Benchmark.Domain.MainModule.CourtCases;
using Benchmark.Domain.MainModule.CourtDocketCodes;
using Benchmark.Domain.MainModule.Dockets;
using Benchmark.Domain.MainModule.Entities;
using Benchmark.Domain.MainModule.Holidays;
using Benchmark.Domain.MainModule.Settings;
using Benchmark.Domain.MainModule.Warrants;
using FENRIZA.Domain.Core;
using Moq;
using Xunit;

namespace Benchmark.Application.MainModule.Tests
{
    /// <summary>
    /// The auto-docket rules: a change of a watched field of a subscribed record adds the rule's
    /// docket to the record's case (once per code), or updates it for one-occurrence codes.
    /// </summary>
    public class AutoDocketTests
    {
        private readonly cCase _case = new cCase { CaseID = 5, CaseNumber = "2009 CF 000123" };
        /// <summary>
        /// Its CaseID 5 is the case the mock returns, and its type 2 is the active type set up in
        /// Subscriber.
        /// </summary>
        private readonly cCaseProcessAction _warrant = new cCaseProcessAction { CaseProcessActionID = 10, CaseID = 5, ProcessActionTypeID = 2 };
        private readonly cDocketCode _servedCode = new cDocketCode { DocketCodeID = 30, DocketText = "WARRANT SERVED", OneOccurrenceOnly = false };
        private readonly Mock<ICaseDocketRepository> _dockets = new Mock<ICaseDocketRepository>();
        private readonly Mock<IUnitOfWork> _unitOfWork = new Mock<IUnitOfWork>();

        private AutoDocketSubscriber Subscriber(string conditional = null)
        {
            // Both repositories hand back the same unit of work, so one Verify of
            // CommitAndRefreshChanges covers either.
            _dockets.Setup(r => r.UnitOfWork).Returns(_unitOfWork.Object);
            var fields = new Mock<IAutoDocketFieldRepository>();
            // FieldName lists the watched fields, separated by commas, here ExecuteStatusCode and
            // ExecuteDate.
            fields.Setup(r => r.ByTableName("tblCaseProcessAction")).Returns(new[]
            {
                new cAutoDocketField { FieldName = "ExecuteStatusCode,ExecuteDate", DocketCode = _servedCode, ConditionalCompares = conditional }
            }.AsQueryable());
            fields.Setup(r => r.UnitOfWork).Returns(_unitOfWork.Object);
            var cases = new Mock<ICourtCaseRepository>();
            cases.Setup(r => r.GetCaseByID(5)).Returns(_case);
            var warrants = new Mock<IWarrantRepository>();
            // Only type 2 is set up, and a loose Moq mock returns null for any other ID.
            warrants.Setup(r => r.GetProcessActionTypeByID(2)).Returns(new cProcessActionType { ActiveProcess = true });

            // The global lookup, party, setting, holiday and docket-code services are empty Moq
            // mocks, each exposed through its global interface with As.
            return Fakes.Create<AutoDocketSubscriber>(fields.Object, cases.Object, warrants.Object, _dockets.Object,
                new Mock<ILookupManagementService>().As<IGlobalLookup>().Object,
                new Mock<IPartyManagementService>().As<IGlobalParty>().Object,
                new Mock<ISettingsRepository>().As<IGlobalSetting>().Object,
                new Mock<IHolidayRepository>().As<IGlobalHoliday>().Object,
                new Mock<ICourtDocketCodeRepository>().As<IGlobalDocketCode>().Object);
        }

        [Fact]
        public void A_watched_change_adds_the_rule_docket_to_the_case()
        {
            AutoDocketSubscriber subscriber = Subscriber();
            subscriber.Subscribe(_warrant, _unitOfWork.Object);
            // The order is Subscribe, then the change to the watched field, then AutoDocket, as in
            // every test here.
            _warrant.ExecuteStatusCode = "E";

            subscriber.AutoDocket(_warrant);

            // The new docket takes the rule's code and text and points back to the record through
            // SourceTableName and SourceTableID.
            cCaseDocket docket = Assert.Single(_case.CaseDockets);
            Assert.Equal(30, docket.DocketCodeID);
            Assert.Equal("WARRANT SERVED", docket.DocketText);
            Assert.Equal("tblCaseProcessAction", docket.SourceTableName);
            Assert.Equal(10, docket.SourceTableID);
            // HideFromWeb is 2 for an active process-action type, while the unknown-type test
            // expects 0.
            Assert.Equal(2, docket.HideFromWeb);
            _dockets.Verify(r => r.Add(docket), Times.Once());
            _unitOfWork.Verify(u => u.CommitAndRefreshChanges(), Times.AtLeastOnce());
        }

        [Fact]
        public void Changes_of_other_fields_or_of_unsubscribed_records_add_nothing()
        {
            AutoDocketSubscriber subscriber = Subscriber();
            subscriber.Subscribe(_warrant, _unitOfWork.Object);
            // ReleaseOptions is not in the rule's field list, so changing it must not trigger the
            // rule.
            _warrant.ReleaseOptions = "ROR";
            subscriber.AutoDocket(_warrant);

            // After Unsubscribe, a change to a watched field is ignored too.
            subscriber.Unsubscribe(_warrant, _unitOfWork.Object);
            _warrant.ExecuteStatusCode = "E";
            subscriber.AutoDocket(_warrant);

            Assert.Empty(_case.CaseDockets);
            _dockets.Verify(r => r.Add(It.IsAny<cCaseDocket>()), Times.Never());
        }

        [Fact]
        public void A_one_occurrence_code_updates_the_existing_docket_of_the_record()
        {
            _servedCode.OneOccurrenceOnly = true;
            // The existing docket matches on code, source table and source record, so it is the
            // one to be updated.
            var existing = new cCaseDocket { CaseDocketID = 77, DocketCodeID = 30, SourceTableName = "tblCaseProcessAction", SourceTableID = 10, DocketText = "OLD" };
            _case.CaseDockets.Add(existing);
            AutoDocketSubscriber subscriber = Subscriber();
            subscriber.Subscribe(_warrant, _unitOfWork.Object);
            _warrant.ExecuteStatusCode = "E";

            subscriber.AutoDocket(_warrant);

            // The case still has one docket, with its text replaced and saved through Modify
            // instead of Add.
            Assert.Single(_case.CaseDockets);
            Assert.Equal("WARRANT SERVED", existing.DocketText);
            _dockets.Verify(r => r.Modify(existing), Times.AtLeastOnce());
            _dockets.Verify(r => r.Add(It.IsAny<cCaseDocket>()), Times.Never());
        }

        [Fact]
        public void A_process_action_of_unknown_type_gets_its_docket_shown_as_not_active()
        {
            // Type 9 is not set up, so the type lookup returns null.
            var warrant = new cCaseProcessAction { CaseProcessActionID = 11, CaseID = 5, ProcessActionTypeID = 9 };
            AutoDocketSubscriber subscriber = Subscriber();
            subscriber.Subscribe(warrant, _unitOfWork.Object);
            warrant.ExecuteStatusCode = "E";

            subscriber.AutoDocket(warrant);

            cCaseDocket docket = Assert.Single(_case.CaseDockets);
            Assert.Equal(0, docket.HideFromWeb);
        }

        [Fact]
        public void A_rule_of_two_clauses_joined_by_or_without_brackets_applies_when_the_second_holds()
        {
            // Clauses are written value|type|operator|value. Here 1 = 2 fails and 1 = 1 holds, so
            // the OR makes the rule apply.
            AutoDocketSubscriber subscriber = Subscriber("1|int|=|2 OR 1|int|=|1");
            subscriber.Subscribe(_warrant, _unitOfWork.Object);
            _warrant.ExecuteStatusCode = "E";

            subscriber.AutoDocket(_warrant);

            Assert.Single(_case.CaseDockets);
        }
    }
}
