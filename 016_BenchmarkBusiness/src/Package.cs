/*
 * Business service for court document packages: it lists completed and incomplete packages,
 * forwards package documents, and moves each package document through review, signing, rejection
 * and their reversal. Each public operation writes a log entry first, calls the package repository
 * through BaseBussinessHelper.Execute, records SUCCESS or ERROR with the exception text, and
 * updates the log in a finally block, so failures come back as empty or default results rather
 * than exceptions. Signing a single document first burns any stored annotations into its pages by
 * creating a new document record and tagging the original with that record's id. Unsigning reads
 * that tag back, restores the source table name and deletes the tagged record.
 */
using System;
using System.Collections.Generic;
using System.IO;
using Benchmark.Core;
using FENRIZA.Court.Business;
using Benchmark.Core.Entities;
using System.Linq;

namespace Benchmark.Business
{
    /// <summary>
    /// Operations run on behalf of the base class's current User, whose PartyId is the default
    /// party for most repository calls and whose DisplayName goes into status messages.
    /// </summary>
    public class Package : BaseBusiness
    {
        private readonly IEnumerable<ICaseDocket> _caseDocketRepository;
        private readonly IEnumerable<ICase> _caseRepository;
        /// <summary>
        /// Main package repository, used by nearly every method here through
        /// BaseBussinessHelper.Execute.
        /// </summary>
        private readonly IEnumerable<IPackage> _repository;
        private readonly IEnumerable<ISettings> _settingsRepository;
        private readonly IEnumerable<IWatchList> _auditRepository;
        /// <summary>
        /// Audit source read only by GetPackageCaseDocketByID, which passes the package case docket
        /// id as a string.
        /// </summary>
        private readonly IEnumerable<IAudit> _auditRep;

        private readonly CaseDocket _caseDocketService;
        private readonly InCourt _inCourtService;
        private readonly Settings _settingsService;
        private readonly Annotation _annotationService;
        private readonly CourtCase _courtCaseService;

        /// <summary>
        /// Only stores the injected repositories and services; connection, user, log, settings and
        /// cache go to the base class.
        /// </summary>
        public Package(ConnectionInfo connection, IUser user, IEnumerable<IPackage> repository, IEnumerable<ICaseDocket> caseDocketRepository, IEnumerable<ICase> caseRepository, IEnumerable<ISettings> settingsRepository, IEnumerable<ILog> log, IEnumerable<IWatchList> auditRepository, IEnumerable<IAudit> auditRep, Annotation annotationService, CaseDocket caseDocketService, CourtCase courtCaseService, InCourt inCourtService, Settings settingsService, ISetting settings, ICache cache)
            : base(connection, user, log, settings, cache)
        {
            _repository = repository;
            _caseDocketRepository = caseDocketRepository;
            _caseRepository = caseRepository;
            _settingsRepository = settingsRepository;
            _caseDocketService = caseDocketService;
            _auditRepository = auditRepository;
            _inCourtService = inCourtService;
            _settingsService = settingsService;
            _auditRep = auditRep;
            _annotationService = annotationService;
            _courtCaseService = courtCaseService;
        }

        /// <summary>
        /// Returns completed packages in the date range, or the empty Packages built before the try
        /// if any step throws.
        /// </summary>
        public Packages GetCompletedPackagesByDateRange(DateTime start, DateTime end, string casenumber, int partyId)
        {
            var logEntry = new LogEntry
            {
                Action = "GET COMPLETED PACKAGES DOCUMENTS BY DATE RANGE",
            };
            logEntry.AddParam("StartDate", start);
            logEntry.AddParam("EndDate", end);
            // The logged party is the signed-in user, not the partyId argument that goes to the
            // query.
            logEntry.AddParam("PartyID", User.PartyId);
            WriteLogEntry(logEntry, false);

            var packages = new Packages();

            try
            {
                // The case number is reformatted for search before the query, so the repository
                // receives the formatted value and not the caller's text.
                casenumber = _courtCaseService.GetFormattedCaseNumberForSearch(casenumber);
                // The user's PartyId is passed alongside partyId, so the repository gets both the
                // searched party and the acting party.
                packages = BaseBussinessHelper.Execute(_repository, x => x.GetCompletedPackagesByDateRange(start, end, casenumber, partyId, User.PartyId));

                logEntry.ActionResult = "SUCCESS";
                logEntry.Result = packages.ToJson();
            }
            catch (Exception e)
            {
                logEntry.ActionResult = "ERROR";
                logEntry.ErrorInfo = e.ToString();
            }
            finally
            {
                UpdateLogEntry(logEntry, false);
            }

            return packages;
        }

