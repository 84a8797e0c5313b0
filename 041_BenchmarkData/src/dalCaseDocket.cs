/*
 * Reads and writes case docket data: the docket itself, its signed and unsigned documents, party
 * access checks, view-on-request entries, and the email-document and document-service records tied
 * to a case. Most methods open a stored procedure through the inherited NewCommand, bind
 * parameters, run it, and map reader rows to core objects with Utl. Methods marked DataService
 * first ask DataServiceSettings whether the remote data service is in use; if it is, they forward
 * the call to a BenchmarkDataServiceClass built with the service URL and current user and skip the
 * local database. Insert and update methods hand back the item they were given, with any new key
 * written onto it locally. The class keeps no state of its own beyond what baseDal holds.
 */
using System;
using System.Linq;

using Benchmark.Core;
using Benchmark.Core.Database;
using Database = Benchmark.Core.Database; // the files name the command type as Database.dalCommand

namespace Benchmark.Data
{
    public class dalCaseDocket : baseDal, ICaseDocket
    {
        /// <summary>
        /// Procedure names used by the methods below; GetCaseDocket, GetCaseDocketPartyAccess and
        /// InsertCaseEmail name their procedures inline instead.
        /// </summary>
        private const string spDocumentsForCaseDocket = "Web_DocumentsForCaseDocket";
		private const string spSignedDocumentsForCaseDocket = "Web_SignedDocumentsForCaseDocket";

		private const string spGetDocketIDFromDocumentID = "Web_GetDocketIDByDocumentID";

        private const string spInsertCaseDocumentService = "Web_InsertCaseDocumentService";
        private const string spUpdateCaseDocumentService = "Web_UpdateCaseDocumentService";

        private const string spInsertCaseEmailDocument = "Web_InsertCaseEmailDocument";
        private const string spUpdateCaseEmailDocument = "Web_UpdateCaseEmailDocument";
        private const string spGetCaseEmailDocument = "Web_GetCaseEmailDocument";
        
        private const string spGetCaseDocumentService = "Web_GetCaseDocumentService";

        private const string spInsertViewOnRequest = "Web_InsertViewOnRequest";
        private const string spUpdateVORStatus = "Web_UpdateVORStatus";
		/// <summary>
		/// Connection, user and cache go to baseDal, which supplies NewCommand, Get, User and Cache
		/// to every method here.
		/// </summary>
		public dalCaseDocket(ConnectionInfo connection, IUser user, ICache cache) : base(connection, user, cache) { }

        /// <summary>
        /// The argument order (party first, docket second) is the reverse of the binding order
        /// below, so callers must not swap them; the procedure's single scalar result is read as a
        /// bool.
        /// </summary>
        public bool GetCaseDocketPartyAccess(int partyid, int id)
        {
            using (Database.dalCommand c = NewCommand("Web_GetCaseDocketPartyAccess"))
            {
                c.NewParameter.Int32Parameter("@CaseDocketId", id);
                c.NewParameter.Int32Parameter("@PartyId", partyid);
                return c.ExecuteScalarBool();
            }
        }

        /// <summary>
        /// Retrieves an element by ID
        /// </summary>
        public CourtCaseDocket GetCaseDocket(int id, bool getData, bool original, int caseId = 0)
        {
            // The empty instance is only a starting value; it is replaced by whatever the reader
            // mapping returns.
            var row = new CourtCaseDocket();
            using (Database.dalCommand c = NewCommand("Web_GetCaseDocket_2_9"))
            {
                c.NewParameter.Int32Parameter("@CaseDocketId", id);
                // The party comes from the current user held by baseDal, not from an argument, so
                // two users asking for the same docket id send different parameters.
                c.NewParameter.Int32Parameter("@PartyId", User.PartyId);
                using (System.Data.Common.DbDataReader r = c.ExecuteReader())
                {
                    row = Utl.ReaderToCoreObject<CourtCaseDocket>(r, true);
                }
            }
            return row;
        }

        /// <summary>
        /// Retrieves CaseDocumentData
        /// </summary>
        public CaseDocketDocuments GetDocuments(int id)
        {
            // Same shape as GetSignedDocuments; only the procedure differs, so both return the
            // same collection type.
            var rows = new CaseDocketDocuments();
            using (Database.dalCommand c = NewCommand(spDocumentsForCaseDocket))
            {
                c.NewParameter.Int32Parameter("@CaseDocketId", id);
                using (System.Data.Common.DbDataReader r = c.ExecuteReader())
                {
                    rows = Utl.ReaderToCoreObjectCollection<CaseDocketDocuments, CaseDocketDocument>(r, true);
                }
            }
            return rows;
        }

