/*
 * Declares the shared point through which entities reach global lookups, attorney and judge party
 * lists, settings, holidays and docket codes, plus two date helpers; every member is abstract, so
 * a subclass supplies all of it.
 */
namespace Benchmark.Domain.MainModule.Entities
{
    public abstract class DomainBroker
    {
        //Global LookUps
        public abstract IGlobalLookup Lookups { get; }
        public abstract IGlobalParty PartyAttorneys { get; }
        public abstract IGlobalParty PartyJudges { get; }
        public abstract IGlobalLookup ProsecutorFinalActions { get; }
        public abstract IGlobalLookup CountyBranches { get; }
        public abstract cCaseParty GetByCasePartyID(int? id);
        public abstract IGlobalSetting Settings { get; }
        public abstract IGlobalHoliday Holidays { get; }
        public abstract IGlobalDocketCode DocketCodes { get; }

        /// <summary>
        /// How weekends and holidays are skipped is decided entirely by the subclass that overrides
        /// this.
        /// </summary>
        public abstract System.DateTime GetNextNonWeekendNonHolidayDate(System.DateTime date);
        public abstract System.DateTime GetDueDate2(System.DateTime initialDate, int appendDays);
    }
}
