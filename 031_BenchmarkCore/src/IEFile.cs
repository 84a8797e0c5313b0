/*
 * Contract for electronic filing, covering the court types, case types, party types and docket
 * codes used to build a filing. It also lists a party's filings, optionally within a date range,
 * and loads application templates and fills or saves them against a cCase.
 */
using Benchmark.Core.Entities;
using FENRIZA.Court.Business;
using System.Collections.Generic;

namespace Benchmark.Core
{
	public interface IEFile : IDAL
	{
		CourtCasePartyTypes GetCasePartyTypesForCourtType(int courtTypeId, int caseTypeId);

		CourtCaseTypes GetCaseTypes(int courtTypeId);

		CourtCaseCourtTypes GetCourtTypes();

		DocketCodes GetDocketCodes(int courtTypeId, int caseTypeId);

		eFiles GetFilingsForParty(int partyId);

		eFiles GetFilingsForPartyDateRange(int partyId, System.DateTime fromDate, System.DateTime toDate);

		/// <summary>
		/// Templates travel as a list of lists, and both fill and save take and return that same
		/// shape together with the case.
		/// </summary>
		List<List<ApplicationTemplate>> FillCaseDataForTemplates(cCase c, List<List<ApplicationTemplate>> templates);

		List<List<ApplicationTemplate>> SaveCaseDataForTemplates(cCase c, List<List<ApplicationTemplate>> templates);

		CourtTypeApplicationTemplate LoadApplicationTemplate(CourtTypeApplicationGroup group);
	}
}