		public CaseDocumentService GetCaseDocumentService(int id)
		{
			using (Database.dalCommand c = NewCommand(spGetCaseDocumentService))
			{
				c.NewParameter.Int32Parameter("@CaseDocumentServiceID", id);
				using (System.Data.Common.DbDataReader r = c.ExecuteReader())
				{
					// Returning inside both using blocks still disposes the reader and then the
					// command before the value reaches the caller.
					return Utl.ReaderToCoreObject<CaseDocumentService>(r, true);
				}
			}
		}

		public CaseEmailDocument GetCaseEmailDocument(int id)
		{
			using (Database.dalCommand c = NewCommand(spGetCaseEmailDocument))
			{
				c.NewParameter.Int32Parameter("@CaseEmailDocumentID", id);
				using (System.Data.Common.DbDataReader r = c.ExecuteReader())
				{
					return Utl.ReaderToCoreObject<CaseEmailDocument>(r, true);
				}
			}
		}

        /// <summary>
        /// Retrieves SignedCaseDocumentData
        /// </summary>
        public CaseDocketDocuments GetSignedDocuments(int id)
        {
            // Reads through the signed-documents procedure but maps rows into the same
            // CaseDocketDocuments type as GetDocuments.
            var rows = new CaseDocketDocuments();

                using (Database.dalCommand c = NewCommand(spSignedDocumentsForCaseDocket))
                {
                    c.NewParameter.Int32Parameter("@CaseDocketId", id);
                    using (System.Data.Common.DbDataReader r = c.ExecuteReader())
                    {
                        rows = Utl.ReaderToCoreObjectCollection<CaseDocketDocuments, CaseDocketDocument>(r, true);
                    }
                }

            return rows;
        }

        public int GetDocketIDFromDocumentID(int documentID)
        {
            // The 0 is only an initial value; the result is whatever ExecuteScalarInt yields for
            // the procedure's scalar.
            int id = 0;
            using (Database.dalCommand c = NewCommand(spGetDocketIDFromDocumentID))
            {
                c.NewParameter.Int32Parameter("@DocumentID", documentID);
                id = c.ExecuteScalarInt();
            }
            return id;
        }


        #region ViewOnRequest

        /// <summary>
        /// On the remote path the local VOR status is set to 1 only after the service call returns,
        /// so a throwing service call leaves the status unchanged; the local path inserts the
        /// request and does not touch the status.
        /// </summary>
        [DataService]
        public void ViewOnRequest(int caseDocketID, string email, int requestorPartyID, string ipAddress)
        {
            if (DataServiceSettings.ShouldUseBenchmarkDataService())
            {
                var ds = new BenchmarkDataServiceClass(DataServiceSettings.BenchmarkDataServiceURL, _user);
                ds.ViewOnRequest(caseDocketID, email, requestorPartyID, ipAddress);
                UpdateVORStatus(caseDocketID, 1);
                return;
            }

            using (Database.dalCommand c = NewCommand(spInsertViewOnRequest))
            {
                c.NewParameter.Int32Parameter("@CaseDocketID", caseDocketID);
                c.NewParameter.Int32Parameter("@RequestorPartyID", requestorPartyID);
                c.NewParameter.StringParameter("@Email", email);
                c.NewParameter.StringParameter("@IPAddress", ipAddress);
                c.ExecuteNonQuery();
            }
        }

        /// <summary>
        /// The status value is passed through as given; the only caller in this file passes 1 after
        /// a remote view-on-request.
        /// </summary>
        public void UpdateVORStatus(int caseDocketID, int status)
        {
            using (Database.dalCommand c = NewCommand(spUpdateVORStatus))
            {
                c.NewParameter.Int32Parameter("@CaseDocketID", caseDocketID);
                c.NewParameter.Int32Parameter("@VORStatus", status);
                c.ExecuteNonQuery();
            }
        }
        #endregion

        #region inserts and updates

		public int InsertCaseEmail(string subject, string body, string from, int caseid)
		{
			// Unlike the other methods, values travel as an anonymous object through the inherited
			// Get; the party comes from the current user, and the integer the procedure returns is
			// handed back.
			return Get<int>("Web_InsertCaseEmail", new { subject, body, from, caseid, User.PartyId });
		}

        /// <summary>
        /// Has no DataService branch, so it always writes to the local database, and it mutates and
        /// returns the same instance it received.
        /// </summary>
        public CaseEmailDocument InsertCaseEmailDocument(CaseEmailDocument item)
        {
            {
                using (Database.dalCommand c = NewCommand(spInsertCaseEmailDocument))
                {
                    c.NewParameter.Int32Parameter("@CaseID", item.CaseID);
                    c.NewParameter.Int32Parameter("@CaseDocketID", item.CaseDocketID);
                    c.NewParameter.StringParameter("@DocumentName", item.DocumentName);
                    c.NewParameter.StringParameter("@DocumentPath", item.DocumentPath);
                    c.NewParameter.Int32Parameter("@CreateByUserID", item.CreateByUserID);
                    
                    c.NewParameter.Int32Parameter("@caseemailid", item.CaseEmailID);
                    c.NewParameter.BoolParameter("@IsServiceable", item.IsServiceable);
                    c.NewParameter.Int32Parameter("@documenttemplateid", item.DocumenTemplateId);
                    
                    // The output parameter must be registered before execution; its value is only
                    // available after ExecuteNonQuery, which is why the key is read afterwards.
                    c.NewParameter.Int32OutParameter("@CaseEmailDocumentID");
                    c.ExecuteNonQuery();

					//set the generated key
                    item.CaseEmailDocumentID = c.Output.GetOutInt32("@CaseEmailDocumentID");
                }
                return item;
            }
        }


