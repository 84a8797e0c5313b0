/*
 * Reads court cases and related records through the main module's unit of work. Every method first
 * casts the inherited UnitOfWork to IMainModuleUnitOfWork, and throws InvalidOperationException if
 * the cast yields null. Single-case lookups work in one of two ways. Some query the Cases set
 * directly, eagerly loading related collections and then loading the first plaintiff and first
 * defendant in separate queries. Others find a linked record first, such as a citation, a process
 * action or a charge, and then fetch the case through it. The counting, judge and docket-sequence
 * methods call functions exposed on the unit of work and reduce their first result to an int.
 */
namespace Benchmark.Infrastructure.Data.MainModule.Repositories
{
    using System;
    using System.Collections.Generic;
    using System.Linq;
    using System.Data.Entity.Core.Objects;
    using System.Globalization;

    using FENRIZA.Infrastructure.CrossCutting.Logging;
    using FENRIZA.Infrastructure.Data.Core;
    using FENRIZA.Infrastructure.Data.Core.Extensions;

    using Benchmark.Domain.MainModule;
    using Benchmark.Domain.MainModule.Entities;
    using Benchmark.Domain.MainModule.CourtCases;    
    using Benchmark.Infrastructure.Data.MainModule.UnitOfWork;

    /// <summary>
    /// Repository which queries the Database for court cases.
    /// </summary>
    public class CourtCaseRepository : Repository<cCase>, ICourtCaseRepository
    {
        #region Constructors

        /// <summary>
        /// Initializes a new instance of <see cref="CourtCaseRepository"/> class.
        /// </summary>
        /// <param name="unitOfWork">Current UnitOfWork.</param>
        /// <param name="traceManager">Tracer for this repository.</param>
        public CourtCaseRepository(IMainModuleUnitOfWork unitOfWork, ITraceManager traceManager)
            : base(unitOfWork, traceManager)
        {
        }
        #endregion

        /// <summary>
        /// Gets the court case by the case number.
        /// </summary>
        /// <param name="caseNumber"> The case number to search for.</param>
        /// <returns>The matching <see cref="cCase"/>; 
        ///     or <c>null</c>, if none exist.</returns>
        public cCase FindCase(string caseNumber)
        {
            // The cast yields null when the inherited unit of work is not an
            // IMainModuleUnitOfWork. The else branch turns that case into an
            // InvalidOperationException with a resource message, so callers never get a null
            // reference from a later query.
            var uow = this.UnitOfWork as IMainModuleUnitOfWork;

            if (uow != null)
            {
                // Loads parties, events, charges, dockets, court type and case type in one query.
                // Both sides are trimmed and upper-cased, so " ab-1 " matches a stored "AB-1".
                // SingleOrDefault returns null when nothing matches and throws if more than one
                // case matches after this normalizing.
                cCase foundCase = uow.Cases
                    .Include(c => c.CaseParties)
                    .Include(c => c.CaseEvents)
                    .Include(c => c.CaseCharges)
                    .Include(c => c.CaseDockets)
                    .Include(c => c.CourtType)
                    .Include(c => c.CaseType)
                    .Where(c => c.CaseNumber.Trim().ToUpper() == caseNumber.Trim().ToUpper())
                    .SingleOrDefault();

                // FirstPlaintiffID is nullable. The null and positive checks skip the extra query
                // for a missing case and for a case with no recorded first plaintiff; in those
                // cases FirstPlaintiff is not assigned here.
                if (foundCase != null && foundCase.FirstPlaintiffID != null && foundCase.FirstPlaintiffID > 0)
                {
                    // A separate query loads the party with its addresses, phones and names, which
                    // the case includes above do not bring in. The result is null if no party has
                    // that ID.
                    foundCase.FirstPlaintiff = uow.Parties
                        .Include(p => p.Addresses)
                        .Include(p => p.Phones)
                        .Include(p => p.Names)
                        .Where(p => p.PartyID == foundCase.FirstPlaintiffID)
                        .SingleOrDefault();
                }

                // The same guard and load as for the plaintiff, applied to the first defendant and
                // its FirstDefendantID.
                if (foundCase != null && foundCase.FirstDefendantID != null && foundCase.FirstDefendantID > 0)
                {
                    foundCase.FirstDefendant = uow.Parties
                        .Include(p => p.Addresses)
                        .Include(p => p.Phones)
                        .Include(p => p.Names)
                        .Where(p => p.PartyID == foundCase.FirstDefendantID)
                        .SingleOrDefault();
                }

                // A null case comes back unchanged, because both party loads are skipped by their
                // null checks.
                return foundCase;

            }
            else
            {
                // The message is the resource string formatted with the invariant culture and the
                // repository's runtime type name. The same throw ends the else branch of every
                // method in this class.
                throw new InvalidOperationException(
                    string.Format(
                        CultureInfo.InvariantCulture,
                        Resources.Messages.exception_InvalidStoreContext,
                        this.GetType().Name));
            }
        }

