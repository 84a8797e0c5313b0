/*
 * Reads document rows through the main module unit of work, and asks the store to assign an image
 * path for a new document page. Single documents are fetched by id. Lists for an eRecord or a
 * docket entry come back as deferred queries that the caller can extend before they run.
 * GetImagePathForNewDocument passes its inputs to the SetImagePath store call and copies two
 * output parameters back into the caller's ref strings. Each method throws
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
using Benchmark.Domain.MainModule.Documents;
using Benchmark.Infrastructure.Data.MainModule.Resources;
using Benchmark.Infrastructure.Data.MainModule.UnitOfWork;
using FENRIZA.Infrastructure.CrossCutting.Logging;
using FENRIZA.Infrastructure.Data.Core;
using FENRIZA.Infrastructure.Data.Core.Extensions;

#endregion

namespace Benchmark.Infrastructure.Data.MainModule.Repositories
{
    /// <summary>
    /// For Benchmark.Domain.MainModule.Repositories IDocumentRepository implmentation
    /// </summary>
    public class DocumentRepository :
        Repository<cDocument>, IDocumentRepository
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
        public DocumentRepository(
            IMainModuleUnitOfWork unitOfWork,
            ITraceManager traceManager)
            : base(unitOfWork, traceManager)
        {
        }

        #endregion

        #region Properties
        #endregion

        #region Methods

        public cDocument GetByDocumentID( int documentId )
        {
            // Non-positive ids throw an ArgumentException carrying the text "id"; an unknown id
            // returns null.
            if (documentId <= 0)
            {
                throw new ArgumentException("id");
            }

            var uow = UnitOfWork as IMainModuleUnitOfWork;

            if (uow != null)
            {
                return uow.Documents.Where(d => d.DocumentID == documentId).SingleOrDefault();
            }

            string error = string.Format(
                CultureInfo.InvariantCulture,
                Messages.exception_InvalidStoreContext,
                GetType().Name);

            throw new InvalidOperationException(error);
        }

        public int GetImagePathForNewDocument(string sourceTableName, int sourceTableId, string imageAccessType, int documentId, string documentExtension, int pageNumber, ref string imageUnc, ref string fileName)
        {

            var uow = UnitOfWork as IMainModuleUnitOfWork;

            if (uow != null)
            {

                // Output parameters named ImageUNC and FileName receive the path and the file name
                // that the store call produces.
                ObjectParameter p2 = new ObjectParameter("ImageUNC", typeof(string));
                ObjectParameter p3 = new ObjectParameter("FileName", typeof(string));

                // SingleOrDefault enumerates the result, and that is what lets the Entity
                // Framework fill the output parameters. Reading p2 or p3 before this line would
                // find them unset.
                int? status = uow.SetImagePath(sourceTableName, sourceTableId, imageAccessType, documentId,
                    documentExtension, pageNumber, p2, p3).SingleOrDefault();


                // Results go back through the ref arguments. Their incoming values are not read
                // and are overwritten here.
                imageUnc = p2.Value.ToString();
                fileName = p3.Value.ToString();

                return status.Value;

            }

            string error = string.Format(
                CultureInfo.InvariantCulture,
                Messages.exception_InvalidStoreContext,
                GetType().Name);

            throw new InvalidOperationException(error);

        }

        public IQueryable<cDocument> DocumentsForErecord(int eRecordId)
        {
            if (eRecordId <= 0)
            {
                throw new ArgumentException("eRecordId");
            }

            var uow = UnitOfWork as IMainModuleUnitOfWork;

            if (uow != null)
            {
                // Ordering by DocumentSequence and then PageSequence keeps the pages of one
                // document together, in page order.
                return uow.Documents.Where(d => d.eRecordID == eRecordId).OrderBy(d => d.DocumentSequence).ThenBy(d => d.PageSequence);

            }

            string error = string.Format(
                CultureInfo.InvariantCulture,
                Messages.exception_InvalidStoreContext,
                GetType().Name);

            throw new InvalidOperationException(error);
        }

        public IQueryable<cDocument> DocumentsForDocketID(int DocketID)
        {
            // As with the eRecord query, a non-positive docket id throws before any query is
            // built.
            if (DocketID <= 0)
            {
                throw new ArgumentException("DocketID");
            }

            var uow = UnitOfWork as IMainModuleUnitOfWork;

            if (uow != null)
            {
                // Returns only documents whose SourceTableName is "tblCaseDocket" and whose
                // SourceTableID equals the docket id. Each document has its DocumentEndorsements
                // requested through Include, and no ordering is applied.
                return uow.Documents.Include(d => d.DocumentEndorsements).Where(d => d.SourceTableName == "tblCaseDocket" && d.SourceTableID == DocketID);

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
