/*
 * Declares e-record package handling. Packages are processed against a named recording system and
 * endpoint, listed by package state, and marked submitted with date, errors, status and
 * transaction id.
 */
using Benchmark.Domain.MainModule.Entities;
using System;
using System.Linq;

namespace Benchmark.Application.MainModule.eRecordManagement
{
    public interface IeRecordManagementService
    {
        void ProcessPackages(string recordingSystem, string endPointUrl);

        IQueryable<cErecord> GetPackages(ePackageType packageType);

        bool UpdatedSubmitted(int id, DateTime dateSubmitted, string errors, string status, int transactionId);
    }
    /// <summary>
    /// Members take implicit values 0, 1 and 2 in declaration order, so inserting or reordering
    /// members changes the number each name maps to.
    /// </summary>
    public enum ePackageType
    {
        Submitted,
        NotSubmitted,
        Recorded
    }
}