        /// <summary>
        /// Get Court Case by Court Case ID
        /// </summary>
        /// <param name="id">Court Case ID to search for.</param>
        /// <returns>The matching Court Case; 
        ///     or <c>null</c>, if none exist.</returns>
        public cCase GetCaseByID(int id)
        {
            // Zero and negative IDs are rejected before any query runs, so only positive values
            // reach the database.
            if (id <= 0)
            {
                throw new ArgumentException("id");
            }

            var uow = this.UnitOfWork as IMainModuleUnitOfWork;

            if (uow != null)
            {
                // Loads more than FindCase does. The string includes pull in each case event's
                // CourtEvent and each docket's DocketCodeObject, and CaseBonds is added as well.
                // Matching is on the case ID, so SingleOrDefault returns the one case or null.
                cCase foundCase = uow.Cases
                    .Include(c => c.CaseParties)
                    .Include(c => c.CaseEvents)
                    .Include("CaseEvents.CourtEvent")
                    .Include(c => c.CaseCharges)
                    .Include(c => c.CaseDockets)
                    .Include("CaseDockets.DocketCodeObject")
                    .Include(c => c.CourtType)
                    .Include(c => c.CaseType)
                    .Include(c => c.CaseBonds)
                    .Where(c => c.CaseID == id)
                    .SingleOrDefault();

                // The same first-plaintiff load as in FindCase. It runs only when the case exists
                // and the ID is positive.
                if (foundCase != null && foundCase.FirstPlaintiffID != null && foundCase.FirstPlaintiffID > 0)
                {
                    foundCase.FirstPlaintiff = uow.Parties
                        .Include(p => p.Addresses)
                        .Include(p => p.Phones)
                        .Include(p => p.Names)
                        .Where(p => p.PartyID == foundCase.FirstPlaintiffID)
                        .SingleOrDefault();
                }

                // The same first-defendant load as in FindCase, under the same guard.
                if (foundCase != null && foundCase.FirstDefendantID != null && foundCase.FirstDefendantID > 0)
                {
                    foundCase.FirstDefendant = uow.Parties
                        .Include(p => p.Addresses)
                        .Include(p => p.Phones)
                        .Include(p => p.Names)
                        .Where(p => p.PartyID == foundCase.FirstDefendantID)
                        .SingleOrDefault();
                }

                // Returns null when no case has the ID. Otherwise it returns the case with its
                // includes and whichever parties were loaded.
                return foundCase;

            }
            else
            {
                throw new InvalidOperationException(
                    string.Format(
                        CultureInfo.InvariantCulture,
                        Resources.Messages.exception_InvalidStoreContext,
                        this.GetType().Name));
            }
        }    

        /// <summary>
        /// Get Case Charge details by Case Charge ID
        /// </summary>
        /// <param name="id">Case Charge ID to search for.</param>
        /// <returns>The matching Case Charge; 
        ///     or <c>null</c>, if none exist.</returns>
        public cCaseCharge GetChargeDetails(int id)
        {
            // Uses the same positive-ID precondition as GetCaseByID.
            if (id <= 0)
            {
                throw new ArgumentException("id");
            }

            var uow = this.UnitOfWork as IMainModuleUnitOfWork;
            
            if (uow != null)
            {
                // Loads the charge with its initial, prosecutor and court statutes only. Its case
                // and other relations are not included. Returns null when no charge has the ID.
                cCaseCharge foundCaseCharge = uow.CaseCharges
                    .Include(c => c.InitialStatute)
                    .Include(c => c.ProsecutorStatute)
                    .Include(c => c.CourtStatute)
                    .Where(c => c.CaseChargeID == id)
                    .SingleOrDefault();

                // The charge is returned as loaded, with no further party or case loading as in
                // the case lookups.
                return foundCaseCharge;
            }
            else
            {
                throw new InvalidOperationException(
                    string.Format(
                        CultureInfo.InvariantCulture,
                        Resources.Messages.exception_InvalidStoreContext,
                        this.GetType().Name));
            }
        }

