/*
 * Creates and updates court cases and their parties, charges, process actions, dockets, notes and
 * custody state by building domain entities and handing them to the injected repositories,
 * committing through their units of work. FormatCaseNumber normalizes typed case numbers by
 * combining CaseNumberFormatter.Parse and Format with case counts from the court case repository,
 * and CreateNewCase builds a new case's number with the same Format. The helpers that add parties,
 * charges, citations, process actions, addresses and events attach rows without committing, so
 * CreateNewPendingWarrantCase finishes with SaveCourtCaseChanges. The docket methods commit the
 * docket first, then number it and store any image through SaveDocketImage. SaveDocketImage
 * commits a document row before it asks for that row's image path.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Benchmark.Application.MainModule.DocketManagement;
using Benchmark.Application.MainModule.ImageManagement;
using Benchmark.Domain.MainModule.CaseCharges;
using Benchmark.Domain.MainModule.CaseDockets;
using Benchmark.Domain.MainModule.CaseEvents;
using Benchmark.Domain.MainModule.CaseNotes;
using Benchmark.Domain.MainModule.CaseParties;
using Benchmark.Domain.MainModule.CaseProcessActions;
using Benchmark.Domain.MainModule.CaseTypes;
using Benchmark.Domain.MainModule.CountyBranches;
using Benchmark.Domain.MainModule.CourtCases;
using Benchmark.Domain.MainModule.CourtDocketCodes;
using Benchmark.Domain.MainModule.CourtTypes;
using Benchmark.Domain.MainModule.Divisions;
using Benchmark.Domain.MainModule.Documents;
using Benchmark.Domain.MainModule.Entities;
using Benchmark.Domain.MainModule.JailBookings;
using Benchmark.Domain.MainModule.Settings;
using Benchmark.Domain.MainModule.Statutes;
using Benchmark.Domain.MainModule.Warrants;
using FENRIZA.Utilities.eFile;

namespace Benchmark.Application.MainModule.CourtCaseManagement
{
    /// <summary>
    /// Case lookup and creation, case-number formatting, parties, charges, citations, process
    /// actions, dockets (with their images), notes and custody release, over the 004 repositories.
    /// Called by the 003 services and the 002 bond, warrant, search and jail services.
    /// </summary>
    public class CourtCaseManagementService : ICourtCaseManagementService
    {
        /// <summary>
        /// Status set by CreateNewPendingWarrantCase, replacing the BOOKINGP status that
        /// CreateNewCase gives pending cases; OPEN is the status of a case created as not pending.
        /// </summary>
        private const string PendingWarrantStatus = "WARRANTP";
        private const string OpenStatus = "OPEN";

        private readonly ICourtCaseRepository _courtCaseRepository;
        private readonly ICourtTypeRepository _courtTypeRepository;
        private readonly ICaseTypeRepository _caseTypeRepository;
        private readonly ICasePartyRepository _casePartyRepository;
        private readonly ICaseChargeRepository _caseChargeRepository;
        private readonly ICaseDocketRepository _caseDocketRepository;
        private readonly ICaseNoteRepository _caseNoteRepository;
        private readonly ICaseEventRepository _caseEventRepository;
        private readonly ICaseProcessActionRepository _caseProcessActionRepository;
        private readonly ICountyBranchRepository _countyBranchRepository;
        private readonly IDivisionRepository _divisionRepository;
        private readonly ICourtDocketCodeRepository _courtDocketCodeRepository;
        private readonly IDocumentRepository _documentRepository;
        private readonly IJailBookingRepository _jailBookingRepository;
        private readonly IWarrantRepository _warrantRepository;
        private readonly ISettingsRepository _settingsRepository;
        private readonly IImageManagementService _imageManagementService;
        private readonly IAutoDocketSubscriber _autoDocketSubscriber;

        public CourtCaseManagementService(ICourtCaseRepository courtCaseRepository, ICourtTypeRepository courtTypeRepository,
            ICaseTypeRepository caseTypeRepository, ICasePartyRepository casePartyRepository, ICaseChargeRepository caseChargeRepository,
            ICaseDocketRepository caseDocketRepository, ICaseNoteRepository caseNoteRepository, ICaseEventRepository caseEventRepository,
            ICaseProcessActionRepository caseProcessActionRepository, ICountyBranchRepository countyBranchRepository,
            IDivisionRepository divisionRepository, ICourtDocketCodeRepository courtDocketCodeRepository, IDocumentRepository documentRepository,
            IJailBookingRepository jailBookingRepository, IWarrantRepository warrantRepository, ISettingsRepository settingsRepository,
            IImageManagementService imageManagementService, IAutoDocketSubscriber autoDocketSubscriber)
        {
            // Every dependency is required: a null one throws ArgumentNullException here, so the
            // methods below use the fields without null checks.
            if (courtCaseRepository == null) throw new ArgumentNullException(nameof(courtCaseRepository));
            if (courtTypeRepository == null) throw new ArgumentNullException(nameof(courtTypeRepository));
            if (caseTypeRepository == null) throw new ArgumentNullException(nameof(caseTypeRepository));
            if (casePartyRepository == null) throw new ArgumentNullException(nameof(casePartyRepository));
            if (caseChargeRepository == null) throw new ArgumentNullException(nameof(caseChargeRepository));
            if (caseDocketRepository == null) throw new ArgumentNullException(nameof(caseDocketRepository));
            if (caseNoteRepository == null) throw new ArgumentNullException(nameof(caseNoteRepository));
            if (caseEventRepository == null) throw new ArgumentNullException(nameof(caseEventRepository));
            if (caseProcessActionRepository == null) throw new ArgumentNullException(nameof(caseProcessActionRepository));
            if (countyBranchRepository == null) throw new ArgumentNullException(nameof(countyBranchRepository));
            if (divisionRepository == null) throw new ArgumentNullException(nameof(divisionRepository));
            if (courtDocketCodeRepository == null) throw new ArgumentNullException(nameof(courtDocketCodeRepository));
            if (documentRepository == null) throw new ArgumentNullException(nameof(documentRepository));
            if (jailBookingRepository == null) throw new ArgumentNullException(nameof(jailBookingRepository));
            if (warrantRepository == null) throw new ArgumentNullException(nameof(warrantRepository));
            if (settingsRepository == null) throw new ArgumentNullException(nameof(settingsRepository));
            if (imageManagementService == null) throw new ArgumentNullException(nameof(imageManagementService));
            if (autoDocketSubscriber == null) throw new ArgumentNullException(nameof(autoDocketSubscriber));

            _courtCaseRepository = courtCaseRepository;
            _courtTypeRepository = courtTypeRepository;
            _caseTypeRepository = caseTypeRepository;
            _casePartyRepository = casePartyRepository;
            _caseChargeRepository = caseChargeRepository;
            _caseDocketRepository = caseDocketRepository;
            _caseNoteRepository = caseNoteRepository;
            _caseEventRepository = caseEventRepository;
            _caseProcessActionRepository = caseProcessActionRepository;
            _countyBranchRepository = countyBranchRepository;
            _divisionRepository = divisionRepository;
            _courtDocketCodeRepository = courtDocketCodeRepository;
            _documentRepository = documentRepository;
            _jailBookingRepository = jailBookingRepository;
            _warrantRepository = warrantRepository;
            _settingsRepository = settingsRepository;
            _imageManagementService = imageManagementService;
            _autoDocketSubscriber = autoDocketSubscriber;
        }

        #region Lookups

        public cCase FindCaseByCaseNumber(string caseNumber)
        {
            // Blank input throws instead of searching. Otherwise the typed value first goes
            // through FormatCaseNumber, so forms like "09 CF 123" resolve, and FindCase receives
            // the result, which can carry % for parts that were not typed.
            if (string.IsNullOrWhiteSpace(caseNumber))
                throw new ArgumentNullException(nameof(caseNumber));
            return _courtCaseRepository.FindCase(FormatCaseNumber(caseNumber));
        }

        public cCase GetCaseByCaseID(int caseId)
        {
            return _courtCaseRepository.GetCaseByID(caseId);
        }

        public int GetCaseIDForBookingNumber(string bookingNumber)
        {
            // Each of these ID lookups goes through CaseId, so 0 means the repository found no
            // case rather than an error.
            return CaseId(_courtCaseRepository.FindCaseByBookingNumber(bookingNumber));
        }

        public int GetCaseIDForBookingNumberAndOBTSNumber(string bookingNumber, string obtsNumber)
        {
            return CaseId(_courtCaseRepository.FindCaseByBookingNumberAndObtsNumber(bookingNumber, obtsNumber));
        }

        public int GetCaseIDForBookingNumberAndArrestingCaseNumber(string bookingNumber, string arrestingCaseNumber)
        {
            return CaseId(_courtCaseRepository.FindCaseByBookingNumberAndArrestingCaseNumber(bookingNumber, arrestingCaseNumber));
        }

        public int GetCaseIDForBookingNumberAndChargeRefNumber(string bookingNumber, string chargeRefNumber)
        {
            return CaseId(_courtCaseRepository.FindCaseByBookingNumberAndChargeRefNumber(bookingNumber, chargeRefNumber));
        }

        public int GetCaseIDForCitationNumber(string citationNumber)
        {
            return CaseId(_courtCaseRepository.FindCaseByCitationNumber(citationNumber));
        }

        public int GetCaseIDForWarrantNumber(string warrantNumber)
        {
            return CaseId(_courtCaseRepository.FindCaseByWarrantNumber(warrantNumber));
        }

        public List<int> GetCaseIdByUcnNumber(string ucnNumber)
        {
            // Blank input yields an empty list; otherwise the list holds at most one ID, because
            // only a single FindCase match is collected.
            if (string.IsNullOrWhiteSpace(ucnNumber))
                return new List<int>();
            // A uniform case number is stored on the case itself; the exact match is looked up
            // through the same case-number search.
            cCase found = _courtCaseRepository.FindCase(ucnNumber.Trim());
            var ids = new List<int>();
            if (found != null)
                ids.Add(found.CaseID);
            return ids;
        }

        public cCaseCharge CaseChargeDetails(int p)
        {
            return _courtCaseRepository.GetChargeDetails(p);
        }

        private static int CaseId(cCase courtCase)
        {
            return courtCase == null ? 0 : courtCase.CaseID;
        }

        #endregion

        #region Case numbers

        public string FormatCaseNumber(string data)
        {
            // Runs the full overload without restricting status and without allowing several
            // matches.
            return FormatCaseNumber(data, false, false);
        }

        /// <summary>
        /// An exact stored case number is returned as it is; a leading backslash means "take as
        /// typed". Otherwise the court type, year and sequence are read from the value: when exactly
        /// one case has them its number is returned, else the number in the court type's format
        /// (with % for unknown parts). A value with no court type is returned unchanged.
        /// </summary>
        public string FormatCaseNumber(string data, bool restrictStatus = false, bool allowMultiple = false)
        {
            // Null or empty input is returned as it is, with no repository calls.
            if (string.IsNullOrEmpty(data))
                return data;
            // A leading backslash skips every lookup, so \09CF1 comes back as 09CF1; the length
            // check means a backslash followed by only one character is not stripped and goes on
            // to the lookups.
            if (data.Length > 2 && data[0] == '\\')
                return data.Substring(1);

            // A value that already matches exactly one stored case number is kept before any
            // parsing, so stored numbers in unusual forms are not reshaped.
            if (_courtCaseRepository.CaseCountByCaseNumber(data) == 1)
                return data;

            // Parse takes the first run of letters as the court type code and the digits before
            // and after it as year and sequence. With no known code or no digits on either side it
            // returns null, and the value goes back unchanged. Example: "9cf123" gives court type
            // CF, sequence 123, and year 9 widened by ExpandYear into the current century, or the
            // century before when that year is still ahead.
            CaseNumberParts parts = CaseNumberFormatter.Parse(data, _courtTypeRepository.All().ToList(), DateTime.Now.Year);
            if (parts == null)
                return data;

            // Cases are counted by court type, year and sequence, with restrictStatus passed
            // through. When exactly one exists, its stored number is preferred over the formatted
            // one, so trailing letters such as a defendant suffix come from the database.
            int count = _courtCaseRepository.CaseNumberCount(parts.CourtType.CourtTypeID, parts.Year, parts.Sequence, restrictStatus);
            // Format returns null when the court type's CaseNumberFormat lacks a year or sequence
            // token, and the typed value is used instead. Example: sequence 123 under the token
            // format 000000 is written as 000123, and an untyped branch or defendant token becomes
            // %.
            string formatted = CaseNumberFormatter.Format(parts) ?? data;
            if (count == 1 && !(allowMultiple && count > 1))
            {
                // A null or empty stored number falls back to the formatted value, which may still
                // hold % wildcards.
                string stored = _courtCaseRepository.CaseNumberByCaseNumberFields(parts.CourtType.CourtTypeID, parts.Year, parts.Sequence, restrictStatus);
                if (!string.IsNullOrEmpty(stored))
                    return stored;
            }
            return formatted;
        }

        #endregion

        #region Case creation

        public cCase CreateNewCase(DateTime caseOpenDate, int courtTypeId, int caseTypeId, int sequenceNumber, bool pendingCase, string tOBTSNum)
        {
            // The court type must exist, because the new number is built from its
            // CaseNumberFormat.
            cCourtType courtType = _courtTypeRepository.ItemById(courtTypeId);
            if (courtType == null)
                throw new ArgumentException(string.Format("Court type {0} does not exist.", courtTypeId), nameof(courtTypeId));

            // A sequence of 0 or less asks the court type repository for the next one for this
            // court type and open date.
            if (sequenceNumber <= 0)
                sequenceNumber = _courtTypeRepository.NextSequenceNumber(courtType, caseOpenDate);

            var parts = new CaseNumberParts
            {
                CourtType = courtType,
                Year = caseOpenDate.Year,
                Sequence = sequenceNumber,
                Extra = string.Empty
            };
            // The case type code, when present, goes into Extra. Format then writes it into the
            // first branch, defendant or case type token, or appends it when the format has none.
            // With no case type, that first token becomes %.
            cCaseType caseType = caseTypeId > 0 ? _caseTypeRepository.ItemById(caseTypeId) : null;
            if (caseType != null && !string.IsNullOrWhiteSpace(caseType.CaseTypeCode))
                parts.Extra = caseType.CaseTypeCode.Trim();

            // CaseNumber is null when the court type's format lacks a year or sequence token.
            // Pending cases start as BOOKINGP and others as OPEN, and a case type ID of 0 or less
            // is stored as null.
            var newCase = new cCase
            {
                CaseNumber = CaseNumberFormatter.Format(parts),
                CourtTypeID = courtTypeId,
                CaseTypeID = caseTypeId > 0 ? caseTypeId : (int?)null,
                CaseOpenDate = caseOpenDate,
                CaseOpenYear = caseOpenDate.Year,
                CaseSequenceNumber = sequenceNumber,
                CaseStatus = pendingCase ? "BOOKINGP" : OpenStatus,
                CreateDate = DateTime.Now,
                ModifyDate = DateTime.Now
            };
            // The county branch is chosen from the OBTS number before the first save, so it is
            // stored with the case.
            if (!string.IsNullOrWhiteSpace(tOBTSNum))
                AssignCountyBranch(ref newCase, tOBTSNum);

            // The commit happens here, so callers that then read newCase.CaseID, as AddCaseParty
            // and AddCaseCharge do, work on a case that has already been saved.
            _courtCaseRepository.Add(newCase);
            _courtCaseRepository.UnitOfWork.CommitAndRefreshChanges();
            return newCase;
        }

        public cCase CreateNewPendingWarrantCase(DateTime caseOpenDate, eFile eFile, cParty firstDefendant, FENRIZA.Utilities.eFile.Warrant warrant, int nameIdAtArrest)
        {
            // The eFile, the defendant and the warrant are required, and each throws
            // ArgumentNullException when null.
            if (eFile == null) throw new ArgumentNullException(nameof(eFile));
            if (firstDefendant == null) throw new ArgumentNullException(nameof(firstDefendant));
            if (warrant == null) throw new ArgumentNullException(nameof(warrant));

            // The eFile's override court type code wins; otherwise the first warrant charge's
            // court type is used. With neither, the method throws before any case is created.
            cCourtType courtType = !string.IsNullOrWhiteSpace(eFile.OverrideCourtTypeCode)
                ? _courtTypeRepository.ItemByCourtTypeCode(eFile.OverrideCourtTypeCode)
                : null;
            Charge firstCharge = warrant.WarrantCharges == null ? null : warrant.WarrantCharges.FirstOrDefault();
            if (courtType == null && firstCharge != null && firstCharge.CourtTypeId > 0)
                courtType = _courtTypeRepository.ItemById(firstCharge.CourtTypeId);
            if (courtType == null)
                throw new InvalidOperationException("No court type for the pending warrant case.");

            // Sequence 0 makes CreateNewCase take the next sequence, and the first charge's case
            // type, if any, sets the case type. The case is committed there as BOOKINGP, and its
            // status is then replaced.
            cCase newCase = CreateNewCase(caseOpenDate, courtType.CourtTypeID, firstCharge == null ? 0 : firstCharge.CaseTypeId, 0, true, eFile.OBTSNumber);
            newCase.CaseStatus = PendingWarrantStatus;
            // BookingNumber is set before AddCaseProcessAction runs, because that method copies it
            // from the case onto the process action.
            newCase.BookingNumber = eFile.BookingNumber;
            newCase.FirstDefendantID = firstDefendant.PartyID;

            // The defendant role is the court type's case party type with special use code 2, or
            // "DEF" when the court type has none.
            cCasePartyType defendantType = _courtTypeRepository.GetCasePartyTypeForCourtTypeIdAndSpecialUseCode(courtType.CourtTypeID, 2);
            AddCaseParty(newCase, firstDefendant.PartyID, null, defendantType != null ? defendantType.CasePartyTypeCode : "DEF", nameIdAtArrest);

            // Each charge keeps its own Sequence when that is positive; otherwise the running
            // count of charges seen so far is used. Example: sequences 0, 0, 5 are stored as 1, 2,
            // 5.
            int sequence = 0;
            if (warrant.WarrantCharges != null)
            {
                foreach (Charge charge in warrant.WarrantCharges)
                {
                    sequence++;
                    AddCaseCharge(newCase, charge.Sequence > 0 ? charge.Sequence : sequence, charge.StatuteId, charge.StatuteDescription, eFile.BookingNumber,
                        charge.StatusDate, nameIdAtArrest, charge.ChargeStatus, 0, charge.ObtsNumber, charge.ArrestingCaseNumber, charge.RefNumber, charge.BondAmount);
                }
            }

            // The process action and its charge links are attached to the case.
            // SaveCourtCaseChanges then marks the case modified and commits through the court case
            // repository's unit of work.
            AddCaseProcessAction(newCase, warrant);
            SaveCourtCaseChanges(newCase);
            return newCase;
        }

        public cCaseParty AddCaseParty(cCase courtCase, int partyId, int? parentCasePartyId, string partyTypeCode, int displayPartyNameId)
        {
            if (courtCase == null) throw new ArgumentNullException(nameof(courtCase));

            // PartySequence counts the parties of the same type already on the case, so with two
            // DEF parties present the new one gets 3. A displayPartyNameId of 0 or less is stored
            // as null.
            var caseParty = new cCaseParty
            {
                CaseID = courtCase.CaseID,
                PartyID = partyId,
                ParentCasePartyID = parentCasePartyId,
                CasePartyTypeCode = partyTypeCode,
                PartySequence = courtCase.CaseParties.Count(cp => cp.CasePartyTypeCode == partyTypeCode) + 1,
                DisplayPartyNameID = displayPartyNameId > 0 ? displayPartyNameId : (int?)null,
                CreateDate = DateTime.Now,
                ModifyDate = DateTime.Now
            };
            // The party is added both to the case's collection, so the next AddCaseParty counts
            // it, and to the repository; nothing is committed here.
            courtCase.CaseParties.Add(caseParty);
            _casePartyRepository.Add(caseParty);
            return caseParty;
        }

        public cCaseCharge AddCaseCharge(cCase courtCase, int sequence, int statuteId, string chargeDescription, string bookingNumber,
            DateTime offenseDate, int nameAtArrest, string chargeStatus, int arrestingAgencyId, string obtsNumber, string arrestingCaseNumber, string refNumber, decimal bondAmount)
        {
            if (courtCase == null) throw new ArgumentNullException(nameof(courtCase));

            // IDs of 0 or less become null, and DateTime.MinValue means no offense date. The
            // initial and current statute start out the same, and the phase starts as "I".
            // ArrestDate is copied from the case now, so a later change to the case's ArrestDate
            // does not reach this charge.
            var charge = new cCaseCharge
            {
                CaseID = courtCase.CaseID,
                InitialSequenceNumber = sequence,
                InitialStatuteID = statuteId > 0 ? statuteId : (int?)null,
                StatuteID = statuteId > 0 ? statuteId : (int?)null,
                InitialStatuteDescription = chargeDescription,
                InitialChargeStatus = chargeStatus,
                OffenseDate = offenseDate == DateTime.MinValue ? (DateTime?)null : offenseDate,
                ArrestDate = courtCase.ArrestDate,
                ArrestPartyNameID = nameAtArrest > 0 ? nameAtArrest : (int?)null,
                ArrestingAgencyID = arrestingAgencyId > 0 ? arrestingAgencyId : (int?)null,
                OBTSNumber = obtsNumber,
                ArrestingCaseNumber = arrestingCaseNumber,
                SetBondAmount = bondAmount,
                ChargePhase = "I",
                CreateDate = DateTime.Now,
                ModifyDate = DateTime.Now
            };
            // As with parties, the charge goes to the case and the repository without a commit.
            courtCase.CaseCharges.Add(charge);
            _caseChargeRepository.Add(charge);
            return charge;
        }

        public void AddCitation(cCase courtCase, Citation eCitation)
        {
            if (courtCase == null) throw new ArgumentNullException(nameof(courtCase));
            if (eCitation == null) throw new ArgumentNullException(nameof(eCitation));

            var citation = new cCitation
            {
                CaseID = courtCase.CaseID,
                CitationNumber = eCitation.CitationNumber,
                CreateDate = DateTime.Now,
                ModifyDate = DateTime.Now
            };
            // The citation is attached only through the case's Citations collection; there is no
            // repository Add and no commit here.
            courtCase.Citations.Add(citation);
        }

        public void AddCaseProcessAction(cCase courtCase, FENRIZA.Utilities.eFile.Warrant warrant)
        {
            if (courtCase == null) throw new ArgumentNullException(nameof(courtCase));
            if (warrant == null) throw new ArgumentNullException(nameof(warrant));

            // A process action type ID of 0 or less and MinValue dates become null. The warrant's
            // StatusDate is stored as OrderDate, and BookingNumber is read from the case as it
            // stands at this call.
            var cpa = new cCaseProcessAction
            {
                CaseID = courtCase.CaseID,
                ProcessActionTypeID = warrant.ProcessActionTypeID > 0 ? warrant.ProcessActionTypeID : (int?)null,
                WarrantNumber = warrant.WarrantNumber,
                IssueDate = warrant.IssueDate == DateTime.MinValue ? (DateTime?)null : warrant.IssueDate,
                OrderDate = warrant.StatusDate == DateTime.MinValue ? (DateTime?)null : warrant.StatusDate,
                SetBondAmount = warrant.BondAmount,
                ReleaseOptions = warrant.ReleaseOption,
                BookingNumber = courtCase.BookingNumber,
                CreateDate = DateTime.Now,
                ModifyDate = DateTime.Now
            };
            courtCase.CaseProcessActions.Add(cpa);
            // Marks the case as having an active process.
            courtCase.ActiveProcess = true;

            // Each charge of the warrant that is on the case is tied to the new process action.
            if (warrant.WarrantCharges != null)
            {
                foreach (Charge charge in warrant.WarrantCharges)
                {
                    // Charges are matched on InitialSequenceNumber equal to the warrant charge's
                    // Sequence. A charge stored under the running count, because its own Sequence
                    // was not positive, has no matching number and is left unlinked.
                    cCaseCharge caseCharge = courtCase.CaseCharges.FirstOrDefault(cc => cc.InitialSequenceNumber == charge.Sequence);
                    if (caseCharge != null)
                        AddCaseProcessActionCaseCharge(cpa, caseCharge);
                }
            }
        }

        public void AddCaseProcessActionCaseCharge(cCaseProcessAction caseProcessAction, cCaseCharge caseCharge)
        {
            if (caseProcessAction == null) throw new ArgumentNullException(nameof(caseProcessAction));
            if (caseCharge == null) throw new ArgumentNullException(nameof(caseCharge));

            // The link copies the charge's set bond amount and the process action's creating user,
            // and takes both IDs as they are at this moment.
            caseProcessAction.CaseProcessActionCaseCharges.Add(new cCaseProcessActionCaseCharge
            {
                CaseProcessActionID = caseProcessAction.CaseProcessActionID,
                CaseChargeID = caseCharge.CaseChargeID,
                BondAmount = caseCharge.SetBondAmount,
                CreateByUserID = caseProcessAction.CreateByUserID
            });
        }

        public void AddCasePartyAddress(cCaseParty cp, int partyAddressId)
        {
            if (cp == null) throw new ArgumentNullException(nameof(cp));
            // An address already linked to this case party is skipped, so repeated calls add it
            // only once.
            if (cp.CasePartyAddresses.Any(a => a.PartyAddressID == partyAddressId))
                return;
            cp.CasePartyAddresses.Add(new cCasePartyAddress
            {
                CasePartyID = cp.CasePartyID,
                PartyAddressID = partyAddressId,
                CreateDate = DateTime.Now,
                ModifyDate = DateTime.Now
            });
        }

        public void AddCaseEvent(cCase newCase, cEvent courtEvent)
        {
            if (newCase == null) throw new ArgumentNullException(nameof(newCase));
            if (courtEvent == null) throw new ArgumentNullException(nameof(courtEvent));

            // The event's type becomes the case event type, and the row goes to both the case's
            // CaseEvents and the repository, uncommitted.
            var caseEvent = new cCaseEvent
            {
                CaseID = newCase.CaseID,
                EventID = courtEvent.EventID,
                CaseEventTypeID = courtEvent.EventTypeID,
                CreateDate = DateTime.Now,
                ModifyDate = DateTime.Now
            };
            newCase.CaseEvents.Add(caseEvent);
            _caseEventRepository.Add(caseEvent);
        }

        /// <summary>"FIRST DEFENDANT vs FIRST PLAINTIFF" style from the case's first parties.</summary>
        public string GetCaseStyle(cCase courtCase)
        {
            if (courtCase == null) throw new ArgumentNullException(nameof(courtCase));
            // A stored CaseStyle wins. Otherwise the style is built as "PLAINTIFF NAME vs
            // DEFENDANT NAME", or only the side that has a name, or empty when neither does.
            if (!string.IsNullOrWhiteSpace(courtCase.CaseStyle))
                return courtCase.CaseStyle;

            string plaintiff = PartyName(courtCase, courtCase.FirstPlaintiffID);
            string defendant = PartyName(courtCase, courtCase.FirstDefendantID);
            if (string.IsNullOrEmpty(plaintiff))
                return defendant ?? string.Empty;
            if (string.IsNullOrEmpty(defendant))
                return plaintiff;
            return plaintiff + " vs " + defendant;
        }

        private static string PartyName(cCase courtCase, int? partyId)
        {
            if (!partyId.HasValue)
                return null;
            // Only parties already loaded on the case are searched, and a missing party or Party
            // gives null.
            cCaseParty cp = courtCase.CaseParties.FirstOrDefault(p => p.PartyID == partyId);
            if (cp == null || cp.Party == null)
                return null;
            // The case party's display name is preferred, else the party's first name row. The
            // output is "LAST, FIRST", or the last or business name alone when the first name is
            // blank.
            cPartyName name = cp.Party.Names.FirstOrDefault(n => cp.DisplayPartyNameID.HasValue && n.PartyNameID == cp.DisplayPartyNameID) ?? cp.Party.Names.FirstOrDefault();
            if (name == null)
                return null;
            return string.IsNullOrWhiteSpace(name.FirstName) ? name.LastOrBusinessName : (name.LastOrBusinessName + ", " + name.FirstName).Trim();
        }

        #endregion

        #region Dockets and notes

        /// <summary>
        /// Adds a docket of the given code to the case, numbered in the day's docket sequence; a
        /// document (when given) is stored as the docket's image.
        /// </summary>
        public void AddCaseDocket(int caseID, string docketCode, byte[] tDocument, string fileType)
        {
            // An unknown docket code throws before anything is written.
            cDocketCode code = _courtDocketCodeRepository.GetCourtDocketCodeByCode(docketCode);
            if (code == null)
                throw new ArgumentException(string.Format("Docket code {0} does not exist.", docketCode), nameof(docketCode));

            // DocketText comes from the code, and DocumentCount is 1 only when a non-empty
            // document is given.
            var docket = new cCaseDocket
            {
                CaseID = caseID,
                DocketCodeID = code.DocketCodeID,
                DocketDate = DateTime.Now,
                DocketText = code.DocketText,
                DocumentCount = tDocument != null && tDocument.Length > 0 ? 1 : 0,
                CreateDate = DateTime.Now,
                ModifyDate = DateTime.Now
            };
            _caseDocketRepository.Add(docket);
            // The docket is committed before numbering, because SetGetNextDocketSequenceForDate
            // receives its CaseDocketID and SaveDocketImage uses that ID to link the document row.
            _caseDocketRepository.UnitOfWork.CommitAndRefreshChanges();
            docket.DocketSequenceNumber = _courtCaseRepository.SetGetNextDocketSequenceForDate(caseID, docket.DocketDate.Value, docket.CaseDocketID);

            if (tDocument != null && tDocument.Length > 0)
                SaveDocketImage(docket.CaseDocketID, tDocument, fileType);
        }

        public void AddWarrantCaseDocket(int caseId, string warrantNumber, string status, byte[] warrantDocument)
        {
            // The docket code comes from the API.Warrants setting WarrantStatusDocketCode, and a
            // code that is not found throws.
            string docketCode = _settingsRepository.AsString(new SettingsSpecification("API.Warrants", "WarrantStatusDocketCode"));
            cDocketCode code = _courtDocketCodeRepository.GetCourtDocketCodeByCode(docketCode);
            if (code == null)
                throw new InvalidOperationException(string.Format("Docket code {0} (API.Warrants/WarrantStatusDocketCode) does not exist.", docketCode));

            // The text is "<code text> WARRANT <number> <status>", trimmed, so an empty status or
            // code text leaves no space at the ends.
            var docket = new cCaseDocket
            {
                CaseID = caseId,
                DocketCodeID = code.DocketCodeID,
                DocketDate = DateTime.Now,
                DocketText = string.Format("{0} WARRANT {1} {2}", code.DocketText, warrantNumber, status).Trim(),
                DocumentCount = warrantDocument != null && warrantDocument.Length > 0 ? 1 : 0,
                CreateDate = DateTime.Now,
                ModifyDate = DateTime.Now
            };
            _caseDocketRepository.Add(docket);
            _caseDocketRepository.UnitOfWork.CommitAndRefreshChanges();
            docket.DocketSequenceNumber = _courtCaseRepository.SetGetNextDocketSequenceForDate(caseId, docket.DocketDate.Value, docket.CaseDocketID);

            // The warrant image is always stored with the tif extension.
            if (warrantDocument != null && warrantDocument.Length > 0)
                SaveDocketImage(docket.CaseDocketID, warrantDocument, "tif");
        }

        /// <summary>
        /// Writes the warrant status on the process action's status docket (a new one when none is
        /// given) with the returned document as its image; an executed warrant is submitted to the
        /// court. Returns the errors met, or null.
        /// </summary>
        public string UpdateWarrantStatusDocket(cCaseProcessAction cpa, byte[] warrantDocument, bool executed, cCaseDocket docketToUpdate, string fileType)
        {
            // Only a null process action throws; anything that fails inside the try is caught and
            // returned as text.
            if (cpa == null) throw new ArgumentNullException(nameof(cpa));
            var errors = new List<string>();
            try
            {
                cCaseDocket docket = docketToUpdate;
                // Without a docket to update, a new one is created and tied to the process action
                // through SourceTableName and SourceTableID. A missing docket code returns its
                // message as the result instead of throwing.
                if (docket == null)
                {
                    string docketCode = _settingsRepository.AsString(new SettingsSpecification("API.Warrants", "WarrantStatusDocketCode"));
                    cDocketCode code = _courtDocketCodeRepository.GetCourtDocketCodeByCode(docketCode);
                    if (code == null)
                        return string.Format("Docket code {0} does not exist", docketCode);
                    docket = new cCaseDocket
                    {
                        CaseID = cpa.CaseID,
                        DocketCodeID = code.DocketCodeID,
                        SourceTableName = "tblCaseProcessAction",
                        SourceTableID = cpa.CaseProcessActionID,
                        CreateDate = DateTime.Now
                    };
                    _caseDocketRepository.Add(docket);
                }
                docket.DocketDate = DateTime.Now;
                // The text is rebuilt on every call from the process action's warrant number and
                // ExecuteStatusCode. WebSubmit follows executed, so it is cleared again when
                // executed is false.
                docket.DocketText = string.Format("WARRANT {0} STATUS {1}", cpa.WarrantNumber, cpa.ExecuteStatusCode).Trim();
                docket.WebSubmit = executed;
                docket.ModifyDate = DateTime.Now;
                // Only a docket passed in is marked modified, because a new one was already added
                // above.
                if (docketToUpdate != null)
                    _caseDocketRepository.Modify(docket);
                _caseDocketRepository.UnitOfWork.CommitAndRefreshChanges();

                // The image is saved after the commit, because it needs the docket's CaseDocketID.
                if (warrantDocument != null && warrantDocument.Length > 0)
                    SaveDocketImage(docket.CaseDocketID, warrantDocument, fileType);
            }
            catch (Exception ex)
            {
                // The message of any exception, including one from the image step, is returned; by
                // then the docket commit has already happened if the image step is what failed. A
                // null result means success.
                errors.Add(ex.Message);
            }
            return errors.Count == 0 ? null : string.Join(", ", errors);
        }

        /// <summary>A document row for the docket, then the image written where the store says.</summary>
        private void SaveDocketImage(int caseDocketId, byte[] image, string fileType)
        {
            // A blank file type means tif; otherwise spaces and leading dots are stripped, so "
            // .pdf" becomes "pdf".
            string extension = string.IsNullOrWhiteSpace(fileType) ? "tif" : fileType.Trim().TrimStart('.');
            var document = new cDocument
            {
                SourceTableName = "tblCaseDocket",
                SourceTableID = caseDocketId,
                DocumentSequence = 1,
                PageSequence = 1,
                DocumentExtension = extension,
                CreateDate = DateTime.Now
            };
            // The document row is committed first so its DocumentID exists for the path lookup and
            // the image save.
            _documentRepository.Add(document);
            _documentRepository.UnitOfWork.CommitAndRefreshChanges();

            string share = string.Empty;
            string path = string.Empty;
            // The repository fills share and path for this docket, document ID, extension and page
            // 1.
            _documentRepository.GetImagePathForNewDocument(document.SourceTableName, caseDocketId, string.Empty, document.DocumentID, extension, 1, ref share, ref path);
            // A false result from SaveImage throws, so share and path are written back only after
            // the image is stored.
            if (!_imageManagementService.SaveImage(document.DocumentID, image, extension, share, path, true))
                throw new InvalidOperationException(string.Format("The image of docket {0} could not be saved.", caseDocketId));

            document.DocumentShare = share;
            document.DocumentPath = path;
            document.ModifyDate = DateTime.Now;
            _documentRepository.Modify(document);
            // A second commit stores the share and path on the document row.
            _documentRepository.UnitOfWork.CommitAndRefreshChanges();
        }

        public int CreateCaseNote(int caseId, string noteText, DateTime noteDate)
        {
            // A blank note and an unknown case both throw before anything is added.
            if (string.IsNullOrWhiteSpace(noteText))
                throw new ArgumentNullException(nameof(noteText));
            if (_courtCaseRepository.GetCaseByID(caseId) == null)
                throw new ArgumentException(string.Format("Case {0} does not exist.", caseId), nameof(caseId));

            // A noteDate of DateTime.MinValue means now, and notes are created as not private
            // (PrivateNote 0).
            var note = new cCaseNote
            {
                CaseID = caseId,
                NoteText = noteText,
                NoteDate = noteDate == DateTime.MinValue ? DateTime.Now : noteDate,
                PrivateNote = 0,
                CreateDate = DateTime.Now,
                ModifyDate = DateTime.Now
            };
            _caseNoteRepository.Add(note);
            _caseNoteRepository.UnitOfWork.CommitAndRefreshChanges();
            // The ID is read after the commit and returned to the caller.
            return note.CaseNoteID;
        }

        #endregion

        #region Assignments

        /// <summary>The division's first judge becomes the case judge (a case without a division keeps none).</summary>
        public void AssignJudge(cCase courtCase)
        {
            if (courtCase == null) throw new ArgumentNullException(nameof(courtCase));
            // A judge already set is kept. The first division judge row that has a JudgeID is
            // taken, in the order the division lists them. The case is not saved here.
            if (courtCase.JudgeID.HasValue || !courtCase.DivisionID.HasValue)
                return;
            cDivision division = _divisionRepository.ItemById(courtCase.DivisionID.Value);
            cDivisionJudge judge = division == null ? null : division.DivisionJudges.FirstOrDefault(j => j.JudgeID.HasValue);
            if (judge != null)
                courtCase.JudgeID = judge.JudgeID;
        }

        /// <summary>The court type's default jurisdiction is taken when the case has none.</summary>
        public void AssignJurisdictionFromAgency(cCase courtCase)
        {
            if (courtCase == null) throw new ArgumentNullException(nameof(courtCase));
            // A jurisdiction already set is kept, as is a case without a court type. The case is
            // not saved here.
            if (courtCase.JurisdictionID.HasValue || !courtCase.CourtTypeID.HasValue)
                return;
            cCourtType courtType = _courtTypeRepository.ItemById(courtCase.CourtTypeID.Value);
            if (courtType != null && courtType.DefaultJurisdictionID.HasValue)
                courtCase.JurisdictionID = courtType.DefaultJurisdictionID;
        }

        public void SaveCourtCaseChanges(cCase courtCase)
        {
            if (courtCase == null) throw new ArgumentNullException(nameof(courtCase));
            courtCase.ModifyDate = DateTime.Now;
            _courtCaseRepository.Modify(courtCase);
            _courtCaseRepository.UnitOfWork.CommitAndRefreshChanges();
        }

        public void AssignCountyBranch(ref cCase tCase, string obtsNumber)
        {
            if (tCase == null) throw new ArgumentNullException(nameof(tCase));
            if (!tCase.CourtTypeID.HasValue)
                return;
            // The repository picks the branch from the court type and OBTS number, and a result of
            // 0 or less leaves the current branch. Because the case is passed by ref,
            // CreateNewCase gets the branch before its first save.
            int countyBranchId = _countyBranchRepository.AssignCountyBranch(tCase.CourtTypeID.Value, obtsNumber);
            if (countyBranchId > 0)
                tCase.CountyBranchID = countyBranchId;
        }

        public void AssignCaseType(ref cCase tCase, int countyBranchID)
        {
            if (tCase == null) throw new ArgumentNullException(nameof(tCase));
            if (!tCase.CaseTypeID.HasValue)
                return;
            // The repository chooses a case type from the current one and the branch, and a result
            // of 0 or less keeps the current one. The case is not saved here.
            int caseTypeId = _caseTypeRepository.AssignCaseType(tCase.CaseTypeID.Value, countyBranchID);
            if (caseTypeId > 0)
                tCase.CaseTypeID = caseTypeId;
        }

        #endregion

        #region Auto docket

        public void SubscribeToWarrantAutoDocket(cCase tCase, cCaseProcessAction cpa)
        {
            // Nulls are skipped. The case is subscribed with the court case repository's unit of
            // work, and the process action with its own repository's unit of work.
            if (tCase != null)
                _autoDocketSubscriber.Subscribe(tCase, _courtCaseRepository.UnitOfWork);
            if (cpa != null)
                _autoDocketSubscriber.Subscribe(cpa, _caseProcessActionRepository.UnitOfWork);
        }

        public void UnsubscribeToWarrantAutoDocket(cCase tCase, cCaseProcessAction cpa)
        {
            if (cpa != null)
            {
                // AutoDocket is called on each object before it is unsubscribed from the unit of
                // work it was subscribed with, the process action before the case.
                _autoDocketSubscriber.AutoDocket(cpa);
                _autoDocketSubscriber.Unsubscribe(cpa, _caseProcessActionRepository.UnitOfWork);
            }
            if (tCase != null)
            {
                _autoDocketSubscriber.AutoDocket(tCase);
                _autoDocketSubscriber.Unsubscribe(tCase, _courtCaseRepository.UnitOfWork);
            }
        }

        #endregion

        #region Custody

        /// <summary>Marks the bookings of the number released and takes the cases out of custody.</summary>
        public void ReleaseCustodyByBookingNumber(string bookingNumber)
        {
            // A blank booking number throws before any row is touched.
            if (string.IsNullOrWhiteSpace(bookingNumber))
                throw new ArgumentNullException(nameof(bookingNumber));

            // Every booking with this number gets RELEASED for both custody and inmate status.
            foreach (cJailBooking booking in _jailBookingRepository.GetJailBookingsByBookingNumber(bookingNumber))
            {
                booking.Custody = "RELEASED";
                booking.InmateStatus = "RELEASED";
                _jailBookingRepository.Modify(booking);
            }
            foreach (cCase courtCase in _courtCaseRepository.GetCasesByBookingNumber(bookingNumber))
            {
                // Clearing CustodyLocationCode is what takes each case with this booking number
                // out of custody.
                courtCase.CustodyLocationCode = null;
                courtCase.ModifyDate = DateTime.Now;
                _courtCaseRepository.Modify(courtCase);
            }
            // One commit, on the court case repository's unit of work, follows both loops.
            _courtCaseRepository.UnitOfWork.CommitAndRefreshChanges();
        }

        #endregion
    }
}