        /// <summary>
        /// The remote path returns whatever object the service returns; only the local path assigns
        /// CaseDocumentServiceID itself.
        /// </summary>
        [DataService]
        public CaseDocumentService InsertCaseDocumentService(CaseDocumentService item)
        {
            if (DataServiceSettings.ShouldUseBenchmarkDataService())
            {
                var ds = new BenchmarkDataServiceClass(DataServiceSettings.BenchmarkDataServiceURL, _user);
                return ds.InsertCaseDocumentService(item);
            }

            {
                using (Database.dalCommand c = NewCommand(spInsertCaseDocumentService))
                {
                    c.NewParameter.Int32Parameter("@CaseEmailDocumentID", item.CaseEmailDocumentID);
                    c.NewParameter.DateTimeParameter("@ServiceEmailSentDate", item.ServiceEmailSentDate);
                    c.NewParameter.Int32Parameter("@PartyID", item.PartyID);
                    c.NewParameter.StringParameter("@ToEmail", item.ToEmail);
                    c.NewParameter.Int32Parameter("@caseemailid", item.CaseEmailID);
                    // The new key is the procedure's scalar result, written onto the item so the
                    // caller sees it on the returned object.
                    item.CaseDocumentServiceID = c.ExecuteScalarInt();
                }
                return item;
            }

        }


        /// <summary>
        /// Updates the service completed date of a case document service.
        /// </summary>
        [DataService]
        public CaseDocumentService UpdateCaseDocumentService(CaseDocumentService item)
        {
            if (DataServiceSettings.ShouldUseBenchmarkDataService())
            {
                var ds = new BenchmarkDataServiceClass(DataServiceSettings.BenchmarkDataServiceURL, _user);
                return ds.UpdateCaseDocumentService(item);
            }

			{
				using (Database.dalCommand c = NewCommand(spUpdateCaseDocumentService))
				{
					c.NewParameter.Int32Parameter("@CaseDocumentServiceID", item.CaseDocumentServiceID);
					// The explicit cast fails on a null value, so ServiceCompletedDate must be set
					// before calling, or the method throws before the command runs.
					c.NewParameter.DateTimeParameter("@ServiceCompletedDate", (DateTime)item.ServiceCompletedDate);
					c.ExecuteNonQuery();
				}
			}

            // The item comes back unchanged on the local path; nothing from the database is read
            // back.
            return item;
        }

        /// <summary>
        /// Update caseemaildocument. 
        /// It will be used for updating casedocumentid and caseid in caseemailDocument table
        /// </summary>
        [DataService]
        public CaseEmailDocument UpdateCaseEmailDocument(CaseEmailDocument item)
        {
            if (DataServiceSettings.ShouldUseBenchmarkDataService())
            {
                var ds = new BenchmarkDataServiceClass(DataServiceSettings.BenchmarkDataServiceURL, _user);
                return ds.UpdateCaseEmailDocument(item);
            }

			{
				using (Database.dalCommand c = NewCommand(spUpdateCaseEmailDocument))
				{
					// Only these seven fields are sent; other properties on the item, such as
					// CreateByUserID or IsServiceable, are not written by this update.
					c.NewParameter.Int32Parameter("@CaseEmailDocumentID", item.CaseEmailDocumentID);
					c.NewParameter.DateTimeParameter("@ModifyDate", item.ModifyDate);
					c.NewParameter.Int32Parameter("@ModifyByUserID", item.ModifyByUserID);
					c.NewParameter.Int32Parameter("@CaseID", item.CaseID);
					c.NewParameter.Int32Parameter("@CaseDocketID", item.CaseDocketID);
					c.NewParameter.StringParameter("@DocumentName", item.DocumentName);
					c.NewParameter.StringParameter("@DocumentPath", item.DocumentPath);
					c.ExecuteNonQuery();
				}
			}
            return item;
        }
        
        #endregion

        #region IDAL Implementation


        /// <summary>
        /// Explicit interface implementation, so the cache is visible only through an IDAL
        /// reference and simply returns the one held by baseDal.
        /// </summary>
        ICache IDAL.Cache { get { return base.Cache; } }
        #endregion
    }
}
