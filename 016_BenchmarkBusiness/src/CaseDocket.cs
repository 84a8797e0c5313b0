/*
 * Decides, for each docket entry, which page images a web user may see, buy or request, and then
 * serves those pages as single images, merged PDFs or OCR text. DocketPermission collects the
 * user's rights, case involvement, IP match and subscription state, and hands them to
 * SetDocketPermissions, which sets flags on the CourtCaseDocket in place. LoadCaseDocket and
 * GetPage run that step before returning bytes, and GetPage's placeholders depend on the resulting
 * ShowImage and Purchased flags and on the -1 page id that HideAllPages writes. The two GetPdf
 * methods call GetPage for each document and combine the TIFF or PDF results into one ABCpdf
 * document. Refused, missing or failing pages become rendered message images instead of
 * exceptions, and several methods log a SUCCESS entry first and rewrite it when an error occurs.
 */
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Diagnostics;
using System.Diagnostics.CodeAnalysis;
using System.Drawing;
using System.IO;
using System.IO.Compression;
using System.Linq;
using System.Text;
using Benchmark.Core;
using Benchmark.Core.Constant;
using Benchmark.Core.Entities;
// using Benchmark.Core.Interfaces.Business; (declared nowhere in the suite)
using Benchmark.Core.Interfaces.Data;
using FENRIZA.Shared;
using Tesseract;
using WebSupergoo.ABCpdf11;
// using WebSupergoo.ABCpdf11.Atoms; (declared nowhere in the suite)
using XRendering = WebSupergoo.ABCpdf11.XRendering;

namespace Benchmark.Business {
    /// <summary>
    /// Builds on BaseBusiness, which supplies the User, Connection, Settings and log helpers used
    /// throughout. The repositories are reached only through Execute, with a lambda that names the
    /// repository method.
    /// </summary>
    public class CaseDocket : BaseBusiness {
        /// <summary>
        /// The five repository fields are set once in the constructor and only read after that.
        /// </summary>
        IEnumerable<ICase> _caseRepository;
        IEnumerable<ICaseDocket> _repository;
        IEnumerable<ISettings> _settingsRepository;
        IEnumerable<IDocument> _documentRep;
        IEnumerable<IWebPurchase> _webpurchaserepository;

        /// <summary>
        /// Connection, user, log, settings and cache go to the base class. The Settings service is
        /// kept separately because it backs the image-storage properties and the IP and watermark
        /// settings.
        /// </summary>
        public CaseDocket(ConnectionInfo connection, IUser user, IEnumerable<ICaseDocket> repository, IEnumerable<ICase> caseRepository, IEnumerable<ISettings> settingsRepository, IEnumerable<IDocument> documentRep, IEnumerable<IWebPurchase> webpurchaserepository, IEnumerable<ILog> log, Settings settingsService, ISetting settings, ICache cache) : base(connection, user, log, settings, cache) {
            _repository = repository;
            _caseRepository = caseRepository;
            _settingsRepository = settingsRepository;
            _documentRep = documentRep;
            _settingService = settingsService;
            _webpurchaserepository = webpurchaserepository;
        }

        Settings _settingService;
        /// <summary>
        /// Static, so the first instance that reads the endpoint caches it for every later instance
        /// in the process, and nothing here clears it.
        /// </summary>
        static string _imageWebServiceEndPoint;
        /// <summary>
        /// Nullable, so that null means the setting has not been read yet. It has the same
        /// process-wide caching as the endpoint.
        /// </summary>
        static bool? _useImageWebService;
        public string ImageWebServiceEndPoint {
            get {
                if (_imageWebServiceEndPoint == null) {
                    // Read only when the cached value is null. A setting that returns null is
                    // therefore read again on every access.
                    _imageWebServiceEndPoint = _settingService.AsString("ImageWebServiceEndPoint");
                }
                return _imageWebServiceEndPoint;
            }
        }
        /// <summary>
        /// Unlike the two cached settings, this one is read from the settings service on every
        /// access.
        /// </summary>
        public bool StoreImagesInDb => _settingService.AsBoolean("StoreImagesInDb");

        /// <summary>
        /// Reads WebUseImageWebService once per process and returns the cached value after that.
        /// </summary>
        public bool UseImageWebService {
            get {
                if (_useImageWebService == null) {
                    _useImageWebService = _settingService.AsBoolean("WebUseImageWebService");
                }
                return _useImageWebService.Value;
            }
        }

        /// <summary>
        /// Applies every web visibility rule to cd in place. The boolean rights normally come from
        /// DocketPermission. Dockets whose court or case type always shows images skip all further
        /// checks unless they are hidden, juvenile-name-only or sealed. Every other docket goes
        /// through a fixed chain: hide option, sealing, IP grant, VOR, and finally the
        /// original-view gate.
        /// </summary>
        public void SetDocketPermissions(ConnectionInfo Connection, CourtCaseDocket cd, IUser User, bool webViewImagesAlways, bool webViewHiddenPages, bool webViewSelfImagesOnly, bool webViewHiddenDockets, bool involvedInCase, bool ipCanViewImages, bool webOriginalImages, bool purchase, bool purchasedsubscription) {
            // An active subscription marks the docket as purchased before any rule runs. The later
            // ShowImage || Purchased steps in HideFromWeb, and the purchased skip in VOR, both
            // honour it.
            if (purchasedsubscription) {
                cd.Purchased = true;
            }

            // The shortcut makes the image visible and purchasable if the user has the purchase
            // right. It never clears Hidden or runs the sealing check, so it relies on the
            // IsSealed and HideFromWeb exclusions in this condition.
            if ((cd.CourtTypeAlwaysShowImages || cd.CaseTypeAlwaysShowImages) && (cd.HideFromWeb != HideFromWebOptions.Yes && cd.HideFromWeb != HideFromWebOptions.JuvNameOnly && !cd.IsSealed)) {
                cd.ShowImage = true;
                cd.CanPurchase = purchase;
            }
            else {
                // Sealed runs after HideFromWeb, so sealing overrides any visibility the hide
                // option granted.
                HideFromWeb(cd, webViewImagesAlways, webViewHiddenPages, webViewSelfImagesOnly, webViewHiddenDockets, involvedInCase, purchase);
                Sealed(cd, User);

                // The IP grant applies only to unhidden dockets with at least one document and a
                // VisibleImages or NoImages option. Because Sealed sets Hidden, a sealed docket
                // cannot be reopened here.
                if (ipCanViewImages && !cd.Hidden && cd.DocumentCount > 0 && (cd.HideFromWeb == HideFromWebOptions.VisibleImages || cd.HideFromWeb == HideFromWebOptions.NoImages))
                    cd.ShowImage = true;

                // True when the caller may see originals, when the docket must be redacted, when
                // RedactStatus is 2, or when all its documents are redacted. The value drives both
                // the VOR decision and the final gate.
                var redactOriginalView = webOriginalImages || cd.MustBeRedacted || (cd.RedactStatus != null && cd.RedactStatus.Value == 2) || cd.AllDocumentsRedacted;
                // VOR may switch ShowImage off again and offer a request marker or button instead.
                VOR(cd, User, involvedInCase, redactOriginalView);

                // When none of the four conditions hold, the docket cannot be shown, bought or
                // kept in the cart, whatever the earlier steps decided.
                if (!redactOriginalView) {
                    cd.ShowImage = false;
                    cd.CanPurchase = false;
                    cd.InCart = false;
                }
            }
        }

        /// <summary>
        /// Hides a sealed docket completely unless the user has ViewSealedCaseDocket. Its page ids
        /// become -1, so GetPage returns the no-permission image for each of them.
        /// </summary>
        static void Sealed(CourtCaseDocket cd, IUser User) {
            if (cd.IsSealed && !User.CanAccess("ViewSealedCaseDocket")) {
                cd.Hidden = true;
                HideAllPages(cd);
                cd.ShowImage = false;
                cd.CanPurchase = false;
                cd.InCart = false;
            }
        }

