/*
 * Turns jail filings into court cases and answers the jail's case queries in ECF 4.0 form, with
 * every store and lookup going through the five injected services and repositories. RecordFiling
 * runs in a fixed order: it parses the filing, finds or opens the case, and merges charges,
 * citations and warrants, matching each by its number so a repeated filing adds nothing twice. It
 * then saves the case, adds dockets, and reads the case back through GetCaseById. GetCase and the
 * booking-number lookup reuse GetCaseById, so every successful case answer has the same shape,
 * built by CaseResponse.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Benchmark.Application.MainModule.CourtCaseManagement;
using Benchmark.Application.MainModule.PartyManagement;
using Benchmark.Application.MainModule.StatuteManagement;
using Benchmark.Domain.MainModule.CourtTypes;
using Benchmark.Domain.MainModule.Entities;
using Benchmark.Domain.MainModule.JailBookings;
using FENRIZA.Utilities.eFile;
using Oasis.LegalXml.CourtFiling.v40.CaseListResponse;
using Oasis.LegalXml.CourtFiling.v40.CaseResponse;
using Oasis.LegalXml.CourtFiling.v40.Ecf;
using Oasis.LegalXml.CourtFiling.v40.WebServiceMessagingProfile;
using SydeRen;

namespace Benchmark.Application.MainModule.JailManagement
{
    /// <summary>
    /// The jail side of court filing: an ECF 4.0 RecordFiling from the jail (a booking) becomes a
    /// case or is added to the booking's case; cases are read back as ECF case responses by id,
    /// case number or booking number; the cases changed since a date are listed; custody
    /// releases are applied. Called by 003 JailService and MainModuleService.
    /// </summary>
    public class JailManagementService : IJailManagementService
    {
        /// <summary>
        /// This party type is used both when a new defendant party is added and when the party is
        /// linked to a newly opened case.
        /// </summary>
        private const string DefendantPartyType = "DEF";
        /// <summary>
        /// Every case opened from a jail filing starts in this status, and it is later returned to
        /// the jail as the case category text.
        /// </summary>
        private const string BookingPendingStatus = "BOOKINGP";

        private readonly ICourtCaseManagementService _caseManagementService;
        private readonly IPartyManagementService _partyManagementService;
        private readonly IStatuteManagementService _statuteManagementService;
        private readonly ICourtTypeRepository _courtTypeRepository;
        private readonly IJailBookingRepository _jailBookingRepository;

        /// <summary>
        /// All five collaborators are required. A null one fails at construction instead of on the
        /// first filing.
        /// </summary>
        public JailManagementService(ICourtCaseManagementService caseManagementService, IPartyManagementService partyManagementService,
            IStatuteManagementService statuteManagementService, ICourtTypeRepository courtTypeRepository, IJailBookingRepository jailBookingRepository)
        {
            if (caseManagementService == null) throw new ArgumentNullException(nameof(caseManagementService));
            if (partyManagementService == null) throw new ArgumentNullException(nameof(partyManagementService));
            if (statuteManagementService == null) throw new ArgumentNullException(nameof(statuteManagementService));
            if (courtTypeRepository == null) throw new ArgumentNullException(nameof(courtTypeRepository));
            if (jailBookingRepository == null) throw new ArgumentNullException(nameof(jailBookingRepository));

            _caseManagementService = caseManagementService;
            _partyManagementService = partyManagementService;
            _statuteManagementService = statuteManagementService;
            _courtTypeRepository = courtTypeRepository;
            _jailBookingRepository = jailBookingRepository;
        }

        /// <summary>
        /// The booking's case (by booking and OBTS number, then booking number) gets the filing's
        /// new charges, citations, warrants and documents; without one, a pending booking case is
        /// opened for the first defendant (matched to an existing party or added). The case is
        /// returned as a GetCase response.
        /// </summary>
        public GetCaseResponse RecordFiling(RecordFilingRequest filingRequest)
        {
            if (filingRequest == null)
                throw new ArgumentNullException(nameof(filingRequest));

            eFile filing = Static.Parse(filingRequest);

            // A case id of 0 means no case was found. A filing with no booking number therefore
            // always opens a new case.
            int caseId = 0;
            if (!string.IsNullOrWhiteSpace(filing.BookingNumber))
            {
                if (!string.IsNullOrWhiteSpace(filing.OBTSNumber))
                    caseId = _caseManagementService.GetCaseIDForBookingNumberAndOBTSNumber(filing.BookingNumber, filing.OBTSNumber);
                // The booking plus OBTS match is tried first. For example, booking "B1" with an
                // OBTS number that matches nothing returns 0 or less, and the case is then looked
                // up by "B1" alone.
                if (caseId <= 0)
                    caseId = _caseManagementService.GetCaseIDForBookingNumber(filing.BookingNumber);
            }

            // Only the first defendant is used; any other defendants in the filing are ignored.
            Person defendant = filing.Defendants == null ? null : filing.Defendants.FirstOrDefault();
            cCase courtCase = caseId > 0 ? _caseManagementService.GetCaseByCaseID(caseId) : null;
            cParty party = null;
            int nameId = 0;
            // The party is matched even when the case already exists, so new charges get the name
            // id of this filing's defendant.
            if (defendant != null)
            {
                party = MatchOrAddDefendant(defendant);
                // Without a given name, the name is looked up by surname alone, or by full name
                // when the surname is null.
                nameId = string.IsNullOrWhiteSpace(defendant.GivenName)
                    ? _partyManagementService.GetNameId(party, defendant.SurName ?? defendant.FullName)
                    : _partyManagementService.GetNameId(party, defendant.SurName, defendant.GivenName, defendant.MiddleName);
            }

            if (courtCase == null)
            {
                // A filing with neither an existing case nor a defendant throws instead of
                // returning an ECF error response.
                if (party == null)
                    throw new InvalidOperationException("The filing has no defendant to open a case for.");
                courtCase = OpenBookingCase(filing, party, nameId);
            }

            // Charges are merged into both new and existing cases. The name id stays 0 when the
            // filing has no defendant.
            AddCharges(courtCase, filing, nameId);
            if (filing.Citations != null)
            {
                foreach (Citation citation in filing.Citations)
                {
                    if (!courtCase.Citations.Any(c => string.Equals(c.CitationNumber, citation.CitationNumber, StringComparison.OrdinalIgnoreCase)))
                        _caseManagementService.AddCitation(courtCase, citation);
                }
            }
            if (filing.Warrants != null)
            {
                foreach (FENRIZA.Utilities.eFile.Warrant warrant in filing.Warrants)
                {
                    if (!courtCase.CaseProcessActions.Any(p => string.Equals(p.WarrantNumber, warrant.WarrantNumber, StringComparison.OrdinalIgnoreCase)))
                        _caseManagementService.AddCaseProcessAction(courtCase, warrant);
                }
            }
            // A blank custody location keeps the case's current one.
            if (!string.IsNullOrWhiteSpace(filing.CustodyLocation))
                courtCase.CustodyLocationCode = filing.CustodyLocation;

            // Charges, citations, warrants and the custody location are saved in this single call
            // before any docket is added. Dockets are then added by the case's CaseID.
            _caseManagementService.SaveCourtCaseChanges(courtCase);

            if (filing.Documents != null)
            {
                foreach (FENRIZA.Utilities.eFile.Document document in filing.Documents.Where(d => !string.IsNullOrWhiteSpace(d.DocumentCode)))
                    _caseManagementService.AddCaseDocket(courtCase.CaseID, document.DocumentCode, document.DocumentBytes, ExtensionOf(document.MIMEType));
            }

            // The answer is read back from the store by id, not built from the in-memory case.
            return GetCaseById(courtCase.CaseID);
        }

        public GetCaseResponse GetCase(GetCaseRequest caseRequest)
        {
            // Every level of the request may be null, and each null ends in the "invalid input"
            // error.
            string trackingId = caseRequest != null && caseRequest.CaseQueryMessage != null && caseRequest.CaseQueryMessage.CaseTrackingID != null
                ? caseRequest.CaseQueryMessage.CaseTrackingID.Value
                : null;
            if (string.IsNullOrWhiteSpace(trackingId))
                return ErrorResponse("1", "invalid input");

            int id;
            // For example, "12345" is tried as case id 12345 first; if no such case exists, the
            // same text is tried as a case number and then as a booking number. Text that is not a
            // number, such as "CF01", skips the id lookup.
            GetCaseResponse response = int.TryParse(trackingId, out id) ? GetCaseById(id) : null;
            return response ?? GetCaseByCaseNumber(trackingId) ?? GetCaseByBookingNumber(trackingId) ?? ErrorResponse("2", "case not found");
        }

        /// <summary>The case as a GetCase response, or null when there is no such case.</summary>
        public GetCaseResponse GetCaseById(int caseId)
        {
            cCase courtCase = _caseManagementService.GetCaseByCaseID(caseId);
            return courtCase == null ? null : CaseResponse(courtCase);
        }

        public GetCaseResponse GetCaseByCaseNumber(string caseNumber)
        {
            if (string.IsNullOrWhiteSpace(caseNumber))
                return null;
            cCase courtCase = _caseManagementService.FindCaseByCaseNumber(caseNumber);
            return courtCase == null ? null : CaseResponse(courtCase);
        }

        public GetCaseResponse GetCaseByBookingNumber(string bookingNumber)
        {
            if (string.IsNullOrWhiteSpace(bookingNumber))
                return null;
            int caseId = _caseManagementService.GetCaseIDForBookingNumber(bookingNumber);
            return caseId > 0 ? GetCaseById(caseId) : null;
        }

        /// <summary>The cases changed since the date (the jail's last poll), one Case each.</summary>
        public GetCaseListResponse GetCaseListByAuditDate(DateTime auditDate)
        {
            // A null result from the repository counts as no changed cases.
            List<string> caseNumbers = _jailBookingRepository.GetModifiedCases(auditDate) ?? new List<string>();
            var message = new CaseListResponseMessageType
            {
                Error = EcfHelper.QuerySuccessfull()
            };
            // Blank numbers are dropped and the rest are trimmed. Only the docket id is filled,
            // not the tracking id.
            message.Case = caseNumbers
                .Where(n => !string.IsNullOrWhiteSpace(n))
                .Select(n => (object)new Niem.NiemCore.v20.CaseType
                {
                    CaseDocketID = new List<Niem.Proxy.xsd.v20.String> { new Niem.Proxy.xsd.v20.String(n.Trim()) }
                })
                .ToList();
            return new GetCaseListResponse { CaseListResponseMessage = message };
        }

        /// <summary>Each released booking is taken out of custody; false when nothing was given.</summary>
        public bool CustodyRelease(CustodyReleaseEntity custodyRelease)
        {
            // The result is true whenever at least one entry is given, even if every entry is
            // skipped for a blank booking number.
            if (custodyRelease == null || custodyRelease.Cases == null || custodyRelease.Cases.Count == 0)
                return false;
            foreach (CustodyReleaseCaseEntity releasedCase in custodyRelease.Cases.Where(c => !string.IsNullOrWhiteSpace(c.BookingNumber)))
                _caseManagementService.ReleaseCustodyByBookingNumber(releasedCase.BookingNumber);
            return true;
        }

        /// <summary>The service's clock moved by the given days: lets a jail check that the service answers.</summary>
        public DateTime TestMethod(int i)
        {
            // The answer uses the server's local clock.
            return DateTime.Now.AddDays(i);
        }

        private cParty MatchOrAddDefendant(Person defendant)
        {
            // The full name is passed as a business name only when the defendant is flagged as a
            // business.
            cParty party = _partyManagementService.FindPartyMatch(defendant.SurName, defendant.GivenName,
                defendant.Business ? defendant.FullName : null, defendant.FDLE, defendant.DOC, defendant.FBI, defendant.Inmate,
                defendant.TaxIdentification, defendant.DriversLicenseNumber, defendant.Race, defendant.DateOfBirth, defendant.Gender, defendant.MiddleName);
            // With no match, the defendant is added as a new party with the defendant party type.
            if (party == null)
                party = _partyManagementService.AddParty(defendant, DefendantPartyType);
            return party;
        }

        private cCase OpenBookingCase(eFile filing, cParty defendant, int nameId)
        {
            cCourtType courtType = null;
            // An override court type code takes precedence over the first charge's court type id.
            if (!string.IsNullOrWhiteSpace(filing.OverrideCourtTypeCode))
                courtType = _courtTypeRepository.ItemByCourtTypeCode(filing.OverrideCourtTypeCode);
            Charge firstCharge = filing.Charges == null ? null : filing.Charges.FirstOrDefault();
            if (courtType == null && firstCharge != null && firstCharge.CourtTypeId > 0)
                courtType = _courtTypeRepository.ItemById(firstCharge.CourtTypeId);
            if (courtType == null)
                throw new InvalidOperationException("The filing names no court type.");

            // DateTime.MinValue marks a missing filed date, so the case opens at the current time
            // instead.
            DateTime openDate = filing.DocumentFiledDate == DateTime.MinValue ? DateTime.Now : filing.DocumentFiledDate;
            // The case type comes from the first charge, or 0 when the filing has no charges.
            cCase courtCase = _caseManagementService.CreateNewCase(openDate, courtType.CourtTypeID, firstCharge == null ? 0 : firstCharge.CaseTypeId, 0, true, filing.OBTSNumber);
            courtCase.CaseStatus = BookingPendingStatus;
            courtCase.BookingNumber = filing.BookingNumber;
            courtCase.FirstDefendantID = defendant.PartyID;
            _caseManagementService.AddCaseParty(courtCase, defendant.PartyID, null, DefendantPartyType, nameId);
            _caseManagementService.AssignJurisdictionFromAgency(courtCase);
            _caseManagementService.AssignJudge(courtCase);
            // The new case is not saved here; RecordFiling saves it after charges, citations and
            // warrants are merged.
            return courtCase;
        }

        private void AddCharges(cCase courtCase, eFile filing, int nameId)
        {
            if (filing.Charges == null)
                return;
            // Charges flagged to be ignored are never added.
            foreach (Charge charge in filing.Charges.Where(c => !c.IgnoreCharge))
            {
                // A charge counts as known when both its sequence and its OBTS number match, with
                // null treated as empty. For example, sequence 1 with OBTS "A" on the case and
                // sequence 1 with OBTS "B" in the filing is added as a new charge.
                bool known = courtCase.CaseCharges.Any(cc => cc.InitialSequenceNumber == charge.Sequence
                    && string.Equals(cc.OBTSNumber ?? string.Empty, charge.ObtsNumber ?? string.Empty, StringComparison.OrdinalIgnoreCase));
                if (known)
                    continue;

                int statuteId = charge.StatuteId;
                // A statute id given in the filing wins. Otherwise the first statute matching the
                // statute number is used, and the id stays 0 or less when none matches.
                if (statuteId <= 0 && !string.IsNullOrWhiteSpace(charge.StatuteNumber))
                {
                    cStatute statute = _statuteManagementService.GetByStatuteNumber(charge.StatuteNumber).FirstOrDefault();
                    if (statute != null)
                        statuteId = statute.StatuteID;
                }

                // The statute description is used when present, otherwise the offense description.
                _caseManagementService.AddCaseCharge(courtCase, charge.Sequence, statuteId, charge.StatuteDescription ?? charge.OffenseDescription,
                    filing.BookingNumber, charge.StatusDate, nameId, charge.ChargeStatus, 0, charge.ObtsNumber, charge.ArrestingCaseNumber, charge.RefNumber, charge.BondAmount);
            }
        }

        private GetCaseResponse CaseResponse(cCase courtCase)
        {
            // The tracking id carries the numeric case id, which GetCase can parse back on a later
            // request.
            var ecfCase = new Niem.NiemCore.v20.CaseType
            {
                CaseTrackingID = new List<Niem.Proxy.xsd.v20.String> { new Niem.Proxy.xsd.v20.String(courtCase.CaseID.ToString()) },
                CaseDocketID = new List<Niem.Proxy.xsd.v20.String> { new Niem.Proxy.xsd.v20.String(courtCase.CaseNumber) },
                CaseTitleText = new List<Niem.NiemCore.v20.TextType> { new Niem.NiemCore.v20.TextType(_caseManagementService.GetCaseStyle(courtCase)) },
                CaseCategoryText = new List<Niem.NiemCore.v20.TextType> { new Niem.NiemCore.v20.TextType(courtCase.CaseStatus) }
            };
            return new GetCaseResponse
            {
                CaseResponseMessage = new CaseResponseMessageType
                {
                    Case = ecfCase,
                    Error = EcfHelper.QuerySuccessfull()
                }
            };
        }

        private static GetCaseResponse ErrorResponse(string code, string text)
        {
            return new GetCaseResponse
            {
                CaseResponseMessage = new CaseResponseMessageType { Error = EcfHelper.ErrorList(code, text) }
            };
        }

        /// <summary>
        /// Maps a MIME type to a stored extension by substring. For example, "application/pdf"
        /// gives "pdf" and "image/JPEG" gives "jpg", while null or an unlisted type such as
        /// "image/gif" gives "tif".
        /// </summary>
        private static string ExtensionOf(string mimeType)
        {
            if (string.IsNullOrWhiteSpace(mimeType))
                return "tif";
            string type = mimeType.ToLowerInvariant();
            if (type.Contains("pdf")) return "pdf";
            if (type.Contains("jpeg") || type.Contains("jpg")) return "jpg";
            if (type.Contains("png")) return "png";
            return "tif";
        }
    }
}
