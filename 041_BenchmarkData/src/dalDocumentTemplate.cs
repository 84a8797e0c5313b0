/*
 * Provides data access for document templates, their saved versions, fields, prompts, party and
 * court-type links, and the pending and processed work-queue entries built from versions. Most
 * reads open a dalCommand on a named stored procedure, bind typed parameters and pass the reader
 * to Utl to build core objects. A few methods use the GetList, Get and Exec helpers with anonymous
 * parameter objects, Dapper queries, or inline SQL text instead. Every method marked [DataService]
 * first checks DataServiceSettings.ShouldUseBenchmarkDataService(); when that is true it forwards
 * the call to a BenchmarkDataServiceClass and returns without touching the local database. Queue
 * injection chains three procedures, each using the ids returned by the one before, and then
 * stamps the version row with the new header id.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using Benchmark.Core.Database;
using Benchmark.Core;
using Dapper; // was FENRIZA.Shared.Dapper, the vendored copy of the Dapper package
// using Benchmark.Core.hardcode; (declared nowhere in the suite)

namespace Benchmark.Data 
{
	/// <summary>
	/// Builds on baseDal, which supplies the members used here without being declared: _conn,
	/// _user, User, Cache, NewCommand, NewSqlCommand, Get, GetList and Exec. The class holds no
	/// instance state of its own beyond the constants below.
	/// </summary>
	public class dalDocumentTemplate : baseDal, IDocumentTemplate, IDAL
	{
		/// <summary>
		/// Stored procedure names used by the methods below. Each value must match the database
		/// procedure name exactly, including suffixes such as _2_6 that are part of the name.
		/// </summary>
		private const string spGetDocumentTemplate = "Web_GetDocumentTemplate";
		private const string spGetDocumentTemplates = "Web_GetDocumentTemplates_2_6";
		private const string spGetDocumentTemplatesByFolderCourtType = "Web_GetDocumentTemplatesFolderCourtType";
		private const string spInsertDocumentTemplate = "Web_InsertDocumentTemplate";
		private const string spUpdateDocumentTemplate = "Web_UpdateDocumentTemplate";
		private const string spDeleteDocumentTemplate = "Web_DeleteDocumentTemplate";
		private const string spGetDocumentTemplateVersion = "Web_GetDocumentTemplateVersion";
		private const string spGetDocumentTemplateVersionByUniqueId = "Web_GetDocumentTemplateVersionByUniqueId";
		private const string spInsertDocumentTemplateVersion = "Web_InsertDocumentTemplateVersion";
		private const string spDeleteDocumentTemplateVersion = "Web_DeleteDocumentTemplateVersion";
		private const string spSelectAllDocumentTemplateVersions = "Web_SelectAllDocumentTemplateVersions";
		private const string spUpdateDocumentTemplateVersion = "Web_UpdateDocumentTemplateVersion";
		/// <summary>
		/// Used instead of spUpdateDocumentTemplateVersion when an update carries no file content,
		/// so only title, description and values change.
		/// </summary>
		private const string spUpdateDocumentTemplateVersionInfo =  "Web_UpdateDocumentTemplateVersionInfo";
		/// <summary>
		/// The three pending-queue procedures run in the order query, header, save inside
		/// AddDocumentTemplateVersionToWorkQueue, because each one needs the output id of the one
		/// before.
		/// </summary>
		private const string spInjectDTVIntoPendingQueue_Query = "Web_InsertDTVIntoPendingQueue_Query";
		private const string spInjectDTVIntoPendingQueue_QuerySave = "Web_InsertDTVIntoPendingQueue_QuerySave";
		private const string spInjectDTVIntoPendingQueue_QuerySaveHeader = "Web_InsertDTVIntoPendingQueue_QuerySaveHeader";
		/// <summary>
		/// Run after a version has been signed, to mark the version row itself.
		/// </summary>
		private const string spSignDTVInjectedIntoProcessedQueue = "Web_SignDTVInjectedIntoProcessedQueue";
		private const string spGetDocumentTemplatesByCourtType = "Web_GetDocumentTemplatesByCourtType_2_6";
		private const string spInsertDocumentTemplateParty = "Web_InsertDocumentTemplateParty";
		private const string spInsertDocumentTemplateCourtType = "Web_InsertDocumentTemplateCourtType";
		private const string spDeleteDocumentTemplateParty = "Web_DeleteDocumentTemplateParty";
		private const string spDeleteDocumentTemplateCourtType = "Web_DeleteDocumentTemplateCourtType";
		private const string spGetDocumentTemplateCourtTypes = "Web_GetDocumentTemplateCourtTypes";
		private const string spGetDocumentTemplateParties = "Web_GetDocumentTemplateParties";
		private const string spGetFoldersForUser = "Web_GetFoldersForUser";
		private const string spUpdateDocumentTemplateVersionCaseEventInfo = "Web_UpdateDocumentTemplateVersionCaseEventInfo";
		private const string spUpdateDocumentTemplateVersionPrompt = "Web_UpdateDocumentTemplateVersionPrompt";
		private const string spGetDocumentTemplateContent = "Web_GetDocumentTemplateContent";
		private const string spGetDocumentTemplateFields = "Web_GetDocumentTemplateFields";
		private const string spGetDocumentTemplatePrompts = "Web_GetDocumentTemplatePrompts";
		private const string spGetDocumentTemplatePromptsForTemplate = "Web_GetDocumentTemplatePromptsForTemplate";
		private const string spGetDocumentTemplateFieldByNames = "Web_GetDocumentTemplateFieldByNames";
		private const string spUpdateDocumentTemplateField = "Web_UpdateDocumentTemplateField";
		private const string spAddDocumentTemplateField = "Web_AddDocumentTemplateField";
		private const string spDeleteDocumentTemplateField = "Web_DeleteDocumentTemplateField";
		private const string spGetDocumentTemplateFieldByName = "Web_GetDocumentTemplateFieldByName";
		private const string spGetSharedWithParties = "Web_GetDocumentTemplateSharedWithParties";

		/// <summary>
		/// Prompt definitions are edited through the add, update and delete procedures, and
		/// attached to or detached from a template through the last two.
		/// </summary>
		private const string spUpdateDocumentTemplatePrompt = "Web_UpdateDocumentTemplatePrompt";
		private const string spAddDocumentTemplatePrompt = "Web_AddDocumentTemplatePrompt";
		private const string spDeleteDocumentTemplatePrompt = "Web_DeleteDocumentTemplatePrompt";
		private const string spGetDocumentTemplatePromptsByTemplate = "Web_GetDocumentTemplatePromptsByTemplate";
		private const string spDeleteDocumentTemplatePromptFromTemplate = "Web_DeleteDocumentTemplatePromptFromTemplate";
		private const string spInsertDocumentTemplatePromptToTemplate = "Web_InsertDocumentTemplatePromptToTemplate";

		/// <summary>
		/// All three dependencies go straight to baseDal; the constructor does nothing else.
		/// </summary>
		public dalDocumentTemplate(ConnectionInfo connection, IUser user, ICache cache) : base(connection, user, cache) { }

		/// <summary>
		/// Returns the list of sub folders for the user.
		/// </summary>
		/// <param name="partyId"></param>
		/// <returns></returns>
		public List<string> GetSubFoldersForUser(int partyId)
		{
			// The procedure name is written inline rather than kept as a constant. The anonymous
			// object's property name PartyId supplies the parameter name.
			return GetList<string>("Web_GetSubFoldersForUser", new
			{
				PartyId = partyId
			});
		}

		/// <summary>
		/// Returns the folder names visible to the given party.
		/// </summary>
		public List<string> GetFoldersForUser(int partyId)
		{
			var returnval = new List<string>();
			using (dalCommand cmd = NewCommand(spGetFoldersForUser))
			{
				cmd.NewParameter.Int32Parameter("@PartyId", partyId);
				// Dapper's Query<string> maps the first column of each row to one string. ToList
				// materialises the rows before the using block disposes the command and its
				// connection.
				returnval = cmd.Connection.Query<string>(spGetFoldersForUser, new { PartyId = partyId }, commandType: CommandType.StoredProcedure).ToList();
			}
			return returnval;
		}

		/// <summary>
		/// Returns the ids of DocumentTemplateVersion rows linked to templateId with link type 1.
		/// </summary>
		public List<int> GetAttachmentsForTemplate(int templateId)
		{
			// Opens its own SqlConnection from the connection string held by _conn, wrapped in a
			// Glimpse profiling connection, rather than going through NewCommand.
			using (Glimpse.Ado.AlternateType.GlimpseDbConnection conn = new Glimpse.Ado.AlternateType.GlimpseDbConnection(new System.Data.SqlClient.SqlConnection(_conn.ConnectionString)))
			{
				// The (nolock) hint reads without waiting on row locks. ToList runs the query
				// while the connection is still open.
				return global::Dapper.SqlMapper.Query<int>(conn, "select id from documenttemplateversion (nolock) where linkdocumenttemplateversionid = " + templateId + " and linktype = 1").ToList();
			}
		}

		/// <summary>
		/// Gets document template content for the specified document template.
		/// </summary>
		/// <param name="documentTemplateId"></param>
		/// <returns></returns>
		public byte[] GetDocumentTemplateContent(int documentTemplateId)
		{
			byte[] returnVal = null;
			using (dalCommand cmd = NewCommand(spGetDocumentTemplateContent))
			{
				cmd.NewParameter.Int32Parameter("@DocumentTemplateId", documentTemplateId);
				using (var reader = cmd.ExecuteReader())
				{
					// The whole row is mapped to a DocumentTemplate, but only its FileContent
					// bytes are returned.
					DocumentTemplate temp = Utl.ReaderToCoreObject<DocumentTemplate>(reader);
					returnVal = temp.FileContent;
				}
			}
			return returnVal;
		}

		public DocumentTemplate GetDocumentTemplate(int documentTemplateId, bool getContent)
		{
			DocumentTemplate returnVal;
			using (dalCommand cmd = NewCommand(spGetDocumentTemplate))
			{
				cmd.NewParameter.Int32Parameter("@DocumentTemplateId", documentTemplateId);
				cmd.NewParameter.BoolParameter("@GetContent", getContent);

				using (var reader = cmd.ExecuteReader())
				{
					returnVal = Utl.ReaderToCoreObject<DocumentTemplate>(reader);
				}
			}
			return returnVal;
		}

		[DataService]
		public void InsertDocumentTemplateParty(int partyId, int documenttemplateid)
        {
			// When the remote data service is enabled, the insert is forwarded and the method
			// returns early, so nothing below runs against the local database. Each call builds a
			// new client from the configured service URL and the current _user.
			if(DataServiceSettings.ShouldUseBenchmarkDataService())
			{
				BenchmarkDataServiceClass benchmarkdataservice = new BenchmarkDataServiceClass(DataServiceSettings.BenchmarkDataServiceURL, _user);
				benchmarkdataservice.InsertDocumentTemplateParty(partyId, documenttemplateid);
				return;
			}
			using (dalCommand cmd = NewCommand(spInsertDocumentTemplateParty))
			{
				cmd.NewParameter.Int32Parameter("@PartyId", partyId);
				cmd.NewParameter.Int32Parameter("@DocumentTemplateId", documenttemplateid);
				cmd.ExecuteNonQuery();
			}
		}

		[DataService]
		public void InsertDocumentTemplateCourtType(int courtTypeid, int documenttemplateid)
		{
			// Same remote-or-local switch as InsertDocumentTemplateParty, keyed on the same
			// setting.
			if (DataServiceSettings.ShouldUseBenchmarkDataService())
			{
				BenchmarkDataServiceClass benchmarkdataservice = new BenchmarkDataServiceClass(DataServiceSettings.BenchmarkDataServiceURL, _user);
				benchmarkdataservice.InsertDocumentTemplateCourtType(courtTypeid, documenttemplateid);
				return;
			}
			using (dalCommand cmd = NewCommand(spInsertDocumentTemplateCourtType))
			{
				cmd.NewParameter.Int32Parameter("@CourtTypeId", courtTypeid);
				cmd.NewParameter.Int32Parameter("@DocumentTemplateId", documenttemplateid);
				cmd.ExecuteNonQuery();
			}
		}

		[DataService]
		public void DeleteDocumentTemplateCourtType(int courtTypeid, int documenttemplateid)
		{
			if (DataServiceSettings.ShouldUseBenchmarkDataService())
			{
				BenchmarkDataServiceClass benchmarkdataservice = new BenchmarkDataServiceClass(DataServiceSettings.BenchmarkDataServiceURL, _user);
				benchmarkdataservice.DeleteDocumentTemplateCourtType(courtTypeid, documenttemplateid);
				return;
			}
			using (dalCommand cmd = NewCommand(spDeleteDocumentTemplateCourtType))
			{
				cmd.NewParameter.Int32Parameter("@CourtTypeId", courtTypeid);
				cmd.NewParameter.Int32Parameter("@DocumentTemplateId", documenttemplateid);
				cmd.ExecuteNonQuery();
			}
		}

		[DataService]
		public void DeleteDocumentTemplateParty(int partyId, int documenttemplateid)
		{
			if (DataServiceSettings.ShouldUseBenchmarkDataService())
			{
				BenchmarkDataServiceClass benchmarkdataservice = new BenchmarkDataServiceClass(DataServiceSettings.BenchmarkDataServiceURL, _user);
				benchmarkdataservice.DeleteDocumentTemplateParty(partyId, documenttemplateid);
				return;
			}
			using (dalCommand cmd = NewCommand(spDeleteDocumentTemplateParty))
			{
				cmd.NewParameter.Int32Parameter("@PartyId", partyId);
				cmd.NewParameter.Int32Parameter("@DocumentTemplateId", documenttemplateid);
				cmd.ExecuteNonQuery();
			}
		}

		/// <summary>
		/// Lists the court types linked to a template, mapped row by row into a CourtCaseCourtTypes
		/// collection.
		/// </summary>
		public CourtCaseCourtTypes GetDocumentTemplateCourtTypes(int documenttemplateid)
		{
			CourtCaseCourtTypes returnval;
			using (dalCommand cmd = NewCommand(spGetDocumentTemplateCourtTypes))
			{
				cmd.NewParameter.Int32Parameter("@DocumentTemplateId", documenttemplateid);
				using (var reader = cmd.ExecuteReader())
				{
					returnval = Utl.ReaderToCoreObjectCollection<CourtCaseCourtTypes, CourtCaseCourtType>(reader);
				}
			}
			return returnval;
		}

		/// <summary>
		/// Lists the parties linked to a template as a Parties collection.
		/// </summary>
		public Parties GetDocumentTemplateParties(int documenttemplateid)
        {
			Parties returnval;
			using(dalCommand cmd = NewCommand(spGetDocumentTemplateParties))
            {
				cmd.NewParameter.Int32Parameter("@DocumentTemplateId", documenttemplateid);
				using(var reader = cmd.ExecuteReader())
                {
					returnval = Utl.ReaderToCoreObjectCollection<Parties, Party>(reader);
                }
            }
			return returnval;
        }

		/// <summary>
		/// Returns a collection of document templates accessible to the specified user for the supplied court type.
		/// </summary>
		/// <param name="partyId"></param>
		/// <param name="courtTypeId"></param>
		/// <returns></returns>
		public DocumentTemplates GetDocumentTemplatesByCourtType(int partyId, int courtTypeId)
		{
			DocumentTemplates returnVal;
			using (dalCommand cmd = NewCommand(spGetDocumentTemplatesByCourtType))
			{
				cmd.NewParameter.Int32Parameter("@PartyId", partyId);
				cmd.NewParameter.Int32Parameter("@CourtTypeId", courtTypeId);
				using (var reader = cmd.ExecuteReader())
				{
					returnVal = Utl.ReaderToCoreObjectCollection<DocumentTemplates, DocumentTemplate>(reader);
				}
			}
			return returnVal;
		}

		/// <summary>
		/// Returns a collection of document templates accessible to the specified user.
		/// </summary>
		/// <param name="partyId"></param>
		/// <returns></returns>
		public DocumentTemplates GetDocumentTemplates(int partyId)
		{
			DocumentTemplates returnVal;
			using (dalCommand cmd = NewCommand(spGetDocumentTemplates))
			{
				cmd.NewParameter.Int32Parameter("@PartyId", partyId);
				using (var reader = cmd.ExecuteReader())
				{
					returnVal = Utl.ReaderToCoreObjectCollection<DocumentTemplates, DocumentTemplate>(reader);
				}
			}
			return returnVal;
		}

		/// <summary>
		/// Returns the shared with users
		/// </summary>
		/// <param name="partyId"></param>
		/// <returns></returns>
		public AssignParties GetSharedWithParties(int partyId)
		{
			using(dalCommand cmd = NewCommand(spGetSharedWithParties))
            {
				cmd.NewParameter.Int32Parameter("@PartyId", partyId);
				using(var reader = cmd.ExecuteReader())
                {
					// Returning from inside both using blocks still disposes the reader and then
					// the command before control leaves the method.
					return Utl.ReaderToCoreObjectCollection<AssignParties, AssignParty>(reader);
                }
            }
        }

		/// <summary>
		/// Gets a specific document template for an application
		/// </summary>
		/// <param name="courtType">Court Type for Firm Application</param>
		/// <returns></returns>
		public DocumentTemplate GetDocumentTemplateForApplication(int courtType)
		{
			DocumentTemplate returnVal;
			// The procedure name is inline here, and the court type is bound as @CourtType.
			using (dalCommand cmd = NewCommand("Web_GetDocumentTemplateForApplication"))
			{
				cmd.NewParameter.Int32Parameter("@CourtType", courtType);
				using (var reader = cmd.ExecuteReader())
				{
					returnVal = Utl.ReaderToCoreObject<DocumentTemplate>(reader);
				}
			}
			return returnVal;
		}

		/// <summary>
		/// Returns a collection of document templates accessible to the specified user in the supplied folder.
		/// </summary>
		/// <param name="partyId"></param>
		/// <param name="folder">Folder to search within for the specified user.</param>
		/// <param name="courtType"></param>
		/// <returns></returns>
		public DocumentTemplates GetDocumentTemplatesByFolderCourtType(int partyId, string folder, int courtType)
		{
			DocumentTemplates returnVal;
			using (dalCommand cmd = NewCommand(spGetDocumentTemplatesByFolderCourtType))
			{
				cmd.NewParameter.Int32Parameter("@PartyId", partyId);
				cmd.NewParameter.Int32Parameter("@CourtType", courtType);
				// The folder string goes to the procedure together with the party and court type,
				// so the procedure applies all three filters.
				cmd.NewParameter.StringParameter("@Folder", folder);

				using (var reader = cmd.ExecuteReader())
				{
					returnVal = Utl.ReaderToCoreObjectCollection<DocumentTemplates, DocumentTemplate>(reader);
				}
			}
			return returnVal;
		}

		[DataService]
		public int InsertDocumentTemplate(int partyId, string title, string description, string folder, bool promptForCaseEvent)
		{
			if(DataServiceSettings.ShouldUseBenchmarkDataService())
            {
				var bm = new BenchmarkDataServiceClass(DataServiceSettings.BenchmarkDataServiceURL, _user);
				return bm.InsertDocumentTemplate(partyId, title, description, folder, promptForCaseEvent);
            }
			using (dalCommand cmd = NewCommand(spInsertDocumentTemplate))
			{
				cmd.NewParameter.Int32Parameter("@PartyId", partyId);
				cmd.NewParameter.StringParameter("@Title", title);
				cmd.NewParameter.StringParameter("@Description", description);
				cmd.NewParameter.StringParameter("@Folder", folder);
				cmd.NewParameter.BoolParameter("@PromptForCaseEvent", promptForCaseEvent);
				// The procedure's scalar result, read as an int, is the method's return value.
				return cmd.ExecuteScalarInt();
			}
		}

		[DataService]
		public bool UpdateDocumentTemplate(int partyId, int documentTemplateId, string title, string description, byte[] fileContent, string thumbnail, string fieldList, string folder, int docketCodeId,
			bool promptForCaseEvent, int actionID, int documentTemplateType, int documentWorkQueue,string subfolder)
		{
			if(DataServiceSettings.ShouldUseBenchmarkDataService())
            {
				var bm = new BenchmarkDataServiceClass(DataServiceSettings.BenchmarkDataServiceURL, _user);
				return bm.UpdateDocumentTemplate(partyId, documentTemplateId, title, description, fileContent, thumbnail, fieldList, folder, docketCodeId, promptForCaseEvent, actionID, documentTemplateType, documentWorkQueue);
            }
			// A null fileContent selects the info-only procedure. An empty array is not null, so
			// it still takes the full path with content.
			bool updateInfoOnly = fileContent == null;
            // Example: with fileContent null the name becomes "Web_UpdateDocumentTemplate" +
            // "Info" + "_2_7" = "Web_UpdateDocumentTemplateInfo_2_7"; with content it becomes
            // "Web_UpdateDocumentTemplate_2_7".
            string proc = spUpdateDocumentTemplate + (updateInfoOnly ? "Info" : string.Empty);

            proc += "_2_7";

			using (dalCommand cmd = NewCommand(proc))
			{
				cmd.NewParameter.Int32Parameter("@DocumentTemplateId", documentTemplateId);
				// The content parameters are bound only for the full procedure; the info procedure
				// receives no @FileContent, @Thumbnail or @FieldList.
				if (!updateInfoOnly)
				{
					cmd.NewParameter.BinaryParameter("@FileContent", fileContent);
					cmd.NewParameter.StringParameter("@Thumbnail", thumbnail);
					cmd.NewParameter.StringParameter("@FieldList", fieldList);
				}
				cmd.NewParameter.StringParameter("@Title", title);
				cmd.NewParameter.StringParameter("@Description", description);
				cmd.NewParameter.Int32Parameter("@PartyId", partyId);
				cmd.NewParameter.Int32Parameter("@DocketCodeId", docketCodeId);
				cmd.NewParameter.StringParameter("@Folder", folder);
				// subfolder is bound only on this local path.
				cmd.NewParameter.StringParameter("@SubFolder", subfolder);
				cmd.NewParameter.BoolParameter("@PromptForCaseEvent", promptForCaseEvent);
				cmd.NewParameter.Int32Parameter("@ActionID", actionID);
				cmd.NewParameter.Int32Parameter("@Type", documentTemplateType);
				cmd.NewParameter.Int32Parameter("@WorkQueue", documentWorkQueue);
				// Returns true only when the affected-row count reported by the command is above
				// zero.
				return cmd.ExecuteNonQuery() > 0;
			}
		}

		[DataService]
		public bool DeleteDocumentTemplate(int documentTemplateId)
		{
			if (DataServiceSettings.ShouldUseBenchmarkDataService())
			{
				var bm = new BenchmarkDataServiceClass(DataServiceSettings.BenchmarkDataServiceURL, _user);
				return bm.DeleteDocumentTemplate(documentTemplateId);
			}
			using (dalCommand cmd = NewCommand(spDeleteDocumentTemplate))
			{
				cmd.NewParameter.Int32Parameter("@DocumentTemplateId", documentTemplateId);
				// The result is true only when the procedure reports at least one affected row.
				return cmd.ExecuteNonQuery() > 0;
			}
		}

		public DocumentTemplate GetDocumentTemplateVersion(int documentTemplateVersionId, bool getContent)
		{
			DocumentTemplate returnVal = null;
			using (dalCommand cmd = NewCommand(spGetDocumentTemplateVersion))
			{
				cmd.NewParameter.Int32Parameter("@DocumentTemplateVersionId", documentTemplateVersionId);
				cmd.NewParameter.BoolParameter("@GetContent", getContent);

				using (var reader = cmd.ExecuteReader())
				{
					returnVal = Utl.ReaderToCoreObject<DocumentTemplate>(reader);
				}
			}
			return returnVal;
		}

		public DocumentTemplates SelectAllDocumentTemplateVersions(int partyId)
		{
			// The empty collection created here is replaced by the mapped result inside the using
			// block.
			DocumentTemplates returnval = new DocumentTemplates();
			using (dalCommand cmd = NewCommand(spSelectAllDocumentTemplateVersions))
			{
				cmd.NewParameter.Int32Parameter("@PartyId", partyId);
				using (var reader = cmd.ExecuteReader())
				{
					returnval = Utl.ReaderToCoreObjectCollection<DocumentTemplates, DocumentTemplate>(reader);
				}
			}

			return returnval;
		}

		/// <summary>
		/// Inserts a new version of a template for a case and returns the new version id.
		/// </summary>
		[DataService]
		public int InsertDocumentTemplateVersion(int documentTemplateId, int caseId, string caseNumber, string title, string description, byte[] fileContent, int partyId, string values, string docType)
		{
			if (DataServiceSettings.ShouldUseBenchmarkDataService())
			{
				var bm = new BenchmarkDataServiceClass(DataServiceSettings.BenchmarkDataServiceURL, _user);
				return bm.InsertDocumentTemplateVersion(documentTemplateId, caseId, caseNumber, title, description, fileContent, partyId, values, docType);
			}

			int returnval = 0;
			using (dalCommand cmd = NewCommand(spInsertDocumentTemplateVersion))
			{
				cmd.NewParameter.Int32Parameter("@DocumentTemplateId", documentTemplateId);
				cmd.NewParameter.Int32Parameter("@CaseId", caseId);
				cmd.NewParameter.BinaryParameter("@FileContent", fileContent);
				cmd.NewParameter.StringParameter("@Title", title);
				cmd.NewParameter.StringParameter("@CaseNumber", caseNumber);
				cmd.NewParameter.StringParameter("@Description", description);
				cmd.NewParameter.StringParameter("@Values", values);
				cmd.NewParameter.Int32Parameter("@PartyId", partyId);
				cmd.NewParameter.StringParameter("@DocType", docType);
				// The new id comes back through an output parameter, so it can only be read after
				// ExecuteNonQuery has run.
				cmd.NewParameter.Int32OutParameter("@DocumentTemplateVersionId");
				cmd.ExecuteNonQuery();

				returnval = cmd.Output.GetOutInt32("@DocumentTemplateVersionId");
			}
			return returnval;
		}

		[DataService]
		public void UpdateDocumentTemplateVersionCaseEventInfo(int templateId, int caseEventId, int partyId)
		{
			if (DataServiceSettings.ShouldUseBenchmarkDataService())
			{
				var bm = new BenchmarkDataServiceClass(DataServiceSettings.BenchmarkDataServiceURL, _user);
				bm.UpdateDocumentTemplateVersionCaseEventInfo(templateId, caseEventId, partyId);
				return;
			}
			using (dalCommand cmd = NewCommand(spUpdateDocumentTemplateVersionCaseEventInfo))
			{
				// Although the argument is named templateId, it is bound as the version id.
				cmd.NewParameter.Int32Parameter("@DocumentTemplateVersionId", templateId);
				cmd.NewParameter.Int32Parameter("@CaseEventId", caseEventId);
				cmd.NewParameter.Int32Parameter("@PartyId", partyId);

				cmd.ExecuteNonQuery();
			}
		}

		[DataService]
		public void UpdateDocumentTemplateVersion(int documentTemplateId, string title, string description, byte[] fileContent,
			string values, string docType)
		{
			if (DataServiceSettings.ShouldUseBenchmarkDataService())
			{
				var bm = new BenchmarkDataServiceClass(DataServiceSettings.BenchmarkDataServiceURL, _user);
				bm.UpdateDocumentTemplateVersion(documentTemplateId, title, description, fileContent, values, docType);
				return;
			}

			// Chooses the procedure from fileContent alone: null selects the info procedure, and
			// anything else, even an empty array, selects the content procedure.
			using (dalCommand cmd = NewCommand(fileContent != null ? spUpdateDocumentTemplateVersion : spUpdateDocumentTemplateVersionInfo))
			{
				cmd.NewParameter.Int32Parameter("@DocumentTemplateVersionId", documentTemplateId);

				if (fileContent != null)
				{
					cmd.NewParameter.BinaryParameter("@FileContent", fileContent);
					// docType is sent only together with new content; an info-only update leaves
					// it out.
					cmd.NewParameter.StringParameter("@DocType", docType);
				}
				cmd.NewParameter.StringParameter("@Title", title);
				cmd.NewParameter.StringParameter("@Description", description);
				// When values is null or empty, no @Values parameter is sent at all, rather than
				// an empty string.
				if (!string.IsNullOrEmpty(values))
				{
					cmd.NewParameter.StringParameter("@Values", values);
				}

				cmd.ExecuteNonQuery();
			}
		}

		[DataService]
		public bool DeleteDocumentTemplateVersion(int documentTemplateVersionId)
		{
			if (DataServiceSettings.ShouldUseBenchmarkDataService())
			{
				var bm = new BenchmarkDataServiceClass(DataServiceSettings.BenchmarkDataServiceURL, _user);
				return bm.DeleteDocumentTemplateVersion(documentTemplateVersionId);
			}

			// The local path returns true whenever ExecuteNonQuery completes, whatever row count
			// it reports; a failure surfaces as an exception rather than as false.
			bool returnval = false;
			using (dalCommand cmd = NewCommand(spDeleteDocumentTemplateVersion))
			{
				cmd.NewParameter.Int32Parameter("@DocumentTemplateVersionId", documentTemplateVersionId);
				cmd.ExecuteNonQuery();
				returnval = true;
			}

			return returnval;
		}

		[DataService]
		public bool InjectDocumentTemplateVersionIntoWorkQueue(int templateId, string title, int caseId, int partyId, int createPartyId)
		{
			if(DataServiceSettings.ShouldUseBenchmarkDataService())
            {
				var bm = new BenchmarkDataServiceClass(DataServiceSettings.BenchmarkDataServiceURL, _user);
				return bm.InjectDocumentTemplateVersionIntoWorkQueue(templateId, title, caseId, partyId, createPartyId);
            }
			// The header id is required by the out parameter but unused here; success means the
			// QuerySave row got a positive id.
			int querySaveHeaderId;
			return AddDocumentTemplateVersionToWorkQueue(templateId, title, caseId, partyId, out querySaveHeaderId, createPartyId) > 0;
		}

		[DataService]
		public bool InjectDocumentTemplateVersionIntoProcessedQueue(int templateId, string title, int caseId, int partyId, int qsh, int createPartyId, byte[] signature)
		{
			if (DataServiceSettings.ShouldUseBenchmarkDataService())
			{
				var bm = new BenchmarkDataServiceClass(DataServiceSettings.BenchmarkDataServiceURL, _user);
				return bm.InjectDocumentTemplateVersionIntoProcessedQueue(templateId, title, caseId, partyId, qsh, createPartyId, signature);
			}

			// Both ids stay 0 unless this call creates the queue entries itself.
			int qSHid = 0, queryId = 0;

			// A qsh of zero or less means no header exists yet, so the pending-queue entries are
			// built first and their new header id is signed. A positive qsh is used as it is, and
			// no entries are created.
			if (qsh <= 0)
			{
				queryId = AddDocumentTemplateVersionToWorkQueue(templateId, title, caseId, partyId, out qSHid, createPartyId);
			}
			// A dalInCourt built on the same connection info, user and cache does the signing of
			// the header.
			dalInCourt dal = new dalInCourt(_conn, _user, Cache);
			dal.SignPendingDocument(qsh<=0 ? qSHid:qsh, partyId, signature);

			// The version row is marked only after SignPendingDocument returns; an exception there
			// skips this step.
			using (dalCommand cmd = NewCommand(spSignDTVInjectedIntoProcessedQueue))
			{
				cmd.NewParameter.Int32Parameter("@Id", templateId);
				cmd.ExecuteNonQuery();
			}

			// Example: qsh=0 with new ids queryId=10 and qSHid=20 returns true. qsh=42 signs
			// header 42, but both ids are still 0, so the method returns false.
			return queryId > 0 && qSHid > 0;
		}

		/// <summary>
		/// Creates the pending-queue entries for one version in order: a query row, then a save
		/// header that points at the version, then a save row for the party, and finally stamps the
		/// version with the header id. Returns the save id and hands back the header id through
		/// querySaveHeaderId.
		/// </summary>
		private int AddDocumentTemplateVersionToWorkQueue(int templateId, string title, int caseId, int partyId, out int querySaveHeaderId, int createPartyId)
		{
			// Set first so the out parameter is always assigned before any command runs.
			querySaveHeaderId = 0;

			int queryId;

			// The query id from this step is needed by both later procedures, so this step must
			// run first.
			using (dalCommand cmd2 = NewCommand(spInjectDTVIntoPendingQueue_Query))
			{
				cmd2.NewParameter.StringParameter("@Description", title);
				cmd2.NewParameter.Int32Parameter("@CreateByUserID", createPartyId);
				cmd2.NewParameter.Int32OutParameter("@QueryIdOutput");
				cmd2.ExecuteNonQuery();
				queryId = cmd2.Output.GetOutInt32("@QueryIdOutput");
			}

			using (dalCommand cmd = NewCommand(spInjectDTVIntoPendingQueue_QuerySaveHeader))
			{
				cmd.NewParameter.Int32Parameter("@QueryID", queryId);
				cmd.NewParameter.Int32Parameter("@CaseID", caseId);
				// The source table name and id tie the header to this DocumentTemplateVersion row.
				cmd.NewParameter.StringParameter("@SourceTableName", "DocumentTemplateVersion");
				cmd.NewParameter.Int32Parameter("@SourceTableId", templateId);
				cmd.NewParameter.Int32Parameter("@FinalizeStatus", 1);
				cmd.NewParameter.Int32Parameter("@CreateByUserId", createPartyId);
				cmd.NewParameter.Int32OutParameter("@QuerySaveHeaderIdOutput");
				cmd.ExecuteNonQuery();
				querySaveHeaderId = cmd.Output.GetOutInt32("@QuerySaveHeaderIdOutput");
			}

			int querySaveId;

			using (dalCommand cmd = NewCommand(spInjectDTVIntoPendingQueue_QuerySave))
			{
				// The save row records the party, through tblParty, against the query and header
				// created above.
				cmd.NewParameter.StringParameter("@SourceTableName", "tblParty");
				cmd.NewParameter.Int32Parameter("@SourceTableId", partyId);
				cmd.NewParameter.Int32Parameter("@QueryID", queryId);
				cmd.NewParameter.Int32Parameter("@QuerySaveHeaderID", querySaveHeaderId);
				cmd.NewParameter.Int32Parameter("@CreateByUserId", createPartyId);
				cmd.NewParameter.Int32OutParameter("@QuerySaveIdOutput");
				cmd.ExecuteNonQuery();

				querySaveId = cmd.Output.GetOutInt32("@QuerySaveIdOutput");
			}
			// Creator here is User.PartyId, the current user, rather than createPartyId, which the
			// three queue rows use.
			Exec("Web_UpdateDocumentTemplateVersionWorkQueue", new {
				DocumentTemplateVersionId = templateId,
				CreateByUserId = User.PartyId,
				PartyId = partyId,
				QuerySaveHeaderId = querySaveHeaderId
			});
			return querySaveId;
		}

		/// <summary>
		/// Returns the file bytes of the version that a save header points at, or null when the
		/// header is not found or points at no version.
		/// </summary>
		public byte[] GetDocumentTemplateVersionFinalizedContent(int querySaveHeaderId)
		{
			byte[] returnval = null;

			Int32 templateid = 0;

			using (dalCommand cmd = NewSqlCommand("SELECT SourceTableID FROM tblQuerySaveHeader (NOLOCK) WHERE QuerySaveHeaderId = @Id"))
			{
				cmd.NewParameter.Int32Parameter("@Id", querySaveHeaderId);
				using (var reader = cmd.ExecuteReader())
				{
					// If several rows came back, the last SourceTableID read would win; with no
					// rows, templateid stays 0.
					while (reader.Read())
					{
						templateid = Utl.ReadInt32(reader, "SourceTableID");
					}
				}
			}

			// Example: header 7 with SourceTableID 15 loads FileContent of version 15; a missing
			// header leaves templateid at 0 and skips the second query.
			if (templateid > 0)
			{
				using (dalCommand cmd = NewSqlCommand("SELECT FileContent FROM DocumentTemplateVersion (NOLOCK) WHERE Id = @Id"))
				{
					cmd.NewParameter.Int32Parameter("@Id", templateid);
					using (var reader = cmd.ExecuteReader())
					{
						while (reader.Read())
						{
							returnval = Utl.ReadBytes(reader, "FileContent");
						}
					}
				}
			}

			return returnval;
		}

		/// <summary>
		/// Looks up one field definition by its name.
		/// </summary>
		public DocumentTemplateField GetDocumentTemplateField(string name)
		{
			using (dalCommand cmd = NewCommand(spGetDocumentTemplateFieldByName))
			{
				cmd.NewParameter.StringParameter("@Name", name);

				using (var reader = cmd.ExecuteReader())
				{
					return Utl.ReaderToCoreObject<DocumentTemplateField>(reader);
				}
			}
		}

		/// <summary>
		/// Lists the field definitions for the given party.
		/// </summary>
		public DocumentTemplateFields GetDocumentTemplateFields(int partyId)
		{
			DocumentTemplateFields fields = new DocumentTemplateFields();

			using (dalCommand cmd = NewCommand(spGetDocumentTemplateFields))
			{
				cmd.NewParameter.Int32Parameter("@PartyId", partyId);

				using (var reader = cmd.ExecuteReader())
				{
					fields = Utl.ReaderToCoreObjectCollection<DocumentTemplateFields, DocumentTemplateField>(reader);
				}
			}
			return fields;
		}

		/// <summary>
		/// All names travel in one string parameter, so the format of the list is whatever the
		/// procedure expects.
		/// </summary>
		public DocumentTemplateFields GetDocumentTemplateFieldsByNames(string names)
		{
			DocumentTemplateFields fields = new DocumentTemplateFields();
			using (dalCommand cmd = NewCommand(spGetDocumentTemplateFieldByNames))
			{
				cmd.NewParameter.StringParameter("@Names", names);
				using (var reader = cmd.ExecuteReader())
				{
					fields = Utl.ReaderToCoreObjectCollection<DocumentTemplateFields, DocumentTemplateField>(reader);
				}
			}

			return fields;
		}

		/// <summary>
		/// Adds a field definition, or forwards the call when the remote data service is enabled.
		/// </summary>
		[DataService]
		public void AddDocumentTemplateField(string fieldName, string fieldType, bool prompt,
			string columns, string comboList, bool useAsDocketCode, bool updateCase, int partyId)
		{
			if (DataServiceSettings.ShouldUseBenchmarkDataService())
			{
				var bm = new BenchmarkDataServiceClass(DataServiceSettings.BenchmarkDataServiceURL, _user);
				bm.AddDocumentTemplateField(fieldName, fieldType, prompt, columns, comboList, useAsDocketCode, updateCase, partyId);
				return;
			}
			using (dalCommand cmd = NewCommand(spAddDocumentTemplateField))
			{
				cmd.NewParameter.StringParameter("@FieldName", fieldName);
				cmd.NewParameter.StringParameter("@FieldType", fieldType);
				cmd.NewParameter.StringParameter("@Columns", columns);
				cmd.NewParameter.StringParameter("@ComboList", comboList);
				cmd.NewParameter.BoolParameter("@Prompt", prompt);
				cmd.NewParameter.Int32Parameter("@PartyId", partyId);
				cmd.NewParameter.BoolParameter("@UseAsDocketCode", useAsDocketCode);
				cmd.NewParameter.BoolParameter("@UpdateCase", updateCase);
				cmd.ExecuteNonQuery();
			}
		}

		[DataService]
		public void UpdateDocumentTemplateField(int fieldId, string fieldName, string fieldType, bool prompt, string columns,
			string comboList, bool useAsDocketCode, bool updateCase, int partyId)
		{
			if (DataServiceSettings.ShouldUseBenchmarkDataService())
			{
				var bm = new BenchmarkDataServiceClass(DataServiceSettings.BenchmarkDataServiceURL, _user);
				bm.UpdateDocumentTemplateField(fieldId, fieldName, fieldType, prompt, columns, comboList, useAsDocketCode, updateCase, partyId);
				return;
			}
			using (dalCommand cmd = NewCommand(spUpdateDocumentTemplateField))
			{
				cmd.NewParameter.Int32Parameter("@FieldId", fieldId);
				cmd.NewParameter.StringParameter("@FieldName", fieldName);
				cmd.NewParameter.StringParameter("@FieldType", fieldType);
				cmd.NewParameter.StringParameter("@Columns", columns);
				cmd.NewParameter.StringParameter("@ComboList", comboList);
				cmd.NewParameter.BoolParameter("@Prompt", prompt);
				cmd.NewParameter.Int32Parameter("@PartyId", partyId);
				cmd.NewParameter.BoolParameter("@UseAsDocketCode", useAsDocketCode);
				cmd.NewParameter.BoolParameter("@UpdateCase", updateCase);
				cmd.ExecuteNonQuery();
			}
		}
		[DataService]
		public void DeleteDocumentTemplateField(int fieldId)
		{
			if (DataServiceSettings.ShouldUseBenchmarkDataService())
			{
				var bm = new BenchmarkDataServiceClass(DataServiceSettings.BenchmarkDataServiceURL, _user);
				bm.DeleteDocumentTemplateField(fieldId);
				return;
			}
			using (dalCommand cmd = NewCommand(spDeleteDocumentTemplateField))
			{
				cmd.NewParameter.Int32Parameter("@FieldId", fieldId);
				cmd.ExecuteNonQuery();
			}
		}

		/// <summary>
		/// Lists the prompt definitions for the given party.
		/// </summary>
		public DocumentTemplatePrompts GetDocumentTemplatePrompts(int partyId)
		{
			DocumentTemplatePrompts prompts = new DocumentTemplatePrompts();

			using (dalCommand cmd = NewCommand(spGetDocumentTemplatePrompts))
			{
				cmd.NewParameter.Int32Parameter("@PartyId", partyId);

				using (var reader = cmd.ExecuteReader())
				{
					prompts = Utl.ReaderToCoreObjectCollection<DocumentTemplatePrompts, DocumentTemplatePrompt>(reader);
				}
			}

			return prompts;
		}

		public DocumentTemplatePrompts GetDocumentTemplatePromptsForTemplate(int templateID)
		{
			DocumentTemplatePrompts prompts = new DocumentTemplatePrompts();

			using (dalCommand cmd = NewCommand(spGetDocumentTemplatePromptsForTemplate))
			{
				cmd.NewParameter.Int32Parameter("@TemplateID", templateID);

				using (var reader = cmd.ExecuteReader())
				{
					prompts = Utl.ReaderToCoreObjectCollection<DocumentTemplatePrompts, DocumentTemplatePrompt>(reader);
				}
			}

			return prompts;
		}

		/// <summary>
		/// Unlike the [DataService] writes, this update always runs against the local database.
		/// templateId is bound as the version id.
		/// </summary>
		public void UpdateDocumentTemplateVersionPromptInfo(int templateId, string prompt)
		{
			using (dalCommand cmd = NewCommand(spUpdateDocumentTemplateVersionPrompt))
			{
				cmd.NewParameter.Int32Parameter("@DocumentTemplateVersionId", templateId);
				cmd.NewParameter.StringParameter("@Prompt", prompt);

				cmd.ExecuteNonQuery();
			}
		}

		/// <summary>
		/// Creates a prompt definition owned by partyId, or forwards the call when the remote data
		/// service is enabled.
		/// </summary>
		[DataService]
		public void AddDocumentTemplatePrompt(string promptname, string prompttype, string description,
		string promptcolumns, int selectiontype, string optionalselection, int partyId)
		{
			if (DataServiceSettings.ShouldUseBenchmarkDataService())
			{
				var bm = new BenchmarkDataServiceClass(DataServiceSettings.BenchmarkDataServiceURL, _user);
				bm.AddDocumentTemplatePrompt(promptname, prompttype, description, promptcolumns, selectiontype, optionalselection, partyId);
				return;
			}
			using (dalCommand cmd = NewCommand(spAddDocumentTemplatePrompt))
			{
				cmd.NewParameter.StringParameter("@PromptName", promptname);
				cmd.NewParameter.StringParameter("@PromptType", prompttype);
				cmd.NewParameter.StringParameter("@Description", description);
				cmd.NewParameter.StringParameter("@PromptColumns", promptcolumns);
				cmd.NewParameter.Int32Parameter("@SelectionType", selectiontype);
				cmd.NewParameter.StringParameter("@OptionalSelection", optionalselection);
				cmd.NewParameter.Int32Parameter("@PartyId", partyId);
				cmd.ExecuteNonQuery();
			}
		}
		[DataService]
		public void UpdateDocumentTemplatePrompt(int promptid, string promptname, string prompttype, string description, 
			string promptcolumns, int selectiontype, string optionalselection, int partyId)
		{
			if (DataServiceSettings.ShouldUseBenchmarkDataService())
			{
				var bm = new BenchmarkDataServiceClass(DataServiceSettings.BenchmarkDataServiceURL, _user);
				bm.UpdateDocumentTemplatePrompt(promptid, promptname, prompttype, description, promptcolumns, selectiontype, optionalselection, partyId);
				return;
			}
			using (dalCommand cmd = NewCommand(spUpdateDocumentTemplatePrompt))
			{
				cmd.NewParameter.Int32Parameter("@PromptId", promptid);
				cmd.NewParameter.StringParameter("@PromptName", promptname);
				cmd.NewParameter.StringParameter("@PromptType", prompttype);
				cmd.NewParameter.StringParameter("@Description", description);
				cmd.NewParameter.StringParameter("@PromptColumns", promptcolumns);
				cmd.NewParameter.Int32Parameter("@SelectionType", selectiontype);
				cmd.NewParameter.StringParameter("@OptionalSelection", optionalselection);
				cmd.NewParameter.Int32Parameter("@PartyId", partyId);
				cmd.ExecuteNonQuery();
			}
		}
		[DataService]
		public void DeleteDocumentTemplatePrompt(int promptid)
		{
			if (DataServiceSettings.ShouldUseBenchmarkDataService())
			{
				var bm = new BenchmarkDataServiceClass(DataServiceSettings.BenchmarkDataServiceURL, _user);
				bm.DeleteDocumentTemplatePrompt(promptid);
				return;
			}
			using (dalCommand cmd = NewCommand(spDeleteDocumentTemplatePrompt))
			{
				cmd.NewParameter.Int32Parameter("@PromptId", promptid);
				cmd.ExecuteNonQuery();
			}
		}

		public DocumentTemplatePrompts GetDocumentTemplatePromptsByTemplate(int templateId)
		{
			DocumentTemplatePrompts prompts = new DocumentTemplatePrompts();

			using (dalCommand cmd = NewCommand(spGetDocumentTemplatePromptsByTemplate))
			{
				cmd.NewParameter.Int32Parameter("@DocumentTemplateId", templateId);

				using (var reader = cmd.ExecuteReader())
				{
					prompts = Utl.ReaderToCoreObjectCollection<DocumentTemplatePrompts, DocumentTemplatePrompt>(reader);
				}
			}

			return prompts;
		}


		/// <summary>
		/// Detaches prompt id from the template. The party comes from the current _user, not from
		/// an argument.
		/// </summary>
		public void DeleteDocumentTemplatePromptFromTemplate(int id, int templateId)
		{
			using (dalCommand cmd = NewCommand(spDeleteDocumentTemplatePromptFromTemplate))
			{
				cmd.NewParameter.Int32Parameter("@DocumentTemplateId", templateId);
				cmd.NewParameter.Int32Parameter("@Id", id);
				cmd.NewParameter.Int32Parameter("@PartyId", _user.PartyId);

				cmd.ExecuteNonQuery();
			}
		}

		/// <summary>
		/// Attaches prompt id to the template, with the current _user's PartyId sent alongside.
		/// </summary>
		public void InsertDocumentTemplatePromptToTemplate(int id, int templateId)
		{
			using (dalCommand cmd = NewCommand(spInsertDocumentTemplatePromptToTemplate))
			{
				cmd.NewParameter.Int32Parameter("@DocumentTemplateId", templateId);
				cmd.NewParameter.Int32Parameter("@Id", id);
				cmd.NewParameter.Int32Parameter("@PartyId", _user.PartyId);

				cmd.ExecuteNonQuery();
			}
		}

		public DocumentTemplates GetLinkedDocuments(int id)
        {
			// The Get helper takes the collection type and the item type, and maps the procedure's
			// rows into a DocumentTemplates collection.
			return Get<DocumentTemplates, DocumentTemplate>("Web_GetLinkedDocumentTemplateVersions", new { Id = id });
        }

		public void AddAttachmentToTemplate(int templateId, string name, string contentType, byte[] file, int linkType)
        {
			// Anonymous members declared from variables take the variable names, so the parameters
			// are named templateId, name, contentType, file and linkType.
			Exec("Web_AddAttachmentToTemplate", new { templateId, name, contentType, file, linkType});
        }

		public DocumentTemplates GetAttachmentsFromTemplate(int templateId)
        {
			// Attachments are returned as DocumentTemplate items, looked up by the parent template
			// id.
			return Get<DocumentTemplates, DocumentTemplate>("Web_GetDocumentTemplateAttachments", new { DocumentTemplateId = templateId });
        }

        #region IDAL Implementation

        /// <summary>
        /// Explicit interface implementation: IDAL callers get baseDal's Cache through this
        /// property.
        /// </summary>
        ICache IDAL.Cache { get { return base.Cache; } }
        

        #endregion
    }
}