        /// <summary>
        /// Adjusts cd according to its HideFromWeb option. Options not listed in the switch leave
        /// cd as it was. The self-hidden check uses the instance's User, not the User passed to
        /// SetDocketPermissions.
        /// </summary>
        void HideFromWeb(CourtCaseDocket cd, bool webViewImagesAlways, bool webViewHiddenPages, bool webViewSelfImagesOnly, bool webViewHiddenDockets, bool involvedInCase, bool purchase) {
            switch (cd.HideFromWeb) {
                case HideFromWebOptions.VisibleImages:
                case HideFromWebOptions.NoImages:
                    // && binds before ||, so this reads: images always, or (involved in the case
                    // and has self-only rights).
                    if (webViewImagesAlways || involvedInCase && webViewSelfImagesOnly) {
                        cd.Hidden = false;
                        cd.ShowImage = true;
                    }
                    else {
                        cd.ShowImage = false;
                    }
                    // The purchase right is set whether or not the image is viewable, and a
                    // purchased docket stays viewable even when the rights above failed.
                    cd.CanPurchase = purchase;
                    cd.ShowImage = cd.ShowImage || cd.Purchased;
                    break;
                // The if/else chain below decides the final ShowImage. It is true only for an
                // involved self-only user who lacks WebDisallowViewSelfHiddenImages, or for a user
                // who may view hidden pages. The cart is always cleared.
                case HideFromWebOptions.JuvNameOnly:
                    if (!webViewImagesAlways) {
                        cd.ShowImage = false;
                    }
                    if (involvedInCase && webViewSelfImagesOnly && !User.CanAccess("WebDisallowViewSelfHiddenImages")) {
                        cd.ShowImage = true;
                    }
                    else if (webViewHiddenPages) {
                        cd.ShowImage = true;
                    }
                    else {
                        cd.ShowImage = false;
                    }
                    cd.InCart = false;
                    break;
                // Users without the hidden-docket right lose the whole docket and its page ids.
                // With that right, the docket is unhidden only for involved users, and images show
                // only when those users also have both the self-only and hidden-page rights.
                case HideFromWebOptions.Yes:
                    if (!webViewHiddenDockets) {
                        cd.Hidden = true;
                        HideAllPages(cd);
                    }
                    else {
                        if (involvedInCase && webViewHiddenDockets) {
                            cd.Hidden = false;
                        }
                        if (involvedInCase && webViewSelfImagesOnly && webViewHiddenPages) {
                            cd.ShowImage = true;
                        }
                    }
                    cd.InCart = false;
                    break;
                // This option imposes no image restriction here. The docket is unhidden and shown,
                // its purchase right follows the caller's flag, and a purchase keeps it shown.
                case HideFromWebOptions.Sentence_DoNotShowTitle:
                    cd.Hidden = false;
                    cd.ShowImage = true;
                    cd.CanPurchase = purchase;
                    cd.ShowImage = cd.ShowImage || cd.Purchased;
                    break;
            }
        }
        /// <summary>
        /// Runs only on dockets that are currently shown, not purchased and marked VORRequired.
        /// ShowImage is cleared first and then granted again case by case. Status 2 shows the image
        /// to anyone who may view or request. Otherwise, status 1 shows the requested marker and
        /// any other status shows the request button. For example, with canView true,
        /// redactOriginalView false and status 0, ShowImage ends false and ShowVORRequestButton
        /// ends true.
        /// </summary>
        static void VOR(CourtCaseDocket cd, IUser User, bool involvedInCase, bool redactOriginalView) {
            if (cd.ShowImage && !cd.Purchased && cd.VORRequired) {
                cd.ShowImage = false;
                var canView = User.CanAccessViewVORImages(cd.CourtTypeCode, cd.CaseTypeCode, involvedInCase);
                var canRequest = User.CanAccessRequestVORImages(cd.CourtTypeCode, cd.CaseTypeCode, involvedInCase);
                if (cd.VORStatus == 2) {
                    if (canView || canRequest)
                        cd.ShowImage = true;
                }
                else {
                    if (!canView) {
                        if (canRequest) {
                            if (cd.VORStatus == 1)
                                cd.ShowVORAsRequested = true;
                            else
                                cd.ShowVORRequestButton = true;
                        }
                    }
                    else {
                        // A viewer whose original-view condition holds sees the image directly.
                        // Without that condition the viewer gets the same request flow as a
                        // request-only user.
                        if (redactOriginalView) {
                            cd.ShowImage = true;
                        }
                        else {
                            if (cd.VORStatus == 1)
                                cd.ShowVORAsRequested = true;
                            else
                                cd.ShowVORRequestButton = true;
                        }
                    }
                }
            }
        }
        /// <summary>
        /// Retrieves the parent DocketID from a DocumentID (if any).
        /// </summary>
        /// <param name="documentID">The document ID.</param>
        /// <returns></returns>
        public int GetDocketIDFromDocumentID(int documentID) {
            // The entry is written as SUCCESS before the query runs. The catch downgrades that
            // same entry and finally rewrites it, so the log ends with the real outcome.
            LogEntry logEntry = CreateLogEntry("GET DocketID from DocumentID");
            logEntry.AddParam("Document ID", documentID);
            logEntry.ActionResult = "SUCCESS";
            WriteLogEntry(logEntry);

            // On any exception the caller gets 0, and the failure is visible only in the log.
            int result = 0;
            try {
                result = _repository.Execute(x => x.GetDocketIDFromDocumentID(documentID));
            }
            catch (Exception ex) {
                logEntry.ActionResult = "ERROR";
                logEntry.ErrorInfo = ex.ToString();
            }
            finally { UpdateLogEntry(logEntry); }
            return result;
        }

        /// <summary>
        /// Inserts new info when a case document email service was created.
        /// </summary>
        /// <param name="item"></param>
        /// <returns></returns>
        public CaseDocumentService AddCaseDocumentService(CaseDocumentService item) {
            // The entry is logged before the insert, with the email document and party ids as
            // parameters.
            LogEntry logEntry = CreateLogEntry("INSERT Case document service");
            logEntry.AddParam("Case Email Document ID", item.CaseEmailDocumentID);
            logEntry.AddParam("Party ID", item.PartyID);
            logEntry.ActionResult = "SUCCESS";
            WriteLogEntry(logEntry);

            try {
                _repository.Execute(x => x.InsertCaseDocumentService(item));
            }
            catch (Exception ex) {
                logEntry.ActionResult = "ERROR";
                logEntry.ErrorInfo = ex.ToString();
            }
            finally { UpdateLogEntry(logEntry); }
            // The same item is returned whether or not the insert succeeded. A failure shows up
            // only as ERROR in the log entry.
            return item;
        }
        /// <summary>
        /// Updates info when a case document email service was created.
        /// </summary>
        /// <param name="item"></param>
        /// <returns></returns>
        public CaseDocumentService UpdateCaseDocumentService(CaseDocumentService item) {
            // Logs the service, email document and party ids before the update runs.
            LogEntry logEntry = CreateLogEntry("UPDATE Case document service");
            logEntry.AddParam("Case Document Service ID", item.CaseDocumentServiceID);
            logEntry.AddParam("Case Email Document ID", item.CaseEmailDocumentID);
            logEntry.AddParam("Party ID", item.PartyID);
            logEntry.ActionResult = "SUCCESS";
            WriteLogEntry(logEntry);

            try {
                _repository.Execute(x => x.UpdateCaseDocumentService(item));
            }
            catch (Exception ex) {
                logEntry.ActionResult = "ERROR";
                logEntry.ErrorInfo = ex.ToString();
            }
            finally { UpdateLogEntry(logEntry); }
            // As with the insert, the item comes back unchanged even after a failed update. The
            // caller must check the log to see the failure.
            return item;
        }


