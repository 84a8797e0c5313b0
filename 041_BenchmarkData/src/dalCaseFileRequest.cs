/*
 * Handles requests to check out stored case items, backed by rows in tblItemCheckout. Reads of
 * checkouts, storage items and requestor lists go through stored procedures and Utl mapping, while
 * DeleteRequest, SubmitRequest and IsStorageItemRequestedToParty send inline parameterized SQL
 * through NewSqlCommand. GetLocations and GetPriorities build id-to-description dictionaries for
 * selection lists. SubmitRequest inserts a request marked unprocessed, and DeleteRequest removes
 * only rows still in that state for the given item and target party, so processed checkouts are
 * not deleted. Both of these are DataService methods that forward to BenchmarkDataServiceClass
 * when the remote service is switched on.
 */
using System;
using System.Collections.Generic;
using System.Xml.Serialization;

using Benchmark.Core;
using Benchmark.Core.Database;
using Database = Benchmark.Core.Database; // the files name the command type as Database.dalCommand

namespace Benchmark.Data
{
	public class dalCaseFileRequest : baseDal, ICaseFileRequest
	{
        private const string sp_CaseItemCheckouts = "Web_GetCaseItemCheckouts";
        private const string sp_GetCaseItemCheckoutsByParty = "Web_GetCaseItemCheckoutsByParty";
		private const string sp_CaseStorageItemSQL = "Web_GetCaseStorageItemSQL";

        /// <summary>
        /// Lookup procedures read by GetLocations, GetPriorities and GetRequestors; none of them
        /// takes a parameter other than the requestor type.
        /// </summary>
        private const string sp_GetLocations = "Web_GetLocations";
        private const string sp_GetPriorities = "Web_GetPriorities";
        private const string sp_GetRequestors = "Web_GetRequestors";

		/// <summary>
		/// Connection, user and cache go to baseDal, which provides NewCommand, NewSqlCommand and
		/// the cache exposed below.
		/// </summary>
		public dalCaseFileRequest(ConnectionInfo connection, IUser user, ICache cache) : base(connection, user, cache) { }
		
        [DataService]
        public bool DeleteRequest(int storageItemID, int requestToPartyID, ref string errMsg)
        {
            if (DataServiceSettings.ShouldUseBenchmarkDataService())
            {
                var ds = new BenchmarkDataServiceClass(DataServiceSettings.BenchmarkDataServiceURL, _user);
                return ds.DeleteRequest(storageItemID, requestToPartyID, errMsg);
            }

            bool result = false;
            // Matches on item, target party and the unprocessed flag together, so a request that
            // has already been processed, or one aimed at another party, is left in place.
            string sql = "DELETE FROM tblItemCheckout WHERE StorageItemID = @StorageItemID AND RequestNotProcessed='True' AND RequestToPartyID = @RequestToPartyID";

            using (Database.dalCommand c = NewSqlCommand(sql))
            {
                c.NewParameter.Int32Parameter("@StorageItemID", storageItemID);
                c.NewParameter.Int32Parameter("@RequestToPartyID", requestToPartyID);

                // True when at least one row was removed; no match gives false rather than an
                // error.
                result = c.ExecuteNonQuery() > 0;
            }

            return result;
        }


        /// <summary>
        /// Lists checkouts by party through its own procedure; rows map to the same
        /// CourtCaseItemCheckout type that GetCaseItemCheckouts uses.
        /// </summary>
        public CourtCaseItemCheckouts GetCaseItemCheckoutsByParty(int partyId)
        {
            var rows = new CourtCaseItemCheckouts();

            using (Database.dalCommand c = NewCommand(sp_GetCaseItemCheckoutsByParty))
            {
                c.NewParameter.Int32Parameter("@Partyid", partyId);

                using (System.Data.Common.DbDataReader r = c.ExecuteReader())
                {
                    rows = Utl.ReaderToCoreObjectCollection<CourtCaseItemCheckouts, CourtCaseItemCheckout>(r, true);
                }
            }

            return rows;
        }

        public CourtCaseItemCheckouts GetCaseItemCheckouts(int storageId)
        {
            var rows = new CourtCaseItemCheckouts();

			using (Database.dalCommand c = NewCommand(sp_CaseItemCheckouts))
            {
                c.NewParameter.Int32Parameter("@StorageItemID", storageId);

                using (System.Data.Common.DbDataReader r = c.ExecuteReader())
                {
                    rows = Utl.ReaderToCoreObjectCollection<CourtCaseItemCheckouts, CourtCaseItemCheckout>(r, true);
                }
            }

            return rows;
        }

