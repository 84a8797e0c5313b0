/*
 * Loads and saves document annotations through stored procedures called with Dapper. The calls run
 * on the connection of a command made by the base class. Reads return the annotations for a
 * package or a template, filtered by party id and wrapped in a DocumentAnnotations collection. The
 * update method sends each annotation in its own procedure call.
 */
namespace Benchmark.Data
{
    using System.Data;
    using System.Data.SqlClient;
    using System.Data.SqlTypes;
    using System.Collections.Generic;
    using Benchmark.Core;
    using Benchmark.Core.Database;
    // using Benchmark.Core.Exceptions; (declared nowhere in the suite)
    using Benchmark.Core.Entities;
    using FENRIZA.AppServices.Utility;
    using Dapper; // was FENRIZA.Shared.Dapper, the vendored copy of the Dapper package

    public class dalDocumentAnnotation : baseDal, Core.IDocumentAnnotation, Core.IDAL
    {
        #region Private fields
        
        /// <summary>
        /// Holds the query data class passed to the constructor, typed by its IQuery interface.
        /// </summary>
        private Core.IQuery _queryRep;
        
        #endregion


        public dalDocumentAnnotation(Core.ConnectionInfo connection, Core.IUser user, Core.ICache cache, dalQuery queryRep)
            : base(connection, user, cache)
        {
            this._queryRep = queryRep;
        }

        public DocumentAnnotations GetDocumentAnnotationForPackage(int id, int partyId)
        {
            // The empty procedure name is never executed; the command only supplies cmd.Connection
            // for Dapper's Query extension. Dapper's default buffered read loads every row before
            // the using block disposes the command.
            using (var cmd = NewCommand(""))
            {
                return new DocumentAnnotations(cmd.Connection.Query<DocumentAnnotation>("Web_GetDocumentAnnotationsForPackage", new { id, partyId }, commandType: CommandType.StoredProcedure));
            }
        }

        public DocumentAnnotations GetDocumentAnnotationForTemplate(int id, int partyId)
        {
            using (var cmd = NewCommand(""))
            {
                return new DocumentAnnotations(cmd.Connection.Query<DocumentAnnotation>("Web_GetDocumentAnnotationsForTemplate", new { id, partyId }, commandType: CommandType.StoredProcedure));
            }
        }

        public void UpdateDocumentAnnotations(List<DocumentAnnotation> annotations, int partyId)
        {
            // An empty list issues no calls. Each annotation gets its own command and call, so an
            // exception partway through leaves the earlier calls already executed.
            foreach (var annotation in annotations)
            {
                using (var cmd = NewCommand(""))
                {
                    cmd.Connection.Execute("Web_UpdateDocumentAnnotation",
                        new
                        {
                            DocumentAnnotationId = annotation.DocumentAnnotationId,
                            PackageCaseDocketId = annotation.PackageCaseDocketId,
                            QuerySaveHeaderId = annotation.QuerySaveHeaderId,
                            AnnotationImage = annotation.AnnotationImage,
                            Annotations = annotation.Annotations,
                            PartyId = annotation.PartyID == 0 ? partyId : annotation.PartyID,
                            Page = annotation.Page,
                            LoggedInPartyId = partyId
                        }, commandType: CommandType.StoredProcedure);
                }
            }
        }

        ICache IDAL.Cache
        {
            get { return Cache; }
        }
    }
}