        /// <summary>
        /// Forwards each id in turn to the same receipt, logging all ids as one comma-separated
        /// parameter.
        /// </summary>
        public void ForwardMultiplePackageDocuments(IEnumerable<int> ids, int receiptId)
        {
            var logEntry = new LogEntry
            {
                Action = "Forward Multiple Package Documents"
            };
            // The ids sequence is enumerated here for the log and again in the loop, so it must
            // yield the same values both times.
            logEntry.AddParam("Ids", string.Join(", ", ids.Select(x => x.ToString()).ToArray()));
            logEntry.AddParam("ReceiptId", receiptId);
            logEntry.AddParam("PartyID", User.PartyId);
            WriteLogEntry(logEntry, false);

            try
            {
                // There is no rollback: if one forward throws, earlier ids stay forwarded, later
                // ones are skipped, and the caller gets no signal beyond the ERROR log entry.
                foreach (int id in ids)
                {
                    BaseBussinessHelper.Execute(_repository, x => x.ForwardPackageDocument(id, receiptId, User.PartyId));
                }

                logEntry.ActionResult = "SUCCESS";
            }
            catch (Exception e)
            {
                logEntry.ActionResult = "ERROR";
                logEntry.ErrorInfo = e.ToString();
            }
            finally
            {
                UpdateLogEntry(logEntry, false);
            }
        }

        /// <summary>
        /// Single-document form of ForwardMultiplePackageDocuments, with the same party and
        /// logging.
        /// </summary>
        public void ForwardPackageDocument(int id, int receiptId)
        {
            var logEntry = new LogEntry
            {
                Action = "Forward Package Document"
            };
            logEntry.AddParam("Id", id.ToString());
            logEntry.AddParam("ReceiptId", receiptId);
            logEntry.AddParam("PartyID", User.PartyId);
            WriteLogEntry(logEntry, false);

            try
            {
                BaseBussinessHelper.Execute(_repository, x => x.ForwardPackageDocument(id, receiptId, User.PartyId));

                logEntry.ActionResult = "SUCCESS";
            }
            catch (Exception e)
            {
                logEntry.ActionResult = "ERROR";
                logEntry.ErrorInfo = e.ToString();
            }
            finally
            {
                UpdateLogEntry(logEntry, false);
            }
        }

        /// <summary>
        /// Lists incomplete packages for the given party, or for the current user when partyId is
        /// null.
        /// </summary>
        public Packages GetPackagesIncompleted(int? partyId = null)
        {
            var logEntry = new LogEntry
            {
                Action = "GET PACKAGES WITH DOCUMENTS",
            };
            logEntry.AddParam("UserPartyID", User.PartyId);
            WriteLogEntry(logEntry, false);

            var packages = new Packages();

            try
            {
                // For example, GetPackagesIncompleted() with the user's PartyId 42 queries (42,
                // 42), while GetPackagesIncompleted(7) queries (7, 42).
                packages = BaseBussinessHelper.Execute(_repository, x => x.GetPackagesIncompleted(partyId.HasValue ? partyId.Value : User.PartyId, User.PartyId));

                logEntry.ActionResult = "SUCCESS";
                // Only the count is logged here, unlike the completed-package query, which logs
                // the full JSON.
                logEntry.Result = packages.Count + " packages found.";
            }
            catch (Exception e)
            {
                logEntry.ActionResult = "ERROR";
                logEntry.ErrorInfo = e.ToString();
            }
            finally
            {
                UpdateLogEntry(logEntry, false);
            }

            return packages;
        }