        /// <summary>
        /// Gets a count of cases with the given parameters.
        /// </summary>
        /// <param name="courtTypeId">Cases court type ID.</param>
        /// <param name="caseOpenYear">Case open year.</param>
        /// <param name="caseSequenceNumber">Case sequence number.</param>
        /// <param name="restrictStatus">Flag if case status should also be included in search; Default is false.</param>
        /// <returns>Count of found cases.</returns>
        public int CaseNumberCount(int courtTypeId, int caseOpenYear, int caseSequenceNumber, bool restrictStatus = false)
        {
            // The court type ID must be positive, while the year and sequence number may be zero.
            // Any value outside those ranges throws ArgumentException before the unit of work is
            // touched.
            if (courtTypeId <= 0)
            {
                throw new ArgumentException("courtTypeId");                
            }

            if (caseOpenYear < 0)
            {
                throw new ArgumentException("caseOpenYear");
            }

            if (caseSequenceNumber < 0)
            {
                throw new ArgumentException("caseSequenceNumber");
            }

            var uow = this.UnitOfWork as IMainModuleUnitOfWork;
            
            if (uow != null)
            {
                // Without the restriction, every case with the three matching fields counts,
                // whatever its status.
                if (!restrictStatus)
                {
                    return uow.Cases
                        .Where(c => c.CourtTypeID == courtTypeId &&
                            c.CaseSequenceNumber == caseSequenceNumber &&
                            c.CaseOpenYear == caseOpenYear)
                        .Count();
                }
                else
                {
                    // With restrictStatus, cases in DELETED, EFILEP or PEND status are left out.
                    // For example, if three cases share court type, year and sequence and one of
                    // them is PEND, the count is 3 without the restriction and 2 with it.
                    return uow.Cases
                        .Where(c => c.CourtTypeID == courtTypeId &&
                            c.CaseSequenceNumber == caseSequenceNumber &&
                            c.CaseOpenYear == caseOpenYear &&
                            c.CaseStatus != "DELETED" &&
                            c.CaseStatus != "EFILEP" &&
                            c.CaseStatus != "PEND")
                        .Count();
                }
            }
            else
            {
                throw new InvalidOperationException(
                    string.Format(
                        CultureInfo.InvariantCulture,
                        Resources.Messages.exception_InvalidStoreContext,
                        this.GetType().Name));
            }
        }

