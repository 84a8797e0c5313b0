/*
 * Reads and changes pending in-court documents, their signatures and the comments attached to
 * orders, by running stored procedures and one inline query through commands that baseDal builds.
 * Each method opens its own command, binds its parameters, and then either maps the reader rows
 * into a collection through Utl or returns whether any row was affected. Insert, update and delete
 * of order comments, and reject, sign and forward of pending documents, first ask
 * DataServiceSettings whether to hand the call to BenchmarkDataServiceClass. When it does, they
 * return that result without touching the database. UnSign, UnReject, the due-date override and
 * the follow-up flag always run their procedure directly.
 */
using System;
using Benchmark.Core;
using Benchmark.Core.Database;
using Benchmark.Data;
// using AppServices; (declared nowhere in the suite)

namespace Benchmark.Data
{
    /// <summary>
    /// Every method here builds and runs its work with one of the inherited helpers NewCommand,
    /// NewSqlCommand, Get or Exec.
    /// </summary>
    public class dalInCourt : baseDal, IInCourt, IDAL, IdalInCourtDataService
    {
        #region Strings

        /// <summary>
        /// These procedure names are passed to NewCommand or Get. Changing one switches which
        /// procedure runs, so the parameter names the matching method binds must suit the new
        /// procedure.
        /// </summary>
        private const string spDocuments = "Web_GetPendingDocuments_InCourt_2_7";
        private const string spRejectPendingDocument = "Web_RejectPendingDocument";
        private const string spSignPendingDocument = "Web_SignPendingDocument_2_7";
        private const string spUnSignPendingDocument = "Web_UnSignPendingDocument";
        private const string spUnRejectPendingDocument = "Web_UnRejectPendingDocument";
        private const string spGetOrderComments = "Web_GetOrderComments";
        private const string spInsertOrderComment = "Web_InsertOrderComment";
        private const string spUpdateOrderComment = "Web_UpdateOrderComment";
        private const string spDeleteOrderComment = "Web_DeleteOrderComment";
        private const string spOverridePendingDocumentDueDate = "Web_OverridePendingDocumentDueDate";
        private const string spSetFollowUpFlag = "Web_SetFollowUpFlag";
        private const string spGetCaseEmailDocumentDetails = "Web_GetCaseEmailDocumentDetails";
        private const string spGetOpenCaseEmailDocumentDetails = "Web_GetOpenCaseEmailDocumentDetails_2_7";
        private const string spForwardPendingDocument = "Web_ForwardPendingDocument";

        #endregion

        /// <summary>
        /// Hands connection, user and cache straight to baseDal. The _user field read by the
        /// data-service branches is not declared in this class, so it is inherited.
        /// </summary>
        public dalInCourt(ConnectionInfo connection, IUser user, Core.ICache cache)
            : base(connection, user, cache)
        {
        }

        /// <summary>
        /// Time of day is dropped from both bounds. A start earlier than SqlDateTime.MinValue (1
        /// January 1753) is raised to that value, because SQL datetime cannot hold earlier dates.
        /// For example, DateTime.MinValue (0001-01-01) is sent as 1753-01-01. partyID and
        /// currentPartyID travel as two separate parameters, both unchanged.
        /// </summary>
        public InCourtDocuments GetCompletedInCourtDocumentsByDateRange(DateTime start, DateTime end, string casenumber, int partyID, int currentPartyID)
        {
            return Get<InCourtDocuments, InCourtDocument>("Web_GetCompletedInCourtDocumentsByDateRange_2_7_1",
                new { PartyID = partyID, StartDate = ((start.Date <= System.Data.SqlTypes.SqlDateTime.MinValue.Value) ? System.Data.SqlTypes.SqlDateTime.MinValue.Value : start.Date), EndDate = (end.Date >= System.Data.SqlTypes.SqlDateTime.MaxValue.Value ? System.Data.SqlTypes.SqlDateTime.MaxValue.Value : end.Date), currentPartyId = currentPartyID, CaseNumber = casenumber });
        }