        /// <summary>
        /// Loads a package's completed documents in the date range and attaches each one's case
        /// docket.
        /// </summary>
        private PackageDocuments GetCompletedPackageDocumentsByDateRange(DateTime start, DateTime end, int packageID)
        {
            var packageDocuments = new PackageDocuments();
            // The empty collection above is replaced by the repository result, so the foreach
            // depends on that result being non-null.
            packageDocuments = BaseBussinessHelper.Execute(_repository, x => x.GetCompletedPackageDocumentsByDateRange(start, end, packageID, User.PartyId));

            foreach (var packageDocument in packageDocuments)
            {
                // One LoadCaseDocket call per document, with the same flag set used everywhere in
                // this class; cost grows with the number of documents.
                packageDocument.CaseDocket = _caseDocketService.LoadCaseDocket(packageDocument.CaseDocketId, true, false, false, false, 0);
            }

            return packageDocuments;
        }

        /// <summary>
        /// Same shape as the completed-document loader, for a package's incomplete documents.
        /// </summary>
        private PackageDocuments GetDocumentsForPackageIncompleted(int packageID)
        {
            var packageDocuments = new PackageDocuments();
            packageDocuments = BaseBussinessHelper.Execute(_repository, x => x.GetDocumentsForPackageIncompleted(packageID, User.PartyId));

            foreach (var packageDocument in packageDocuments)
            {
                packageDocument.CaseDocket = _caseDocketService.LoadCaseDocket(packageDocument.CaseDocketId, true, false, false, false, 0);
            }

            return packageDocuments;
        }

        /// <summary>
        /// Sets the PackageDoccument's Status and Reason should the document be rejected
        /// </summary>
        /// <param name="status">PackageDocument's Status (In Review, Signed, Rejected)</param>
        /// <param name="packageCaseDocketIds">Collection of PackageDocument's Id (PackageCaseDocket ID)</param>
        /// <param name="reason">PackageDocument's Reject Reason</param>
        /// <returns>Summary message indicating how many documents have been set to the specified Status</returns>
        public string RejectMultipleDocuments(int status, IEnumerable<int> packageCaseDocketIds, string reason)
        {
            // Each id first gets the reject reason; the status is set only when SetRejectReason
            // returns true.
            var logEntry = new LogEntry
            {
                Action = "REJECT DOCUMENT",
            };
            logEntry.AddParam("Status", status);
            logEntry.AddParam("PackageCaseDocketIDs", string.Join(", ", packageCaseDocketIds.Select(x => x.ToString()).ToArray()));
            logEntry.AddParam("Reason", reason);
            WriteLogEntry(logEntry, false);

            var message = string.Empty;

            try
            {
                // Ids whose reason update returns false are skipped silently, and message keeps
                // the result of the last id that succeeded, or stays empty if none did.
                foreach (var packageCaseDocketId in packageCaseDocketIds)
                {
                    if (BaseBussinessHelper.Execute(_repository, x => x.SetRejectReason(packageCaseDocketId, reason)))
                    {
                        // This nested call writes its own log entry and catches its own
                        // exceptions, so a status failure here shows up as an empty or unchanged
                        // message rather than an exception.
                        message = SetPackageDocumentStatus(status, packageCaseDocketId, User.PartyId);
                    }
                }
            }
            catch (Exception e)
            {
                logEntry.ActionResult = "ERROR";
                logEntry.ErrorInfo = e.ToString();
            }
            finally
            {
                UpdateLogEntry(logEntry, false);
            }

            return message;
        }