        /// <summary>
        /// Gets the case number of the case with the given parameters.
        /// </summary>
        /// <param name="courtTypeId">Cases court type ID.</param>
        /// <param name="caseOpenYear">Case open year.</param>
        /// <param name="caseSequenceNumber">Case sequence number.</param>
        /// <param name="restrictStatus">Flag if case status should also be included in search; Default is false.</param>
        /// <returns>Case number of the found case.</returns>
        public string CaseNumberByCaseNumberFields(int courtTypeId, int caseOpenYear, int caseSequenceNumber, bool restrictStatus = false)
        {
            // Applies the same argument ranges as CaseNumberCount.
            if (courtTypeId <= 0)
            {
                throw new ArgumentException("courtTypeId");                
            }

            if (caseOpenYear < 0)
            {
                throw new ArgumentException("caseOpenYear");
            }

            if (caseSequenceNumber < 0)
            {
                throw new ArgumentException("caseSequenceNumber");
            }

            var uow = this.UnitOfWork as IMainModuleUnitOfWork;
            
            if (uow != null)
            {
                if (!restrictStatus)
                {
                    // FirstOrDefault takes one match without any ordering. If several cases share
                    // these fields, the query itself does not fix which case number is returned.
                    var result = uow.Cases
                        .Where(c => c.CourtTypeID == courtTypeId &&
                            c.CaseSequenceNumber == caseSequenceNumber &&
                            c.CaseOpenYear == caseOpenYear)
                        .FirstOrDefault();

                    if (result != null)
                    {
                        return result.CaseNumber;
                    }
                    else
                    {
                        // No match is reported by throwing NullReferenceException, not by
                        // returning null. The message joins court type, year, sequence number and
                        // flag with colons, for example "CaseNumberByCaseNumberFields:
                        // 2:19:45:False".
                        throw new System.NullReferenceException(
                            string.Format("CaseNumberByCaseNumberFields: {0}:{1}:{2}:{3}", 
                                    courtTypeId.ToString(),
                                    caseOpenYear.ToString(),
                                    caseSequenceNumber.ToString(),
                                    restrictStatus.ToString()));
                    }
                }
                else
                {
                    // The same lookup, but it skips DELETED, EFILEP and PEND cases. A case that
                    // matches only while in one of those statuses therefore leads to the exception
                    // below.
                    var result = uow.Cases
                        .Where(c => c.CourtTypeID == courtTypeId &&
                            c.CaseSequenceNumber == caseSequenceNumber &&
                            c.CaseOpenYear == caseOpenYear &&
                            c.CaseStatus != "DELETED" &&
                            c.CaseStatus != "EFILEP" &&
                            c.CaseStatus != "PEND")
                        .FirstOrDefault();

                    if (result != null)
                    {
                        return result.CaseNumber;
                    }
                    else
                    {
                        throw new System.NullReferenceException(
                            string.Format("CaseNumberByCaseNumberFields: {0}:{1}:{2}:{3}", 
                                    courtTypeId.ToString(),
                                    caseOpenYear.ToString(),
                                    caseSequenceNumber.ToString(),
                                    restrictStatus.ToString()));
                    }
                }
            }
            else
            {
                throw new InvalidOperationException(
                    string.Format(
                        CultureInfo.InvariantCulture,
                        Resources.Messages.exception_InvalidStoreContext,
                        this.GetType().Name));
            }
        }

        /// <summary>
        /// Gets the court case count by the case number.
        /// </summary>
        /// <param name="caseNumber"> The case number to search for.</param>
        /// <returns>count of <see cref="cCase"/></returns>
        public int CaseCountByCaseNumber(string caseNumber) 
        {
            // Unlike FindCase, this does no trimming or case folding here; the case number goes as
            // given to the unit of work function.
            var uow = this.UnitOfWork as IMainModuleUnitOfWork;

            if (uow != null)
            {
                int count = 0;

                // The count comes from the unit of work's CaseCountForCaseNumber function and is
                // held as a nullable int. First throws if the function returns no rows at all.
                int? foundCount = uow.CaseCountForCaseNumber(caseNumber).First();

                // A null count is reported as zero, so callers always get a plain int, for example
                // 0 for an unused number and 2 for a number shared by two cases.
                if (foundCount == null)
                {
                    count = 0;
                }
                else
                {
                    count = (int)foundCount;
                }

                return count;
            }
            else
            {
                throw new InvalidOperationException(
                    string.Format(
                        CultureInfo.InvariantCulture,
                        Resources.Messages.exception_InvalidStoreContext,
                        this.GetType().Name));
            }
        }

        /// <summary>
        /// Gets Cases by Booking Number.
        /// </summary>
        /// <param name="bookingNumber">Search criteria.</param>
        /// <returns>List of <see cref="cCase"/>.</returns>
        public List<cCase> GetCasesByBookingNumber(string bookingNumber)
        {
            var uow = this.UnitOfWork as IMainModuleUnitOfWork;

            List<cCase> result = null;

            // A null, empty or whitespace booking number also takes the else branch. It throws the
            // same InvalidOperationException as a missing unit of work, so no query runs for it.
            if (uow != null && !string.IsNullOrWhiteSpace(bookingNumber))
            {
                // Matches the booking number exactly and includes no related collections. ToList
                // makes the returned list possibly empty but never null.
                result = uow.Cases
                    .Where(c => c.BookingNumber == bookingNumber)
                    .ToList();
            }
            else
            {
                throw new InvalidOperationException(
                    string.Format(
                        CultureInfo.InvariantCulture,
                        Resources.Messages.exception_InvalidStoreContext,
                        this.GetType().Name));
            }

            return result;
        }