        /// <summary>
        /// Returns all the documents for a Case Docket
        /// </summary>
        /// <param name="caseDocketID">A CaseDocketID</param>
        /// <returns>A CaseDocketDocuments object with all the items.</returns>
        public CaseDocketDocuments GetCaseDocketDocuments(int caseDocketID) {
            LogEntry logEntry = CreateLogEntry("GET Case Docket Documents");
            logEntry.AddParam("Case Docket ID", caseDocketID);
            logEntry.ActionResult = "SUCCESS";
            WriteLogEntry(logEntry);

            // If the repository call throws, this empty collection is what gets returned. If a
            // later extension lookup throws, the partly filled result is returned instead.
            CaseDocketDocuments result = new CaseDocketDocuments();
            try {
                result = _repository.Execute(x => x.GetDocuments(caseDocketID));
                // Only the first document's extension is tested. When it is null, every document's
                // extension is looked up with a separate non-redacted page query.
                if (result.Count > 0 && result.First().DocumentExtension == null) {
                    for (int i = 0; i < result.Count; i++) {
                        var page = _documentRep.Execute(x => x.GetPageExtension(result[i].DocumentId, false));
                        result[i].DocumentExtension = page.Extension;
                    }
                }
            }
            catch (Exception ex) {
                logEntry.ActionResult = "ERROR";
                logEntry.ErrorInfo = ex.ToString();
            }
            finally { UpdateLogEntry(logEntry); }

            return result;
        }

        /// <summary>
        /// Passes the request straight to the repository and writes no log entry.
        /// </summary>
        public void ViewOnRequest(int caseDocketID, string email, int requestorPartyID, string ipAddress) {
            _repository.Execute(x => x.ViewOnRequest(caseDocketID, email, requestorPartyID, ipAddress));
        }

        /// <summary>
        /// Wraps the stored mugshot's extension and data in a result, with no logging or
        /// placeholder handling.
        /// </summary>
        public CaseDocketDocumentResult<byte[]> GetMugShot(int partyId, int mugshotId) {
            var page = _documentRep.Execute(x => x.GetMugShot(partyId, mugshotId));
            return new CaseDocketDocumentResult<byte[]>(page.Extension, page.Data);
        }

        /// <summary>
        /// Serves a note page. Bytes stored with the extension record are used directly, otherwise
        /// the page is fetched with the original-or-redacted choice. Errors and missing bytes
        /// become a message image labelled TIF.
        /// </summary>
        public CaseDocketDocumentResult<byte[]> GetNotePage(int id, bool export = false, bool redacted = false) {
            CaseDocketDocumentResult<byte[]> result = new CaseDocketDocumentResult<byte[]>();
            try {
                // Original is allowed only when redacted is false and the user either sees all
                // originals or holds WebViewSelfOriginalImages and has party access to this page.
                // For example, redacted true always gives false.
                var original = !redacted && (User.WebViewOriginalImages || (User.CanAccess("WebViewSelfOriginalImages") && _documentRep.Execute(x => x.GetPagePartyAccess(User.PartyId, id))));
                var page = _documentRep.Execute(x => x.GetPageExtension(id, redacted));
                result.Extension = page.Extension;
                if (page.Data == null)
                {
                    // The three storage settings are passed along so the repository can choose
                    // where the page bytes are read from.
                    result.Document = _documentRep.Execute(x => x.GetPage(id, original, this.UseImageWebService, this.StoreImagesInDb, this.ImageWebServiceEndPoint));
                }
                else
                {
                    result.Document = page.Data;
                }
            }
            catch (Exception ex) {
                // The exception message is drawn into the image so the caller still receives
                // displayable bytes. Here export selects the 2550x3300 size instead of 680x999.
                result.Document = getErrorImage(ex.Message, export);
                result.Extension = "TIF";
            }
            if (result.Document == null) {
                result.Document = getErrorImage("Page Not Found", export);
                result.Extension = "TIF";
            }
            return result;
        }
        /// <summary>
        /// Returns raw non-original page bytes. Unlike GetPage, it applies no docket flags,
        /// watermark or placeholder step. GetEvidencePDf relies on it.
        /// </summary>
        public byte[] GetPageBytes(int id) {
            return _documentRep.Execute(x => x.GetPage(id, false, this.UseImageWebService, this.StoreImagesInDb, this.ImageWebServiceEndPoint));
        }
        /// <summary>
        /// Builds one PDF from the evidence documents whose extension is in
        /// CourtCaseEvidences.PDFTypes, one image per page. All other documents are skipped.
        /// </summary>
        public byte[] GetEvidencePDf(List<EvidenceDocument> documents) {
            XSettings.InstallRedistributionLicense(Benchmark.Core.Constant.AbcPDF.License);
            using (var doc = new WebSupergoo.ABCpdf11.Doc()) {
                foreach (var item in documents) {
                    if (CourtCaseEvidences.PDFTypes.Contains(item.DocumentExtension)) {
                        using (var image = new WebSupergoo.ABCpdf11.XImage()) {
                            image.SetData(GetPageBytes(item.DocumentID));
                            // MediaBox is set before AddPage so the new page takes the image's
                            // size: pixels times the render resolution divided by the image
                            // resolution. For example, with a DotsPerInchX of 72, a 2550-pixel
                            // image at 300 dpi gives 2550 * 72 / 300 = 612.
                            doc.MediaBox.Width = image.Width * (doc.Rendering.DotsPerInchX / image.HRes);
                            doc.MediaBox.Height = image.Height * (doc.Rendering.DotsPerInchY / image.VRes);
                            doc.Page = doc.AddPage();
                            // Rect is matched to the whole page so that AddImageObject fills the
                            // page.
                            doc.Rect.Width = doc.MediaBox.Width;
                            doc.Rect.Height = doc.MediaBox.Height;
                            doc.AddImageObject(image);
                        }
                    }
                }
                // The document is saved to memory even when no evidence document matched.
                using (var outputStream = new MemoryStream()) {
                    doc.Save(outputStream);
                    return outputStream.ToArray();
                }
            }
        }

