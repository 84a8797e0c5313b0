/*
 * Data-access contract that returns Audits for events, case events, in-court items, packages or a
 * document template version. Every method except the template version lookup takes its ids as a
 * string.
 */
using Benchmark.Core.Entities;

namespace Benchmark.Core
{
    public interface IAudit : IDAL
	{
		Audits GetAuditForEvent(string eventIds);

		Audits GetAuditForDocumentTemplateVersion(int documentTemplateId);

		Audits GetAuditForCaseEvents(string caseEventIds);

		Audits GetAuditForCaseEventsByEvent(string eventIds);

		Audits GetAuditForInCourt(string inCourtIds);

		Audits GetAuditForPackage(string packageIds);
	}
}
