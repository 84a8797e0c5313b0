/*
 * Notes data access that sends every method marked DataService either to a remote
 * BenchmarkDataServiceClass or to the local database, depending on
 * DataServiceSettings.ShouldUseBenchmarkDataService(), which each of those methods checks on every
 * call. The remote client is built anew per call from the configured URL and the current user, and
 * its result is returned unchanged. The read methods have no such check and always run named
 * commands built by NewCommand from baseDal, mapping rows into core objects. Saving and deleting
 * stored document images goes through a cGlobal/cDocument pair that is set up per call from the
 * connection's connection string and settings group.
 */
using System;
using System.IO;
using Benchmark.Core;
using Benchmark.Core.Database;
using FENRIZA.Court.Business;
using ElvaRo;

namespace Benchmark.Data
{
    using Benchmark.Core;

    /// <summary>
    ///     Note Data Access Layer.
    /// </summary>
    public class dalNotes : baseDal, INotes, IDAL, IdalNotesDataService
    {
        /// <summary>
        ///     Initializes a new instance of the <see cref="dalNotes" /> class.
        /// </summary>
        /// <param name="connection">The connection information.</param>
        /// <param name="user">The user.</param>
        /// <param name="cache">The cache.</param>
        public dalNotes(ConnectionInfo connection, IUser user, ICache cache) : base(connection, user, cache) {}

        /// <summary>
        ///     Gets the court staffs with note access.
        /// </summary>
        /// <returns>CourtStaffs.</returns>
        public CourtStaffs GetUsersWithNoteAccess()
        {
            // The reader's result replaces this empty collection, and each result row is mapped to
            // a CourtStaff. The empty instance is only seen if the collection is never assigned.
            var staffs = new CourtStaffs();
            using (var cmd = this.NewCommand("Web_GetUsersWithNoteAccess"))
            using (var reader = cmd.ExecuteReader())
            {
                staffs = reader.ReaderToCoreObjectCollection<CourtStaffs, CourtStaff>();
            }

            return staffs;
        }

        /// <summary>
        ///     Adds the case note.
        ///     Also can be accessed via the Benchmark Data Service.
        /// </summary>
        /// <param name="caseID">The case identifier.</param>
        /// <param name="partyId">The party identifier.</param>
        /// <param name="noteDate">The note date.</param>
        /// <param name="noteText">The note text.</param>
        /// <param name="privateNote">private note.</param>
        /// <param name="sharedWith">judge, prosecutor, both or none.</param>
        /// <returns>System.Int32.</returns>
        [DataService]
        public int AddCaseNote(int caseID, int partyId, DateTime noteDate, string noteText, int privateNote, string sharedWith)
        {
            // When the remote service is on, the call returns here and no local command is run.
            // Each DataService method below follows the same two-branch pattern.
            if (DataServiceSettings.ShouldUseBenchmarkDataService())
            {
                var bdsService = new BenchmarkDataServiceClass(DataServiceSettings.BenchmarkDataServiceURL, _user);
                return bdsService.AddCaseNote(caseID, partyId, noteDate, noteText, privateNote, sharedWith);
            }
            else
            {
                // Local branch: runs the named insert command with all six values as given.
                // privateNote is an int flag, and sharedWith is passed through without checking.
                const string CMDTEXT = "Web_InsertCaseNote";
                var caseNoteId = 0;
                using (var cmd = this.NewCommand(CMDTEXT))
                {
                    cmd.NewParameter.Int32Parameter("@CaseID", caseID);
                    cmd.NewParameter.Int32Parameter("@PartyID", partyId);
                    cmd.NewParameter.DateTimeParameter("@NoteDate", noteDate);
                    cmd.NewParameter.StringParameter("@NoteText", noteText);
                    cmd.NewParameter.Int32Parameter("@PrivateNote", privateNote);
                    cmd.NewParameter.StringParameter("@SharedWith", sharedWith);
                    // The scalar value the command returns is handed back to the caller as the new
                    // case note id. The id stays 0 only if ExecuteScalarInt itself yields 0.
                    caseNoteId = cmd.ExecuteScalarInt();
                }

                return caseNoteId;
            }
        }