        /// <summary>
        /// Sets the PackageDoccument's Status and Reason should the document be rejected
        /// </summary>
        /// <param name="status">PackageDocument's Status (In Review, Signed, Rejected)</param>
        /// <param name="packageCaseDocketId">PackageDocument's Id (PackageCaseDocket ID)</param>
        /// <param name="reason">PackageDocument's Reject Reason</param>
        /// <returns>Summary message indicating how many documents have been set to the specified Status</returns>
        public string RejectDocument(int status, int packageCaseDocketId, string reason)
        {
            // Single-document reject: sets the reason, then the status through
            // SetPackageDocumentStatus under the current user's party.
            var logEntry = new LogEntry
            {
                Action = "REJECT DOCUMENT",
            };
            logEntry.AddParam("Status", status);
            logEntry.AddParam("PackageCaseDocketID", packageCaseDocketId);
            logEntry.AddParam("Reason", reason);
            WriteLogEntry(logEntry, false);

            var message = string.Empty;

            try
            {
                // If SetRejectReason returns false the status is left alone and an empty string is
                // returned.
                if (BaseBussinessHelper.Execute(_repository, x => x.SetRejectReason(packageCaseDocketId, reason)))
                {
                    message = SetPackageDocumentStatus(status, packageCaseDocketId, User.PartyId);
                }
            }
            catch (Exception e)
            {
                logEntry.ActionResult = "ERROR";
                logEntry.ErrorInfo = e.ToString();
            }
            finally
            {
                UpdateLogEntry(logEntry, false);
            }

            return message;
        }

        /// <summary>
        /// Sets the status of a package document as 'Reviewed' (0), 'Signed' (1) or 'Rejected' (2)
        /// </summary>
        /// <param name="status">PackageDocument's status (In Review, Signed, Rejected)</param>
        /// <param name="packageCaseDocketIds">Collection of PackageDocument's Id (PackageCaseDocket ID)</param>
        /// <returns>Summary message indicating how many documents have been set to the specified status</returns>
        public string SetMultiplePackageDocumentStatus(int status, IEnumerable<int> packageCaseDocketIds)
        {
            // Sets the same status on each id and builds the message inline instead of calling
            // SetPackageDocumentStatus.
            var logEntry = new LogEntry
            {
                Action = "SET PACKAGE DOCUMENT STATUS"
            };
            logEntry.AddParam("UserPartyID", User.PartyId);
            logEntry.AddParam("Status", status);
            logEntry.AddParam("PackageCaseDocketIDs", string.Join(", ", packageCaseDocketIds.Select(x => x.ToString()).ToArray()));
            WriteLogEntry(logEntry, false);

            var message = string.Empty;

            try
            {
                // message is overwritten on each success, so the returned text describes only the
                // last document updated.
                foreach (var packageCaseDocketId in packageCaseDocketIds)
                {
                    if (BaseBussinessHelper.Execute(_repository, x => x.SetPackageDocumentStatus(status, packageCaseDocketId, User.PartyId)))
                    {
                        // Only 0, 1 and 2 pick a prefix; for any other status message stays empty,
                        // Format returns empty, and the result is just the timestamp.
                        if (status == 0) message = "Reviewed By: {0} - ";
                        if (status == 1) message = "Signed By: {0} - ";
                        if (status == 2) message = "Rejected By: {0} - ";
                        // For status 1 the result is "Signed By: " plus the display name, " - "
                        // and the current local time in the "g" short date and time format.
                        message = string.Format(message, User.DisplayName) + string.Format("{0:g}", DateTime.Now);
                    }
                }

                logEntry.ActionResult = "SUCCESS";
                logEntry.Result = message;
            }
            catch (Exception e)
            {
                logEntry.ActionResult = "ERROR";
                logEntry.ErrorInfo = e.ToString();
            }
            finally
            {
                UpdateLogEntry(logEntry, false);
            }

            return message;
        }