        /// <summary>
        /// Gets Case by Booking Number.
        /// </summary>
        /// <param name="bookingNumber">Search criteria.</param>
        /// <returns>Object <see cref="cCase"/>.</returns>
        public cCase FindCaseByBookingNumber(string bookingNumber)
        {
            var uow = this.UnitOfWork as IMainModuleUnitOfWork;

            cCase result = null;

            if (uow != null)
            {
                // Returns the first case with this exact booking number, or null. The Select is an
                // identity projection, and no ordering decides between several matches.
                result = uow.Cases
                    .Where(cc => cc.BookingNumber == bookingNumber)
                    .Select(c => c)
                    .FirstOrDefault();
            }
            else
            {
                throw new InvalidOperationException(
                    string.Format(
                        CultureInfo.InvariantCulture,
                        Resources.Messages.exception_InvalidStoreContext,
                        this.GetType().Name));
            }

            return result;
        }

        /// <summary>
        /// Gets Case by Booking Number And Obts Number.
        /// </summary>
        /// <param name="bookingNumber">Search criteria.</param>
        /// <param name="obtsNumber">Search criteria.</param>
        /// <returns>Object <see cref="cCase"/>.</returns>
        public cCase FindCaseByBookingNumberAndObtsNumber(string bookingNumber, string obtsNumber)
        {
            var uow = this.UnitOfWork as IMainModuleUnitOfWork;

            cCase result = null;

            if (uow != null)
            {
                // Loads every case whose booking number matches after lower-casing, together with
                // its charges. The charges are then searched in memory rather than in the query.
                List<cCase> listOfResults = uow.Cases.Include(c => c.CaseCharges)
                    .Where(c => c.BookingNumber.ToLower() == bookingNumber.ToLower())
                    .ToList();
                // An empty list skips the loop and leaves result null.
                if (listOfResults.Count() > 0)
                {
                    foreach (cCase r in listOfResults)
                    {
                        // Cases with a null or empty charge collection are skipped.
                        if (r.CaseCharges != null && r.CaseCharges.Count() > 0)
                        {
                            // OBTS numbers are compared lower-cased, so a charge with "AB12"
                            // matches the argument "ab12".
                            cCaseCharge ccr = r.CaseCharges
                                .Where(x => x.OBTSNumber.ToLower() == obtsNumber.ToLower())
                                .FirstOrDefault();
                            // A charge counts only if it has a positive ID. The first case in list
                            // order that has such a charge is returned, and the loop stops there.
                            if (ccr != null && ccr.CaseChargeID > 0)
                            {
                                result = r;
                                break;
                            }
                        }
                    }
                }
            }
            else
            {
                throw new InvalidOperationException(
                    string.Format(
                        CultureInfo.InvariantCulture,
                        Resources.Messages.exception_InvalidStoreContext,
                        this.GetType().Name));
            }

            // Null when no case has the booking number or none of its charges matches.
            return result;
        }

        /// <summary>
        /// Gets Case by Booking Number And Arresting Case Number.
        /// </summary>
        /// <param name="bookingNumber">Search criteria.</param>
        /// <param name="arrestingCaseNumber">Search criteria.</param>
        /// <returns>Object <see cref="cCase"/>.</returns>
        public cCase FindCaseByBookingNumberAndArrestingCaseNumber(string bookingNumber, string arrestingCaseNumber)
        {
            var uow = this.UnitOfWork as IMainModuleUnitOfWork;

            cCase result = null;

            if (uow != null)
            {
                // The same two-step search as FindCaseByBookingNumberAndObtsNumber, except that
                // charges are matched on ArrestingCaseNumber instead of OBTSNumber.
                List<cCase> listOfResults = uow.Cases.Include(c => c.CaseCharges)
                    .Where(c => c.BookingNumber.ToLower() == bookingNumber.ToLower())
                    .ToList();
                if (listOfResults.Count() > 0)
                {
                    foreach (cCase r in listOfResults)
                    {
                        if (r.CaseCharges != null && r.CaseCharges.Count() > 0)
                        {
                            // Arresting case numbers are compared lower-cased on both sides, as
                            // the OBTS numbers are in the sibling method.
                            cCaseCharge ccr = r.CaseCharges
                                .Where(x => x.ArrestingCaseNumber.ToLower() == arrestingCaseNumber.ToLower())
                                .FirstOrDefault();
                            // The first case in list order with a positive-ID matching charge
                            // wins; otherwise result stays null.
                            if (ccr != null && ccr.CaseChargeID > 0)
                            {
                                result = r;
                                break;
                            }
                        }
                    }
                }
            }
            else
            {
                throw new InvalidOperationException(
                    string.Format(
                        CultureInfo.InvariantCulture,
                        Resources.Messages.exception_InvalidStoreContext,
                        this.GetType().Name));
            }

            return result;
        }

