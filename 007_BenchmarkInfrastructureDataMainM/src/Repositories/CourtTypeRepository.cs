/*
 * Reads court types and their party types, and hands out case sequence numbers, through the main
 * module unit of work. NextSequenceNumber first asks the store's GetSequenceNumber function for a
 * number. Only when that answer is zero or less does it take the current value from the court
 * type's cSequenceNumber row, raise the row by one and commit. Every method throws
 * InvalidOperationException, formatted from exception_InvalidStoreContext with the type name, when
 * UnitOfWork is not an IMainModuleUnitOfWork.
 */
#region

using System;
using System.Data.Entity.Core.Objects;
using System.Globalization;
using System.Linq;
using System.Linq.Expressions;
using Benchmark.Domain.MainModule.Entities;
using Benchmark.Domain.MainModule.CourtTypes;
using Benchmark.Infrastructure.Data.MainModule.Resources;
using Benchmark.Infrastructure.Data.MainModule.UnitOfWork;
using FENRIZA.Domain.Core;
using FENRIZA.Infrastructure.CrossCutting.Logging;
using FENRIZA.Infrastructure.Data.Core;
using System.Collections.Generic;


#endregion

namespace Benchmark.Infrastructure.Data.MainModule.Repositories
{
    /// <summary>
    /// For Benchmark.Domain.MainModule.Repositories CourtTypeRepository implmentation
    /// </summary>
    public class CourtTypeRepository :
        Repository<cCourtType>, ICourtTypeRepository
    {
        #region Constructors

        /// <summary>
        /// New instance with the specified <paramref name="unitOfWork" />.
        /// </summary>
        /// <remarks>
        /// Should only be called from within derived class constructors
        /// </remarks>
        /// <param name="unitOfWork">
        /// The unit of work that gives the repository the context for
        /// database access.
        /// </param>
        /// <param name="traceManager">
        /// The entLib wrapped tracing manager.
        /// </param>
        /// <exception cref="ArgumentNullException">
        /// Thrown if <paramref name="unitOfWork" /> is null.
        /// </exception>
        /// <exception cref="ArgumentException">
        /// Thrown if <paramref name="unitOfWork" /> does not
        /// implement <see cref="IMainModuleUnitOfWork" />.
        /// </exception>
        public CourtTypeRepository(
            IMainModuleUnitOfWork unitOfWork,
            ITraceManager traceManager)
            : base(unitOfWork, traceManager)
        {
        }

        #endregion

        #region Properties
        #endregion

        #region Methods

        /// <summary>
        /// Returns the CourtTypes set itself, so nothing is read until the caller enumerates it,
        /// and any filters the caller adds run in the database.
        /// </summary>
        public IQueryable<cCourtType> All()
        {
            var uow = UnitOfWork as IMainModuleUnitOfWork;

            if (uow != null)
            {
                return uow.CourtTypes;
            }

            string error = string.Format(
                CultureInfo.InvariantCulture,
                Messages.exception_InvalidStoreContext,
                GetType().Name);

            throw new InvalidOperationException(error);
        }

        public cCourtType ItemById(int id)
        {
            // Ids of zero or below throw ArgumentException; an unknown id returns null.
            if (id <= 0)
            {
                throw new ArgumentException("id");
            }

            var uow = UnitOfWork as IMainModuleUnitOfWork;

            if (uow != null)
            {
                return uow.CourtTypes.Where(ct => ct.CourtTypeID == id).SingleOrDefault();
            }

            string error = string.Format(
                CultureInfo.InvariantCulture,
                Messages.exception_InvalidStoreContext,
                GetType().Name);

            throw new InvalidOperationException(error);
        }

        /// <summary>
        /// Example: the store function gives 0 and the sequence row holds 41. This method then
        /// returns 41 and leaves 42 stored, so the next call that reaches the row gets 42.
        /// </summary>
        public int NextSequenceNumber(cCourtType courtType, DateTime caseOpenDate)
        {
            // SequenceNumberID is nullable. A null id compares false against 0, so it passes this
            // check and reaches the store as 0 through GetValueOrDefault.
            if (courtType == null || courtType.SequenceNumberID <= 0)
            {
                throw new ArgumentException("courtType");
            }

            // DateTime.MinValue, the value of an unset DateTime, is treated as a missing date.
            if (caseOpenDate == DateTime.MinValue)
            {
                throw new ArgumentException("caseOpenDate");
            }

            int sequenceNumber = GetSequenceNumber(courtType, caseOpenDate);

            // The store function's answer is used whenever it is positive; the counter row is
            // touched only when it is zero or less.
            if (sequenceNumber <= 0)
            {
                var uow = UnitOfWork as IMainModuleUnitOfWork;

                if (uow != null)
                {
                    try
                    {
                        // Loads the counter row for this court type's sequence. The increment made
                        // on this entity below is what CommitAndRefreshChanges saves.
                        cSequenceNumber seq = uow.SequenceNumbers
                            .Where(num => num.SequenceNumberID == courtType.SequenceNumberID)
                            .FirstOrDefault();

                        // The stored value is the number handed out; the row is then raised by one
                        // so that it holds the next number.
                        sequenceNumber = seq.SequenceNum.Value;
                        seq.SequenceNum += 1;

                        uow.CommitAndRefreshChanges();
                    }
                    catch (Exception ex)
                    {
                        throw ex;
                    }
                }
                else
                {
                    string error = string.Format(
                        CultureInfo.InvariantCulture,
                        Messages.exception_InvalidStoreContext,
                        GetType().Name);

                    throw new InvalidOperationException(error);
                }
            }

            return sequenceNumber;
        }

        private int GetSequenceNumber(cCourtType courtType, DateTime caseOpenDate)
        {
            int sequenceID = courtType.SequenceNumberID.GetValueOrDefault();

            //We assume that this sequence number existed before so we try to get the next number in its sequence.
            var uow = UnitOfWork as IMainModuleUnitOfWork;

            if (uow != null)
            {

                // Takes the Value of the first result that the store's GetSequenceNumber function
                // returns for this sequence id.
                return uow.GetSequenceNumber(sequenceID).FirstOrDefault().Value;
            }

            else
            {
                string error = string.Format(
                    CultureInfo.InvariantCulture,
                    Messages.exception_InvalidStoreContext,
                    GetType().Name);

                throw new InvalidOperationException(error);
            }
        }

        /// <summary>
        /// Looks for a sequence number held by a deleted case. It gathers every court type that
        /// shares this court type's sequence, then searches deleted cases of those types opened in
        /// the same year as caseOpenDate.
        /// </summary>
        private int GetDeletedSequenceNumber(cCourtType courtType, DateTime caseOpenDate)
        {
            var uow = UnitOfWork as IMainModuleUnitOfWork;


            int? sequenceNumber = 0;

            if (uow != null)
            {
                // AsParallel moves the query to in-memory PLINQ, so all court types are read and
                // then filtered on the client. ToList fixes the ids so that Contains below goes to
                // the database as a list of constants.
                var ids = uow.CourtTypes.AsParallel().Where(ct => ct.SequenceNumberID == courtType.SequenceNumberID).
                    Select(ct => ct.CourtTypeID).ToList();

                string cNumber;

                // Min over the case number strings picks the lowest in text order, so "10" comes
                // before "9". When no deleted case matches, the result is null.
                cNumber = uow.Cases.Where(c => c.CaseStatus == "DELETED"
                    && c.CourtTypeID != null
                    //need to filter out people creating multiple court types per year
                    && c.CaseOpenYear == caseOpenDate.Year
                    && ids.Contains((int)c.CourtTypeID)).
                    OrderBy(c => c.CaseNumber).Select(c => c.CaseNumber).Min();

                // A null, empty or whitespace-only case number counts as no deleted case and
                // returns 0.
                if ((!string.IsNullOrEmpty(cNumber)) && (!string.IsNullOrWhiteSpace(cNumber)))
                {

                    // Reads the sequence number stored on the case with that lowest case number. A
                    // null or negative value falls through to return 0.
                    sequenceNumber = uow.Cases.Where(c => c.CaseNumber == cNumber).Select(c => c.CaseSequenceNumber).FirstOrDefault();

                    if (sequenceNumber.HasValue && sequenceNumber >= 0) return sequenceNumber.Value;
                }


                else return 0;



                return 0;
            }
            else
            {
                string error = string.Format(
                    CultureInfo.InvariantCulture,
                    Messages.exception_InvalidStoreContext,
                    GetType().Name);

                throw new InvalidOperationException(error);
            }

        }

        public cCourtType ItemByCourtTypeCode(string courtTypeCode)
        {
            if (string.IsNullOrEmpty(courtTypeCode) || string.IsNullOrWhiteSpace(courtTypeCode))
            {
                throw new ArgumentException("courtTypeCode");
            }

            var uow = UnitOfWork as IMainModuleUnitOfWork;

            if (uow != null)
            {
                // Both sides are trimmed and lowercased, so " ABC " matches a stored "abc".
                // SingleOrDefault throws if two stored codes reduce to the same text.
                return uow.CourtTypes.
                    Where(ct => ct.CourtTypeCode.Trim().ToLower() == courtTypeCode.Trim().ToLower()).
                    SingleOrDefault();
            }

            string error = string.Format(
                CultureInfo.InvariantCulture,
                Messages.exception_InvalidStoreContext,
                GetType().Name);

            throw new InvalidOperationException(error);
        }

        public cCasePartyType GetCasePartyTypeForCourtTypeIdAndSpecialUseCode(int courtTypeID, int specialUseCode)
        {
            var uow = UnitOfWork as IMainModuleUnitOfWork;

            if (uow != null)
            {
                // Several party types can share a court type and special use code. Ordering by
                // PresentationOrder makes the lowest-ordered one the result, and null comes back
                // when none match.
                return uow.CasePartyTypes.
                        Where(cpt => cpt.CourtTypeID == courtTypeID && cpt.SpecialUseCode == specialUseCode).
                        OrderBy(cpt => cpt.PresentationOrder).FirstOrDefault();
            }

            string error = string.Format(
                CultureInfo.InvariantCulture,
                Messages.exception_InvalidStoreContext,
                GetType().Name);

            throw new InvalidOperationException(error);
        }

        #endregion
    }
}