        /// <summary>
        /// Sets one document's status and returns the same "Reviewed/Signed/Rejected By" text as
        /// the multi-document version, or an empty string if the repository returns false or
        /// throws.
        /// </summary>
        public string SetPackageDocumentStatus(int status, int packageCaseDocketId, int partyId)
        {
            var logEntry = new LogEntry
            {
                Action = "SET PACKAGE DOCUMENT STATUS"
            };
            logEntry.AddParam("UserPartyID", User.PartyId);
            logEntry.AddParam("Status", status);
            logEntry.AddParam("PackageCaseDocketID", packageCaseDocketId);
            WriteLogEntry(logEntry, false);

            var message = string.Empty;

            try
            {
                // A partyId of zero or less falls back to the current user's PartyId, so callers
                // can pass 0 to mean "me".
                if (BaseBussinessHelper.Execute(_repository, x => x.SetPackageDocumentStatus(status, packageCaseDocketId, partyId > 0 ? partyId : User.PartyId)))
                {
                    if (status == 0) message = "Reviewed By: {0} - ";
                    if (status == 1) message = "Signed By: {0} - ";
                    if (status == 2) message = "Rejected By: {0} - ";
                    message = string.Format(message, User.DisplayName) + string.Format("{0:g}", DateTime.Now);
                }

                logEntry.ActionResult = "SUCCESS";
                logEntry.Result = message;
            }
            catch (Exception e)
            {
                logEntry.ActionResult = "ERROR";
                logEntry.ErrorInfo = e.ToString();
            }
            finally
            {
                UpdateLogEntry(logEntry, false);
            }

            return message;
        }

        /// <summary>
        /// Sets the status of a whole package by id; unlike the document methods it neither returns
        /// a value nor logs the user's party.
        /// </summary>
        public void SetPackageStatus(int status, int packageId)
        {
            var logEntry = new LogEntry
            {
                Action = "SET PACKAGE STATUS"
            };
            logEntry.AddParam("PackageID", packageId);
            logEntry.AddParam("Status", status);
            WriteLogEntry(logEntry, false);

            try
            {
                BaseBussinessHelper.Execute(_repository, x => x.SetPackageStatus(status, packageId));

                logEntry.ActionResult = "SUCCESS";
            }
            catch (Exception e)
            {
                logEntry.ActionResult = "ERROR";
                logEntry.ErrorInfo = e.ToString();
            }
            finally
            {
                UpdateLogEntry(logEntry, false);
            }
        }

        /// <summary>
        /// Signs several documents with one sign method and data, then sets each one's status and
        /// optionally attaches the comment.
        /// </summary>
        public string SignMultipleDocument(int status, IEnumerable<int> packageCaseDocketIds, int signMethod, string signData, string comment)
        {
            var logEntry = new LogEntry
            {
                Action = "SIGN DOCUMENT"
            };
            logEntry.AddParam("Status", status);
            logEntry.AddParam("PackageCaseDocketIDs", string.Join(", ", packageCaseDocketIds.Select(x => x.ToString()).ToArray()));
            logEntry.AddParam("SignMethod", signMethod);
            // The sign data is written to the log entry verbatim, along with the ids and sign
            // method.
            logEntry.AddParam("SignData", signData);
            WriteLogEntry(logEntry, false);

            var message = string.Empty;

            try
            {
                // Read once before the loop: a comment is stored only when the
                // WebPromptForCommentOnDocumentSignature setting is true and the comment is not
                // blank.
                var setCommentWhenUseNoteIsTrue = _settingsService.AsBoolean("WebPromptForCommentOnDocumentSignature") && !string.IsNullOrWhiteSpace(comment);

                // Unlike SignDocument, this loop checks no existing sign date and applies no
                // annotations before signing.
                foreach (var packageCaseDocketId in packageCaseDocketIds)
                {
                    // Sign data is recorded under the current user's party; only when that returns
                    // true are the status and comment updated.
                    if (BaseBussinessHelper.Execute(_repository, x => x.SetSignData(packageCaseDocketId, signMethod, signData, User.PartyId)))
                    {
                        message = SetPackageDocumentStatus(status, packageCaseDocketId, User.PartyId);
                        if (setCommentWhenUseNoteIsTrue)
                        {
                            _inCourtService.InsertOrderComment(packageCaseDocketId, comment, false, true);
                        }
                    }
                }

                logEntry.ActionResult = "SUCCESS";
                logEntry.Result = message;
            }
            catch (Exception e)
            {
                logEntry.ActionResult = "ERROR";
                logEntry.ErrorInfo = e.ToString();
            }
            finally
            {
                UpdateLogEntry(logEntry, false);
            }

            return message;
        }

