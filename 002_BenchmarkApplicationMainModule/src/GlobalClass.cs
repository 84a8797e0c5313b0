/*
 * Holds one process-wide set of court services and answers due-date questions with them. Callers
 * get the shared object through Instance, then must call Init once with the lookup, party, case
 * party, setting, holiday and docket code services; until then every service property returns
 * null. The service properties hand back those stored objects, several under more than one name.
 * The two date methods read the DueDateCalculation settings through Settings and query Holidays,
 * so they depend on Init having run.
 */
using System;
using Benchmark.Domain.MainModule.CaseParties;
using Benchmark.Domain.MainModule.Entities;

namespace Benchmark.Application.MainModule
{
    /// <summary>
    /// This class is a singleton.
    /// Do not instantiate an instance of this class directly. Use: <c>GlobalClass.Instance</c>.
    /// </summary>
    public sealed class GlobalClass : IGlobal
    {
        /// <summary>
        /// Volatile so a thread that skips the lock in Instance sees a fully built object rather
        /// than a half-written reference.
        /// </summary>
        private static volatile GlobalClass instance;
        private static object syncRoot = new Object();
        private IGlobalLookup _lookupService;
        private IGlobalParty _partyService;
        private ICasePartyRepository _casePartyRepository;
        private IGlobalSetting _settingsRepository;
        private IGlobalHoliday _holidayRepository;
        private IGlobalDocketCode _docketCodeRepository;
        /// <summary>
        /// Creates the object on first access; the second null check inside the lock stops two
        /// threads that both passed the outer check from building two objects.
        /// </summary>
        public static GlobalClass Instance
        {
            get
            {
                if (instance == null)
                {
                    lock (syncRoot)
                    {
                        if (instance == null)
                            instance = new GlobalClass();
                    }
                }
                return instance;
            }
        }

        /// <summary>
        /// Set to true only at the end of Init; nothing here resets it.
        /// </summary>
        public bool Initiated { get; set; } = false;

        /// <summary>
        /// Stores the references as given, with no null checks, and calling it again replaces all
        /// six.
        /// </summary>
        public void Init(IGlobalLookup lookupService, IGlobalParty partyService, ICasePartyRepository casePartyRepository, IGlobalSetting settingsRepository, IGlobalHoliday holidayRepository, IGlobalDocketCode docketCodeRepository)
        {
            this._lookupService = lookupService;
            this._partyService = partyService;
            this._casePartyRepository = casePartyRepository;
            this._settingsRepository = settingsRepository;
            this._holidayRepository = holidayRepository;
            this._docketCodeRepository = docketCodeRepository;
            this.Initiated = true;
        }




        #region Global Services


        /// <summary>
        /// Gets the Global Lookup Service.
        /// </summary>
        public override IGlobalLookup Lookups => this._lookupService;


        /// <summary>
        /// Gets the Global Attorney Service.
        /// </summary>
        public override IGlobalParty PartyAttorneys => this._partyService;


        /// <summary>
        /// Gets the Global Judge Service.
        /// </summary>
        public override IGlobalParty PartyJudges => this._partyService;


        /// <summary>
        /// Gets the Global Prosecutor Final Action Service.
        /// </summary>
        public override IGlobalLookup ProsecutorFinalActions => this._lookupService;


        /// <summary>
        /// A null id returns null without touching the repository; otherwise the repository decides
        /// the result.
        /// </summary>
        public override cCaseParty GetByCasePartyID(int? id)
        {
            if (id.HasValue)
            {
                return _casePartyRepository.GetByCasePartyID(id.Value);
            }
            else
            {
                return null;
            }
        }


        /// <summary>
        /// Gets the Global County Branch Service.
        /// </summary>
        public override IGlobalLookup CountyBranches => this._lookupService;

        /// <summary>
        /// Local machine time, read anew on each access.
        /// </summary>
        public DateTime CurrentDate => DateTime.Now;

        public override IGlobalSetting Settings => this._settingsRepository;

        public override IGlobalHoliday Holidays => this._holidayRepository;

        public override IGlobalDocketCode DocketCodes => this._docketCodeRepository;