        /// <summary>
        ///     Attaches the case note document.
        /// </summary>
        /// <param name="document">The document.</param>
        /// <param name="partyID">Party ID of user attaching document.</param>
        /// <returns>CaseNoteDocument ID.</returns>
        [DataService]
        public int AttachCaseNoteDocument(CourtCaseNoteDocument document, int partyID)
        {
            if (DataServiceSettings.ShouldUseBenchmarkDataService())
            {
                var bdsService = new BenchmarkDataServiceClass(DataServiceSettings.BenchmarkDataServiceURL, _user);
                return bdsService.AttachCaseNoteDocument(document, partyID);
            }
            else
            {
                // Local branch: inserts the document link row using the fields of the passed
                // document, plus the id of the party who attaches it.
                const string CMDTEXT = "Web_InsertCaseNoteDocument";
                var caseNoteDocId = 0;
                using (var cmd = this.NewCommand(CMDTEXT))
                {
                    cmd.NewParameter.Int32Parameter("@UserID", partyID);
                    cmd.NewParameter.Int32Parameter("@CaseDocketID", document.CaseDocketID);
                    cmd.NewParameter.Int32Parameter("@CaseDocketDocumentID", document.CaseDocketDocumentID);
                    cmd.NewParameter.Int32Parameter("@CaseNoteID", document.CaseNoteID);
                    cmd.NewParameter.StringParameter("@DocumentName", document.DocumentName);
                    cmd.NewParameter.StringParameter("@DocumentPath", document.DocumentPath);
                    // An in/out parameter seeded with 0. The command writes the new case note
                    // document id into it, so it can only be read after execution.
                    cmd.NewParameter.Int32InOutParameter("@CaseNoteDocumentID", caseNoteDocId);
                    cmd.NewParameter.BoolParameter("@IsUserUploaded", document.IsUserUploaded);
                    cmd.ExecuteNonQuery();
                    // The output value is read back after ExecuteNonQuery and cast to int, and
                    // that value is what the method returns. It is not taken from the affected-row
                    // count.
                    caseNoteDocId = (int)cmd.Parameters["CaseNoteDocumentID"].Value;
                }

                return caseNoteDocId;
            }
        }

        /// <summary>
        /// Deletes the note document.
        /// </summary>
        /// <param name="noteDocumentId">The note document identifier.</param>
        [DataService]
        public void DeleteNoteDocument(int noteDocumentId)
        {
            if (DataServiceSettings.ShouldUseBenchmarkDataService())
            {
                var bdsService = new BenchmarkDataServiceClass(DataServiceSettings.BenchmarkDataServiceURL, _user);
                bdsService.DeleteNoteDocument(noteDocumentId);
            }
            else
            {
                // Local branch in two steps. The delete command runs for the current user's party
                // and returns the id of the stored document behind the note document. That id is
                // then passed on to delete the stored image.
                var documentID = 0;
                using (var cmd = this.NewCommand("Web_DeleteCaseNoteDocument"))
                {
                    cmd.NewParameter.Int32Parameter("@CaseNoteDocumentId", noteDocumentId);
                    // The party id comes from the current User and not from a parameter, so the
                    // delete runs under whoever this data access object was built for.
                    cmd.NewParameter.Int32Parameter("@PartyId", this.User.PartyId);
                    documentID = cmd.ExecuteScalarInt();
                }

                // DeleteNoteDocumentByDocumentId re-checks the service setting and ignores ids of
                // 0 or less. If the command yields no positive id, nothing further is deleted.
                this.DeleteNoteDocumentByDocumentId(documentID);
            }
        }