        /// <summary>
        /// Gets Case by Booking Number And Charge Ref Number.
        /// </summary>
        /// <param name="bookingNumber">Search criteria.</param>
        /// <param name="chargeRefNumber">Search criteria.</param>
        /// <returns>Object <see cref="cCase"/>.</returns>
        public cCase FindCaseByBookingNumberAndChargeRefNumber(string bookingNumber, string chargeRefNumber)
        {
            var uow = this.UnitOfWork as IMainModuleUnitOfWork;

            cCase result = null;

            if (uow != null)
            {
                // The same search again, this time matching charges on RefNumber.
                List<cCase> listOfResults = uow.Cases.Include(c => c.CaseCharges)
                    .Where(c => c.BookingNumber.ToLower() == bookingNumber.ToLower())
                    .ToList();
                if (listOfResults.Count() > 0)
                {
                    foreach (cCase r in listOfResults)
                    {
                        if (r.CaseCharges != null && r.CaseCharges.Count() > 0)
                        {
                            // Reference numbers are compared lower-cased, so the comparison
                            // ignores letter case.
                            cCaseCharge ccr = r.CaseCharges
                                .Where(x => x.RefNumber.ToLower() == chargeRefNumber.ToLower())
                                .FirstOrDefault();
                            // As in the sibling methods, only a positive charge ID counts, and the
                            // loop ends at the first hit.
                            if (ccr != null && ccr.CaseChargeID > 0)
                            {
                                result = r;
                                break;
                            }
                        }
                    }
                }
            }
            else
            {
                throw new InvalidOperationException(
                    string.Format(
                        CultureInfo.InvariantCulture,
                        Resources.Messages.exception_InvalidStoreContext,
                        this.GetType().Name));
            }

            return result;
        }

        /// <summary>
        /// Gets Case by Citation Number
        /// </summary>
        /// <param name="citationNumber">Search criteria.</param>
        /// <returns>Object <see cref="cCase"/>.</returns>
        public cCase FindCaseByCitationNumber(string citationNumber)
        {
            var uow = this.UnitOfWork as IMainModuleUnitOfWork;

            cCase result = null;

            if (uow != null)
            {
                // First finds the citation by its exact number, then loads that citation's case by
                // ID. With several citations sharing the number, the first one returned decides
                // the case.
                var citation = uow.Citations
                    .Where(x => x.CitationNumber == citationNumber)
                    .FirstOrDefault();
                // A missing citation, or one whose CaseID is not positive, returns null without a
                // second query.
                if (citation != null && citation.CaseID > 0)
                {
                    // Loads only the case row; related collections and parties are not included.
                    result = uow.Cases
                        .Where(x => x.CaseID == citation.CaseID)
                        .FirstOrDefault();
                }
            }
            else
            {
                throw new InvalidOperationException(
                    string.Format(
                        CultureInfo.InvariantCulture,
                        Resources.Messages.exception_InvalidStoreContext,
                        this.GetType().Name));
            }

            return result;
        }