        public CourtCaseStorageItem GetCaseStorageItem(int storageItemID)
        {
            string sp = "Web_GetCaseStorageItem";

            using (Database.dalCommand c = NewCommand(sp))
            {
                c.NewParameter.Int32Parameter("@StorageItemID", storageItemID);

                using (System.Data.Common.DbDataReader r = c.ExecuteReader())
                {
                    // Returning inside both using blocks still disposes the reader and command
                    // before the object reaches the caller.
                    return Utl.ReaderToCoreObject<CourtCaseStorageItem>(r, true);
                }
            }
        }

        public CourtCaseStorageItems GetPendingCaseStorageItems(int partyId)
        {
            var rows = new CourtCaseStorageItems();
            // Selects storage items by party alone, with no case filter, unlike
            // GetCaseStorageItems below.
            var sp = "Web_GetCaseStorageItemsByPartyId";
            using (Database.dalCommand c = NewCommand(sp))
            {
                c.NewParameter.Int32Parameter("@PartyId", partyId);

                using (System.Data.Common.DbDataReader r = c.ExecuteReader())
                {
                    rows = Utl.ReaderToCoreObjectCollection<CourtCaseStorageItems, CourtCaseStorageItem>(r, true);
                }
            }
            return rows;
        }

		public CourtCaseStorageItems GetCaseStorageItems(int caseId, int partyId)
		{
			var rows = new CourtCaseStorageItems();
			string sp = "Web_GetCaseStorageItems";

			using (Database.dalCommand c = NewCommand(sp))
			{
				c.NewParameter.Int32Parameter("@CaseID", caseId);
				c.NewParameter.Int32Parameter("@PartyId", partyId);

				using (System.Data.Common.DbDataReader r = c.ExecuteReader())
				{
					rows = Utl.ReaderToCoreObjectCollection<CourtCaseStorageItems, CourtCaseStorageItem>(r, true);
				}
			}

			return rows;
		}


        /// <summary>
        /// caseId is a string here, unlike the integer in GetCaseStorageItems, and it is passed to
        /// the procedure exactly as given.
        /// </summary>
        public CourtCaseStorageItems GetCasesStorageItems(string caseId, int partyId)
        {
            var rows = new CourtCaseStorageItems();
			string sp = "Web_GetCasesStorageItems";

            using (Database.dalCommand c = NewCommand(sp))
            {
                c.NewParameter.StringParameter("@CaseID", caseId);
                c.NewParameter.Int32Parameter("@PartyId", partyId);

                using (System.Data.Common.DbDataReader r = c.ExecuteReader())
                {
                    rows = Utl.ReaderToCoreObjectCollection<CourtCaseStorageItems, CourtCaseStorageItem>(r, true);
                }
            }

            return rows;
        }


        public Dictionary<int, string> GetLocations()
        {

            var rows = new Dictionary<int, string>();

            using (Database.dalCommand c = NewCommand(sp_GetLocations))
            {
                using (System.Data.Common.DbDataReader r = c.ExecuteReader())
                {
                    while (r.Read())
                    {
                        // Dictionary.Add throws ArgumentException on a repeated StorageLocationID,
                        // which would abort the whole read.
                        rows.Add(Utl.ReadInt32(r, "StorageLocationID"), Utl.ReadString(r, "Description"));
                    }
                }
            }

            return rows;
        }

        public Dictionary<int, string> GetPriorities()
        {
            var rows = new Dictionary<int, string>();

            using (Database.dalCommand c = NewCommand(sp_GetPriorities))
            {
                using (System.Data.Common.DbDataReader r = c.ExecuteReader())
                {
                    while (r.Read())
                    {
                        // Any failure for a row, including a repeated Code, is swallowed and that
                        // row skipped, so the first row for a code wins and a bad row never stops
                        // the loop.
                        try
                        {
                            rows.Add(Utl.ReadInt32(r, "Code"), Utl.ReadString(r, "Description"));
                        }
                        catch { }
                    }
                }
            }

            return rows;
        }

        public Parties GetRequestors(int storageItemTypeID, int partyId)
        {

            var rows = new Parties();

			using (Database.dalCommand c = NewCommand(sp_GetRequestors))
            {
                // Only the item type is sent to the procedure; partyId is not bound.
                c.NewParameter.Int32Parameter("@StorageItemTypeID", storageItemTypeID);

               using (System.Data.Common.DbDataReader r = c.ExecuteReader())
                {
                    rows = Utl.ReaderToCoreObjectCollection<Parties, Party>(r, true);
                }
            }

            return rows;
        }