        /// <summary>
        /// Returns the image/tiff of a page
        /// </summary>
        /// <param name="id">The document id</param>
        /// <param name="export">Whether the image will be exported</param>
        /// <returns>The tiff bytes</returns>
        public CaseDocketDocumentResult<byte[]> GetPage(int id, bool export = false, bool redacted = false, CourtCaseDocket cd = null, bool internalPage = false, byte[] bytes=null) {
            // Returns one page after the permission, hidden-page, PDF/A, watermark and flattening
            // steps. Every refusal or failure yields a message image, with its extension, rather
            // than an exception.
            LogEntry logEntry = CreateLogEntry("GET DOCUMENT PAGE TIF");
            logEntry.AddParam("Document Id", id);
            WriteLogEntry(logEntry);
            var extension = "TIF";
            byte[] result = null;
            try {
                XSettings.InstallRedistributionLicense(Benchmark.Core.Constant.AbcPDF.License);
                // When the caller passes cd, its flags are used as they are. Otherwise the docket
                // is found from the document id and run through DocketPermission here, unless its
                // Option is Delete.
                if (cd == null) {
                    cd = _documentRep.Execute(x => x.GetCaseDocketFromDocumentID(id));
                    if (cd != null) {
                        if (cd.Option != Options.Delete) {
                            DocketPermission(cd.Original, cd);
                        }
                    }
                }
                // The same original-view rule as in GetNotePage, decided per page through party
                // access.
                var original = !redacted && (User.WebViewOriginalImages || (User.CanAccess("WebViewSelfOriginalImages") && _documentRep.Execute(x => x.GetPagePartyAccess(User.PartyId, id))));
                // The page record supplies the extension and the HiddenPages list used further
                // down.
                var page = _documentRep.Execute(x => x.GetPageExtension(id, !redacted));
                extension = page.Extension;
                // Word-processing types cannot be rendered, so a pending-conversion image replaces
                // them before any permission check runs.
                var pendingDocTypes = new[] { "DOC", "DOCX", "DOCF" };
                if (pendingDocTypes.Contains(extension.ToUpper())) {
                    result = getErrorImage("Image Pending Conversion", export);
                    logEntry.ActionResult = "IMAGE FOUND - PENDING CONVERSION";
                    extension = "TIF";
                }
                else {
                    // -1 is the id HideAllPages writes. A missing docket, or one that is neither
                    // purchased nor shown, also gets the no-permission image.
                    if (id == -1 || cd == null || (!cd.Purchased && !cd.ShowImage)) {
                        result = getNoPermissionImage(export);
                        logEntry.ActionResult = "NO PERMISSION IMAGE";
                        extension = "TIF";
                    }
                    else if (id == -2) {
                        result = getErrorImage("Page Not Found", export);
                        logEntry.ActionResult = "PAGE NOT FOUND";
                        extension = "TIF";
                    }
                    else {
                        // Caller-supplied bytes skip the repository fetch, but they still go
                        // through the hidden-page, PDF/A and watermark steps below.
                        result = bytes ?? _documentRep.Execute(x => x.GetPage(id, original, this.UseImageWebService, this.StoreImagesInDb, this.ImageWebServiceEndPoint));
                        // Masking applies only to PDFs (an extension containing "pdf" in any case)
                        // when documents are stored as PDF/A. It also needs the page to list
                        // hidden pages and the docket to be unshown, or the user to lack the
                        // hidden-page right. The listed pages are then replaced by a 2550x3300 PNG
                        // notice.
                        if (result != null && page?.Extension.IndexOf("pdf", StringComparison.CurrentCultureIgnoreCase) >= 0 && this.Settings.StoreDocumentsAsPdfA) {
                            if (!string.IsNullOrWhiteSpace(page?.HiddenPages)) {
                                if (!cd.ShowImage || !User.WebViewHiddenPages) {
                                    using (Bitmap imageData = getMessageImageAsImage("Your user permissions do not grant access to this page/document.", 2550, 3300)) {
                                        using (MemoryStream stream = new MemoryStream()) {
                                            imageData.Save(stream, System.Drawing.Imaging.ImageFormat.Png);
                                            result = FENRIZA.Court.Business.PDFHelper.GetPDFWithHiddenPages(result, page.HiddenPagesList, stream.ToArray());
                                        }
                                    }
                                }
                            }
                        }

                        // Internal requests keep PDF/A. All other PDF downloads are stripped of it
                        // when StripPDFAForDownloads is on.
                        if (page?.Extension.IndexOf("pdf", StringComparison.CurrentCultureIgnoreCase) >= 0 && ! internalPage && this.Settings.StripPDFAForDownloads)
                        {
                            result = FENRIZA.Shared.ImageManipulation.PDFHelper.StripPDFA(result);                            
                        }

                        // The watermark is applied after masking, so inserted notice pages are
                        // watermarked as well.
                        if (result != null && this.ShouldApplyWatermark()) {
                            result = ApplyWatermark(result, page.Extension);
                        }
                    }
                    // Flattening applies only to an exact lowercase "pdf" extension, a
                    // non-original view and the FlattenRedactedImagesOnDownload setting. Each page
                    // is rasterised at 300 dpi, 8-bit gray, into a multi-frame LZW TIFF temp file,
                    // read back and saved, so the result is an image-only PDF. Both branches do
                    // the same work; the first is taken when the docket has an original.
                    if (string.Equals(page.Extension, "pdf") && !original && cd.HasOriginal && this.Settings.FlattenRedactedImagesOnDownload) {
                        MemoryStream newStream = new MemoryStream();
                        using (var doc = new WebSupergoo.ABCpdf11.Doc()) {
                            doc.Read(result);
                            doc.Flatten();

                                string tiffPath = Path.Combine(Path.GetTempPath(), string.Format("{0}.tif", Guid.NewGuid()));
                                doc.Rendering.ColorSpace = XRendering.ColorSpaceType.Gray;
                                doc.Rendering.BitsPerChannel = 8;
                                doc.Rendering.DotsPerInchX = 300;
                                doc.Rendering.DotsPerInchY = 300;
                                doc.Rendering.AntiAliasImages = true;
                                doc.Rendering.SaveQuality = 100;
                                int count = doc.PageCount;
                                for (int pageCounter = 1; pageCounter <= count; pageCounter++) {
                                    doc.PageNumber = pageCounter;
                                    doc.Rect.String = doc.CropBox.String;
                                    // SaveAppend is false on page 1, so a fresh TIFF file is
                                    // started; each later page is appended as another frame.
                                    doc.Rendering.SaveAppend = pageCounter != 1;
                                    doc.Rendering.SaveCompression = XRendering.Compression.LZW; // make it smaller
                                    doc.Rendering.Save(tiffPath); // to file
                                }
                                // Reading the TIFF replaces the document's contents with one page
                                // per rasterised frame.
                                doc.Read(tiffPath); // back into ABCpdf

                                doc.Save(newStream); // save changes

                                result = newStream.ToArray();

                                // A failed temp-file delete is swallowed, so the bytes already
                                // produced are still returned.
                                try {
                                    File.Delete(tiffPath);
                                }
                                catch { }
                        }
                    }
                    else if (string.Equals(page.Extension, "pdf") && !original && this.Settings.FlattenRedactedImagesOnDownload) {
                        // Same rasterising sequence as the branch above, reached when the docket
                        // has no original.
                        MemoryStream newStream = new MemoryStream();
                        using (var doc = new WebSupergoo.ABCpdf11.Doc()) {
                            doc.Read(result);
                            doc.Flatten();

                            string tiffPath = Path.Combine(Path.GetTempPath(), string.Format("{0}.tif", Guid.NewGuid()));
                            doc.Rendering.ColorSpace = XRendering.ColorSpaceType.Gray;
                            doc.Rendering.BitsPerChannel = 8;
                            doc.Rendering.DotsPerInchX = 300;
                            doc.Rendering.DotsPerInchY = 300;
                            doc.Rendering.AntiAliasImages = true;
                            doc.Rendering.SaveQuality = 100;
                            int count = doc.PageCount;
                            for (int pageCounter = 1; pageCounter <= count; pageCounter++) {
                                doc.PageNumber = pageCounter;
                                doc.Rect.String = doc.CropBox.String;
                                doc.Rendering.SaveAppend = pageCounter != 1;
                                doc.Rendering.SaveCompression = XRendering.Compression.LZW; // make it smaller
                                doc.Rendering.Save(tiffPath); // to file
                            }
                            doc.Read(tiffPath); // back into ABCpdf

                            doc.Save(newStream); // save changes

                            result = newStream.ToArray();

                            try {
                                File.Delete(tiffPath);
                            }
                            catch { }
                        }
                    }
                }
                // The placeholder branches set their own ActionResult. Any path that left it empty
                // is recorded as SUCCESS.
                if (logEntry.ActionResult.Length == 0)
                    logEntry.ActionResult = "SUCCESS";
                if (result != null)
                    logEntry.Result = "Bytes: " + result.Length.ToString();
            }
            catch (Exception ex) {
                // Message images are JPEG bytes from getMessageImage but are labelled tif. That
                // label sends them down the image path of the PDF builders.
                result = getErrorImage(ex.Message, export);
                extension = "tif";
                logEntry.ActionResult = "ERROR";
                logEntry.ErrorInfo = ex.ToString();
            }
            finally {
                UpdateLogEntry(logEntry);
            }
            // Any path that ends without bytes becomes Page Not Found, and the log entry is
            // updated a second time to record it.
            if (result == null) {
                result = getErrorImage("Page Not Found", export);
                extension = "tif";
                logEntry.ActionResult = "PAGE NOT FOUND";

                UpdateLogEntry(logEntry);
            }
            return new CaseDocketDocumentResult<byte[]>(extension, result);
        }

