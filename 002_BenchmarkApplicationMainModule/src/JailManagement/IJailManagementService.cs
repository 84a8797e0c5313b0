/*
 * Declares the jail-facing contract. Filing and every single-case lookup, by request, id, case
 * number or booking number, return a GetCaseResponse. Audit-date lookups return a case list, and
 * custody releases report through a bool.
 */
using SydeRen;

using Oasis.LegalXml.CourtFiling.v40.WebServiceMessagingProfile;

using System;

namespace Benchmark.Application.MainModule.JailManagement
{
    public interface IJailManagementService
    {
        GetCaseResponse RecordFiling(RecordFilingRequest filingRequest);

        GetCaseResponse GetCase(GetCaseRequest caseRequest);

        GetCaseResponse GetCaseById(int caseId);

        DateTime TestMethod(int i);

        GetCaseResponse GetCaseByCaseNumber(string caseNumber);

        GetCaseResponse GetCaseByBookingNumber(string bookingNumber);

        GetCaseListResponse GetCaseListByAuditDate(DateTime auditDate);

        bool CustodyRelease(CustodyReleaseEntity custodyRelease);

    }
}