        /// <summary>
        /// Deletes the note document by document identifier.
        /// </summary>
        /// <param name="docId">The document identifier.</param>
        [DataService]
        public void DeleteNoteDocumentByDocumentId(int docId)
        {
            // A docId of 0 or less does nothing on either path. This covers the 0 that
            // DeleteNoteDocument can pass on when its command finds no stored document.
            if (docId > 0)
            {
                if (DataServiceSettings.ShouldUseBenchmarkDataService())
                {
                    var bdsService = new BenchmarkDataServiceClass(DataServiceSettings.BenchmarkDataServiceURL, _user);
                    // On the remote path the document id is sent to the matching delete by
                    // document id.
                    bdsService.DeleteNoteDocumentByDocumentId(docId);
                }
                else
                {
                    // Local branch: builds a document context for this connection. Both the
                    // cGlobal and the cDocument are disposed when the block ends.
                    using (var global = new cGlobal())
                    {
                        global.DataLayer = new CourtDataLayer(true, _conn.ConnectionString, true);
                        // The global and its settings are loaded from the connection's settings
                        // group before the cDocument is created, so the document works against a
                        // fully configured context.
                        global.Load(_conn.SettingsGroup);
                        global.Settings.Load(_conn.SettingsGroup);
                        using (var doc = new cDocument(global.DataLayer.DataBase, global))
                        {
                            // The stored document is loaded by id first and only then deleted, so
                            // Delete acts on the record that Load found.
                            doc.Load(docId);
                            doc.Delete();
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Saves the note document.
        /// </summary>
        /// <param name="docId">The document identifier.</param>
        /// <param name="bytes">The bytes.</param>
        /// <param name="ext">The extension.</param>
        [DataService]
        public void SaveNoteDocument(int docId, byte[] bytes, string ext)
        {
            if (DataServiceSettings.ShouldUseBenchmarkDataService())
            {
                var bdsService = new BenchmarkDataServiceClass(DataServiceSettings.BenchmarkDataServiceURL, _user);
                bdsService.SaveNoteDocument(docId, bytes, ext);
            }
            else
            {
                // Local branch: creates a new stored document tied to a tblCaseNoteDocument row.
                // The record is saved first, and then the bytes are written to it.
                using (var global = new cGlobal())
                {
                    global.DataLayer = new CourtDataLayer(true, _conn.ConnectionString, true);
                    global.Load(_conn.SettingsGroup);
                    // The settings must be loaded here, because ImageUNC is read from them below
                    // to set the document share.
                    global.Settings.Load(_conn.SettingsGroup);
                    using (var doc = new cDocument(global.DataLayer.DataBase, global))
                    {
                        // docId is the id of the tblCaseNoteDocument row that this stored document
                        // belongs to. It is not the id of the stored document itself.
                        doc.SourceTableID = docId;
                        doc.SourceTableName = "tblCaseNoteDocument";
                        doc.DocumentShare = ElvaRo.StringUtils.FormatToLength(global.Settings.ImageUNC, 255);
                        // ext must not be null, or ToLower throws. The comparison below is
                        // case-insensitive because of this lowercasing.
                        var docExt = ext.ToLower();
                        // Both Word extensions are stored as the single value DOC. For example
                        // "DOCX" becomes "docx" here and is saved as "DOC". Any other extension
                        // such as "pdf" is uppercased to "PDF" and passed through FormatToLength
                        // with 100.
                        if (docExt == "doc" || docExt == "docx")
                        {
                            doc.DocumentExtension = "DOC";
                        }
                        else
                        {
                            doc.DocumentExtension = ElvaRo.StringUtils.FormatToLength(ext.ToUpper(), 100);
                        }

                        // The sequence is always 1, and the creator is the current User's party id
                        // rather than a parameter.
                        doc.DocumentSequence = 1;
                        doc.CreateByUserID = this.User.PartyId;
                        // The record is saved with the local server time before the image is
                        // written to it.
                        doc.Save(DateTime.Now);
                        // bytes must not be null, or the MemoryStream constructor throws. The
                        // stream wraps the caller's array for the duration of SaveImage only.
                        using (var ms = new MemoryStream(bytes))
                        {
                            doc.SaveImage(ms, false, 0);
                        }
                    }
                }
            }
        }

        /// <summary>
        ///     Deletes the case note documents.
        /// </summary>
        /// <param name="caseNoteId">The case note id.</param>
        [DataService]
        public void DeleteCaseNoteDocuments(int caseNoteId)
        {
            if (DataServiceSettings.ShouldUseBenchmarkDataService())
            {
                var bdsService = new BenchmarkDataServiceClass(DataServiceSettings.BenchmarkDataServiceURL, _user);
                bdsService.DeleteCaseNoteDocuments(caseNoteId);
            }
            else
            {
                // Local branch: deletes the documents of the note given as @NoteID. It returns
                // nothing, and it does not delete the note itself.
                const string CMDTEXT = "Web_DeleteCaseNoteDocuments";
                using (var cmd = this.NewCommand(CMDTEXT))
                {
                    cmd.NewParameter.Int32Parameter("@NoteID", caseNoteId);
                    cmd.ExecuteNonQuery();
                }
            }
        }

        /// <summary>
        ///     Deletes the note.
        /// </summary>
        /// <param name="noteId">The note id.</param>
        [DataService]
        public void DeleteNote(int noteId)
        {
            if (DataServiceSettings.ShouldUseBenchmarkDataService())
            {
                var bdsService = new BenchmarkDataServiceClass(DataServiceSettings.BenchmarkDataServiceURL, _user);
                bdsService.DeleteNote(noteId);
            }
            else
            {
                // Local branch: deletes the note by id with the named command. Its documents are
                // handled separately by DeleteCaseNoteDocuments.
                const string CMDTEXT = "Web_DeleteCaseNote";
                using (var cmd = this.NewCommand(CMDTEXT))
                {
                    cmd.NewParameter.Int32Parameter("@NoteID", noteId);
                    cmd.ExecuteNonQuery();
                }
            }
        }

        /// <summary>
        ///     Gets the case docket note.
        /// </summary>
        /// <param name="id">Docket id</param>
        /// <param name="noteDate">ref notedate</param>
        /// <param name="noteText">ref notetext</param>
        /// <returns>Party Id who added note.</returns>
        public int GetCaseDocketNote(int id, ref DateTime noteDate, ref string noteText)
        {
            const string CMDTEXT = "Web_GetCaseDocketNote";
            // The party id starts at 0 and stays 0 when no row matches. In that case noteDate and
            // noteText keep whatever values the caller passed in.
            var partyId = 0;
            using (var cmd = this.NewCommand(CMDTEXT))
            {
                cmd.NewParameter.Int32Parameter("@CaseNoteID", id);
                using (var reader = cmd.ExecuteReader())
                {
                    // Every row overwrites the three values, so if the command returns several
                    // rows, the last row wins.
                    while (reader.Read())
                    {
                        noteDate = reader.ReadDateTime("NoteDate");
                        noteText = reader.ReadString("NoteText");
                        partyId = reader.ReadInt32("PartyID");
                    }
                }

                // The note's date and text reach the caller through the ref parameters, while the
                // return value is the party id of the note's author.
                return partyId;
            }
        }

        /// <summary>
        ///     Gets the case docket notes by case docket id.
        /// </summary>
        /// <param name="id">Case docket Id.</param>
        /// <param name="partyId">Party Id.</param>
        /// <returns>Collection of CourtCaseNotes</returns>
        public CourtCaseNotes GetCaseDocketNotes(int id, int partyId)
        {
            const string CMDTEXT = "Web_GetCaseDocketNotes";
            CourtCaseNotes notes = new CourtCaseNotes();
            using (var cmd = this.NewCommand(CMDTEXT))
            {
                // Both the docket id and the party id go to the command, so which notes come back
                // can depend on the party as well as the docket.
                cmd.NewParameter.Int32Parameter("@CaseDocketID", id);
                cmd.NewParameter.Int32Parameter("@PartyID", partyId);
                using (var reader = cmd.ExecuteReader())
                {
                    notes = reader.ReaderToCoreObjectCollection<CourtCaseNotes, CourtCaseNote>();
                }

                return notes;
            }
        }

        /// <summary>
        ///     Gets the case notes by case id.
        /// </summary>
        /// <param name="caseID">Case Id.</param>
        /// <param name="partyID">Party Id.</param>
        /// <returns>Collection of CourtCaseNotes</returns>
        public CourtCaseNotes GetCaseNotes(int caseID, int partyID)
        {
            const string CMDTEXT = "Web_GetCaseNotes";
            CourtCaseNotes notes = new CourtCaseNotes();
            using (var cmd = this.NewCommand(CMDTEXT))
            {
                // The same row mapping as for docket notes, but filtered by case id together with
                // the party id.
                cmd.NewParameter.Int32Parameter("@CaseID", caseID);
                cmd.NewParameter.Int32Parameter("@PartyID", partyID);
                using (var reader = cmd.ExecuteReader())
                {
                    notes = reader.ReaderToCoreObjectCollection<CourtCaseNotes, CourtCaseNote>();
                }

                return notes;
            }
        }

        /// <summary>
        ///     Gets the case note documents.
        /// </summary>
        /// <param name="caseNoteID">The case note identifier.</param>
        /// <returns>CourtCaseNoteDocuments.</returns>
        public CourtCaseNoteDocuments GetCaseNoteDocuments(int caseNoteID)
        {
            const string CMDTEXT = "Web_GetCaseNoteDocuments";
            // Unlike the other readers, this starts as null, so the method can only return a
            // collection once the reader mapping has run.
            CourtCaseNoteDocuments caseNoteDocs = null;
            using (var cmd = this.NewCommand(CMDTEXT))
            {
                cmd.NewParameter.Int32Parameter("@CaseNoteID", caseNoteID);
                using (var reader = cmd.ExecuteReader())
                {
                    caseNoteDocs = reader.ReaderToCoreObjectCollection<CourtCaseNoteDocuments, CourtCaseNoteDocument>();
                }
            }

            return caseNoteDocs;
        }

        /// <summary>
        ///     Gets the docket note count.
        /// </summary>
        /// <param name="id">The id.</param>
        /// <param name="partyId">The party identifier.</param>
        /// <returns>System.Int32.</returns>
        public int GetDocketNoteCount(int id, int partyId)
        {
            const string CMDTEXT = "Web_GetCaseDocketNoteCount";
            using (var cmd = this.NewCommand(CMDTEXT))
            {
                cmd.NewParameter.Int32Parameter("@CaseDocketID", id);
                cmd.NewParameter.Int32Parameter("@PartyID", partyId);
                // Besides the docket and party, the current User's four note permission flags are
                // sent, so two users with the same party id can get different counts.
                cmd.NewParameter.BoolParameter("@ViewEditCourtNote", User.ViewEditCourtNote);
                cmd.NewParameter.BoolParameter("@ViewEditJudgeNote", User.ViewEditJudgeNote);
                cmd.NewParameter.BoolParameter("@ViewEditPrivateNote", User.ViewEditPrivateNote);
                cmd.NewParameter.BoolParameter("@ViewEditProsecutorNote", User.ViewEditProsecutorNote);
                return cmd.ExecuteScalarInt();
            }
        }

        /// <summary>
        ///     Inserts the case docket note.
        /// </summary>
        /// <param name="partyId">The party identifier.</param>
        /// <param name="caseDocketID">The case docket identifier.</param>
        /// <param name="noteDate">The note date.</param>
        /// <param name="noteText">The note text.</param>
        /// <param name="privateNote">The private note.</param>
        /// <returns>System.Int32.</returns>
        [DataService]
        public int InsertCaseDocketNote(int partyId, int caseDocketID, DateTime noteDate, string noteText, int privateNote)
        {
            if (DataServiceSettings.ShouldUseBenchmarkDataService())
            {
                var bdsService = new BenchmarkDataServiceClass(DataServiceSettings.BenchmarkDataServiceURL, _user);
                return bdsService.InsertCaseDocketNote(partyId, caseDocketID, noteDate, noteText, privateNote);
            }
            else
            {
                // Local branch: inserts a docket note. Unlike AddCaseNote it has no sharedWith
                // value, and the scalar result is returned as the new id.
                const string CMDTEXT = "Web_InsertCaseDocketNote";
                var id = 0;
                using (var cmd = this.NewCommand(CMDTEXT))
                {
                    cmd.NewParameter.Int32Parameter("@PartyID", partyId);
                    cmd.NewParameter.Int32Parameter("@CaseDocketID", caseDocketID);
                    cmd.NewParameter.DateTimeParameter("@NoteDate", noteDate);
                    cmd.NewParameter.StringParameter("@NoteText", noteText);
                    cmd.NewParameter.Int32Parameter("@PrivateNote", privateNote);
                    id = cmd.ExecuteScalarInt();
                }

                return id;
            }
        }

        /// <summary>
        ///     Updates the case docket note.
        /// </summary>
        /// <param name="partyId">The party identifier.</param>
        /// <param name="noteID">The note identifier.</param>
        /// <param name="noteDate">The note date.</param>
        /// <param name="noteText">The note text.</param>
        /// <param name="privateNote">The private note.</param>
        /// <returns><c>true</c> if the note was updated, <c>false</c> otherwise.</returns>
        [DataService]
        public bool UpdateCaseDocketNote(int partyId, int noteID, DateTime noteDate, string noteText, int privateNote)
        {
            if (DataServiceSettings.ShouldUseBenchmarkDataService())
            {
                var bdsService = new BenchmarkDataServiceClass(DataServiceSettings.BenchmarkDataServiceURL, _user);
                return bdsService.UpdateCaseDocketNote(partyId, noteID, noteDate, noteText, privateNote);
            }
            else
            {
                // An inline parameterized update rather than a named command. The modify date
                // comes from the database server's getDate(), and the modifier is the given
                // partyId.
                const string CMDTEXT = @"UPDATE tblCaseNote set NoteDate = @NoteDate, NoteText = @NoteText, PrivateNote = @PrivateNote, ModifyByUserId = @PartyID, Modifydate = getDate() WHERE CaseNoteID = @CaseNoteID";
                var updated = false;
                using (var cmd = this.NewSqlCommand(CMDTEXT))
                {
                    cmd.NewParameter.Int32Parameter("@PartyID", partyId);
                    cmd.NewParameter.Int32Parameter("@CaseNoteID", noteID);
                    cmd.NewParameter.DateTimeParameter("@NoteDate", noteDate);
                    cmd.NewParameter.StringParameter("@NoteText", noteText);
                    cmd.NewParameter.Int32Parameter("@PrivateNote", privateNote);
                    // The result is true when at least one row changed, and false when no
                    // tblCaseNote row has that CaseNoteID.
                    updated = cmd.ExecuteNonQuery() > 0;
                }

                return updated;
            }
        }

        /// <summary>
        ///     Updates the case note.
        /// </summary>
        /// <param name="partyId">The party identifier.</param>
        /// <param name="noteID">The note identifier.</param>
        /// <param name="noteDate">The note date.</param>
        /// <param name="noteText">The note text.</param>
        /// <param name="privateNote">The private note.</param>
        /// <param name="sharedWith">Judge, prosecutor (or none)</param>
        /// <returns><c>true</c> if the note was updated, <c>false</c> otherwise.</returns>
        [DataService]
        public bool UpdateCaseNote(int partyId, int noteID, DateTime noteDate, string noteText, int privateNote, string sharedWith)
        {
            if (DataServiceSettings.ShouldUseBenchmarkDataService())
            {
                var bdsService = new BenchmarkDataServiceClass(DataServiceSettings.BenchmarkDataServiceURL, _user);
                return bdsService.UpdateCaseNote(partyId, noteID, noteDate, noteText, privateNote, sharedWith);
            }
            else
            {
                // Local branch: like UpdateCaseDocketNote, but it uses a named command and also
                // sends sharedWith.
                const string CMDTEXT = "Web_UpdateCaseNote";
                using (var cmd = this.NewCommand(CMDTEXT))
                {
                    cmd.NewParameter.Int32Parameter("@PartyID", partyId);
                    cmd.NewParameter.Int32Parameter("@CaseNoteID", noteID);
                    cmd.NewParameter.DateTimeParameter("@NoteDate", noteDate);
                    cmd.NewParameter.StringParameter("@NoteText", noteText);
                    cmd.NewParameter.Int32Parameter("@PrivateNote", privateNote);
                    cmd.NewParameter.StringParameter("@SharedWith", sharedWith);
                    // The affected-row count is read before the command is disposed. Any positive
                    // count means true.
                    return cmd.ExecuteNonQuery() > 0;
                }
            }
        }

        /// <summary>
        ///     Gets the user uploaded case note documents.
        /// </summary>
        /// <param name="caseNoteId">The case note identifier.</param>
        /// <returns>CourtCaseNoteDocuments.</returns>
        public CourtCaseNoteDocumentList GetUserUploadedCaseNoteDocuments(int caseNoteId)
        {
            const string CMDTEXT = "Web_GetUserUploadedCaseNoteDocuments";
            // Only the documents flagged as uploaded by a user are expected from this command. The
            // reader's result replaces this empty list.
            var docs = new CourtCaseNoteDocumentList();
            using (var cmd = this.NewCommand(CMDTEXT))
            {
                cmd.NewParameter.Int32Parameter("@CaseNoteID", caseNoteId);
                using (var reader = cmd.ExecuteReader())
                {
                    docs = reader.ReaderToCoreObjectCollection<CourtCaseNoteDocumentList, CourtCaseNoteDocument>();
                }
            }

            return docs;
        }

        /// <summary>
        /// Gets the note document by unique identifier.
        /// </summary>
        /// <param name="noteId">The note identifier.</param>
        /// <param name="client">if set to <c>true</c> [client].</param>
        /// <returns>CaseNoteDocument.</returns>
        public CaseNoteDocument GetNoteDocumentByID(int noteId, bool client)
        {
            // A single-row read: the empty instance is replaced by whatever ReaderToCoreObject
            // maps from the reader.
            var note = new CaseNoteDocument();
            using (var cmd = this.NewCommand("Web_GetNoteDocumentByID"))
            {
                cmd.NewParameter.Int32Parameter("@NoteDocumentId", noteId);
                // The client flag is passed straight to the command, which decides how it affects
                // the lookup.
                cmd.NewParameter.BoolParameter("@Client", client);
                using (var reader = cmd.ExecuteReader())
                {
                    note = reader.ReaderToCoreObject<CaseNoteDocument>();
                }
            }

            return note;
        }

        /// <summary>
        /// Explicit IDAL implementation that exposes the base class cache, so callers that only
        /// hold the IDAL interface get the same cache instance.
        /// </summary>
        ICache IDAL.Cache
        {
            get
            {
                return base.Cache;
            }
        }
    }
}