        /// <summary>
        /// Gets a court case by warrant number.
        /// </summary>
        /// <param name="warrantNumber">The warrant number to search for.</param>
        /// <returns>Case.</returns>
        public cCase FindCaseByWarrantNumber(string warrantNumber)
        {
            var uow = this.UnitOfWork as IMainModuleUnitOfWork;

            cCase result = null;

            if (uow != null)
            {
                cCaseProcessAction foundProcess = null;

                // The warrant number is looked up on case process actions, matching exactly; the
                // Select is an identity projection.
                foundProcess = uow.CaseProcessActions
                    .Where(cpa => cpa.WarrantNumber == warrantNumber)
                    .Select(pa => pa)
                    .FirstOrDefault();

                // If no process action has the warrant number, the method returns null without
                // querying cases.
                if (foundProcess != null)
                {
                    // The first matching process action's CaseID selects the case, which is loaded
                    // without includes.
                    result = uow.Cases
                    .Where(cc => cc.CaseID == foundProcess.CaseID)
                    .Select(c => c)
                    .FirstOrDefault();
                }
            }
            else
            {
                throw new InvalidOperationException(
                    string.Format(
                        CultureInfo.InvariantCulture,
                        Resources.Messages.exception_InvalidStoreContext,
                        this.GetType().Name));
            }

            return result;
        }

        /// <summary>
        /// Returns the arraignment judge Id for the case.
        /// </summary>
        /// <param name="caseId">Id of the case we are searching on.</param>
        /// <returns>Id of the arraignment judge.</returns>
        public int GetArraignmentJudgeIdForCase(int caseId)
        {
            var uow = this.UnitOfWork as IMainModuleUnitOfWork;

            if (uow != null)
            {
                // Takes the first value returned by the unit of work's
                // GetArraignmentJudgeIdForCase function and reads its Value. Unlike
                // SetGetNextDocketSequenceForDate, a missing result is not turned into a default
                // here. The case ID is passed without a range check.
                return uow.GetArraignmentJudgeIdForCase(caseId).FirstOrDefault().Value;
            }
            else
            {
                throw new InvalidOperationException(
                    string.Format(
                        CultureInfo.InvariantCulture,
                        Resources.Messages.exception_InvalidStoreContext,
                        this.GetType().Name));
            }
        }

        /// <summary>
        /// Returns id of the docket code.
        /// </summary>
        /// <param name="code">Docket Code string.</param>
        /// <returns>Id of DocketCode.</returns>
        public int GetDocketCodeIdForCode(string code)
        {
            var uow = this.UnitOfWork as IMainModuleUnitOfWork;

            if (uow != null)
            {
                // Docket codes are compared with ignoreCase set to true. If no code matches,
                // SingleOrDefault returns 0, the default int. If more than one code matches, it
                // throws.
                return uow.DocketCodes
                    .Where(cdc => string.Compare(cdc.DocketCode, code, true) == 0)
                    .Select(cdc => cdc.DocketCodeID)
                    .SingleOrDefault();
            }
            else
            {
                throw new InvalidOperationException(
                    string.Format(
                        CultureInfo.InvariantCulture,
                        Resources.Messages.exception_InvalidStoreContext,
                        this.GetType().Name));
            }
        }

        /// <summary>
        /// This procedure will update the docket sequence number on the case,
        /// also will add/update the item in the number lookup table,
        /// and finally will return the current docket number for the case.
        /// </summary>
        /// <param name="caseID">id of the case the number will be associated with.</param>
        /// <param name="docketDate">The date of the requesting docket.</param>
        /// <param name="caseDocketID">existing docket number to update the sequence number.</param>
        /// <returns>Integer value of the next docket number.</returns>
        public int SetGetNextDocketSequenceForDate(int caseID, DateTime docketDate, int caseDocketID)
        {
            var uow = this.UnitOfWork as IMainModuleUnitOfWork;

            if (uow != null)
            {
                // Passes the case ID, the date as a ToShortDateString string in the current
                // culture, and the docket ID to the unit of work function. GetValueOrDefault turns
                // a missing or null first result into 0.
                return uow.win_SetGetNextDocketSequenceNumberForCaseByDate_2_5(caseID, docketDate.ToShortDateString(), caseDocketID)
                    .Select(n => n)
                    .FirstOrDefault().GetValueOrDefault();
            }
            else
            {
                throw new InvalidOperationException(
                    string.Format(
                        CultureInfo.InvariantCulture,
                        Resources.Messages.exception_InvalidStoreContext,
                        this.GetType().Name));
            }
        }
    }
}
