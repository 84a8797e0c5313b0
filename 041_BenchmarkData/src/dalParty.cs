/*
 * Reads and writes party records for the web layer. Single-party, case-party and search-term
 * lookups run the stored procedures named in the SQL region. The overloads that take case search
 * results instead build SELECT text with an IN list of case ids. Every reader is mapped to typed
 * objects through Utl.ReaderToCoreObject or Utl.ReaderToCoreObjectCollection. Methods marked
 * DataService first ask DataServiceSettings.ShouldUseBenchmarkDataService and, when it says so,
 * pass the call unchanged to a BenchmarkDataServiceClass built from the configured URL and the
 * current user, skipping the local database code.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using Benchmark.Core;
using System.Data.Common;
using Benchmark.Core.Database;
using FENRIZA.Court.Business;
using System.Windows.Forms;

namespace Benchmark.Data
{
    /// <summary>
    /// Command creation (NewCommand for procedures, NewSqlCommand for SQL text), the current user
    /// in _user, the connection in _conn and the cache all come from baseDal. Each method opens its
    /// own command in a using block, so nothing is kept between calls.
    /// </summary>
    public class dalParty : baseDal, IParty, IDAL, IdalPartyDataService
    {
        #region SQL
		/// <summary>
		/// Procedure names passed to NewCommand. The case-party email methods further down pass
		/// their procedure names inline instead.
		/// </summary>
		private const string spPartiesByType = "Web_PartiesByPrimaryPartyType";
		private const string spParty = "Web_LoadParty";
        private const string spGetCasePartyAdditionalAttributes = "Web_GetCasePartyAttributesForCaseParty";
		private const string spEditPartyAddress = "Web_EditPartyAddress";
		private const string spPartyAddresses = "Web_AddressesForParty";
		private const string spPartyCharges = "Web_CaseChargesForParty";
		private const string spPartyEvents = "Web_GetCaseEventsForParty";
		private const string spPartyFees = "Web_GetCaseFeesForParty";
		private const string spPartyImages = "Web_GetImagesForParty";
		private const string spPartyNames = "Web_NamesForParty";
		private const string spCanEditPartyCalendars = "Web_CanEditPartyCalendars";
        private const string spAllPartyEmails = "Web_GetPartyEmails_2_7";
		private const string spGetForwardingList = "Web_GetForwardingListByPartyID";
        private const string spRegister = "Web_Register";
        private const string spActivateRegistration = "Web_ActivateRegistration";
        private const string spGetPartyQueueList = "Web_GetPartyQueueListByPartyID";
		#endregion
		
		#region Constructor
		/// <summary>
		/// Adds no state of its own; connection, user and cache are handed straight to baseDal.
		/// </summary>
		public dalParty(
			Benchmark.Core.ConnectionInfo connection,
			IUser user,
            ICache cache
			)
			:base(
			connection,
			user,
            cache)
		{  }
		#endregion

		#region PartyCaseCharges
		/// <summary>
		/// Charges for every case of one party, read from Web_CaseChargesForParty and mapped row by
		/// row to PartyCaseCharge items.
		/// </summary>
		public PartyCaseCharges GetCaseCharges(int id)
		{
            var result = new PartyCaseCharges();

			using(dalCommand command = NewCommand(spPartyCharges))
			{
				command.NewParameter.Int32Parameter("@PartyId", id);
				using (DbDataReader reader = command.ExecuteReader())
				{
					result = 
						Utl.ReaderToCoreObjectCollection<PartyCaseCharges, PartyCaseCharge>(reader, true);
				}
			}
            return result;
		}

        /// <summary>
        /// Same result shape as the party-id overload, but for an explicit set of cases. An empty
        /// sequence returns an empty collection without touching the database. The sequence is
        /// enumerated twice, once by Count() and once by Select.
        /// </summary>
        public PartyCaseCharges GetCaseCharges(IEnumerable<CaseSearchResult> cases)
        {
            var charges = new PartyCaseCharges();

            if (cases.Count() > 0)
            {
                // The CASE picks the statute text from the first positive id in the order court,
                // prosecutor, initial, and falls back to 'N/A'. A null ProsecutorSequenceNumber
                // counts as 1. The LEFT JOIN to tblLookup yields '' when no CourtActionTaken code
                // matches.
                string sql = "SELECT cc.CaseId, c.CaseNumber,ISNULL(cc.ProsecutorSequenceNumber, 1) as ChargeCount, CASE"
                    + "\tWHEN cc.CourtStatuteID > 0 "
                    + "\t THEN ( SELECT StatuteLongDescription + ' (' + StatuteNumber + ') ' FROM tblStatute WITH(NOLOCK) WHERE StatuteID = cc.CourtStatuteID )"                
                    + "\t\t WHEN ProsecutorStatuteID > 0 THEN ("
                    + "\tSELECT StatuteLongDescription + ' (' + StatuteNumber + ') ' FROM tblStatute WITH(NOLOCK) WHERE StatuteID = cc.ProsecutorStatuteID"
                    + "\t)\t WHEN InitialStatuteID > 0 THEN ( SELECT StatuteLongDescription + ' (' + StatuteNumber + ') ' FROM tblStatute WITH(NOLOCK) WHERE StatuteID = cc.InitialStatuteID )"
                    + "\tELSE 'N/A' END as CurrentPhaseStatuteDescription "
                    + " , ISNULL(lk.Description, '') as CourtActionTakenDescription "
                    + "FROM tblCase c WITH(NOLOCK) "
                    + "INNER JOIN tblCaseCharge cc WITH(NOLOCK) "
                    + "ON c.CaseId = cc.CaseId "
                    + "LEFT OUTER JOIN tblLookup lk WITH(NOLOCK) "
                    + "ON cc.CourtActionTaken = lk.Code "
                    + "AND lk.LookupGroup = 'CourtActionTaken' "
                    + " WHERE c.CaseId IN (";

                // Joins the case ids with commas, using the builder's length to tell the first id
                // from later ones. For ids 12, 40 and 7 the text is "12,40,7", giving "IN
                // (12,40,7)". Repeated ids are kept as they are.
                var ids = new StringBuilder();

                foreach (int id in cases.Select(x => x.CaseId))
                {
                    if (ids.ToString().Length > 0)
                    {
                        ids.Append(",");
                    }
                    ids.Append(id.ToString());
                }

                sql += ids.ToString();
                // The closing parenthesis ends the IN list. The ORDER BY keeps each case's charges
                // together and in sequence order.
                sql += ") ORDER By CaseNumber, ChargeCount";
                
                // NewSqlCommand runs the built text directly rather than a stored procedure.
                using (var command = NewSqlCommand(sql))
                {
                    using (DbDataReader reader = command.ExecuteReader())
                    {
                        charges = Utl.ReaderToCoreObjectCollection
                            <PartyCaseCharges, PartyCaseCharge>(reader, true);
                    }
                }
            }

			return charges;
		}
		#endregion

		#region PartyCaseEvents
		/// <summary>
		/// Events for every case of one party, mapped row by row to PartyCaseEvent items.
		/// </summary>
		public PartyCaseEvents GetCaseEvents(int id)
		{
			var result = new PartyCaseEvents();

			using(dalCommand command = NewCommand(spPartyEvents))
			{
				command.NewParameter.Int32Parameter("@PartyId", id);
				using (DbDataReader reader = command.ExecuteReader())
				{
					result = 
						Utl.ReaderToCoreObjectCollection<PartyCaseEvents, PartyCaseEvent>(reader, true);
				}
			}
			
			return result;
		}

        /// <summary>
        /// An empty case list returns an empty collection without a query. Otherwise the ids go
        /// into an IN list the same way as in GetCaseCharges.
        /// </summary>
        public PartyCaseEvents GetCaseEvents(IEnumerable<CaseSearchResult> cases)
        {
            var events = new PartyCaseEvents();

            if (cases.Count() > 0)
            {
                // Event details come from view_CaseEvent. tblCase is joined only to filter by id
                // and to supply CaseNumber.
                string sql = "SELECT v.CaseStartDateTime, v.EventTypeDescription, v.JudgeDisplayName, v.CourtRoomDescription, v.CourtResult, c.CaseId, v.EventId, c.CaseNumber FROM tblCase c WITH(NOLOCK) INNER JOIN view_CaseEvent v WITH(NOLOCK) ON c.CaseId = v.CaseId WHERE c.CaseID IN (";

                var ids = new StringBuilder();

                foreach (int id in cases.Select(x => x.CaseId))
                {
                    if (ids.ToString().Length > 0)
                    {
                        ids.Append(",");
                    }
                    ids.Append(id.ToString());
                }

                sql += ids.ToString();
                // Within each case, rows are sorted with the newest event start first.
                sql += " )Order By CaseNumber, CaseStartDateTime DESC";
                
                using (var command = NewSqlCommand(sql))
                {
                    using (DbDataReader reader = command.ExecuteReader())
                    {
                        events = Utl.ReaderToCoreObjectCollection
                            <PartyCaseEvents, PartyCaseEvent>(reader, true);
                    }
                }
            }

			return events;
		}
		#endregion

		#region Parties
		/// <summary>
		/// All parties whose primary party type matches primaryType, as sent to
		/// Web_PartiesByPrimaryPartyType.
		/// </summary>
		public Parties GetParties(string primaryType)
		{
			var result = new Parties();

			using(dalCommand command = NewCommand(spPartiesByType))
			{
				command.NewParameter.StringParameter("@PrimaryPartyType", primaryType);
				using (DbDataReader reader = command.ExecuteReader())
				{
					result = 
						Utl.ReaderToCoreObjectCollection<Parties, Party>(reader, true);
				}
			}
			
			return result;
		}
		#endregion

        #region GetPartyByBarNumber
        /// <summary>
        /// Finds the first party whose BarNumber equals barNumber exactly. If none is found and the
        /// number ends in "FL", it retries once without those two characters. The party is then
        /// loaded through GetParty.
        /// </summary>
        public Party GetPartyByBarNumber(string barNumber)
        {
            const string sql = "SELECT TOP 1 partyID FROM tblParty WHERE BarNumber = @BarNumber";

            var partyId = 0;

            using (var command = NewSqlCommand(sql))
            {
                command.NewParameter.StringParameter("@BarNumber", barNumber);
                partyId = command.ExecuteScalarInt();
            }

            #region look for a trailing 'FL'
            // A result of 0 or below counts as not found. The null and length checks keep the
            // index arithmetic below inside the array.
            if (partyId <= 0 && barNumber != null && barNumber.Length >= 2)
            {
                var barNumberLength = barNumber.Length;
                var updatedNumber = barNumber.ToCharArray();
                var char1 = updatedNumber.ElementAt(barNumberLength - 2);
                var char2 = updatedNumber.ElementAt(barNumberLength - 1);

                // The match is case-sensitive, so "12345fl" is not retried.
                if (char1.Equals('F') && char2.Equals('L'))
                {
                    // Both characters become spaces and Trim removes them. For "12345FL" the retry
                    // uses "12345", and for "12345 FL" it also uses "12345", because the space
                    // before FL is trimmed as well.
                    updatedNumber[barNumberLength - 2] = ' '; //remove it
                    updatedNumber[barNumberLength - 1] = ' '; //remove it
                    var finalValue = new string(updatedNumber);
                    finalValue = finalValue.Trim();

                    using(var command = NewSqlCommand(sql))
                    {
                        command.NewParameter.StringParameter("@BarNumber", finalValue);
                        partyId = command.ExecuteScalarInt();
                    }
                }
            }

            #endregion
            
            // GetParty is called even when no id was found, so the caller gets whatever
            // Web_LoadParty maps for an id of 0 or below.
            return GetParty(partyId, false);
        }
        #endregion

		#region EditPartyAddress
        /// <summary>
        /// When the remote data service is selected, the edit goes there and nothing runs locally.
        /// Otherwise every field of address, plus its party, case and case-party ids and the acting
        /// userId, is sent to Web_EditPartyAddress.
        /// </summary>
        [System.DataService]
		public void EditPartyAddress(PartyAddress address, int userId)
		{
            if (DataServiceSettings.ShouldUseBenchmarkDataService())
            {
                var dataService = new BenchmarkDataServiceClass(DataServiceSettings.BenchmarkDataServiceURL, _user);
                dataService.EditPartyAddress(address, userId);
                return;
            }

			using(dalCommand command = NewCommand(spEditPartyAddress))
			{
				command.NewParameter.Int32Parameter("@PartyId", address.PartyId);
				command.NewParameter.Int32Parameter("@CaseId", address.CaseId);
				command.NewParameter.Int32Parameter("@CasePartyId", address.CasePartyId);
				command.NewParameter.StringParameter("@Address1", address.Address1);
				command.NewParameter.StringParameter("@Address2", address.Address2);
				command.NewParameter.StringParameter("@City", address.City);
				command.NewParameter.StringParameter("@State", address.State);
				command.NewParameter.StringParameter("@Zip", address.Zip);
				command.NewParameter.StringParameter("@Country", address.Country);
				command.NewParameter.StringParameter("@AddressType", address.AddressType);
				command.NewParameter.Int32Parameter("@UserId", userId);
				command.ExecuteNonQuery();
			}
		}

        /// <summary>
        /// Method to get additional, custom objects associated with the case party under consideration.
        /// </summary>
        /// <param name="casePartyId">The parameter used to filter the items to be returned.</param>
        /// <returns>The list of object retrieves and their values.</returns>
        public TemplateObjectRetrieves GetCasePartyAdditionalAttributes(int casePartyId, string courtType)
        {

            // Both the case-party id and the court type code go to the procedure. Returning from
            // inside the using blocks disposes the reader and command after mapping.
            using (dalCommand command = NewCommand(spGetCasePartyAdditionalAttributes))
            {
                command.NewParameter.Int32Parameter("@CasePartyId", casePartyId);
                command.NewParameter.StringParameter("@CourtTypeCode", courtType);
                using (DbDataReader reader = command.ExecuteReader())
                {
                    return
                        Utl.ReaderToCoreObjectCollection<TemplateObjectRetrieves, TemplateObjectRetrieve>(reader, true);
                }
            }
        }
		#endregion
		
		#region GetParty
		/// <summary>
		/// Reads one Party from Web_LoadParty with ReaderToCoreObject, which maps a single record
		/// rather than a collection.
		/// </summary>
		public Party GetParty(int id, bool attorney)
		{
			var result = new Party();

			using(dalCommand command = NewCommand(spParty))
			{
				command.NewParameter.Int32Parameter("@PartyId", id);
				using (DbDataReader reader = command.ExecuteReader())
				{
					result = 
						Utl.ReaderToCoreObject<Party>(reader, true);
				}
			}

			return result;
		}
		#endregion
		
		#region GetPartyAddresses
		/// <summary>
		/// All addresses recorded for the party, as PartyAddress items.
		/// </summary>
		public PartyAddresses GetPartyAddresses(int id)
		{
			var result = new PartyAddresses();

			using(dalCommand command = NewCommand(spPartyAddresses))
			{
				command.NewParameter.Int32Parameter("@PartyId", id);
				using (DbDataReader reader = command.ExecuteReader())
				{
					result = 
						Utl.ReaderToCoreObjectCollection<PartyAddresses, PartyAddress>(reader, true);
				}
			}
			
			return result;
		}
		#endregion
		
		#region PartyFees
		/// <summary>
		/// Fee rows for every case of one party, as PartyCaseFee items.
		/// </summary>
		public PartyCaseFees GetPartyFees(int id)
		{
			var result= new PartyCaseFees();

			using(dalCommand command = NewCommand(spPartyFees))
			{
				command.NewParameter.Int32Parameter("@PartyId", id);
				using (DbDataReader reader = command.ExecuteReader())
				{
					result = 
						Utl.ReaderToCoreObjectCollection<PartyCaseFees, PartyCaseFee>(reader, true);
				}
			}

			return result;
		}

        /// <summary>
        /// Returns one summary row per case, not one per fee, from the same IN-list pattern as the
        /// other case-list overloads. An empty list gives an empty collection without a query.
        /// </summary>
        public PartyCaseFees GetPartyFees(IEnumerable<CaseSearchResult> cases)
        {
            var fees = new PartyCaseFees();

            if (cases.Count() > 0)
            {
                // Only assessed fees are counted, and missing amounts count as 0. Because of the
                // inner join, a case with no assessed fees yields no row. For example, two
                // assessed fees of 50 and 30 give TotalFee 80, and DueDate is the earlier of their
                // due dates.
                string sql = "SELECT c.CaseId, c.CaseNumber, SUM(ISNULL(v.TotalFee, 0)) as TotalFee, SUM(ISNULL(v.AmountOutstanding, 0)) as AmountOutstanding, SUM(ISNULL(v.AmountPaid, 0)) as AmountPaid, MIN(v.DueDate) as DueDate "
                    + " FROM tblCase c WITH(NOLOCK)"
                    + "INNER JOIN view_CaseFee v WITH(NOLOCK) "
                    + "ON c.CaseId = v.CaseId AND Assessed = 1 "
                    + " WHERE c.CaseID IN (";

                var ids = new StringBuilder();

                foreach (int id in cases.Select(x => x.CaseId))
                {
                    if (ids.ToString().Length > 0)
                    {
                        ids.Append(",");
                    }
                    ids.Append(id.ToString());
                }

                sql += ids.ToString();
                // Grouping by CaseId and CaseNumber is what collapses the fee rows into per-case
                // sums.
                sql += ") GROUP BY c.CaseId, c.CaseNumber ORDER BY c.CaseNumber ";

                using (var command = NewSqlCommand(sql))
                {
                    using (DbDataReader reader = command.ExecuteReader())
                    {
                        fees = Utl.ReaderToCoreObjectCollection
                            <PartyCaseFees, PartyCaseFee>(reader, true);
                    }
                }
            }

            return fees;
        }
		#endregion

		#region GetPartyImages
		/// <summary>
		/// Images linked to the party, as PartyImage items.
		/// </summary>
		public PartyImages GetPartyImages(int partyId)
		{
			var result = new PartyImages();
			using(dalCommand command = NewCommand(spPartyImages))
			{
				command.NewParameter.Int32Parameter("@PartyId", partyId);
				using (DbDataReader reader = command.ExecuteReader())
				{
					result = 
						Utl.ReaderToCoreObjectCollection<PartyImages, PartyImage>(reader, true);
				}
			}
			
			return result;		
		}
		#endregion
		
		#region GetPartyNames
		/// <summary>
		/// All names recorded for the party, as PartyName items.
		/// </summary>
		public PartyNames GetPartyNames(int id)
		{
			var result = new PartyNames();

			using(dalCommand command = NewCommand(spPartyNames))
			{
				command.NewParameter.Int32Parameter("@PartyId", id);
				using (DbDataReader reader = command.ExecuteReader())
				{
					result = 
						Utl.ReaderToCoreObjectCollection<PartyNames, PartyName>(reader, true);
				}
			}
			
			return result;
		}
		#endregion
		
		#region UpdateUserLastLogin
        /// <summary>
        /// Stamps UserLastLogin with the database server's GETDATE(). When run locally, it returns
        /// true only if at least one tblParty row had that PartyID and was updated.
        /// </summary>
        [System.DataService]
		public bool UpdateUserLastLogin(int partyId)
		{
            if (DataServiceSettings.ShouldUseBenchmarkDataService())
            {
                var dataService = new BenchmarkDataServiceClass(DataServiceSettings.BenchmarkDataServiceURL, _user);
                return dataService.UpdateUserLastLogin(partyId);
            }

			const string sql = "UPDATE tblParty SET UserLastLogin = GETDATE() WHERE PartyID = @PartyID";

			bool retVal = false;
			
			using(dalCommand command = NewSqlCommand(sql))
			{
				command.NewParameter.Int32Parameter("@PartyID", partyId);
				retVal = (command.ExecuteNonQuery() > 0);
			}
			
			return retVal;
		}
		#endregion

		#region CanEditPartyCalendars
		public bool CanEditPartyCalendars(int partyId)
		{
			bool retVal = false;

			using(dalCommand command = NewCommand(spCanEditPartyCalendars))
			{
				command.NewParameter.Int32Parameter("@EditorPartyID", partyId);
				retVal = command.ExecuteScalarBool();
			}
			
			return retVal;
		}

        #endregion

		#region PartyEmailAddresses

		/// <summary>
		/// Email addresses returned by Web_GetPartyEmails_2_7 for the search term, as
		/// PartyEmailAddress items.
		/// </summary>
		public PartyEmailAddresses GetPartyEmailAddresses(string term)
		{
			var result = new PartyEmailAddresses();

			using(dalCommand command = NewCommand(spAllPartyEmails))
			{
				command.NewParameter.StringParameter("@Term", term);
				using (DbDataReader reader = command.ExecuteReader())
				{
					result = 
						Utl.ReaderToCoreObjectCollection<PartyEmailAddresses, PartyEmailAddress>(reader, true);
				}
			}
			
			return result;
		}
		#endregion
		
		#region PartyQueueAndPartyForwardingList
		/// <summary>
		/// Both methods in this region send the party id and the current party id and map the rows
		/// to PersonnelName items. They differ only in the procedure they call.
		/// </summary>
		public PersonnelNames GetPartyQueueListByPartyId(int partyId, int currentPartyID)
		{
			var result = new PersonnelNames();
			using(dalCommand command = NewCommand(spGetPartyQueueList))
			{
				command.NewParameter.Int32Parameter("@PartyId", partyId);
				command.NewParameter.Int32Parameter("@CurrentPartyID", currentPartyID);
				using (DbDataReader reader = command.ExecuteReader())
				{
					result = 
						Utl.ReaderToCoreObjectCollection<PersonnelNames, PersonnelName>(reader, true);
				}
			}
			
			return result;
		}

		public PersonnelNames GetForwardingListByPartyId(int partyId, int currentPartyID)
		{
			var result = new PersonnelNames();

			using(dalCommand command = NewCommand(spGetForwardingList))
			{
				command.NewParameter.Int32Parameter("@PartyId", partyId);
				command.NewParameter.Int32Parameter("@CurrentPartyID", currentPartyID);
				using (DbDataReader reader = command.ExecuteReader())
				{
					result = 
						Utl.ReaderToCoreObjectCollection<PersonnelNames, PersonnelName>(reader, true);
				}
			}
			
			return result;
		}
		#endregion
        [System.DataService]
        public string Register(string email, string firstName, string lastName, string password, string phone, string registerType, string userName, string address, string address2, string city, string state, string zip, string barNumber, int lawFirm)
        {
            if (DataServiceSettings.ShouldUseBenchmarkDataService())
            {
                var dataService = new BenchmarkDataServiceClass(DataServiceSettings.BenchmarkDataServiceURL, _user);
                return dataService.Register(email, firstName, lastName, password, phone, registerType, userName, address, address2, city, state, zip, barNumber, lawFirm);
            }

            string response = string.Empty;
            using (dalCommand command = NewCommand(spRegister))
            {
                command.CommandType = System.Data.CommandType.StoredProcedure;
                command.NewParameter.StringParameter("@email", email);
                command.NewParameter.StringParameter("@firstName", firstName);
                command.NewParameter.StringParameter("@lastName", lastName);
                command.NewParameter.StringParameter("@password", password);
                command.NewParameter.StringParameter("@phone", phone);
                command.NewParameter.StringParameter("@accessType", registerType);
                command.NewParameter.StringParameter("@username", userName);
                command.NewParameter.StringParameter("@address", address);
                command.NewParameter.StringParameter("@address2", address2);
                command.NewParameter.StringParameter("@city", city);
                command.NewParameter.StringParameter("@state", state);
                command.NewParameter.StringParameter("@zip", zip);
                command.NewParameter.StringParameter("@barNumber", barNumber);
                command.NewParameter.Int32Parameter("@lawFirm", lawFirm);
                response = Convert.ToString(command.ExecuteScalar());
            }
            return response;
        }

        /// <summary>
        /// Reports the outcome as a user-facing message rather than a status code. An id of 0 or
        /// below fails without a database call. The success text is set before the procedure runs
        /// and is replaced by the failure text if any exception is thrown, and that exception is
        /// swallowed.
        /// </summary>
        [System.DataService]
        public string ActivateRegistration(int partyid)
        {
            if (DataServiceSettings.ShouldUseBenchmarkDataService())
            {
                var dataService = new BenchmarkDataServiceClass(DataServiceSettings.BenchmarkDataServiceURL, _user);
                return dataService.ActivateRegistration(partyid);
            }

            var response = string.Empty;
            if (partyid > 0)
            {
                response = "Your registration was successfully activated!";
                try
                {
                    using (dalCommand command = NewCommand(spActivateRegistration))
                    {
                        command.CommandType = System.Data.CommandType.StoredProcedure;
                        command.NewParameter.Int32Parameter("@partyid", partyid);
                        command.ExecuteScalar();
                    }
                }
                catch (Exception)
                {
                    response = "We were unable to activate your registration.";
                }
            }
            else
            {
                response = "We were unable to activate your registration.";
            }
            return response;
        }

        /// <summary>
        /// Runs through the court business layer objects instead of a Web_ procedure. It builds a
        /// cGlobal on this connection's connection string and settings group, loads the party by
        /// id, and asks it to push its current password to the old one. The message box delegate is
        /// set first so that prompts raised while loading are already handled.
        /// </summary>
        [System.DataService]
        public void PushCurrentPasswordToOld(int partyId)
        {
            if (DataServiceSettings.ShouldUseBenchmarkDataService())
            {
                var dataService = new BenchmarkDataServiceClass(DataServiceSettings.BenchmarkDataServiceURL, _user);
                dataService.PushCurrentPasswordToOld(partyId);
                return;
            }

            using (var global = new cGlobal())
            {
                FENRIZA.Court.Business.ShowMessageBox messageBoxDelegate = MessageBoxHandler;
                global.SetShowMessageBoxDelegate(messageBoxDelegate);
                global.DataLayer = new FENRIZA.Court.Business.CourtDataLayer(true, _conn.ConnectionString, true, 0);
                global.Load(_conn.SettingsGroup, false);
                global.Settings.Load(_conn.SettingsGroup);

                var party = new cParty(global.DataLayer.DataBase, global);
                party.ToBaseItem().Load(partyId);
                party.PushCurrentPasswordToOld();
            }
        }

        /// <summary>
        /// Answers every message box request from the business layer with Cancel and shows nothing.
        /// This keeps those calls from waiting on a user interface.
        /// </summary>
        private DialogResult MessageBoxHandler(string message, string title, MessageBoxButtons buttons, MessageBoxIcon icon)
        {
            return DialogResult.Cancel;
        }

        #region Party Emails
        /// <summary>
        /// Email addresses attached to one case party, as PartyEmailAddress items.
        /// </summary>
        public PartyEmailAddresses GetCasePartyEmailAddresses(int casePartyId)
        {
            var emails = new PartyEmailAddresses();
            using (var command = NewCommand("Web_GetCasePartyEmails"))
            {
                command.NewParameter.Int32Parameter("@CasePartyId", casePartyId);
                using (DbDataReader reader = command.ExecuteReader())
                {
                    emails = Utl.ReaderToCoreObjectCollection
                        <PartyEmailAddresses, PartyEmailAddress>(reader, true);
                }
            }
            return emails;
        }

        /// <summary>
        /// Removes the email identified by partyEmailId, with partyId sent alongside it to the
        /// procedure.
        /// </summary>
        public void RemoveCasePartyEmail(int partyEmailId, int partyId)
        {
            using (dalCommand command = NewCommand("Web_RemoveCasePartyEmails"))
            {
                command.NewParameter.Int32Parameter("@PartyEmailId", partyEmailId);
                command.NewParameter.Int32Parameter("@PartyId", partyId);
                command.ExecuteNonQuery();
            }
        }

        /// <summary>
        /// Sends the email's own case flag, case, case-party and email ids together with the
        /// separately supplied partyId. The record to change is identified by PartyEmailID.
        /// </summary>
        public void UpdateCasePartyEmail(PartyEmailAddress email, int partyId)
        {
            using (dalCommand command = NewCommand("Web_UpdateCasePartyEmails"))
            {
                command.NewParameter.BoolParameter("@Case", email.Case);
                command.NewParameter.Int32Parameter("@CaseId", email.CaseId);
                command.NewParameter.Int32Parameter("@CasePartyId", email.CasePartyID);
                command.NewParameter.StringParameter("@Email", email.EmailAddress);
                command.NewParameter.StringParameter("@Type", email.EmailType);
                command.NewParameter.Int32Parameter("@PartyId", partyId);
                command.NewParameter.Int32Parameter("@PartyEmailId", email.PartyEmailID);
                command.ExecuteNonQuery();
            }
        }

        /// <summary>
        /// Takes the same fields as UpdateCasePartyEmail except PartyEmailID, since the record does
        /// not exist yet.
        /// </summary>
        public void AddCasePartyEmail(PartyEmailAddress email, int partyId)
        {
            using (dalCommand command = NewCommand("Web_AddCasePartyEmails"))
            {
                command.NewParameter.BoolParameter("@Case", email.Case);
                command.NewParameter.Int32Parameter("@CaseId", email.CaseId);
                command.NewParameter.Int32Parameter("@CasePartyId", email.CasePartyID);
                command.NewParameter.StringParameter("@Email", email.EmailAddress);
                command.NewParameter.StringParameter("@Type", email.EmailType);
                command.NewParameter.Int32Parameter("@PartyId", partyId);
                command.ExecuteNonQuery();
            }
        }
        #endregion

        #region IDAL Members

        /// <summary>
        /// Explicit IDAL implementation that exposes the cache held by baseDal.
        /// </summary>
        ICache IDAL.Cache
        {
            get { return Cache; }
        }

        #endregion
    }
}