        /// <summary>
        /// Signs one document: skips it if it is already signed, burns in annotations, records the
        /// sign data, sets the status and adds the optional comment, in that order.
        /// </summary>
        public string SignDocument(int status, int packageCaseDocketId, int signMethod, string signData, string comment, int partyId)
        {
            var logEntry = new LogEntry
            {
                Action = "SIGN DOCUMENT"
            };
            logEntry.AddParam("Status", status);
            logEntry.AddParam("PackageCaseDocketID", packageCaseDocketId);
            logEntry.AddParam("SignMethod", signMethod);
            logEntry.AddParam("SignData", signData);
            WriteLogEntry(logEntry, false);

            var message = string.Empty;

            try
            {
                // Loads the document with its package, case docket and audits; its SignDate
                // decides whether signing goes ahead.
                var doc = GetPackageCaseDocketByID(packageCaseDocketId);

                // Any SignDate later than DateTime.MinValue counts as already signed; the method
                // then returns an empty string, and the finally block still updates the log.
                if (doc.SignDate > DateTime.MinValue)
                {
                    return "";
                }
                // Annotations are applied before SetSignData, so they are already saved even if
                // the sign-data update later returns false.
                HandleApplyingAnnotations(doc);
                
                // partyId greater than zero overrides the current user's party, and the same
                // partyId goes to SetPackageDocumentStatus, which does the same fallback.
                if (BaseBussinessHelper.Execute(_repository, x => x.SetSignData(packageCaseDocketId, signMethod, signData, partyId > 0 ? partyId : User.PartyId)))
                {
                    message = SetPackageDocumentStatus(status, packageCaseDocketId, partyId);

                    if (_settingsService.AsBoolean("WebPromptForCommentOnDocumentSignature") && !string.IsNullOrWhiteSpace(comment))
                    {
                        _inCourtService.InsertOrderComment(packageCaseDocketId, comment, false, true);
                    }
                }

                logEntry.ActionResult = "SUCCESS";
                logEntry.Result = message;
            }
            catch (Exception e)
            {
                logEntry.ActionResult = "ERROR";
                logEntry.ErrorInfo = e.ToString();
            }
            finally
            {
                UpdateLogEntry(logEntry, false);
            }

            return message;
        }

        /// <summary>
        /// Writes a package document's stored annotations into its pages, either per TIFF page or
        /// into a single PDF; nothing happens when there are no annotations.
        /// </summary>
        private void HandleApplyingAnnotations(PackageDocument packageDoc)
        {
            DocumentAnnotations annotationDocList = _annotationService.GetDocumentAnnotationForPackage(packageDoc.PackageCaseDocketId);
            // No annotations means no page lookups and no document records created.
            if (annotationDocList.Count > 0)
            {
                CaseDocketDocuments docs = _caseDocketService.GetCaseDocketDocuments(packageDoc.CaseDocketId);
                // The OrderBy does not change the result of All. An empty page list also passes,
                // and a null extension fails, since null never equals "tif".
                if (docs
                    .OrderBy(x => x.PageSequence).All(x => x.DocumentExtension?.ToLower() == "tif"))
                {
                    // The loop runs once per annotation, not once per page, and each call gets the
                    // whole annotation list plus the page number, so a page with two annotations
                    // is rendered and saved twice.
                    foreach (DocumentAnnotation an in annotationDocList)
                    {
                        // Annotations are matched to pages by PageSequence; an annotation with no
                        // matching page is skipped.
                        CaseDocketDocument caseDocketDocument = docs.FirstOrDefault(x => x.PageSequence == an.Page);
                        if (caseDocketDocument != null)
                        {
                            var docData = _caseDocketService.GetPage(caseDocketDocument.DocumentId);
                            byte[] imgpage = _annotationService.AddAnnotationsToTif(docData.Document, packageDoc.PackageCaseDocketId, an.Page, annotationDocList);
                            ApplyAnnotations(caseDocketDocument, imgpage);
                           
                        }
                    }
                }
                else if (docs.Count == 1)
                {
                    if (docs[0].DocumentExtension?.ToLower() == "pdf")
                    {
                        // The whole case docket PDF is fetched, annotated as a unit, and saved
                        // against the single page record.
                        byte[] doc_bytes = _caseDocketService.GetPdf(packageDoc.CaseDocketId, false, null, false, 0, true);
                        doc_bytes = _annotationService.AddAnnotationsToPdf(doc_bytes, DocumentAnnotationType.Page, packageDoc.PackageCaseDocketId, annotationDocList);
                        ApplyAnnotations(docs.First(), doc_bytes);
                    }
                }


            }
        }

