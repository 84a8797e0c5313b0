/*
 * Holds what a case-note screen edits. It is built either empty with defaults or copied from a
 * CourtCaseNote. Copying turns each of the note's documents into a CourtCaseDocument, so a view
 * reads one list whatever the source. New uploads arrive through LocalDocuments, and chosen
 * existing documents arrive as ids in CaseDocumentIdList; both start empty or null on every
 * construction.
 */
using Benchmark.Core;
using System;
using System.Collections.Generic;
using System.Web;
using System.Web.Helpers;
using System.Web.Mvc;
using System.Web.Services.Description;

namespace BenchmarkWeb.Models
{
    public class CaseNoteModel
    {
        /// <summary>
        /// Defaults for a new note. SharedWith and SharedWithList are not set here, so they stay
        /// null until assigned.
        /// </summary>
        public CaseNoteModel()
        {
            this.AllowChanges = false;
            this.CaseDocketId = 0;
            this.CaseId = 0;
            this.CaseNoteId = 0;
            this.CreateByUserID = 0;
            this.DisplayName = "";
            this.LoggedInUserCanView = false;           
            // "{0:d}" is the short date pattern of the current culture, so the text depends on the
            // server's culture settings.
            this.NoteDate = string.Format("{0:d}", DateTime.Now);
            this.NoteText = "";
            this.PartyId = 0;
            this.PrivateNote = 0;
            this.PrivateNoteText = "";
            this.LocalDocuments = null;
            this.CaseDocuments = new List<CourtCaseDocument>();
            this.CaseDocumentIdList = new List<string>();
        }

        /// <summary>
        /// note.Documents is enumerated, so it must not be null or a NullReferenceException is
        /// thrown.
        /// </summary>
        public CaseNoteModel (CourtCaseNote note)
        {
            this.AllowChanges = note.AllowChanges;
            this.CaseDocketId = note.CaseDocketId;
            this.CaseId = note.CaseId;
            this.CaseNoteId = note.CaseNoteId;
            this.CreateByUserID = note.CreateByUserID;
            this.DisplayName = note.DisplayName;
            this.LoggedInUserCanView = note.LoggedInUserCanView;
            // The note's date is stored as culture-formatted text, not as a DateTime.
            this.NoteDate = string.Format("{0:d}", note.NoteDate);
            this.NoteText = note.NoteText;
            this.PartyId = note.PartyId;
            this.PrivateNote = note.PrivateNote;
            this.PrivateNoteText = note.PrivateNoteText;
            this.SharedWith = note.SharedWith;
            this.SharedWithList = note.SharedWithList;


            this.LocalDocuments = null;
            this.CaseDocuments = new List<CourtCaseDocument>();
            // Both branches copy the same fields and differ only in CaseDocketId.
            foreach (var doc in note.Documents)
            {
                // A document that is not user uploaded keeps its docket id in string form.
                if (!doc.IsUserUploaded)
                {
                    this.CaseDocuments.Add(new CourtCaseDocument()
                    {
                        CaseDocketId = doc.CaseDocketID.ToString(),
                        DocketText = doc.DocumentName,
                        DocumentId = doc.CaseNoteDocumentID,
                        DocumentPath = doc.DocumentPath,
                        Client = doc.Client,
                    });
                }  else
                {
                    // A user-uploaded document gets its own document id with "-1" appended; id 42
                    // becomes "42-1", which marks it apart from a plain docket id.
                    this.CaseDocuments.Add(new CourtCaseDocument()
                    {
                        CaseDocketId = doc.CaseNoteDocumentID + "-1",
                        DocketText = doc.DocumentName,
                        DocumentId = doc.CaseNoteDocumentID,
                        DocumentPath = doc.DocumentPath,
                        Client = doc.Client,
                    });
                }
            }
            this.CaseDocumentIdList = new List<string>();
        }


        public bool AllowChanges { get; set; }
        public int CaseDocketId { get; set; }
        public int CaseId { get; set; }
        public int CaseNoteId { get; set; }
        public int CreateByUserID { get; set; }
        public string DisplayName { get; set; }
        public bool LoggedInUserCanView { get; set; }
        public string NoteDate { get; set; }
        public string NoteText { get; set; }
        public int PartyId { get; set; }
        public int PrivateNote { get; set; }
        public string PrivateNoteText { get; set; }
        public IEnumerable<HttpPostedFileBase> LocalDocuments { get; set; }
        public List<CourtCaseDocument> CaseDocuments { get; set; }
        public IEnumerable<string> CaseDocumentIdList { get; set; }

        public string SharedWith { get; set; }
        /// <summary>
        /// A set, so a party id shared twice is held once.
        /// </summary>
        public HashSet<int> SharedWithList { get; set; }

    }

    /// <summary>
    /// One row of the note's document list. CaseDocketId is a string so it can carry the "-1"
    /// suffix form.
    /// </summary>
    public class CourtCaseDocument
    {
        public string CaseDocketId { get; set; }
        public int DocumentId { get; set; }
        public string DocketText { get; set; }
        public string DocumentPath { get; set; }
        public bool Client { get; set; }
    }
}