        /// <summary>
        /// Inline query for the party's stored signature bytes. If no row matches, the loop never
        /// runs and null is returned. If several rows match, each pass overwrites retVal, so the
        /// last row read wins.
        /// </summary>
        public byte[] GetSignatureForPartyId(int partyId)
        {
            byte[] retVal = null;

            using (dalCommand command = NewSqlCommand("SELECT SignatureFile FROM tblParty (NOLOCK) WHERE PartyID = @PartyID"))
            {
                command.NewParameter.Int32Parameter("@PartyID", partyId);

                using (var reader = command.ExecuteReader())
                {
                    while (reader.Read())
                    {
                        retVal = Utl.ReadBytes(reader, "SignatureFile");
                    }
                }
            }

            return retVal;
        }

        /// <summary>
        /// Maps the procedure's rows into an InCourtDocuments collection through Utl. The reader
        /// and then the command are disposed before retVal is returned.
        /// </summary>
        public InCourtDocuments GetSignedInCourtDocumentsByCaseId(int caseId)
        {
            InCourtDocuments retVal;

            string sqlCommand = "Web_GetSignedDocumentsForCase";

            using (dalCommand command = NewCommand(sqlCommand))
            {
                command.NewParameter.Int32Parameter("@CaseID", caseId);

                using (var reader = command.ExecuteReader())
                {
                    retVal = Utl.ReaderToCoreObjectCollection<InCourtDocuments, InCourtDocument>(reader, true);
                }
            }

            return retVal;
        }

        /// <summary>
        /// Pending documents for a user. The current party is sent separately as currentPartyId.
        /// </summary>
        public InCourtDocuments GetDocuments(int userId, int currentPartyID)
        {
            return Get<InCourtDocuments, InCourtDocument>(spDocuments, new { UserID = userId, currentPartyId = currentPartyID });
        }

        public OrderComments GetOrderComments(int id, bool isPackage, int partyId)
        {
            OrderComments retVal;

            using (var command = NewCommand(spGetOrderComments))
            {
                command.NewParameter.Int32Parameter(isPackage ? "@PackageCaseDocketId" : "@QuerySaveHeaderId", id);
                command.NewParameter.Int32Parameter("@PartyId", partyId);

                using (var reader = command.ExecuteReader())
                {
                    retVal = Utl.ReaderToCoreObjectCollection<OrderComments, OrderComment>(reader, true);
                }
            }

            return retVal;
        }

        /// <summary>
        /// When the data service is enabled, the call and its result are delegated and no command
        /// is built here. Otherwise the method returns true only when the insert reports at least
        /// one affected row.
        /// </summary>
        [System.DataService]
        public bool InsertOrderComment(int id, int partyId, string content, bool isPrivate, bool isPackage)
        {
            if(DataServiceSettings.ShouldUseBenchmarkDataService()){
                var service = new BenchmarkDataServiceClass(DataServiceSettings.BenchmarkDataServiceURL, this._user);
                return service.InsertOrderComment(id, partyId, content, isPrivate, isPackage);
            }

            // Original non-service code:
            using (var command = NewCommand(spInsertOrderComment))
            {
                // The key's parameter name is chosen exactly as in GetOrderComments:
                // @PackageCaseDocketId for packages, @QuerySaveHeaderId otherwise.
                command.NewParameter.Int32Parameter(isPackage ? "@PackageCaseDocketId" : "@QuerySaveHeaderId", id);
                command.NewParameter.Int32Parameter("@PartyId", partyId);
                command.NewParameter.StringParameter("@Content", content);
                command.NewParameter.BoolParameter("@IsPrivate", isPrivate);

                return command.ExecuteNonQuery() > 0;
            }
        }

        /// <summary>
        /// Identifies the comment by its own ID alone, with no party or package key. It follows the
        /// same service-or-database split as InsertOrderComment.
        /// </summary>
        [System.DataService]
        public bool UpdateOrderComment(int orderCommentId, string content, bool isPrivate)
        {
            if (DataServiceSettings.ShouldUseBenchmarkDataService())
            {
                var service = new BenchmarkDataServiceClass(DataServiceSettings.BenchmarkDataServiceURL, this._user);
                return service.UpdateOrderComment(orderCommentId, content, isPrivate);
            }

            //Orig non-service code:
            using (var command = NewCommand(spUpdateOrderComment))
            {
                command.NewParameter.Int32Parameter("@OrderCommentId", orderCommentId);
                command.NewParameter.StringParameter("@Content", content);
                command.NewParameter.BoolParameter("@IsPrivate", isPrivate);

                // A count of zero, for example when no comment has that ID, yields false rather
                // than an exception.
                return command.ExecuteNonQuery() > 0;
            }
        }