        /// <summary>
        /// Moves the date forward until it is neither a weekend (when DefaultExcludeWeekends is 1
        /// or more) nor a holiday (when DefaultExcludeHolidays is 1 or more); with both below 1 the
        /// date comes back unchanged.
        /// </summary>
        public override DateTime GetNextNonWeekendNonHolidayDate(DateTime date)
        {
            var returningDate = date;

            int exclWkd = Settings.AsInt(new SettingsSpecification("DueDateCalculation", "DefaultExcludeWeekends"));
            int exclHol = Settings.AsInt(new SettingsSpecification("DueDateCalculation", "DefaultExcludeHolidays"));

            if (exclWkd >= 1 || exclHol >= 1)
            {
                // Each pass steps at most one day per rule, so the loop condition rechecks both.
                // With both rules on, a Saturday becomes Sunday, the condition sees a weekend and
                // loops, giving Monday; if Monday is a holiday the next pass gives Tuesday.
                do
                {
                    if (exclWkd >= 1)
                    {
                        if (returningDate.DayOfWeek == DayOfWeek.Saturday || returningDate.DayOfWeek == DayOfWeek.Sunday)
                            returningDate = returningDate.AddDays(1);
                    }

                    if (exclHol >= 1)
                    {
                        if (Holidays.GetByHolidayDate(returningDate) != null)
                            returningDate = returningDate.AddDays(1);
                    }
                } while (exclWkd >= 1 && (returningDate.DayOfWeek == DayOfWeek.Sunday || returningDate.DayOfWeek == DayOfWeek.Saturday) || exclHol >= 1 && Holidays.GetByHolidayDate(returningDate) != null);
            }

            return returningDate;
        }


        /// <summary>
        /// Gets the specific DueDate with applied "DefaultExcludeWeekends" and "DefaultExcludeHolidays" logic.
        /// Also uses the initialDate as a starting date.
        /// </summary>
        /// <param name="initialDate">DateTime value to start from.</param>
        /// <param name="appendDays">Number of days to add to initialDate</param>
        /// <returns>DateTime Value with skipped weekends and holidays</returns>
        public override DateTime GetDueDate2(DateTime initialDate, int appendDays)
        {
            var endDate = initialDate;

            var exclWkd = Settings.AsInt(new SettingsSpecification("DueDateCalculation", "DefaultExcludeWeekends"));
            var exclHol = Settings.AsInt(new SettingsSpecification("DueDateCalculation", "DefaultExcludeHolidays"));

            // Only the exact values 0, 1 and 2 choose a rule; any other combination falls to the
            // last branch and adds plain calendar days.
            if (exclWkd == 0 && exclHol == 0)
            {
                endDate = endDate.AddDays(appendDays);
            }
            else if (exclHol == 1 && exclWkd == 0)
            {
                endDate = endDate.AddDays(appendDays);

                while (Holidays.GetByHolidayDate(endDate) != null)
                    endDate = endDate.AddDays(1);
            }
            else if (exclHol == 0 && exclWkd == 1)
            {
                // Adds calendar days first and then rolls past a weekend: Friday plus 1 lands on
                // Saturday and rolls to Monday.
                endDate = endDate.AddDays(appendDays);

                while (endDate.DayOfWeek == DayOfWeek.Sunday || endDate.DayOfWeek == DayOfWeek.Saturday)
                    endDate = endDate.AddDays(1);
            }
            else if (exclHol == 1 && exclWkd == 1)
            {
                endDate = endDate.AddDays(appendDays);

                while (endDate.DayOfWeek == DayOfWeek.Sunday || endDate.DayOfWeek == DayOfWeek.Saturday || Holidays.GetByHolidayDate(endDate) != null)
                    endDate = endDate.AddDays(1);
            }
            else if (exclWkd == 2)
            {
                // Counts working days one by one, and holidays only break the count when
                // DefaultExcludeHolidays is not 0. Friday plus 1 passes Saturday and Sunday and
                // ends on Monday; an appendDays of 0 or less returns initialDate unchanged.
                while (appendDays > 0)
                {
                    endDate = endDate.AddDays(1);

                    if (endDate.DayOfWeek != DayOfWeek.Sunday && endDate.DayOfWeek != DayOfWeek.Saturday && (exclHol == 0 || Holidays.GetByHolidayDate(endDate) == null))
                        appendDays--;
                }
            }
            else
            {
                endDate = endDate.AddDays(appendDays);
            }

            return endDate;
        }
        #endregion
    }
}
