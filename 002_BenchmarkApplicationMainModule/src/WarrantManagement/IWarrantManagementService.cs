/*
 * Declares the warrant contract. It covers batch exports of unexecuted and of recalled or
 * cancelled warrants as XML, and status updates reported by agencies. It also covers lookups of
 * case process actions and their charges by warrant number or id, and creating a case from new
 * warrant data.
 */
using Benchmark.Domain.MainModule.Entities;
using FENRIZA.Utilities.eFile;
using System;
using System.Linq;
using System.Xml;

namespace Benchmark.Application.MainModule.WarrantManagement
{
    public interface IWarrantManagementService
    {
        XmlDocument GetUnexecutedWarrants(int batchSize);

        XmlDocument GetRecalledOrCancelledWarrants(int batchSize);

        string[] UpdateVendorReceiptForWarrantsByWarrantNumber(string[] sAry);

        /// <summary>
        /// These four status updates each take a warrant number, an agency code, a date and the
        /// warrant document bytes, and report through a bool.
        /// </summary>
        bool UpdateWarrantAsExecutedOrServed(string warrantNumber, string servedOrExecutedByAgencyCode,
            DateTime servedOrExecutedDate, byte[] warrantDocument);

        bool UpdateCancelledWarrantAsAccepted(string warrantNumber, string acceptedByAgencyCode, DateTime acceptedDate,
            byte[] warrantDocument);

        bool WarrantAccepted(string warrantNumber, string acceptedByAgencyCode, DateTime acceptedDate,
            byte[] warrantDocument);

        /// <summary>
        /// Returns a query of all process actions for the number, while
        /// GetCaseProcessActionForWarrantNumber returns one.
        /// </summary>
        IQueryable<cCaseProcessAction> GetCaseProcessActionsForWarrantNumber(string warrantNumber);

        bool WarrantRejected(string warrantNumber, string rejectedByAgencyCode, DateTime rejectedDate,
            string rejectedReason, byte[] warrantDocument);

        int GetWarrantIDFromWarrantNumber(string warrantNumber);

        cCaseProcessAction GetCaseProcessActionForWarrantNumber(string warrantNumber);

        IQueryable<cCaseProcessActionCaseCharge> GetCaseProcessActionCaseChargesForCaseProcessActionID(
            int caseProcessActionID);

        /// <summary>
        /// warrant is passed by ref, so the caller's reference may be replaced.
        /// </summary>
        void UpdateCaseProcessAction(ref cCaseProcessAction warrant);

        cCaseProcessAction GetCaseProcessActionForID(int ID);

        IQueryable<WarrantDocument> GetWarrantDocument(int cpaID);

        bool IsMultiCaseCaseProcessActionsEnabled();

        cProcessActionType GetProcessActionTypeByID(int id);

        int ActiveCaseCPAsCountByCaseID(int id);

        bool ReProcessWarrantRequest(int id);

        cCase ProcessNewWarrantData(FENRIZA.Utilities.eFile.Warrant warrant, eFile eFile, cParty firstDefendant, int nameIdAtArrest);

        cCaseDocket GetCurrentWarrantStatusDocket(cCaseProcessAction cpa, cCase tCase);
    }
}