        /// <summary>
        /// Saves the annotated bytes as a new document record, then stores that record's id in the
        /// original document's SourceTableName, which RestoreOriginalBeforeAnnotations parses
        /// later.
        /// </summary>
        private void ApplyAnnotations(CaseDocketDocument doc, byte[] imgpage)
        {
            using (var ms = new MemoryStream(imgpage))
            {
                using (var gl = new cGlobal())
                {
                    // A separate data layer is built from this service's connection string and
                    // loaded with its settings group for each call.
                    gl.DataLayer = new CourtDataLayer(true, Connection.ConnectionString, true, 0);
                    gl.Load(Connection.SettingsGroup, false);
                    // The desktop image web service flag is set to match UseImageWebService before
                    // any image is saved.
                    gl.Settings.DesktopUseImageWebService = gl.Settings.UseImageWebService;

                    cDocument newImage = new cDocument(gl.Database, gl);
                    // The new record starts as a load of the original, and its DocumentID is reset
                    // to 0 before the first Save; the id read afterwards is the one written into
                    // the tag below.
                    newImage.Load(doc.DocumentId);
                    newImage.DocumentID = 0;
                    newImage.Save();

                    // The annotated bytes go into the new record, and it is saved again after the
                    // image.
                    newImage.SaveImage(ms, false, 0, true, "", true, true);

                    newImage.Save();

                    cDocument updatedSourceLocation = new cDocument(gl.Database, gl);
                    updatedSourceLocation.Load(doc.DocumentId);
                    // The tag is the fixed prefix plus the new record's id, e.g. new record 5120
                    // gives "tblDocumentAnnotation5120".
                    updatedSourceLocation.SourceTableName = "tblDocumentAnnotation" + newImage.DocumentID.ToString();
                    updatedSourceLocation.Save();
                }
            }
        }

        /// <summary>
        /// For each document id the repository lists for this package case docket, undoes the
        /// tagging done by ApplyAnnotations.
        /// </summary>
        private void HandleRestoreOriginalBeforeAnnotations(int packageCaseDocketId)
        {
            var docList = BaseBussinessHelper.Execute(_repository, x => x.GetDocumentsToRestoreUnSign(packageCaseDocketId));
            if (docList.Count > 0)
            {
                foreach (int docId in docList)
                {
                    RestoreOriginalBeforeAnnotations(docId);
                }
            }
        }