        /// <summary>
        /// Reads the bytes into ABCpdf, whether PDF or image, and keeps the existing colour space
        /// and bit depth at 400 dpi. It draws the WebWatermarkHtml text styled onto every page,
        /// then saves as PDF or renders to TIFF according to the extension.
        /// </summary>
        private byte[] ApplyWatermark(byte[] imageBytes, string extension) {
            byte[] result = imageBytes;
            if (result != null) {
                XSettings.InstallRedistributionLicense(Benchmark.Core.Constant.AbcPDF.License);

                using (var doc = new WebSupergoo.ABCpdf11.Doc()) {
                    doc.Read(result);

                    var colorSpace = doc.Rendering.ColorSpace;
                    int bits = doc.Rendering.BitsPerChannel;
                    // Bilevel (1-bit) pages use G4 compression; everything else uses LZW.
                    var saveCompression = (bits == 1 ? XRendering.Compression.G4 : XRendering.Compression.LZW); // make it smaller

                    doc.Rendering.ColorSpace = colorSpace;
                    doc.Rendering.BitsPerChannel = bits;
                    doc.Rendering.DotsPerInchX = 400;
                    doc.Rendering.DotsPerInchY = 400;
                    doc.Rect.String = doc.CropBox.String;
                    doc.Rendering.SaveCompression = saveCompression;

                    int count = doc.PageCount;
                    for (int pageCounter = 1; pageCounter <= count; pageCounter++) {
                        doc.PageNumber = pageCounter;

                        // The setting is read once per page, and every page gets the same text.
                        string watermarktext = _settingService.AsString("WebWatermarkHtml");
                        doc.AddTextStyled(watermarktext);
                    }
                    using (var newStream = new MemoryStream()) {
                        if (string.Equals(extension, "pdf", StringComparison.CurrentCultureIgnoreCase)) {
                            doc.Save(newStream);
                        }
                        else {
                            // Only the .tif in the name matters here, because the rendering is
                            // written to newStream.
                            doc.Rendering.Save("dummy.tif", newStream);
                        }
                        result = newStream.ToArray();
                    }
                }
            }
            return result;
        }

        /// <summary>
        /// A watermark applies only to users without the no-watermark right, and only when the
        /// watermark setting is non-blank.
        /// </summary>
        private bool ShouldApplyWatermark() {
            string watermarktext = _settingService.AsString("WebWatermarkHtml");

            return !User.CanViewImagesWithoutWatermark() && !string.IsNullOrWhiteSpace(watermarktext);
        }


        /// <summary>
        /// Returns the PDF of all the pages for a document
        /// </summary>
        /// <param name="cid">The docket id</param>
        /// <returns>The PDF bytes</returns>
        public byte[] GetPdf(int cid, bool redacted = false, Func<int, bool> updateProgress = null, bool showReceipt = false, int caseId = 0, bool internalPage = false) {
            // Builds one PDF for a docket. Prebuilt Data pages are used when present. Otherwise
            // each document is fetched through GetPage, a lone PDF is returned unchanged, TIFFs
            // are scaled to Letter, and refused pages become notice pages.
            LogEntry logEntry = CreateLogEntry("GET DOCUMENT PDF");
            logEntry.AddParam("Case Docket Id", cid);
            WriteLogEntry(logEntry);

            // loadImage is true so that ccd.Data can carry prebuilt images, which AddDataPages
            // then uses in place of per-document pages.
            var ccd = LoadCaseDocket(cid, true, true, false, showReceipt, caseId);
            XSettings.InstallRedistributionLicense(Benchmark.Core.Constant.AbcPDF.License);
            using (var doc = new WebSupergoo.ABCpdf11.Doc()) {
                try {
                    if (!AddDataPages(doc, ccd)) {
                        var count = 0;
                        var total = ccd.Documents.Count;
                        foreach (var item in ccd.Documents) {
                            count++;
                            if (updateProgress != null) {
                                // An integer percentage: the 3rd of 8 documents reports 300 / 8 =
                                // 37. A callback returning false cancels and returns an empty
                                // array, and finally still updates the log.
                                if (!updateProgress(count * 100 / total))
                                    return new byte[0];
                            }
                            // A page is fetched when the docket is shown and the page is not
                            // hidden, or when it is hidden but the user may view hidden pages.
                            // Otherwise t is null and a notice page is added. GetPage is called
                            // with export true, so its placeholders use the large size.
                            var t = ccd.ShowImage && ! item.HidePage || (ccd.ShowImage && item.HidePage && User.WebViewHiddenPages) ? GetPage(item.DocumentId, true, redacted, ccd, internalPage) : null;
                            if (t != null) {
                                // if there is only 1 page in the file, and it's a pdf, I will return 
                                // that pdf instead of making a new one so we can show links inside the ones that have it
                                if (ccd.Documents.Count == 1 && string.Equals(t.Extension, "PDF", StringComparison.CurrentCultureIgnoreCase)) {                                    
                                    logEntry.ActionResult = "SUCCESS";
                                    logEntry.Result = "Pages: 1";
                                    return t.Document;
                                }
                                // TIFF pages are scaled so that their longer side fits Letter in
                                // points.
                                if (string.Equals(t.Extension, "tif", StringComparison.CurrentCultureIgnoreCase)) {
                                    using (var image = new WebSupergoo.ABCpdf11.XImage()) {
                                        image.SetData(t.Document);
                                        int width = image.Width;
                                        int height = image.Height;
                                        // Landscape pages get a width of 612 and a scaled height;
                                        // portrait pages get a height of 792. For example,
                                        // 2550x3300 gives a ratio of 0.24 and a width of 612,
                                        // while 3300x2550 gives a height of 2550 * 612 / 3300 =
                                        // 472.
                                        if (width > height) {
                                            // 11 x 8.5
                                            var ratio = 612.0 / width;
                                            width = 612;
                                            height = (int)(ratio * height);
                                        }
                                        else {
                                            // 8.5 x 11
                                            var ratio = 792.0 / height;
                                            height = 792;
                                            width = (int)(ratio * width);
                                        }
                                        // MediaBox is set before AddPage so the new page takes
                                        // this size, and Rect is set to match so the image fills
                                        // it.
                                        doc.MediaBox.Width = doc.Rect.Width = width;
                                        doc.MediaBox.Height = doc.Rect.Height = height;

                                        doc.Page = doc.AddPage();
                                        doc.AddImageObject(image);
                                    }
                                }
                                else if (string.Equals(t.Extension, "pdf", StringComparison.CurrentCultureIgnoreCase)) {
                                    // PDF results are appended whole and keep their own page
                                    // sizes.
                                    using (var pdf = new WebSupergoo.ABCpdf11.Doc()) {
                                        pdf.Read(t.Document);
                                        doc.Append(pdf);
                                    }
                                }
                            } else {
                                // A refused page becomes a full-size notice page, appended as a
                                // one-page document.
                                using (Bitmap imageData = getMessageImageAsImage("Your user permissions do not grant access to this page/document.", 2550, 3300)) {
                                    XSettings.InstallRedistributionLicense(Benchmark.Core.Constant.AbcPDF.License);
                                    using (var x2 = new WebSupergoo.ABCpdf11.Doc()) {
                                        x2.AddImage(imageData);
                                        doc.Append(x2);
                                    }
                                }   
                            }
                        }
                    }

                    // The page count of the finished document is recorded as the result.
                    logEntry.ActionResult = "SUCCESS";
                    logEntry.Result = "Pages: " + doc.PageCount.ToString();
                }
                catch (Exception ex) {
                    logEntry.ActionResult = "ERROR";
                    // After an error, the pages already added remain in doc and are still saved
                    // and returned below.
                    logEntry.ErrorInfo += ex.ToString();

                }
                finally { UpdateLogEntry(logEntry); }
                using (var outputStream = new MemoryStream()) {
                    doc.Save(outputStream);
                    return outputStream.ToArray();
                }
            }
        }

