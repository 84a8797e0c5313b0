/*
 * Business-layer operations for case notes and case-docket notes. Every repository call goes
 * through BaseBussinessHelper.Execute over the injected INotes sequence. Most operations create a
 * LogEntry with their inputs, write it before the repository call, set SUCCESS or ERROR, and
 * update it in a finally block. Exceptions inside those try blocks are recorded and swallowed, so
 * callers see sentinel results (-1, 0, false) or nothing at all. SetNotePermissions and
 * UserHasRightsToSecurity compute each note's view and edit flags. CaseDocketNotes applies those
 * flags, and ViewableCaseDocketNotes filters on them and loads each kept note's documents.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Benchmark.Core;
using System.IO;

namespace Benchmark.Business
{
    public class Notes : BaseBusiness
    {
        /// <summary>
        /// Passed whole to BaseBussinessHelper.Execute on every repository call in this class;
        /// which element does the work is left to that helper.
        /// </summary>
        private IEnumerable<INotes> _repository;

        /// <summary>
        /// The remaining dependencies go to BaseBusiness; the inherited User, whose PartyId is sent
        /// with most repository calls, is not set here.
        /// </summary>
        public Notes(ConnectionInfo connection, IUser user, IEnumerable<INotes> repository, IEnumerable<ILog> log, ISetting settings, ICache cache) : base(connection, user, log, settings, cache)
        {
            _repository = repository;
        }

        /// <summary>
        /// A note is viewable if it was written by the user's own party, if its PrivateNote level
        /// passes UserHasRightsToSecurity, or if its View flag is set. Editing additionally needs
        /// note.Edit. Passing false means level 3 never grants access by itself: a level-3 note by
        /// another party with View false stays hidden.
        /// </summary>
        public static void SetNotePermissions(CourtCaseNote note, IUser user, bool caseNote = false)
        {
            note.LoggedInUserCanView = note.PartyId == user.PartyId || UserHasRightsToSecurity(user, note.PrivateNote, false) || note.View;
            note.AllowChanges = note.LoggedInUserCanView && note.Edit;
        }
        /// <summary>
        /// Plain pass-through to the repository; nothing is logged.
        /// </summary>
        public CaseNoteDocument GetNoteDocumentByID(int noteId, bool client)
        {
            return BaseBussinessHelper.Execute<INotes, CaseNoteDocument>(_repository, x => x.GetNoteDocumentByID(noteId, client));
        }

        /// <summary>
        /// Determines whether the specified user has rights to security level for note access/editing.
        /// </summary>
        /// <param name="user">The user.</param>
        /// <param name="security">The security.</param>
        /// <returns>
        ///   <c>true</c> if the specified user has rights to security; otherwise, <c>false</c>.
        /// </returns>
        public static bool UserHasRightsToSecurity(IUser user, int security, bool note = true)
        {
            // Levels 1, 2, 4 and 5 each depend on one user flag, and level 0 is open to everyone.
            // Any other value, including negatives, falls through to false.
            switch (security)
            {
                // Level 3 returns the caller's own note argument, so the answer depends entirely
                // on the call site: true by default, false from SetNotePermissions.
                case 3: return note;
                case 0: return true;
                case 1:
                    if (user.ViewEditPrivateNote) return true;
                    break;
                case 2:
                    if (user.ViewEditJudgeNote) return true;
                    break;
                case 4:
                    if (user.ViewEditCourtNote) return true;
                    break;
                case 5:
                    if (user.ViewEditProsecutorNote) return true;
                    break;
            }
            return false;
        }
        /// <summary>
        /// Plain pass-through; not logged.
        /// </summary>
        public  CourtStaffs GetUsersWithNoteAccess()
        {
            return BaseBussinessHelper.Execute<INotes, CourtStaffs>(_repository, x => x.GetUsersWithNoteAccess());

        }
        /// <summary>
        /// Inserts a docket note owned by the current user's party and returns the repository's new
        /// id. If the insert throws, it returns -1, which stays a sentinel only as long as real ids
        /// are non-negative.
        /// </summary>
        public  int AddCaseDocketNote(int caseDocketID, DateTime noteDate, string noteText, int privateNote)
        {
            LogEntry logEntry;
            logEntry = new LogEntry();
            logEntry.Action = "ADD CASE DOCKET NOTE";
            logEntry.AddParam("CaseDocketID", caseDocketID);
            // The date is logged as short date plus short time, so the logged format follows the
            // current culture.
            logEntry.AddParam("NoteDate", noteDate.ToShortDateString() + " " + noteDate.ToShortTimeString());
            logEntry.AddParam("NoteText", noteText);
            logEntry.AddParam("PrivateNote", privateNote.ToString());
            WriteLogEntry(logEntry);

            int result = -1;
            try
            {
                result = BaseBussinessHelper.Execute<INotes, int>(_repository, x => x.InsertCaseDocketNote(User.PartyId, caseDocketID, noteDate, noteText, privateNote));

                logEntry.ActionResult = "SUCCESS";
                logEntry.Result = result.ToString();

            }
            catch (System.Exception ex)
            {
                logEntry.ActionResult = "ERROR";
                logEntry.ErrorInfo = ex.ToString();
            }
            finally
            {
                UpdateLogEntry(logEntry);
            }

            return result;
        }

        /// <summary>
        /// Inserts the note first, then attaches the selected existing documents and the uploaded
        /// files to the new note id. Returns true only when the note id is positive and no step
        /// threw. Rows created before a failure are not removed here.
        /// </summary>
        public bool AddCaseNote(int caseID, DateTime noteDate, string noteText, int privateNote, CaseDocumentList noteDocuments, List<UploadedFile> uploadedFiles, string sharedWith)
        {
            LogEntry logEntry;
            logEntry = new LogEntry();
            logEntry.Action = "ADD CASE NOTE";
            logEntry.AddParam("CaseID", caseID);
            logEntry.AddParam("NoteDate", noteDate.ToShortDateString() + " " + noteDate.ToShortTimeString());
            logEntry.AddParam("NoteText", noteText);
            logEntry.AddParam("PrivateNote", privateNote.ToString());
            WriteLogEntry(logEntry);

            int result = 0;
            try
            {
                result = BaseBussinessHelper.Execute<INotes, int>(_repository, x => x.AddCaseNote(caseID, User.PartyId, noteDate, noteText, privateNote, sharedWith));
                // A null noteDocuments or uploadedFiles throws inside the try, so the method logs
                // an error and returns false.
                foreach (CaseDocument doc in noteDocuments)
                {
                    CourtCaseNoteDocument noteDocument = new CourtCaseNoteDocument();
                    noteDocument.CaseDocketDocumentID = doc.DocumentId;
                    noteDocument.CaseDocketID = doc.CaseDocketId;
                    noteDocument.CaseNoteID = result;
                    noteDocument.DocumentName = doc.DocketText;

                    int noteDocID = BaseBussinessHelper.Execute<INotes, int>(_repository, x => x.AttachCaseNoteDocument(noteDocument, User.PartyId));
                    // A zero id from the attach call is treated as a failure; throwing sends
                    // control to the catch, which makes the method return false.
                    if (noteDocID == 0)
                        throw new System.Exception("No document note inserted!");
                }

                foreach (UploadedFile uf in uploadedFiles)
                {
                    // Null entries in the upload list are skipped silently.
                    if (uf != null)
                    {
                        CourtCaseNoteDocument noteDocument = new CourtCaseNoteDocument();
                        noteDocument.CaseDocketDocumentID = 0;
                        noteDocument.CaseDocketID = 0;
                        noteDocument.CaseNoteID = result;
                        noteDocument.DocumentName = uf.Name;
                        noteDocument.IsUserUploaded = true;

                        int noteDocID = BaseBussinessHelper.Execute<INotes, int>(_repository, x => x.AttachCaseNoteDocument(noteDocument, User.PartyId));

                        // Each upload is copied fully into memory before saving. The extension is
                        // passed without its dot, so "scan.pdf" gives "pdf", and a name with no
                        // extension gives an empty string.
                        byte[] bytes;
                        using (var memoryStream = new MemoryStream())
                        {
                            uf.InputStream.CopyTo(memoryStream);
                            bytes = memoryStream.ToArray();
                        }
                        BaseBussinessHelper.Execute<INotes>(_repository, x => x.SaveNoteDocument(noteDocID, bytes, Path.GetExtension(uf.Path).Replace(".", "")));
                    }
                }

                logEntry.ActionResult = "SUCCESS";
                logEntry.Result = (result > 0).ToString();
            }
            catch (System.Exception ex)
            {
                // Reset so that a note inserted before a later failure still makes the method
                // return false.
                result = 0;
                logEntry.ActionResult = "ERROR";
                logEntry.ErrorInfo = ex.ToString();
            }
            finally
            {
                UpdateLogEntry(logEntry);
            }

            return result > 0;
        }

        /// <summary>
        /// The lambda captures noteDate and noteText, so the repository's ref writes land in those
        /// variables. C# evaluates constructor arguments left to right, so Execute runs before the
        /// tuple reads the updated values.
        /// </summary>
        public Tuple<int, DateTime, string> CaseDocketNote(int caseNoteId, DateTime noteDate, string noteText)
        {
            return new Tuple<int, DateTime, string>(BaseBussinessHelper.Execute<INotes, int>(_repository, x => x.GetCaseDocketNote(caseNoteId, ref noteDate, ref noteText)), noteDate, noteText);
        }
        /// <summary>
        /// Fetches the notes for a docket and stamps view and edit flags on each one for the
        /// current user. This is the call ViewableCaseDocketNotes relies on.
        /// </summary>
        public  CourtCaseNotes CaseDocketNotes(int caseDocketId)
        {
            CourtCaseNotes notes = BaseBussinessHelper.Execute<INotes, CourtCaseNotes>(_repository, x => x.GetCaseDocketNotes(caseDocketId, User.PartyId));
            foreach (CourtCaseNote note in notes)
            {
                SetNotePermissions(note, User);   
            }

            return notes;
        }
        /// <summary>
        /// Calls the same repository query with a case id but does not run SetNotePermissions, so
        /// the flags stay as the repository returned them.
        /// </summary>
        public CourtCaseNotes CaseNotes(int caseId)
        {

            return BaseBussinessHelper.Execute<INotes, CourtCaseNotes>(_repository, x => x.GetCaseDocketNotes(caseId, User.PartyId));
        }

        /// <summary>
        /// Failures are only logged; a caller cannot tell whether the delete happened.
        /// </summary>
        public  void DeleteCaseNote(int noteId)
        {
            LogEntry logEntry;
            logEntry = new LogEntry();
            logEntry.Action = "DELETE CASE NOTE";
            logEntry.AddParam("NoteID", noteId);
            WriteLogEntry(logEntry);
            
            try
            {
                BaseBussinessHelper.Execute<INotes>(_repository, x => x.DeleteNote(noteId));
                logEntry.ActionResult = "SUCCESS";

            }
            catch (System.Exception ex)
            {
                logEntry.ActionResult = "ERROR";
                logEntry.ErrorInfo = ex.ToString();
            }
            finally
            {
                UpdateLogEntry(logEntry);
            }

            return;
        }
        /// <summary>
        /// Returns the repository's count for this id and the current user's party, or -1 if the
        /// call threw.
        /// </summary>
        public  int GetDocketNoteCount(int id)
        {
            LogEntry logEntry;
            logEntry = new LogEntry();
            logEntry.Action = "GET DOCKET NOTE COUNT";
            logEntry.AddParam("ID", id);
            logEntry.AddParam("UserPartyID", User.PartyId);
            WriteLogEntry(logEntry);

            int result = -1;
            try
            {
                result = BaseBussinessHelper.Execute<INotes, int>(_repository, x => x.GetDocketNoteCount(id, User.PartyId));
                logEntry.ActionResult = "SUCCESS";
                logEntry.Result = result.ToString();

            }
            catch (System.Exception ex)
            {
                logEntry.ActionResult = "ERROR";
                logEntry.ErrorInfo = ex.ToString();
            }
            finally
            {
                UpdateLogEntry(logEntry);
            }

            return result;
        }

        /// <summary>
        /// The repository's boolean result is recorded only in the log; the method returns nothing,
        /// and exceptions are swallowed.
        /// </summary>
        public  void UpdateCaseDocketNote(int noteID,
       System.DateTime noteDate,
                string noteText,
                int privateNote)
        {
            LogEntry logEntry;
            logEntry = new LogEntry();
            logEntry.Action = "UPDATE CASE DOCKET NOTE";
            logEntry.AddParam("NoteID", noteID);
            logEntry.AddParam("NoteDate", noteDate.ToShortDateString() + " " + noteDate.ToShortTimeString());
            logEntry.AddParam("NoteText", noteText);
            logEntry.AddParam("PrivateNote", privateNote.ToString());
            WriteLogEntry(logEntry);

            try
            {
                bool result = BaseBussinessHelper.Execute<INotes, bool>(_repository, x => x.UpdateCaseDocketNote(User.PartyId,noteID, noteDate, noteText, privateNote));
                logEntry.ActionResult = "SUCCESS";
                logEntry.Result = result.ToString();

            }
            catch (System.Exception ex)
            {
                logEntry.ActionResult = "ERROR";
                logEntry.ErrorInfo = ex.ToString();
            }
            finally
            {
                UpdateLogEntry(logEntry);
            }

            return;
        }

        /// <summary>
        /// Updates the note, deletes stored documents that are no longer submitted, attaches newly
        /// selected documents, then stores uploads. Each step runs as a separate repository call,
        /// so an error part-way leaves the earlier steps in place. The privateNote value is logged
        /// under the key "IsPublic".
        /// </summary>
        public void UpdateCaseNote(int noteID, DateTime noteDate, string noteText, int privateNote, CaseDocumentList noteDocuments, List<UploadedFile> uploadedFiles, int caseId, string sharedWith)
        {
            LogEntry logEntry;
            logEntry = new LogEntry();
            logEntry.Action = "UPDATE CASE NOTE";
            logEntry.AddParam("NoteID", noteID);
            logEntry.AddParam("NoteDate", noteDate.ToShortDateString() + " " + noteDate.ToShortTimeString());
            logEntry.AddParam("NoteText", noteText);
            logEntry.AddParam("IsPublic", privateNote.ToString());
            WriteLogEntry(logEntry);


            try
            {
                bool result = BaseBussinessHelper.Execute(_repository, x => x.UpdateCaseNote(User.PartyId, noteID, noteDate, noteText, privateNote, sharedWith));
                CourtCaseNoteDocuments documents = BaseBussinessHelper.Execute(_repository, x => x.GetCaseNoteDocuments(noteID));
                // A stored document is kept only if some submitted entry has a positive DocumentId
                // equal to its CaseNoteDocumentID and the same Client flag. For example, stored id
                // 7 with Client false against submitted id 7 with Client true does not match, so
                // id 7 is deleted.
                foreach (var doc in documents.Where(x=>!noteDocuments.Any(y=> y.DocumentId>0 && x.CaseNoteDocumentID == y.DocumentId && x.Client == y.Client)))
                {
                    // The Client flag decides which repository delete is used for the same id.
                    if (!doc.Client)
                        BaseBussinessHelper.Execute(_repository, x => x.DeleteNoteDocument(doc.CaseNoteDocumentID));
                    else
                        BaseBussinessHelper.Execute(_repository, x => x.DeleteNoteDocumentByDocumentId(doc.CaseNoteDocumentID));
                }

                // Entries with DocumentId of zero or less are treated as new attachments, and that
                // value is copied into CaseDocketDocumentID unchanged.
                foreach (CaseDocument doc in noteDocuments.Where(x => x.DocumentId <= 0))
                {
                    CourtCaseNoteDocument noteDocument = new CourtCaseNoteDocument();
                    noteDocument.CaseDocketDocumentID = doc.DocumentId;
                    noteDocument.CaseDocketID = doc.CaseDocketId;
                    noteDocument.CaseNoteID = noteID;
                    noteDocument.DocumentName = doc.DocketText;
                    noteDocument.IsUserUploaded = doc.IsUserUploaded;

                    int noteDocID = BaseBussinessHelper.Execute<INotes, int>(_repository, x => x.AttachCaseNoteDocument(noteDocument, User.PartyId));
                    // Throwing here skips the upload loop below and records the update as an
                    // error.
                    if (noteDocID == 0)
                        throw new System.Exception("Note document note inserted!");
                }

                // Uploads are handled the same way as in AddCaseNote: each is attached, copied
                // into memory and saved under the attachment id.
                foreach (UploadedFile uf in uploadedFiles)
                {
                    if (uf != null)
                    {
                        CourtCaseNoteDocument noteDocument = new CourtCaseNoteDocument();
                        noteDocument.CaseDocketDocumentID = 0;
                        noteDocument.CaseDocketID = 0;
                        noteDocument.CaseNoteID = noteID;
                        noteDocument.DocumentName = uf.Name;
                        noteDocument.IsUserUploaded = true;

                        int noteDocID = BaseBussinessHelper.Execute<INotes, int>(_repository, x => x.AttachCaseNoteDocument(noteDocument, User.PartyId));

                        byte[] bytes;
                        using (var memoryStream = new MemoryStream())
                        {
                            uf.InputStream.CopyTo(memoryStream);
                            bytes = memoryStream.ToArray();
                        }
                        BaseBussinessHelper.Execute<INotes>(_repository, x => x.SaveNoteDocument(noteDocID, bytes, Path.GetExtension(uf.Path).Replace(".", "")));
                    }
                }

                logEntry.ActionResult = "SUCCESS";
                // The update's boolean result is only logged; document changes do not affect it.
                logEntry.Result = result.ToString();

            }
            catch (System.Exception ex)
            {
                logEntry.ActionResult = "ERROR";
                logEntry.ErrorInfo = ex.ToString();
            }
            finally
            {
                UpdateLogEntry(logEntry);
            }

            return;
        }

        /// <summary>
        /// Returns the docket's notes the current user may view, each with its documents loaded.
        /// </summary>
        public CourtCaseNotes ViewableCaseDocketNotes(int caseDocketId)
        {
            LogEntry logEntry;
            logEntry = new LogEntry();
            logEntry.Action = "LOAD VIEWABLE CASE DOCKET NOTES";
            logEntry.AddParam("CaseDocketID", caseDocketId);
            WriteLogEntry(logEntry);

            // Runs outside the try, so a repository failure here reaches the caller, although the
            // log entry was already written.
            CourtCaseNotes notes = CaseDocketNotes(caseDocketId);

            CourtCaseNotes viewableNotes = new CourtCaseNotes();
            try
            {
                foreach (CourtCaseNote note in notes)
                {
                    if (note.LoggedInUserCanView)
                    {
                        // Issues one documents query per viewable note. If one of these throws,
                        // the notes collected so far are still returned.
                        note.Documents = BaseBussinessHelper.Execute<INotes, CourtCaseNoteDocuments>(_repository, x => x.GetCaseNoteDocuments(note.CaseNoteId));
                        viewableNotes.Add(note);
                    }
                }

                logEntry.ActionResult = "SUCCESS";
                logEntry.Result = viewableNotes.Count.ToString() + " viewable case docket notes found.";

            }
            catch (System.Exception ex)
            {
                logEntry.ActionResult = "ERROR";
                logEntry.ErrorInfo = ex.ToString();
            }
            finally
            {
                UpdateLogEntry(logEntry);
            }

            return viewableNotes;
        }
    }
}
