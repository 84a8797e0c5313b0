/*
 * Declares the court case contract. It covers finding a case by number or id, and resolving a case
 * id from booking, citation, warrant, UCN or charge identifiers. It also covers creating regular
 * and pending warrant cases and attaching parties, charges, citations, warrants, events, notes and
 * dockets. Other members assign judge, jurisdiction, county branch and case type. The cCase
 * returned by CreateNewCase or CreateNewPendingWarrantCase is the input that the Add and Assign
 * members take, along with the cCaseParty, cCaseCharge and cCaseProcessAction values they
 * exchange.
 */
using Benchmark.Domain.MainModule.Entities;
using FENRIZA.Utilities.eFile;
using System;
using System.Collections.Generic;


namespace Benchmark.Application.MainModule.CourtCaseManagement
{
    public interface ICourtCaseManagementService
    {
        cCase FindCaseByCaseNumber(string caseNumber);

        cCase GetCaseByCaseID(int caseId);

        /// <summary>
        /// These GetCaseIDFor lookups return a plain int id rather than an entity. Each
        /// booking-number variant narrows the match with one extra identifier.
        /// </summary>
        int GetCaseIDForBookingNumber(string bookingNumber);

        int GetCaseIDForBookingNumberAndOBTSNumber(string bookingNumber, string obtsNumber);

        int GetCaseIDForBookingNumberAndArrestingCaseNumber(string bookingNumber, string arrestingCaseNumber);

        int GetCaseIDForBookingNumberAndChargeRefNumber(string bookingNumber, string chargeRefNumber);

        int GetCaseIDForCitationNumber(string citationNumber);

        int GetCaseIDForWarrantNumber(string warrantNumber);

        cCase CreateNewCase(DateTime caseOpenDate, int courtTypeId, int caseTypeId, int sequenceNumber, bool pendingCase,
            string tOBTSNum);

        /// <summary>
        /// parentCasePartyId is nullable, so a party can be added with no parent case party.
        /// AddCasePartyAddress takes the kind of cCaseParty this returns.
        /// </summary>
        cCaseParty AddCaseParty(cCase courtCase, int partyId, int? parentCasePartyId, string partyTypeCode, int displayPartyNameId);

        cCaseCharge AddCaseCharge(cCase courtCase, int sequence, int statuteId, string chargeDescription, string bookingNumber,
            DateTime offenseDate, int nameAtArrest, string chargeStatus, int arrestingAgencyId, string obtsNumber, string arrestingCaseNumber, string refNumber, decimal bondAmount);

        void AddCitation(cCase courtCase, Citation eCitation);

        void AddCaseProcessAction(cCase courtCase, FENRIZA.Utilities.eFile.Warrant warrant);

        void AddCaseProcessActionCaseCharge(cCaseProcessAction caseProcessAction, cCaseCharge caseCharge);

        void AddCasePartyAddress(cCaseParty cp, int partyAddressId);

        void AddCaseEvent(cCase newCase, cEvent courtEvent);

        string GetCaseStyle(cCase courtCase);

        cCaseCharge CaseChargeDetails(int p);

        /// <summary>
        /// A call with one string argument binds to the one-parameter overload below, because C#
        /// prefers a candidate that needs no omitted optional arguments.
        /// </summary>
        string FormatCaseNumber(string data, bool restrictStatus = false, bool allowMultiple = false);

        string FormatCaseNumber(string data);

        void AddCaseDocket(int caseID, string docketCode, byte[] tDocument, string fileType);

        void AddWarrantCaseDocket(int caseId, string warrantNumber, string status, byte[] warrantDocument);

        string UpdateWarrantStatusDocket(cCaseProcessAction cpa,byte[] warrantDocument, bool executed, cCaseDocket docketToUpdate, string fileType);

        /// <summary>
        /// Returns a list, so one UCN number can yield several case ids.
        /// </summary>
        List<int> GetCaseIdByUcnNumber(string ucnNumber);

        void AssignJudge(cCase courtCase);

        void AssignJurisdictionFromAgency(cCase courtCase);

        void SaveCourtCaseChanges(cCase courtCase);

        /// <summary>
        /// tCase is passed by ref here and in AssignCaseType, so an implementation may replace the
        /// caller's case reference, not only change its fields.
        /// </summary>
        void AssignCountyBranch(ref cCase tCase, string obtsNumber);

        void AssignCaseType(ref cCase tCase, int countyBranchID);

        void SubscribeToWarrantAutoDocket(cCase tCase, cCaseProcessAction cpa);

        void UnsubscribeToWarrantAutoDocket(cCase tCase, cCaseProcessAction cpa);

        cCase CreateNewPendingWarrantCase(DateTime caseOpenDate, eFile eFile, cParty firstDefendant, FENRIZA.Utilities.eFile.Warrant warrant, int nameIdAtArrest);

        int CreateCaseNote(int caseId, string noteText, DateTime noteDate);

        void ReleaseCustodyByBookingNumber(string bookingNumber);
    }
}