        /// <summary>
        /// Picks the document whose PageSequence equals page and OCRs the region. When no page
        /// matches, FirstOrDefault returns null and reading DocumentId throws.
        /// </summary>
        public string GetOCRForSection(int caseDocketId, int page, int x, int y, int width, int height, int itemHeight, int itemWidth) {
            var docs = GetCaseDocketDocuments(caseDocketId);
            var doc = docs.FirstOrDefault(z => z.PageSequence == page);
            return GetOCRForDocumentId(doc.DocumentId, x, y, width, height, itemHeight, itemWidth);
        }

        /// <summary>
        /// itemWidth and itemHeight are the size at which the page was displayed. The selection is
        /// scaled from display pixels to image pixels, cropped, written to a temp file and read by
        /// Tesseract using English data from bin/tessdata under the application base directory.
        /// </summary>
        public string GetOCRForDocumentId(int documentId, int x, int y, int width, int height, int itemHeight, int itemWidth) {
            // GetPage runs with its defaults, so a refused page yields the notice image and the
            // OCR reads from that. The bytes must be a format System.Drawing can decode; PDF bytes
            // make the Bitmap constructor throw.
            var doc = GetPage(documentId);
            var tempPath = System.IO.Path.GetTempFileName();
            try {
                using (var ms = new MemoryStream(doc.Document)) {
                    using (var image = new Bitmap(ms)) {
                        // find the scale factors. They don't have to match since we are just going to 
                        // grab what we care about
                        var heightScaleFactor = image.Height / (itemHeight * 1.0);
                        // The two axes are scaled independently. For example, a 2550-pixel-wide
                        // image shown 850 wide gives a factor of 3, so x = 100 becomes 300.
                        var widthScaleFactor = image.Width / (itemWidth * 1.0);

                        // find the possitions
                        var newX = (int)Math.Ceiling(x * widthScaleFactor);
                        var newY = (int)Math.Ceiling(y * heightScaleFactor);

                        // find the dimensions
                        var newH = (int)Math.Ceiling(Math.Abs(height) * heightScaleFactor);
                        var newW = (int)Math.Ceiling(Math.Abs(width) * widthScaleFactor);
                        
                        // adjust the X/Y if needed
                        if (width < 0) {
                            newX += (newW * -1);
                        }
                        if (height < 0) {
                            newY += (newH * -1);
                        }
                        
                        var rectangle = new Rectangle(newX, newY, newW, newH);

                        // A rectangle that reaches past the image bounds makes Clone throw, and
                        // the exception leaves the method after the temp file is removed.
                        using (var cropped = image.Clone(rectangle, image.PixelFormat)) {
                            cropped.Save(tempPath);
                        }
                    }
                }

                using (var engine = new TesseractEngine(System.IO.Path.Combine(System.IO.Path.Combine(System.AppDomain.CurrentDomain.BaseDirectory, "bin"), "tessdata"), "eng", EngineMode.Default)) {
                    // Limits recognition to the listed printable ASCII characters and the space.
                    engine.SetVariable("tessedit_char_whitelist", " !\"#$%&'()*+,-./0123456789:;<=>?@ABCDEFGHIJKLMNOPQRSTUVWXYZ[\\]^_`abcdefghijklmnopqrstuvwxyz{|}~");
                    var pix = Pix.LoadFromFile(tempPath);
                    using (var page = engine.Process(pix)) {
                        return page.GetText();
                    }
                }
            }
            finally {
                // GetTempFileName already created the file, so it is removed here even when
                // cropping or OCR fails.
                if (File.Exists(tempPath)) {
                    File.Delete(tempPath);
                }
            }
        }

        /// <summary>
        /// Returns the PDF of all the pages for a document
        /// </summary>
        /// <param name="caseDocketIds">The docket ids</param>
        /// <returns>The PDF bytes</returns>
        public byte[] GetPdf(int[] caseDocketIds, bool redacted = false, bool internalPage = false) {
            // Loads each listed docket and keeps those with documents, then adds their pages in
            // the order given. Unlike the single-docket version, it adds TIFF pages at the current
            // page size without scaling, and its notices are 680x999. It also refuses hidden pages
            // whatever the user's hidden-page right, and it has no single-PDF passthrough.
            LogEntry logEntry = CreateLogEntry("GET MULTI DOCUMENT PDF");
            logEntry.AddParam("Docket Ids", string.Join(",", caseDocketIds));
            WriteLogEntry(logEntry);
            XSettings.InstallRedistributionLicense(Benchmark.Core.Constant.AbcPDF.License);
            using (var doc = new WebSupergoo.ABCpdf11.Doc()) {
                try {
                    CourtCaseDockets ccds = new CourtCaseDockets();
                    CourtCaseDocket ccd = null;
                    var docCount = 0;
                    foreach (var docketId in caseDocketIds) {
                        ccd = LoadCaseDocket(docketId, true, true, false, false, 0);
                        if (ccd.Documents.Count > 0) {
                            docCount += ccd.Documents.Count;
                            ccds.Add(ccd);
                        }
                    }
                    foreach (var c in ccds) {
                        // Prebuilt Data pages replace that docket's per-document pages, just as in
                        // the single-docket build.
                        if (!AddDataPages(doc, c)) {
                            foreach (var item in c.Documents) {
                                if (c.ShowImage && !item.HidePage) {
                                    var t = GetPage(item.DocumentId, true, redacted, c, internalPage);
                                    // Extensions are compared in lower case, so "TIF" and "tif"
                                    // take the same path.
                                    if (t.Extension.ToLower() == "tif") {
                                        using (var image = new WebSupergoo.ABCpdf11.XImage()) {
                                            image.SetData(t.Document);
                                            doc.Page = doc.AddPage();
                                            doc.AddImageObject(image);
                                        }
                                    }
                                    else if (t.Extension.ToLower() == "pdf") {
                                        using (var pdf = new WebSupergoo.ABCpdf11.Doc()) {
                                            pdf.Read(t.Document);
                                            doc.Append(pdf);
                                        }
                                    }
                                }
                                else {
                                    // Refused pages get the screen-sized notice bitmap, added
                                    // directly as a new page.
                                    using (Bitmap imageData = getMessageImageAsImage("Your user permissions do not grant access to this page/document.", 680, 999)) {
                                        doc.Page = doc.AddPage();
                                        doc.AddImageBitmap(imageData, false);
                                    }
                                }
                            }
                        }
                    }

                    logEntry.ActionResult = "SUCCESS";
                    logEntry.Result = "Pages: " + doc.PageCount.ToString();
                } catch (Exception ex) {
                    // On error the pages already added stay in doc and are saved below.
                    logEntry.ActionResult = "ERROR";
                    logEntry.ErrorInfo += ex.ToString();
                }
                finally { UpdateLogEntry(logEntry); }

                using (var outputStream = new MemoryStream()) {
                    doc.Save(outputStream);
                    return outputStream.ToArray();
                }
            }
        }

        /// <summary>
        /// Returns false only when Data is null. An empty Data list returns true with nothing
        /// added, so callers then skip the document pages too.
        /// </summary>
        private static bool AddDataPages(WebSupergoo.ABCpdf11.Doc doc, CourtCaseDocket ccd) {
            if (ccd.Data == null) {
                return false;
            }
            foreach (var item in ccd.Data) {
                // Only an exact lowercase "pdf" is appended as PDF. Anything else is treated as
                // TIFF and split into single-frame pages.
                if (item.Extension == "pdf") {
                    WebSupergoo.ABCpdf11.XSettings.InstallRedistributionLicense(Core.Constant.AbcPDF.License);
                    using (var pdf = new WebSupergoo.ABCpdf11.Doc()) {
                        pdf.Read(item.Document);
                        doc.Append(pdf);
                    }
                }
                else {
                    foreach (var result in FENRIZA.Shared.ImageConversion.Tiff.ToSinglePages(item.Document)) {
                        using (var image = new WebSupergoo.ABCpdf11.XImage()) {
                            image.SetData(result);
                            doc.Page = doc.AddPage();
                            doc.AddImageObject(image);
                        }
                    }
                }
            }
            return true;
        }

