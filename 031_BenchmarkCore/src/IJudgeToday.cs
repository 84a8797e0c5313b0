/*
 * Contract for a judge's daily view, returning in-court and package documents for a given date or
 * flagged for follow-up, each for one party id.
 */
using Benchmark.Core.Entities;
using System;

namespace Benchmark.Core
{
	public interface IJudgeToday : IDAL
	{
		InCourtDocuments GetTodayDocumentsInCourt(DateTime date, int partyId);

		InCourtDocuments GetFollowUpDocumentsInCourt(int partyId);

		PackageDocuments GetTodayDocumentsPackage(DateTime date, int partyId);

		PackageDocuments GetFollowUpDocumentsPackage(int partyId);
	}
}
