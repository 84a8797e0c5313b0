/*
 * Business service for in-court documents and the order comments on them. It works on behalf of
 * the current user taken from the base class. Most public methods follow one pattern: create a log
 * entry, run a single repository call through BaseBussinessHelper.Execute, record SUCCESS with the
 * result or ERROR with the exception text, and update the entry in a finally block. Because of
 * that pattern, failures come back as the method's default value (false or an empty object) and
 * are not thrown. Signing either hands a template version to a caller callback or stamps the
 * signer's signature image. Signature retrieval checks access and can rescale the image to a
 * configured width.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Drawing.Imaging;
using System.IO;
using System.Linq;
using Benchmark.Core;
using ElvaRo;

namespace Benchmark.Business
{
    public class InCourt : BaseBusiness
    {
        /// <summary>
        /// Repository sources are held as IEnumerable and passed whole to
        /// BaseBussinessHelper.Execute, which chooses how to run the given lambda against them.
        /// </summary>
        private readonly IEnumerable<IReport> _repository;
        private readonly IEnumerable<ISettings> _settingsRepository;
        private readonly IEnumerable<IInCourt> _inCourtRep;
        private readonly IEnumerable<IQuery> _queryRep;
        private readonly IEnumerable<IDocumentTemplate> _documentTemplateRep;
        private readonly IEnumerable<IAudit> _auditRep;
        private readonly IEnumerable<ICase> _caseRep;

        private readonly Settings _settingsService;
        private readonly DocumentTemplateInfo _documentTemplateService;
        /// <summary>
        /// Built in the constructor rather than injected, and given this instance, so it can call
        /// back into this service.
        /// </summary>
        private readonly DocumentTemplateWordHelper _wordHelper;

        private readonly CourtCase _courtCaseService;


        internal string fullpath;

        /// <summary>
        /// Stores the injected repositories and services and passes connection, user, log, settings
        /// and cache to the base class, which supplies User, the logging methods and Settings to
        /// every method below.
        /// </summary>
        public InCourt(
                ConnectionInfo connection,
                IUser user,
                IEnumerable<IReport> repository,
                IEnumerable<ISettings> settingsRepository,
                IEnumerable<ILog> log,
                IEnumerable<IInCourt> inCourtRep,
                IEnumerable<IQuery> queryRep,
                IEnumerable<IDocumentTemplate> documentTemplateRep,
                IEnumerable<IAudit> auditRep,
                IEnumerable<ICase> caseRep,
                Settings settingsService,
                CourtCase courtCaseService,
                DocumentTemplateInfo documentTemplateService,
                ISetting settings,
                ICache cache) : base(connection, user, log, settings, cache)
        {
            _repository = repository;
            _settingsRepository = settingsRepository;
            _inCourtRep = inCourtRep;
            _queryRep = queryRep;
            _documentTemplateRep = documentTemplateRep;
            _auditRep = auditRep;
            _settingsService = settingsService;
            _documentTemplateService = documentTemplateService;
            _caseRep = caseRep;
            _wordHelper = new DocumentTemplateWordHelper(connection, user, log, this, settingsService, settings, cache);
            _courtCaseService = courtCaseService;
        }


        /// <summary>
        /// A null partyId falls back to the current user's party. The repository gets both the
        /// party whose documents are wanted and the requesting party, so the result can depend on
        /// who asks.
        /// </summary>
        public InCourtDocuments Documents(int? partyId = null)
        {
            if (!partyId.HasValue)
                partyId = User.PartyId;
            LogEntry log = CreateLogEntry("GET DOCUMENTS");
            WriteLogEntry(log);
            InCourtDocuments retval = new InCourtDocuments();
            try
            {
                // The nullable is cast only after it has been filled from User.PartyId above, so
                // the cast cannot fail on null here.
                retval = BaseBussinessHelper.Execute<IInCourt, InCourtDocuments>(_inCourtRep, x => x.GetDocuments((int)partyId, User.PartyId));
                log.ActionResult = "SUCCESS";
                log.Result = Convert.ToString(retval);
            }
            catch (Exception ex)
            {
                log.ActionResult = "ERROR";
                log.ErrorInfo = ex.ToString();
            }
            finally
            {
                UpdateLogEntry(log);
            }
            return retval;
        }

        /// <summary>
        /// Searches completed documents in a date range for a case and party. On any error it
        /// returns the empty InCourtDocuments created before the try.
        /// </summary>
        public InCourtDocuments GetCompletedInCourtDocumentsByDateRange(DateTime start, DateTime end, string caseNumber, int partyID)
        {
            LogEntry log = CreateLogEntry("Get Completed InCourt Documents By DateRange");
            log.AddParam("Start Date", start);
            log.AddParam("End Date", end);
            WriteLogEntry(log);
            InCourtDocuments retval = new InCourtDocuments();
            try
            {
                // The case number is normalized into search form before the query. This runs
                // inside the try, so a failure here is also logged as ERROR.
                caseNumber = _courtCaseService.GetFormattedCaseNumberForSearch(caseNumber);
                retval = BaseBussinessHelper.Execute<IInCourt, InCourtDocuments>(_inCourtRep, x => x.GetCompletedInCourtDocumentsByDateRange(start, end, caseNumber, partyID, User.PartyId));
                log.ActionResult = "SUCCESS";
                log.Result = Convert.ToString(retval);
            }
            catch (Exception ex)
            {
                log.ActionResult = "ERROR";
                log.ErrorInfo = ex.ToString();
            }
            finally
            {
                UpdateLogEntry(log);
            }
            return retval;
        }

        public InCourtDocuments GetSignedInCourtDocumentsByCaseId(int caseId)
        {
            LogEntry log = CreateLogEntry("Get Completed InCourt Documents By Case ID");
            log.AddParam("Case ID", caseId);
            WriteLogEntry(log);
            InCourtDocuments retval = new InCourtDocuments();
            try
            {
                retval = BaseBussinessHelper.Execute<IInCourt, InCourtDocuments>(_inCourtRep, x => x.GetSignedInCourtDocumentsByCaseId(caseId));
                log.ActionResult = "SUCCESS";
                log.Result = Convert.ToString(retval);
            }
            catch (Exception ex)
            {
                log.ActionResult = "ERROR";
                log.ErrorInfo = ex.ToString();
            }
            finally
            {
                UpdateLogEntry(log);
            }
            return retval;
        }

        /// <summary>
        /// Rejects one pending document as the current user. It returns the repository's flag, or
        /// false if the call threw.
        /// </summary>
        public bool RejectPendingDocument(int qshId, string rejectReason)
        {
            LogEntry log = CreateLogEntry("Reject Pending Document");
            log.AddParam("Document Id", qshId);
            log.AddParam("Reject Reason", rejectReason);
            WriteLogEntry(log);
            bool retVal = false;
            try
            {
                retVal = BaseBussinessHelper.Execute<IInCourt, bool>(_inCourtRep, x => x.RejectPendingDocument(qshId, User.PartyId, rejectReason));
                log.ActionResult = "SUCCESS";
                log.Result = retVal.ToString();
            }
            catch (Exception ex)
            {
                log.ActionResult = "ERROR";
                log.ErrorInfo = ex.ToString();
            }
            finally
            {
                UpdateLogEntry(log);
            }
            return retVal;
        }

        /// <summary>
        /// Rejects each id in turn with the same reason. The returned flag is only the last id's
        /// result, and an empty list returns false. An exception stops the loop, so later ids are
        /// not attempted.
        /// </summary>
        public bool RejectMultiplePendingDocument(IEnumerable<int> qshIds, string rejectReason)
        {
            LogEntry log = CreateLogEntry("Reject Multiple Pending Document");
            // The id list is enumerated here for the log and again in the loop below, so the
            // caller should pass a sequence that can be read twice.
            log.AddParam("Document Ids", string.Join(", ", qshIds.Select(x => x.ToString()).ToArray()));
            log.AddParam("Reject Reason", rejectReason);
            WriteLogEntry(log);
            bool retVal = false;
            try
            {
                foreach (int qshId in qshIds)
                {
                    retVal = BaseBussinessHelper.Execute<IInCourt, bool>(_inCourtRep, x => x.RejectPendingDocument(qshId, User.PartyId, rejectReason));
                }
                log.ActionResult = "SUCCESS";
                log.Result = retVal.ToString();
            }
            catch (Exception ex)
            {
                log.ActionResult = "ERROR";
                log.ErrorInfo = ex.ToString();
            }
            finally
            {
                UpdateLogEntry(log);
            }
            return retVal;
        }

        /// <summary>
        /// Signs each id as the current user. SignPendingDocument catches its own exceptions, so a
        /// failing id yields false and the loop goes on to the next one. The returned value is only
        /// the last id's result.
        /// </summary>
        public bool SignMultiplePendingDocument(IEnumerable<int> qshIds, string comment, Action<DocumentTemplate, int> versionAction = null)
        {
            LogEntry log = CreateLogEntry("Sign Pending Document");
            log.AddParam("Document Ids", string.Join(", ", qshIds.Select(x => x.ToString()).ToArray()));
            WriteLogEntry(log);
            bool retVal = false;
            try
            {
                foreach (int qshId in qshIds)
                {
                    retVal = SignPendingDocument(qshId, comment, User.PartyId, versionAction);
                }
                log.ActionResult = "SUCCESS";
                log.Result = retVal.ToString();
            }
            catch (Exception ex)
            {
                log.ActionResult = "ERROR";
                log.ErrorInfo = ex.ToString();
            }
            finally
            {
                UpdateLogEntry(log);
            }
            return retVal;
        }

        /// <summary>
        /// Forwards each document from the current user to the same recipient. The result is that
        /// of the last document, or false for an empty list or when an exception stops the loop.
        /// </summary>
        public bool ForwardMultiplePendingDocument(IEnumerable<int> documentIds, int recipientId)
        {
            LogEntry log = CreateLogEntry("Forward Pending Document");
            log.AddParam("Document Ids", string.Join(", ", documentIds.Select(x => x.ToString()).ToArray()));
            log.AddParam("Sender Id", User.PartyId);
            log.AddParam("Recipient Id", recipientId);
            WriteLogEntry(log);
            bool retVal = false;
            try
            {
                foreach (int documentId in documentIds)
                {
                    retVal = BaseBussinessHelper.Execute<IInCourt, bool>(_inCourtRep, x => x.ForwardPendingDocument(documentId, User.PartyId, recipientId));
                }

                log.ActionResult = "SUCCESS";
                log.Result = retVal.ToString();
            }
            catch (Exception ex)
            {
                log.ActionResult = "ERROR";
                log.ErrorInfo = ex.ToString();
            }
            finally
            {
                UpdateLogEntry(log);
            }
            return retVal;
        }

        /// <summary>
        /// Signs one pending document by one of two paths. If the saved query has a header
        /// template, the signing is delegated to versionAction. Otherwise the signer's signature
        /// image is stored with the document.
        /// </summary>
        public bool SignPendingDocument(int qshId, string comment, int partyId, Action<DocumentTemplate, int> versionAction = null)
        {
            LogEntry log = CreateLogEntry("Sign Pending Document");
            log.AddParam("Document Id", qshId);
            WriteLogEntry(log);
            bool retVal = false;
            try
            {
                // A positive value is taken as the id of a header template tied to this saved
                // query. Zero or less selects the plain signature path in the else branch.
                var htid = BaseBussinessHelper.Execute<IQuery, int>(_queryRep, x => x.IsQuerySaveHeaderTemplate(qshId));

                if (htid > 0)
                {
                    var docTemplate = _documentTemplateService.GetDocumentTemplateVersion(htid, false);
                    // The callback runs only when one was supplied and the loaded version is not
                    // yet signed. In every other case the method returns false without signing
                    // anything.
                    if (versionAction != null && !docTemplate.IsSigned)
                    {
                        versionAction(docTemplate, qshId);
                        retVal = true;
                    }
                }
                else
                {
                    // A partyId of 0 means the current user. For example, a call with 0 from user
                    // 42 signs as party 42, while a call with 17 signs as party 17.
                    int pid = (partyId == 0 ? User.PartyId : partyId);

                    // The case is looked up from the saved query header because its case number is
                    // needed to produce the signature image.
                    Core.CourtCase cs = BaseBussinessHelper.Execute<ICase, Core.CourtCase>(_caseRep, x => x.GetCaseFromQuerySaveHeader(qshId));

                    byte[] sig2 = _wordHelper.GetCurrentUserSignaturePNGBytes(pid, cs.CaseNumber, true);

                    // The repository receives the PNG bytes directly, so the stored signature is
                    // the image produced for this signer and case.
                    retVal = BaseBussinessHelper.Execute<IInCourt, bool>(_inCourtRep, x => x.SignPendingDocument(qshId, pid, sig2));

                    // A comment is saved only when the site setting asks for signing comments and
                    // the text is not blank. InsertOrderComment catches its own errors, so a
                    // failed comment does not change retVal.
                    if (_settingsService.AsBoolean("WebPromptForCommentOnDocumentSignature") && !string.IsNullOrWhiteSpace(comment))
                    {
                        InsertOrderComment(qshId, comment, false, false);
                    }
                }
                log.ActionResult = "SUCCESS";
                log.Result = retVal.ToString();
            }
            catch (Exception ex)
            {
                log.ActionResult = "ERROR";
                log.ErrorInfo = ex.ToString();
            }
            finally
            {
                UpdateLogEntry(log);
            }
            return retVal;
        }

        /// <summary>
        /// Forwards a single document, with the current user always recorded as the sender.
        /// </summary>
        public bool ForwardPendingDocument(int documentId, int recipientId)
        {
            LogEntry log = CreateLogEntry("Forward Pending Document");
            log.AddParam("Document Id", documentId);
            log.AddParam("Sender Id", User.PartyId);
            log.AddParam("Recipient Id", recipientId);
            WriteLogEntry(log);
            bool retVal = false;
            try
            {
                retVal = BaseBussinessHelper.Execute<IInCourt, bool>(_inCourtRep, x => x.ForwardPendingDocument(documentId, User.PartyId, recipientId));
                log.ActionResult = "SUCCESS";
                log.Result = retVal.ToString();
            }
            catch (Exception ex)
            {
                log.ActionResult = "ERROR";
                log.ErrorInfo = ex.ToString();
            }
            finally
            {
                UpdateLogEntry(log);
            }
            return retVal;
        }

        /// <summary>
        /// Reverses a signature for the current user. The outcome depends entirely on the
        /// repository's flag.
        /// </summary>
        public bool UnSignPendingDocument(int documentID)
        {
            LogEntry log = CreateLogEntry("Un Sign Pending Document");
            log.AddParam("Document Id", documentID);
            WriteLogEntry(log);
            bool retVal = false;
            try
            {
                retVal = BaseBussinessHelper.Execute<IInCourt, bool>(_inCourtRep, x => x.UnSignPendingDocument(documentID, User.PartyId));
                log.ActionResult = "SUCCESS";
                log.Result = retVal.ToString();
            }
            catch (Exception ex)
            {
                log.ActionResult = "ERROR";
                log.ErrorInfo = ex.ToString();
            }
            finally
            {
                UpdateLogEntry(log);
            }
            return retVal;
        }

        /// <summary>
        /// Reverses a rejection for the current user. It returns false if the repository call
        /// throws.
        /// </summary>
        public bool UnRejectPendingDocument(int documentID)
        {
            LogEntry log = CreateLogEntry("Un Reject Pending Document");
            log.AddParam("Document Id", documentID);
            WriteLogEntry(log);
            bool retVal = false;
            try
            {
                retVal = BaseBussinessHelper.Execute<IInCourt, bool>(_inCourtRep, x => x.UnRejectPendingDocument(documentID, User.PartyId));
                log.ActionResult = "SUCCESS";
                log.Result = retVal.ToString();
            }
            catch (Exception ex)
            {
                log.ActionResult = "ERROR";
                log.ErrorInfo = ex.ToString();
            }
            finally
            {
                UpdateLogEntry(log);
            }
            return retVal;
        }

        /// <summary>
        /// Returns the order comments for a document or a package. Judges receive every comment.
        /// Everyone else receives only the comments whose PartyId matches their own.
        /// </summary>
        public OrderComments GetOrderComments(int id, bool isPackage)
        {
            LogEntry log = CreateLogEntry("Get OrderComments for InCourt document by Docket ID");
            log.AddParam("ID", id);
            WriteLogEntry(log);
            OrderComments allOrderComments = new OrderComments();
            OrderComments orderComments = new OrderComments();
            try
            {
                allOrderComments = BaseBussinessHelper.Execute<IInCourt, OrderComments>(_inCourtRep, x => x.GetOrderComments(id, isPackage, User.PartyId));

                // Filtering happens here, after the fetch. The repository returns the full set,
                // and only this method narrows it for non-judges.
                if (!User.IsJudge)
                {
                    int totalOrderComments = allOrderComments.Count;
                    for (int i = 0; i < totalOrderComments; i++)
                        if (allOrderComments[i].PartyId == User.PartyId)
                            orderComments.Add(allOrderComments[i]);
                }
                else
                    orderComments.AddRange(allOrderComments);

                log.ActionResult = "SUCCESS";
                // The log records the unfiltered list, so it can show comments the caller was not
                // given.
                log.Result = Convert.ToString(allOrderComments);
            }
            catch (Exception ex)
            {
                log.ActionResult = "ERROR";
                log.ErrorInfo = ex.ToString();
            }
            finally
            {
                UpdateLogEntry(log);
            }
            return orderComments;
        }

        /// <summary>
        /// Adds a comment authored by the current user. Success means only that no exception was
        /// thrown, because the repository's returned flag is ignored. This method also does not
        /// call WriteLogEntry before the work.
        /// </summary>
        public bool InsertOrderComment(int id, string content, bool isPrivate, bool isPackage)
        {
            LogEntry log = CreateLogEntry("Insert OrderComment for the specified Docket ID");
            log.AddParam("Id", id);
            log.AddParam("Party ID", User.PartyId);
            log.AddParam("Content", content);
            log.AddParam("Is Private", isPrivate);
            bool isSuccessful = false;
            try
            {
                // The returned bool is discarded, so a repository that reports false without
                // throwing still makes this method return true.
                BaseBussinessHelper.Execute<IInCourt, bool>(_inCourtRep, x => x.InsertOrderComment(id, User.PartyId, content, isPrivate, isPackage));
                isSuccessful = true;
                log.ActionResult = "SUCCESS";
                log.Result = Convert.ToString(isSuccessful);
            }
            catch (Exception ex)
            {
                log.ActionResult = "ERROR";
                log.ErrorInfo = ex.ToString();
            }
            finally
            {
                UpdateLogEntry(log);
            }
            return isSuccessful;
        }

        /// <summary>
        /// Changes a comment's text and privacy flag by its own id. As with insert, success means
        /// no exception was thrown.
        /// </summary>
        public bool UpdateOrderComment(int orderCommentId, string content, bool isPrivate)
        {
            LogEntry log = CreateLogEntry("Update a specific OrderComment");
            log.AddParam("Order Comment ID", orderCommentId);
            log.AddParam("Content", content);
            log.AddParam("Is Private", isPrivate);
            bool isSuccessful = false;
            try
            {
                BaseBussinessHelper.Execute<IInCourt, bool>(_inCourtRep, x => x.UpdateOrderComment(orderCommentId, content, isPrivate));
                isSuccessful = true;
                log.ActionResult = "SUCCESS";
                log.Result = Convert.ToString(isSuccessful);
            }
            catch (Exception ex)
            {
                log.ActionResult = "ERROR";
                log.ErrorInfo = ex.ToString();
            }
            finally
            {
                UpdateLogEntry(log);
            }
            return isSuccessful;
        }

        /// <summary>
        /// Loads a document and attaches its audit trail, looked up by the id as a string. There is
        /// no logging or catch here, so exceptions reach the caller.
        /// </summary>
        public InCourtDocument GetInCourtDocumentByID(int incourtId)
        {
            var incourt = BaseBussinessHelper.Execute<IInCourt, InCourtDocument>(_inCourtRep, x => x.GetInCourtDocumentByID(incourtId));
            incourt.Audits = BaseBussinessHelper.Execute<IAudit, Audits>(_auditRep, x => x.GetAuditForInCourt(incourtId.ToString()));
            return incourt;
        }

        /// <summary>
        /// Deletes a comment by its id and reports true whenever the repository call does not
        /// throw.
        /// </summary>
        public bool DeleteOrderComment(int orderCommentId)
        {
            LogEntry log = CreateLogEntry("Delete a specific OrderComment");
            log.AddParam("Order Comment ID", orderCommentId);
            bool isSuccessful = false;
            try
            {
                BaseBussinessHelper.Execute<IInCourt, bool>(_inCourtRep, x => x.DeleteOrderComment(orderCommentId));
                isSuccessful = true;
                log.ActionResult = "SUCCESS";
                log.Result = Convert.ToString(isSuccessful);
            }
            catch (Exception ex)
            {
                log.ActionResult = "ERROR";
                log.ErrorInfo = ex.ToString();
            }
            finally
            {
                UpdateLogEntry(log);
            }
            return isSuccessful;
        }

        /// <summary>
        /// Sets a new due date on a pending document or package for the current user.
        /// </summary>
        public bool OverridePendingDocumentDueDate(int id, DateTime newDate, bool isPackage)
        {
            LogEntry log = CreateLogEntry("Override Due Date");
            log.AddParam("Id", id);
            log.AddParam("New Date", newDate);
            WriteLogEntry(log);
            bool retVal = false;
            try
            {
                retVal = BaseBussinessHelper.Execute<IInCourt, bool>(_inCourtRep, x => x.OverridePendingDocumentDueDate(id, User.PartyId, newDate, isPackage));
                log.ActionResult = "SUCCESS";
                log.Result = retVal.ToString();
            }
            catch (Exception ex)
            {
                log.ActionResult = "ERROR";
                log.ErrorInfo = ex.ToString();
            }
            finally
            {
                UpdateLogEntry(log);
            }
            return retVal;
        }

        /// <summary>
        /// The stored value is the inverse of the argument. Callers pass the current state, so a
        /// call with reviewed = true stores false and the method works as a toggle.
        /// </summary>
        public bool SetReviewed(int id, bool reviewed, bool isPackage)
        {
            return this.Logging("Reviewed", () => BaseBussinessHelper.Execute<IInCourt, bool>(_inCourtRep, x => x.SetReviewed(id, User.PartyId, !reviewed, isPackage)), true);
        }

        /// <summary>
        /// Cycles a three-state flag from the value passed in: null becomes true, true becomes
        /// false, and false becomes null. For example, clicking an unflagged item (null) flags it
        /// with true.
        /// </summary>
        public bool SetFollowUpFlag(int id, bool? followUp, bool isPackage)
        {
            LogEntry log = CreateLogEntry("Override Due Date");
            log.AddParam("Id", id);
            WriteLogEntry(log);
            bool retVal = false;
            try
            {
                bool? newVal = null;
                if (!followUp.HasValue)
                    newVal = true;
                else if (followUp.Value)
                    newVal = false;

                retVal = BaseBussinessHelper.Execute<IInCourt, bool>(_inCourtRep, x => x.SetFollowUpFlag(id, User.PartyId, newVal, isPackage));
                log.ActionResult = "SUCCESS";
                log.Result = retVal.ToString();
            }
            catch (Exception ex)
            {
                log.ActionResult = "ERROR";
                log.ErrorInfo = ex.ToString();
            }
            finally
            {
                UpdateLogEntry(log);
            }
            return retVal;
        }

        /// <summary>
        /// Decodes the image, redraws it at the requested width with its aspect ratio kept and
        /// high-quality interpolation, and always returns PNG bytes whatever the input format was.
        /// </summary>
        private byte[] ResizeImage(byte[] image, int width)
        {
            using (MemoryStream ms = new MemoryStream(image))
            using (System.Drawing.Image bmp = System.Drawing.Image.FromStream(ms))
            {
                Size newSize = ResizeKeepAspect(bmp.Size, width);
                // A new Bitmap defaults to a 32-bit ARGB format, so transparent areas of the
                // source stay transparent in the output.
                using (Bitmap newImage = new Bitmap(newSize.Width, newSize.Height))
                {
                    using (Graphics g = Graphics.FromImage(newImage))
                    {
                        g.InterpolationMode = InterpolationMode.HighQualityBicubic;
                        g.SmoothingMode = SmoothingMode.HighQuality;
                        g.PixelOffsetMode = PixelOffsetMode.HighQuality;
                        g.CompositingQuality = CompositingQuality.HighQuality;
                        g.DrawImage(bmp, 0, 0, newSize.Width, newSize.Height);
                    }

                    EncoderParameters eps = new EncoderParameters(1);
                    eps.Param[0] = new EncoderParameter(System.Drawing.Imaging.Encoder.Quality, 100L);

                    using (var m = new MemoryStream())
                    {
                        newImage.Save(m, ImageFormat.Png);
                        return m.ToArray();
                    }
                }
            }
        }

        /// <summary>
        /// Scales both sides by maxWidth / width, so small images are enlarged as well as large
        /// ones reduced. For example, 600x200 with maxWidth 300 gives ratio 0.5 and a 300x100
        /// result. A source width of 0 throws a DivideByZeroException.
        /// </summary>
        private static Size ResizeKeepAspect(Size src, int maxWidth)
        {
            decimal ratioX = (decimal)maxWidth / src.Width;
            // Math.Round uses round-half-to-even here, so a height of 201 at ratio 0.5 gives 100.5
            // and rounds to 100.
            return new Size((int)Math.Round(src.Width * ratioX), (int)Math.Round(src.Height * ratioX));
        }

        /// <summary>
        /// Returns a party's signature image, or null when access is refused or none is stored. A
        /// caller may read a signature that is their own or that appears in their SignatureAccess
        /// list, unless skipAccessCheck bypasses the check.
        /// </summary>
        public byte[] GetSignatureForPartyId(int partyId, bool noResize, bool skipAccessCheck = false)
        {
            if (!skipAccessCheck && (User.PartyId != partyId && !User.SignatureAccess.Any(x => x.PartyId == partyId)))
                return null;

            byte[] signature = BaseBussinessHelper.Execute<IInCourt, byte[]>(_inCourtRep, x => x.GetSignatureForPartyId(partyId));

            if (signature == null) return null;

            if (!noResize)
            {
                // A missing setting gives null, and Convert.ToInt32(null) returns 0, so the image
                // is left at its stored size.
                var setting = this.Settings.GetSetting("WebSignatureFixedWidth", null)?.SettingValue;
                int maxWidth = Convert.ToInt32(setting);
                // Only a positive width triggers resizing. Zero or a negative width returns the
                // stored bytes unchanged.
                if (maxWidth > 0)
                    signature = ResizeImage(signature, maxWidth);
            }
            return signature;
        }

        /// <summary>
        /// Convenience overload that always applies the configured resize.
        /// </summary>
        public byte[] GetSignatureForPartyId(int partyId, bool skipAccessCheck = false)
        {
            return GetSignatureForPartyId(partyId, false, skipAccessCheck);
        }

        /// <summary>
        /// Loads email document details for one case. On any error it returns an empty
        /// CaseEmailDocumentDetails.
        /// </summary>
        public CaseEmailDocumentDetails GetCaseEmailDocumentDetails(int caseID)
        {
            LogEntry log = CreateLogEntry("Get case email document details by case id.");
            log.AddParam("Case ID", caseID);
            WriteLogEntry(log);
            CaseEmailDocumentDetails caseEmailDocumentDetails = new CaseEmailDocumentDetails();
            try
            {
                caseEmailDocumentDetails = BaseBussinessHelper.Execute<IInCourt, CaseEmailDocumentDetails>(_inCourtRep, x => x.GetCaseEmailDocumentDetails(caseID));
                log.ActionResult = "SUCCESS";
                log.Result = Convert.ToString(caseEmailDocumentDetails);
            }
            catch (Exception ex)
            {
                log.ActionResult = "ERROR";
                log.ErrorInfo = ex.ToString();
            }
            finally
            {
                UpdateLogEntry(log);
            }
            return caseEmailDocumentDetails;
        }

        /// <summary>
        /// Queries open-case email document details for the given party, not the current user. The
        /// case number is normalized for search first, inside the try, so a normalization failure
        /// is logged as ERROR.
        /// </summary>
        public CaseEmailDocumentDetails GetOpenCaseEmailDocumentDetails(DateTime start, DateTime end, string casenumber, int partyId)
        {
            LogEntry log = CreateLogEntry("Get case email document details by party id for open cases.");
            log.AddParam("Case ID", User.PartyId);
            WriteLogEntry(log);
            CaseEmailDocumentDetails caseEmailDocumentDetails = new CaseEmailDocumentDetails();
            try
            {
                casenumber = _courtCaseService.GetFormattedCaseNumberForSearch(casenumber);
                caseEmailDocumentDetails = BaseBussinessHelper.Execute<IInCourt, CaseEmailDocumentDetails>(_inCourtRep, x => x.GetOpenCaseEmailDocumentDetails(start, end, casenumber, partyId));
                log.ActionResult = "SUCCESS";
                log.Result = Convert.ToString(caseEmailDocumentDetails);
            }
            catch (Exception ex)
            {
                log.ActionResult = "ERROR";
                log.ErrorInfo = ex.ToString();
            }
            finally
            {
                UpdateLogEntry(log);
            }
            return caseEmailDocumentDetails;
        }
    }
}