        /// <summary>
        /// True when the user sees all originals. Otherwise it needs the self-original right plus
        /// party access to this docket.
        /// </summary>
        public bool CanViewOriginalCaseDocket(int caseDocketId) {
            return !User.WebViewOriginalImages ? User.CanAccess("WebViewSelfOriginalImages") && _repository.Execute(x => x.GetCaseDocketPartyAccess(User.PartyId, caseDocketId)) : true;
        }

        /// <summary>
        /// Loads a CaseDocket row based on the ID.
        /// </summary>
        /// <param name="id">The CaseDocket Id to load</param>
        /// <returns></returns>
        public CourtCaseDocket LoadCaseDocket(int id, bool loadDocuments = true, bool loadImage = false, bool redacted = false, bool showReceipt = false, int caseId = 0) {
            // Loads a docket, applies permissions, then decorates it. The result is null on error,
            // and a blank CourtCaseDocket when the docket ends up hidden.
            LogEntry logEntry = CreateLogEntry("Load Case Docket");
            logEntry.AddParam("Case Docket ID", id);
            logEntry.ActionResult = "SUCCESS";
            WriteLogEntry(logEntry);

            CourtCaseDocket result = null;
            try {

                // Decided before the load because GetCaseDocket takes it as a parameter, and
                // DocketPermission reuses it below.
                var original = CanViewOriginalCaseDocket(id);
                // Get the case docket
                var ccd = _repository.Execute(x => x.GetCaseDocket(id, loadImage, original, caseId));
                // Documents are fetched separately only when the docket came back without any.
                if (loadDocuments) {
                    if (ccd.Documents.Count == 0)
                        ccd.Documents = _repository.Execute(x => x.GetDocuments(id));
                }

                // Permissions run before anything is returned. A hidden docket is replaced by a
                // new CourtCaseDocket, so the caller gets none of its fields.
                DocketPermission(original, ccd);
                if (ccd.Hidden) {
                    result = new CourtCaseDocket();
                }
                else {
                    // With showReceipt, a global context is built for this user and settings
                    // group. The image is opened when the docket code equals the receipt docket
                    // code, which overrides the ShowImage flag that DocketPermission set.
                    if (showReceipt) {
                        using (var global = new FENRIZA.Court.Business.cGlobal()) {
                            global.DataLayer = new FENRIZA.Court.Business.CourtDataLayer(true, this.Connection.ConnectionString, false, this.User.PartyId);
                            global.DataLayer.Security.GetUserInfo(this.User.PartyId, true);
                            global.Load(this.Connection.SettingsGroup);
                            var receiptStatus = CourtCase.GetReceiptDocketCode(global);
                            if (((FENRIZA.Court.Business.cBaseDocketCode)receiptStatus).DocketCodeID == ccd.DocketCodeID) {
                                ccd.ShowImage = true;
                            }
                        }
                    }
                    // The highlight colour and the redacted flag are set only on dockets that
                    // remain visible.
                    SetBackGroundColor(ccd);
                    ccd.Redacted = redacted;
                    result = ccd;
                }
            }
            catch (Exception ex) {
                // On error the result stays null, so the caller receives null.
                logEntry.ActionResult = "ERROR";
                logEntry.ErrorInfo = ex.ToString();
            }
            finally { UpdateLogEntry(logEntry); }
            // Missing extensions are filled with one lookup per document. i tracks the index
            // alongside the foreach so the list element can be written.
            int i = 0;
            if (result != null)
            foreach (var document in result.Documents) {
                if (document.DocumentExtension == null) {
                    var page = _documentRep.Execute(x => x.GetPageExtension(document.DocumentId, false));
                    result.Documents[i].DocumentExtension = page.Extension;
                }
                i++;
            }
            return result;
        }

        
        /// <summary>
        /// Collects the user's rights, case involvement, IP match, purchase right and subscription
        /// state, then passes them to SetDocketPermissions. Each call queries involvement and the
        /// subscription again.
        /// </summary>
        private void DocketPermission(bool original, CourtCaseDocket cd) {
            var webViewImagesAlways = this.User.WebViewImagesAlways;
            var webViewHiddenPages = this.User.WebViewHiddenPages;
            var webViewSelfImagesOnly = this.User.WebViewSelfImagesOnly(cd.CourtTypeCode, cd.CaseTypeCode);
            var webViewHiddenDockets = this.User.WebViewHiddenDockets;
            var webOriginalImages = original;
            var involvedInCase = _caseRepository.Execute(x => x.InvolvedInCase(cd.CaseId, User.PartyId));
            // The IP grant is worked out from the WebPublicIPs setting on every call.
            var ipCanViewImage = this.IPCanViewImages(User);
            var  purchase = this.User.CanAccess("WebDocumentPurchase");
            var purchasedsubscription = false;
            if (this.User.CanAccess("WebSubscriptionPurchase")) {
                var subscription = _webpurchaserepository.Execute(x => x.GetActiveWebPurchaseSubscription());
                // A subscription counts only when the user holds WebSubscriptionPurchase and the
                // active subscription's end date, compared with local DateTime.Now, is still in
                // the future.
                purchasedsubscription = (subscription != null && subscription.EndDate > DateTime.Now);
            }
            SetDocketPermissions(this.Connection, cd, User, webViewImagesAlways, webViewHiddenPages, webViewSelfImagesOnly, webViewHiddenDockets, involvedInCase, ipCanViewImage, webOriginalImages, purchase, purchasedsubscription);
        }

        /// <summary>
        /// Highlighting is skipped for anonymous users.
        /// </summary>
        private void SetBackGroundColor(CourtCaseDocket cd) {
            // The ARGB value is formatted as eight hex digits and Substring(2, 6) drops the alpha.
            // For example, 0xFFFF0000 gives "FFFF0000" and then "FF0000".
            if (!User.IsAnonymous && cd.HighlightArgb != 0)
                cd.BackgroundColor = cd.HighlightArgb.ToString("X8").Substring(2, 6);
            if (!User.IsAnonymous && cd.Highlight) {
                // These comparisons include a leading #, so they match only values already present
                // on cd, not the six-digit string built above. Such values are replaced with
                // yellow.
                if (cd.BackgroundColor == "#FFFFFF" || cd.BackgroundColor == "#")
                    cd.BackgroundColor = "ffff00";
            }
        }