        /// <summary>
        /// Returns false when the command reports zero affected rows.
        /// </summary>
        [System.DataService]
        public bool DeleteOrderComment(int orderCommentId)
        {
            if (DataServiceSettings.ShouldUseBenchmarkDataService())
            {
                var service = new BenchmarkDataServiceClass(DataServiceSettings.BenchmarkDataServiceURL, this._user);
                return service.DeleteOrderComment(orderCommentId);
            }

            //Orig non-service code:
            using (var command = NewCommand(spDeleteOrderComment))
            {
                command.NewParameter.Int32Parameter("@OrderCommentId", orderCommentId);
                
                return command.ExecuteNonQuery() > 0;
            }
        }

        [System.DataService]
        public bool RejectPendingDocument(int qshId, int partyId, string rejectReason)
        {
            if (DataServiceSettings.ShouldUseBenchmarkDataService())
            {
                var service = new BenchmarkDataServiceClass(DataServiceSettings.BenchmarkDataServiceURL, this._user);
                return service.RejectPendingDocument(qshId, partyId, rejectReason);
            }

            using (var command = NewCommand(spRejectPendingDocument))
            {
                command.NewParameter.Int32Parameter("@QuerySaveHeaderID", qshId);
                command.NewParameter.Int32Parameter("@PartyId", partyId);
                command.NewParameter.StringParameter("@RejectedReason", rejectReason);

                return command.ExecuteNonQuery() > 0;
            }
        }

        /// <summary>
        /// The signature bytes are sent as-is in a binary parameter. The result is true only when
        /// at least one row is affected.
        /// </summary>
        [System.DataService]
        public bool SignPendingDocument(int qshId, int partyId, byte[] signature)
        {
            if (DataServiceSettings.ShouldUseBenchmarkDataService())
            {
                var service = new BenchmarkDataServiceClass(DataServiceSettings.BenchmarkDataServiceURL, this._user);
                return service.SignPendingDocument(qshId, partyId, signature);
            }

            using (var command = NewCommand(spSignPendingDocument))
            {
                command.NewParameter.Int32Parameter("@QuerySaveHeaderID", qshId);
                command.NewParameter.Int32Parameter("@PartyId", partyId);
                command.NewParameter.BinaryParameter("@Signature", signature);

                return command.ExecuteNonQuery() > 0;
            }
        }

        /// <summary>
        /// The database branch stores the outcome in retVal before returning. That outcome is the
        /// same as in the sibling methods: true when at least one row was affected.
        /// </summary>
        [System.DataService]
        public bool ForwardPendingDocument(int qshId, int senderId, int recipientId)
        {
            if (DataServiceSettings.ShouldUseBenchmarkDataService())
            {
                var service = new BenchmarkDataServiceClass(DataServiceSettings.BenchmarkDataServiceURL, this._user);
                return service.ForwardPendingDocument(qshId, senderId, recipientId);
            }

            // Starts false; it is only overwritten inside the using block.
            bool retVal = false;

            using (var command = NewCommand(spForwardPendingDocument))
            {
                // Sender and recipient are both party IDs, bound before the document key; the
                // names, not the order, tie them to the procedure.
                command.NewParameter.Int32Parameter("@SenderId", senderId);
                command.NewParameter.Int32Parameter("@RecipientId", recipientId);
                command.NewParameter.Int32Parameter("@QuerySaveHeaderID", qshId);

                retVal = command.ExecuteNonQuery() > 0;
            }
            return retVal;
        }

        /// <summary>
        /// Has no data-service branch, so it always runs its procedure against the database. It
        /// keys by documentID rather than by a query save header ID.
        /// </summary>
        [System.DataService]
        public bool UnSignPendingDocument(int documentID, int partyID)
        {
            using (var command = NewCommand(spUnSignPendingDocument))
            {
                command.NewParameter.Int32Parameter("@DocumentID", documentID);
                command.NewParameter.Int32Parameter("@PartyID", partyID);

                return command.ExecuteNonQuery() > 0;
            }
        }

        /// <summary>
        /// Same shape as UnSignPendingDocument: no service branch, keyed by documentID and partyID.
        /// </summary>
        [System.DataService]
        public bool UnRejectPendingDocument(int documentID, int partyID)
        {
            using (var command = NewCommand(spUnRejectPendingDocument))
            {
                command.NewParameter.Int32Parameter("@DocumentID", documentID);
                command.NewParameter.Int32Parameter("@PartyID", partyID);

                return command.ExecuteNonQuery() > 0;
            }
        }