        public bool IsStorageItemRequestedToParty(int storageItemId, int partyId)
        {
            bool result = false;
            // Calls a scalar SQL function in one round trip and reads its single result as a bool.
            string sql = "SELECT dbo.fnIsStorageItemRequestedToParty(@StorageItemID, @PartyID)";

            using (Database.dalCommand c = NewSqlCommand(sql))
            {
                c.NewParameter.Int32Parameter("@StorageItemID", storageItemId);
                c.NewParameter.Int32Parameter("@PartyID", partyId);

                result = c.ExecuteScalarBool();
            }

            return result;
        }
        
        [DataService]
		public bool SubmitRequest(int storageItemID, int requestMadeByPartyID, int requestToPartyID, string requestToLocation, short requestPriority, bool loosePapers, string notes, ref string errMsg)
		{
            if (DataServiceSettings.ShouldUseBenchmarkDataService())
            {
                var ds = new BenchmarkDataServiceClass(DataServiceSettings.BenchmarkDataServiceURL, _user);
                return ds.SubmitRequest(storageItemID, requestMadeByPartyID, requestToPartyID, requestToLocation, requestPriority, loosePapers, notes, errMsg);
            }

            bool result = false;
            // Example: loosePapers true and notes "urgent" give "LOOSE PAPERS - urgent"; true with
            // empty notes gives "LOOSE PAPERS"; false leaves notes as they were.
            notes = (loosePapers ? "LOOSE PAPERS" + (string.IsNullOrEmpty(notes) ? "" : " - ") : "" ) + notes;
			// INSERT ... SELECT fills create and modify columns from the same parameters, and
			// zeroes the checkout/check-in party and clerk columns with an empty check-in
			// location, since nothing has been checked out yet.
			string sql = @"
                INSERT INTO tblitemcheckout
                            (storageitemid,
                             requesttopartyid,
                             requesttolocation,
                             requestpriority,
                             requestmadebypartyid,
                             requestdate,
                             requestnotprocessed,
                             createbyuserid,
                             createdate,
                             modifybyuserid,
                             modifydate,
                             checkoutbypartyid,
                             checkoutclerkid,
                             checkinbypartyid,
                             checkinclerkid,
                             checkinlocation,
                             COMMENT)
                SELECT @StorageItemID,
                       @RequestToPartyID,
                       @RequestToLocation,
                       @RequestPriority,
                       @RequestMadeByPartyID,
                       @RequestDate,
                       @RequestNotProcessed,
                       @CreateByUserID,
                       @CreateDate,
                       @CreateByUserID,
                       @CreateDate,
                       0,
                       0,
                       0,
                       0,
                       '',
                       @Notes";

            using (Database.dalCommand c = NewSqlCommand(sql))
            {
                // One timestamp read once, so RequestDate, CreateDate and ModifyDate all hold the
                // identical local time.
                DateTime now = DateTime.Now;
                c.NewParameter.Int32Parameter("@StorageItemID", storageItemID);
                c.NewParameter.Int32Parameter("@RequestToPartyID", requestToPartyID);
                c.NewParameter.StringParameter("@RequestToLocation", requestToLocation);
                // The short priority widens to Int32 without loss.
                c.NewParameter.Int32Parameter("@RequestPriority", requestPriority);
                c.NewParameter.Int32Parameter("@RequestMadeByPartyID", requestMadeByPartyID);
                c.NewParameter.DateTimeParameter("@RequestDate", now);
                // New requests start unprocessed, which is exactly the state DeleteRequest
                // requires before it will remove a row.
                c.NewParameter.BoolParameter("@RequestNotProcessed", true);
                // The requesting party id also fills the create and modify user columns; no
                // separate user id is taken.
                c.NewParameter.Int32Parameter("@CreateByUserID", requestMadeByPartyID);
                c.NewParameter.DateTimeParameter("@CreateDate", now);
                c.NewParameter.StringParameter("@Notes", notes);

                result = c.ExecuteNonQuery() > 0;
            }

            return result;
		}

        #region IDAL Implementation


		/// <summary>
		/// Explicit interface member, so the cache shows only through an IDAL reference and returns
		/// the one held by baseDal.
		/// </summary>
		ICache IDAL.Cache { get { return base.Cache; } }
		#endregion
    }
}