        #region IP Helper Functions
        /// <summary>
        /// Parses the comma-separated WebPublicIPs list. Each entry is tested in order as a hyphen
        /// range, a slash or backslash prefix, a space-separated network and mask, or a single
        /// address. Entries that IPList rejects are ignored. The method returns true only when the
        /// host address is non-blank and found. The User parameter shadows the base property.
        /// </summary>
        internal bool IPCanViewImages(IUser User) {
            bool result = false;
            var ipList = new IPList();
            string[] split;
            string publicIPs = string.Empty;
            split = _settingService.AsString("WebPublicIPs").Split(new char[] { ',' });
            foreach (string item in split) {
                if (!string.IsNullOrEmpty(item.Trim())) {
                    // The hyphen test comes first, so an entry containing a hyphen is always
                    // treated as a range.
                    if (item.Trim().Contains("-")) {
                        //1142: Set the range
                        string start = null;
                        string end = null;
                        string[] split2 = item.Trim().Split(new char[] { '-' });
                        // Entries with fewer than two parts are skipped, and parts after the
                        // second are ignored.
                        if (split2.Length >= 2) {
                            start = split2[0].Trim();
                            end = split2[1].Trim();
                            try {
                                ipList.AddRange(start, end);
                            }
                            catch (Exception) {
                            }
                        }
                    }
                    else if (item.Trim().Contains("/") || item.Trim().Contains(@"\")) {
                        //1142: Set the CIDR
                        int bits = 0;
                        // A backslash is normalised to a slash, so both separators parse the same
                        // way.
                        string[] split2 = item.Trim().Replace("\\", "/").Split(new char[] { '/' });
                        if (split2.Length >= 2) {
                            bits = System.Convert.ToInt32(split2[1]);
                            try {
                                ipList.Add(split2[0], bits);
                            }
                            catch (Exception) {
                            }
                        }
                    }
                    else if (item.Trim().Contains(" ")) {
                        //1142: Set the subnet mask
                        string network = null;
                        string netmask = null;
                        string[] split2 = item.Trim().Split(new char[] { ' ' });
                        if (split2.Length >= 2) {
                            network = split2[0];
                            netmask = split2[1];
                            try {
                                ipList.AddRange(network, netmask);
                            }
                            catch (Exception) {
                            }
                        }
                    }
                    else {
                        try {
                            ipList.Add(item.Trim());
                        }
                        catch (Exception) {
                        }
                    }
                }
            }
            // An empty or whitespace-only host address never matches.
            if (User.UserHostAddress.Trim().Length > 0 && ipList.CheckNumber(User.UserHostAddress) == true) {
                result = true;
            }
            return result;
        }
        #endregion IP Helper Functions

        #region Helper Functions

        /// <summary>
        /// Writes -1 into every page id. GetPage treats -1 as a refused page.
        /// </summary>
        private static void HideAllPages( CourtCaseDocket cd) {
            foreach (var d in cd.Documents) {
                d.DocumentId = -1;
            }
        }

        #region Image Generation
        /// <summary>
        /// Builds a three-part message: the heading, a blank line and the error text. export
        /// selects the 2550x3300 size, 300 dpi Letter; otherwise the screen size is 680x999.
        /// </summary>
        private byte[] getErrorImage(string err, bool export) {
            StringBuilder message = new StringBuilder();
            message.AppendLine("Could Not Access Image");
            message.AppendLine();
            message.AppendFormat("Error: {0}", err);
            message.AppendLine();
            if (!export) {
                return getMessageImage(message.ToString(), 680, 999);
            }
            else {
                return getMessageImage(message.ToString(), 2550, 3300);
            }
        }
        /// <summary>
        /// Draws the text on a white bitmap shaped like Letter paper and returns it as JPEG bytes.
        /// </summary>
        private byte[] getMessageImage(string text, int w, int h) {
            using (Bitmap imageData = new Bitmap(w, h, System.Drawing.Imaging.PixelFormat.Format32bppArgb)) {
                // The resolution makes the bitmap measure 8.5 x 11 inches. 2550/8.5 and 3300/11
                // both give 300 dpi, while the screen size gives 680/8.5 = 80 and 999/11 ≈ 90.8.
                imageData.SetResolution(Convert.ToSingle(w / 8.5), Convert.ToSingle(Convert.ToDouble(h) / 11.0));
                using (Graphics gfx = Graphics.FromImage(imageData)) {
                    gfx.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias;
                    // Create the Rectangle to Draw In
                    Rectangle rect = new Rectangle(0, 0, w, h);
                    // Fill the background as blank
                    gfx.FillRectangle(Brushes.White, rect);

                    // Setup the font
                    Font drawFont = new Font("Trebuchet MS", 16);

                    //shrink text size if needed
                    double fontSize = rect.Height + 1;
                    // For multi-line text, the measured width is the width of its widest line.
                    SizeF sizeOfMessage = gfx.MeasureString(text, drawFont);

                    // The loop runs only when the text is too wide at 16 points. It restarts at
                    // height + 1 points in bold serif and drops by 1 plus the overshoot ratio each
                    // pass, so text twice the image width loses 3 points per pass.
                    while (sizeOfMessage.Width > rect.Width) {
                        drawFont = new Font(FontFamily.GenericSerif, Convert.ToSingle(fontSize), FontStyle.Bold);
                        sizeOfMessage = gfx.MeasureString(text, drawFont);
                        fontSize = fontSize - (1 + sizeOfMessage.Width / rect.Width);
                    }
                    // When the final size falls below 8, an 8-point bold font is used, and that
                    // font is not measured again.
                    if (fontSize < 8)
                        drawFont = new Font("Trebuchet MS", 8, FontStyle.Bold);

                    // Set the text centered, 1/11th down the page
                    Int64 xPos = Convert.ToInt64(rect.Width / 2) - Convert.ToInt64(sizeOfMessage.Width / 2);
                    if (xPos < 0) {
                        xPos = 0;
                    }
                    // Integer division puts the text 300 pixels down on the export size and 90 on
                    // the screen size.
                    Int64 yPos = Convert.ToInt64(rect.Height / 11);
                    if (yPos > rect.Height) {
                        yPos = Convert.ToInt64(rect.Height - sizeOfMessage.Height);
                    }

                    // Draw String
                    gfx.DrawString(text, drawFont, Brushes.Black, xPos, yPos);

                    // Safely dispose stuff
                    if (drawFont != null) { drawFont.Dispose(); }
                }
                using (var outputStream = new MemoryStream()) {
                    imageData.Save(outputStream, System.Drawing.Imaging.ImageFormat.Jpeg);
                    return outputStream.ToArray();
                }
            }
        }
        /// <summary>
        /// Performs the same drawing as getMessageImage but returns the Bitmap itself. The caller
        /// owns it and must dispose it, and every caller here wraps it in using.
        /// </summary>
        private Bitmap getMessageImageAsImage(string text, int w, int h) {
            Bitmap imageData = new Bitmap(w, h, System.Drawing.Imaging.PixelFormat.Format32bppArgb);
            imageData.SetResolution(Convert.ToSingle(w / 8.5), Convert.ToSingle(Convert.ToDouble(h) / 11.0));
            using (Graphics gfx = Graphics.FromImage(imageData)) {
                gfx.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias;
                // Create the Rectangle to Draw In
                Rectangle rect = new Rectangle(0, 0, w, h);
                // Fill the background as blank
                gfx.FillRectangle(Brushes.White, rect);

                // Setup the font
                Font drawFont = new Font("Trebuchet MS", 16);

                //shrink text size if needed
                double fontSize = rect.Height + 1;
                SizeF sizeOfMessage = gfx.MeasureString(text, drawFont);

                while (sizeOfMessage.Width > rect.Width) {
                    drawFont = new Font(FontFamily.GenericSerif, Convert.ToSingle(fontSize), FontStyle.Bold);
                    sizeOfMessage = gfx.MeasureString(text, drawFont);
                    fontSize = fontSize - (1 + sizeOfMessage.Width / rect.Width);
                }
                if (fontSize < 8)
                    drawFont = new Font("Trebuchet MS", 8, FontStyle.Bold);

                // Set the text centered, 1/11th down the page
                Int64 xPos = Convert.ToInt64(rect.Width / 2) - Convert.ToInt64(sizeOfMessage.Width / 2);
                if (xPos < 0) {
                    xPos = 0;
                }
                Int64 yPos = Convert.ToInt64(rect.Height / 11);
                if (yPos > rect.Height) {
                    yPos = Convert.ToInt64(rect.Height - sizeOfMessage.Height);
                }

                // Draw String
                gfx.DrawString(text, drawFont, Brushes.Black, xPos, yPos);

                // Safely dispose stuff
                if (drawFont != null) { drawFont.Dispose(); }
            }
            return imageData;
        }
        /// <summary>
        /// Returns the fixed permission notice at the screen size or the export size.
        /// </summary>
        private byte[] getNoPermissionImage(bool export) {
            if (!export) {
                return getMessageImage("Your user permissions do not grant access to this page/document.", 680, 999);
            }
            else {
                return getMessageImage("Your user permissions do not grant access to this page/document.", 2550, 3300);
            }
        }
        #endregion
        #endregion
    }
}