        /// <summary>
        /// id and isPackage are sent as two separate parameters, so the procedure receives the flag
        /// itself instead of a switched parameter name.
        /// </summary>
        [System.DataService]
        public bool OverridePendingDocumentDueDate(int id, int partyId, System.DateTime newDate, bool isPackage)
        {
            using (var command = NewCommand(spOverridePendingDocumentDueDate))
            {
                command.NewParameter.Int32Parameter("@PartyID", partyId);
                command.NewParameter.Int32Parameter("@Id", id);
                // DateTime.MinValue, the default for an unset DateTime, means no new date, and
                // @NewDate is then left off the command entirely. Any later value is sent.
                if (newDate > System.DateTime.MinValue)
                {
                    command.NewParameter.DateTimeParameter("@NewDate", newDate);
                }
                command.NewParameter.BoolParameter("@IsPackage", isPackage);

                return command.ExecuteNonQuery() > 0;
            }
        }

        public bool SetReviewed(int id, int partyId, bool newVal, bool isPackage)
        {
            // The anonymous object's property names are taken from the argument names, so renaming
            // an argument renames the property that Exec receives.
            Exec("Web_SetReviewedFlag", new { id , partyId, newVal, isPackage });
            // Returns true whenever Exec completes without throwing; the affected-row count is not
            // checked.
            return true;
        }

        [System.DataService]
        public bool SetFollowUpFlag(int id, int partyId, bool? newVal, bool isPackage)
        {
            using (var command = NewCommand(spSetFollowUpFlag))
            {
                command.NewParameter.Int32Parameter("@PartyID", partyId);
                command.NewParameter.Int32Parameter("@Id", id);
                // The flag has three states. A null newVal is sent as an explicit null parameter
                // rather than being left off, which differs from how @NewDate is handled in
                // OverridePendingDocumentDueDate.
                if (newVal.HasValue)
                {
                    command.NewParameter.BoolParameter("@NewVal", newVal.Value);
                }
                else
                {
                    command.NewParameter.NullParameter("@NewVal");
                }
                command.NewParameter.BoolParameter("@IsPackage", isPackage);

                return command.ExecuteNonQuery() > 0;
            }
        }

        /// <summary>
        /// Email document details for one case. The empty collection created first is replaced by
        /// the mapped result.
        /// </summary>
        public CaseEmailDocumentDetails GetCaseEmailDocumentDetails(int caseID)
        {
            CaseEmailDocumentDetails retVal = new CaseEmailDocumentDetails();

            using (var command = NewCommand(spGetCaseEmailDocumentDetails))
            {
                command.NewParameter.Int32Parameter("@CaseID", caseID);

                using (var reader = command.ExecuteReader())
                {
                    retVal = Utl.ReaderToCoreObjectCollection<CaseEmailDocumentDetails, CaseEmailDocumentDetail>(reader, true);
                }
            }

            return retVal;
        }

        /// <summary>
        /// Only the date part of start and end is sent, with no range adjustment.
        /// </summary>
        public CaseEmailDocumentDetails GetOpenCaseEmailDocumentDetails(DateTime start, DateTime end, string casenumber, int partyID)
        {
            return Get<CaseEmailDocumentDetails, CaseEmailDocumentDetail>(spGetOpenCaseEmailDocumentDetails,
                new { PartyID = partyID, StartDate = (start.Date), EndDate = (end.Date), CaseNumber = casenumber });
        }

        /// <summary>
        /// Returns a single document mapped from the reader. Returning inside both using blocks
        /// still disposes the reader and then the command.
        /// </summary>
        public InCourtDocument GetInCourtDocumentByID(int inCourtId)
        {
            // Define the command
            using (var command = NewCommand("Web_GetPendingDocuments_InCourtByID"))
            {
                // Add the in-court ID parameter
                command.NewParameter.Int32Parameter("@InCourtID", inCourtId);
                // Read the document
                using (var reader = command.ExecuteReader())
                {

                    // Return the object
                    return Utl.ReaderToCoreObject<InCourtDocument>(reader, true);
                }
            }
        }
    }
}