        /// <summary>
        /// Undoes ApplyAnnotations for one document: clears the tag and deletes the record it
        /// names.
        /// </summary>
        private void RestoreOriginalBeforeAnnotations(int docid)
        {
            using (var gl = new cGlobal())
            {
                gl.DataLayer = new CourtDataLayer(true, Connection.ConnectionString, true, 0);
                gl.Load(Connection.SettingsGroup, false);

                var doc = new cDocument(gl.Database, gl);
                doc.Load(docid);

                // Documents without the annotation prefix in SourceTableName are left untouched,
                // and a null SourceTableName counts as untagged.
                if (doc.SourceTableName?.Contains("tblDocumentAnnotation") == true)
                {
                    // Removing the prefix leaves the id, e.g. "tblDocumentAnnotation5120" becomes
                    // 5120; a non-numeric remainder makes Convert.ToInt32 throw, which aborts the
                    // caller's unsign.
                    int originalDocId = Convert.ToInt32(doc.SourceTableName.Replace("tblDocumentAnnotation", ""));

                    // The source table name is set back to "tblCaseDocket" and saved before the
                    // tagged record is deleted.
                    doc.SourceTableName = "tblCaseDocket";
                    doc.Save();

                    cDocument oldDoc = new cDocument(gl.Database, gl);
                    // The tagged record is deleted only when Load returns a positive value, so an
                    // id that has already been removed is skipped.
                    if (oldDoc.Load(originalDocId) > 0)
                    {
                        oldDoc.Delete(true);
                    }
                }

            }
        }
        
        /// <summary>
        /// Marks a document as 'Not Rejected' assuming that the user had made a mistake
        /// originally rejecting the document and wants to reverse their mistake.
        /// </summary>
        public bool UnRejectDocument(int documentID)
        {
            // Only the repository call is made; no annotation or status handling happens on
            // un-reject.
            var logEntry = new LogEntry
            {
                Action = "Un Reject Document"
            };
            logEntry.AddParam("Document ID", documentID);

            WriteLogEntry(logEntry, false);

            var success = false;

            try
            {
                // The repository's boolean is returned as-is, and false is returned when it
                // throws.
                success = BaseBussinessHelper.Execute(_repository, x => x.UnRejectDocument(documentID, User.PartyId));

                logEntry.ActionResult = "SUCCESS";
                logEntry.Result = success.ToString();
            }
            catch (Exception e)
            {
                logEntry.ActionResult = "ERROR";
                logEntry.ErrorInfo = e.ToString();
            }
            finally
            {
                UpdateLogEntry(logEntry, false);
            }

            return success;
        }

        /// <summary>
        /// Marks a document as 'Not Signed' assuming that the user had made a mistake
        /// originally clicking Sign and wants to reverse their mistake.
        /// </summary>
        public bool UnSignDocument(int documentID)
        {
            var logEntry = new LogEntry
            {
                Action = "Un Sign Document"
            };
            logEntry.AddParam("Document ID", documentID);

            WriteLogEntry(logEntry, false);

            var success = false;

            try
            {
                // Annotation records are removed before the repository unsign; if restoring
                // throws, the unsign never runs and false is returned.
                HandleRestoreOriginalBeforeAnnotations(documentID);
                success = BaseBussinessHelper.Execute(_repository, x => x.UnSignDocument(documentID, User.PartyId));
                

                logEntry.ActionResult = "SUCCESS";
                logEntry.Result = success.ToString();
            }
            catch (Exception e)
            {
                logEntry.ActionResult = "ERROR";
                logEntry.ErrorInfo = e.ToString();
            }
            finally
            {
                UpdateLogEntry(logEntry, false);
            }

            return success;
        }

        /// <summary>
        /// The argument is used as a package case docket id for all four lookups, including the
        /// audit lookup, where it is passed as a string.
        /// </summary>
        public PackageDocument GetPackageCaseDocketByID(int packageId)
        {
            // The record returned here is dereferenced straight away, so a missing id surfaces as
            // an exception to the caller; this method has no log entry or catch of its own.
            var package = BaseBussinessHelper.Execute(_repository, x => x.GetPackageCaseDocketByID(packageId));
            package.Package = BaseBussinessHelper.Execute(_repository, x => x.GetPackageByPackageCaseDocketID(packageId));

            package.CaseDocket = _caseDocketService.LoadCaseDocket(package.CaseDocketId, true, false, false, false, 0);
            package.Audits = BaseBussinessHelper.Execute(_auditRep, x => x.GetAuditForPackage(packageId.ToString()));


            // The returned document carries its package, case docket and audits; SignDocument
            // relies on its SignDate, PackageCaseDocketId and CaseDocketId.
            return package;
        }
    }
}
