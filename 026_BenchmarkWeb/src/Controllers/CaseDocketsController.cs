/*
 * Serves a court case's docket grid and its side panels as JSON, mostly over POST: docket rows,
 * text search hits, filter tabs, notes, bookmarks and the image-viewer selection. Docket rows come
 * either from the case service, cached in session per case id, or from a Nitrous search. Both
 * paths end in the private GetDockets(List) overload, which turns rows into a grid result with
 * column visibility, rendered cells and sort keys. Actions that take caseId and digest from the
 * form check them with IsQueryStringParamsTampered before loading anything. The image-viewer ids
 * stored on Application.Current are passed into both loading paths.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Web.Mvc;
using Benchmark.Business;
using Benchmark.Core;
using BenchmarkWeb.Helpers;
using BenchmarkWeb.Models.Dockets;
using AutoMapper;
using BenchmarkWeb.Security;
using System.Web.SessionState;
using CourtCase = Benchmark.Business.CourtCase;

namespace BenchmarkWeb.Controllers
{
    /// <summary>
    /// Session is read-only for the controller by default. GetFilters and GetDockets write the
    /// docket cache through GetDockets(int), and AddToImageViewer replaces the image-viewer ids, so
    /// those three opt back into full session state with ActionSessionState.
    /// </summary>
    [GlobalAuthorize]
    [SessionState(SessionStateBehavior.ReadOnly)]
    public class CaseDocketsController : Controller
    {

        private WebPreferences _webPreferences;
        private CourtCase _caseService;
        private CaseDocket _docketService;
        private Notes _notesService;


        public CaseDocketsController(WebPreferences webPreferences, CourtCase caseService, CaseDocket docketService, Notes notesService)
        {
            _webPreferences = webPreferences;
            _caseService = caseService;
            _docketService = docketService;
            _notesService = notesService;
        }

        [HttpPost]
        public JsonResult NitrousSearch(string search, string description, int caseId)
        {
            // Runs the search within one case and passes the current image-viewer ids, just as the
            // case-service path does. The hits are never cached in session.
            var results = Application.DataAccess.GetNitrousService().Search(search, description, caseId, -1, Application.Current.ImageViewerIds.ToList());
            Mapper.Initialize(x => x.CreateMap<NitrousDocument, CourtCaseDocket>());
            // Maps each search hit onto a docket row so the hits can go through the same grid
            // shaping as normal dockets.
            var searchResults = Mapper.Map<List<CourtCaseDocket>>(results);

            var dockets = new List<CourtCaseDocket>();

            // There can be several hits for one docket, and they collapse into a single row. The
            // first hit's fields are kept and DocumentCount becomes the number of hits, so three
            // hits on docket 12 give one row with DocumentCount 3. SearchPhrase is passed on to
            // the row attributes.
            foreach (var item in searchResults.GroupBy(x => x.CaseDocketId))
            {
                var doc = item.First();
                doc.DocumentCount = item.Count();
                doc.SearchPhrase = search;
                doc.HasOCR = true;
                doc.PageSequence = 0;
                dockets.Add(doc);
            }

            // Puts the newest docket date first and breaks ties by the higher sequence number.
            // ItemNumber is then either the CCIS sequence number or the row's position after
            // sorting, starting at 0, so three rows get 0, 1 and 2.
            var resultsList = dockets
                .OrderByDescending(x => x.DocketDate)
                .ThenByDescending(x => x.DocketSequenceNumber)
                .Select((x, i) =>
                {
                    if (Application.Current.DisplayFCTCNumberInFirstColumn)
                        x.ItemNumber = x.CCISSequenceNumber;
                    else
                        x.ItemNumber = i;
                    return x;
                })
                .ToList();

            return GetDockets(resultsList);
        }


        [HttpPost]
        public JsonResult GetTabs()
        {
            // Each saved filter takes its dictionary key as its tab name.
            var tabs = _webPreferences.GetDefaultDocketCodesForParty().Select(x =>
            {
                x.Value.Tab = x.Key;
                return x.Value;
            }).ToList();

            // The result is always ALL, then BkMk, then the saved filters. ALL is marked default
            // only when no saved filter is, so exactly one default exists unless saved filters
            // already carry several.
            tabs.Insert(0, new DocketCodeFilter { Tab = "ALL", IsDefault = !tabs.Any(x => x.IsDefault) });
            tabs.Insert(1, new DocketCodeFilter { Tab = "BkMk" });
            return Json(tabs);
        }

        [HttpPost]
        [ActionSessionState(SessionStateBehavior.Default)]
        public JsonResult GetFilters(int caseId, string digest)
        {
            // Checks the posted digest against the posted caseId. On a mismatch the action returns
            // null, which MVC sends as an empty response.
            if (Helpers.Helpers.IsQueryStringParamsTampered(null, Request.Form["caseId"], Request.Form["digest"]))
            {
                return null;
            }

            // Uses the default refresh of true, so this always reloads from the case service and
            // overwrites the session cache.
            var dockets = GetDockets(Convert.ToInt32(Request.Form["caseId"]));
            // Gives the distinct background colours and general descriptions of the case's
            // dockets, for the filter choices.
            return Json(new { colors = dockets.Select(x => x.BackgroundColor).Distinct(), descriptions = dockets.Select(x => x.GeneralDescription).Distinct() });
        }


        [HttpPost]
        [ActionSessionState(SessionStateBehavior.Default)]
        public void AddToImageViewer(List<int> items)
        {
            var count = 0;
            // Replaces the whole selection. Keys count down from 0, so items [7, 9] become {0: 7,
            // -1: 9}. Because the keys are generated, duplicate ids don't clash.
            Application.Current.ImageViewerIds = items.ToDictionary(x => count--, x => x);
        }

        [HttpPost]
        public bool ImageViewerHasItems()
        {
            return Application.Current.ImageViewerIds.Count > 0;
        }

        [HttpPost]
        public JsonResult GetSecurityItems()
        {
            // Turns each security enum value into its integer value and its name.
            var items = Helpers.Helpers.GetSecurityItems().Select(e => new DocketNoteSecurityModel { ID = (int)e, SecurityText = e.ToString() }).ToList();
            return Json(items);
        }

        [HttpPost]
        public JsonResult GetDocketNotes(int docketId)
        {
            var notes = _notesService.CaseDocketNotes(docketId);
            var finalNotes = new List<DocketNoteModel>();
            // Drops notes the current user can't view. DateS is blank when the note has no real
            // date (DateTime.MinValue). A PrivateNote value of 1 is sent as security 3, and every
            // other value passes through unchanged.
            foreach (var item in notes.Where(x => x.LoggedInUserCanView))
            {
                finalNotes.Add(new DocketNoteModel
                {
                    AllowChanges = item.AllowChanges,
                    DateS = (item.NoteDate > DateTime.MinValue ? item.NoteDate.ToShortDateString() : ""),
                    Date = item.NoteDate,
                    Entry = item.NoteText,
                    Security = (item.PrivateNote != 1 ? item.PrivateNote : 3),
                    ID = item.CaseNoteId
                });
            }
            return Json(finalNotes);
        }

        [HttpPost]
        public void AddDocketNote(DocketNoteModel item)
        {
            // The security value is stored as the client sent it, without the 1-to-3 translation
            // applied in GetDocketNotes.
            _notesService.AddCaseDocketNote(item.CaseDocketID, item.Date, item.Entry, item.Security);
        }

        [HttpPost]
        public void EditDocketNote(DocketNoteModel item)
        {
            _notesService.UpdateCaseDocketNote(item.ID, item.Date, item.Entry, item.Security);
        }

        [HttpPost]
        public void RemoveDocketNote(DocketNoteModel item)
        {
            _notesService.DeleteCaseNote(item.ID);
        }

        [HttpPost]
        public void AddNewFilter(DocketCodeFilter filter)
        {
            var existingFilters = _webPreferences.GetDefaultDocketCodesForParty();
            // The tab name becomes the key of the saved filter collection, and the whole
            // collection is saved back.
            existingFilters.Add(filter.Tab, filter);
            _webPreferences.SaveDefaultDocketCodesForParty(existingFilters);
        }

        [HttpPost]
        public void AddBookmark(DocketBookmarkModel item)
        {
            // An ID of 0 means a new bookmark. It uses the posted docket id and the first document
            // of that docket, and First throws if the docket has no documents. For an existing
            // bookmark, the docket is looked up from the posted document id instead.
            var caseDocketId = item.ID == 0 ? item.CaseDocketID : _docketService.GetDocketIDFromDocumentID(item.DocumentID);
            var documentId = item.ID == 0 ? _docketService.GetCaseDocketDocuments(item.CaseDocketID).First().DocumentId : item.DocumentID;

            _caseService.UpdatePartyDocumentImportanceLink(
                new PartyDocumentImportanceLink
                {
                    IsPublic = item.Public,
                    PartyDocumentImportanceLinkId = item.ID,
                    DocumentId = documentId,
                    Note = item.Note,
                    CaseDocketID = caseDocketId,
                    Page = item.Page
                });
        }

        [HttpPost]
        public void RemoveBookmark(int id)
        {
            _caseService.DeletePartyDocumentImportanceLink(id);
        }

        public JsonResult GetBookmarks(int id)
        {
            // Page is filled from DisplayDocumentName and Party from DisplayPartyName. The list is
            // wrapped with the docket id that was asked for.
            var bookmarks = _caseService.GetPartyDocumentImportanceLinksForDocket(id);
            var result = new DocketBookmarksModel();
            result.ID = id;

            result.list = new List<DocketBookmarkModel>();

            foreach (var item in bookmarks)
            {
                result.list.Add(new DocketBookmarkModel
                {
                    DocumentID = item.DocumentId,
                    Note = item.Note,
                    ID = item.PartyDocumentImportanceLinkId,
                    Public = item.IsPublic,
                    Page = item.DisplayDocumentName,
                    Party = item.DisplayPartyName
                });
            }

            return Json(result);
        }


        [HttpPost]
        [ActionSessionState(SessionStateBehavior.Default)]
        public JsonResult GetDockets()
        {
            if (Helpers.Helpers.IsQueryStringParamsTampered(null, Request.Form["caseId"], Request.Form["digest"]))
            {
                return null;
            }

            // Only the exact form value "true" forces a reload. Any other value lets a
            // session-cached list for the same case be reused.
            var refresh = Request.Form["refresh"] == "true";
            var dockets = GetDockets(Convert.ToInt32(Request.Form["caseId"]), refresh);
            return GetDockets(dockets);
        }


        private JsonResult GetDockets(List<CourtCaseDocket> items)
        {
            // Permissions and settings are read once per request. The Columns, ColumnsResult and
            // ColumnsCompare lists line up by position. Columns and ColumnsResult have 13 entries
            // each, while ColumnsCompare covers only the first 10. Color, DT_RowClass and
            // DT_RowAttr therefore have no sort key.
            var canAccessNotes = Application.Current.User.CanAccess("WebCaseNotesAccess");
            var canAccessDocketCode = Application.Current.User.CanAccess("WebCaseDocketsViewDocketCode");
            var closedOffice = Application.Current.DisplayFCTCNumberInFirstColumn;
            var FCTC = Application.Current.DisplayFCTCNumber;
            // A missing setting, or one that isn't a boolean, hides the GeneralDescription column.
            var includeGeneral = Application.Settings.Setting("CaseDocketShowDocketCode", null).AsBool() ?? false;

            // The item number shows AlternateItemNumber when it is nonzero and ItemNumber
            // otherwise, so 0 and 4 show 4. The CCIS column is visible only when DisplayFCTCNumber
            // is set and DisplayFCTCNumberInFirstColumn is not. The row attributes carry digests
            // of the docket and document ids, which later requests use for their tamper checks.
            // open is true only when ShowImage is set and DocumentCount is above 0.
            var result = DataTableHelper.GetResult(new DataTableHelperInput<CourtCaseDocket>
            {
                Form = Request.Form,
                Items = items,
                Columns = new DataTableColumns
                {
                    new Tuple<string, bool>("ItemNumber", true),
                    new Tuple<string, bool>("InImageViewer", Application.Current.User.CanAccess("WebImageViewerAccess")),
                    new Tuple<string, bool>("NoteCount", canAccessNotes),
                    new Tuple<string, bool>("ImageColumn", true),
                    new Tuple<string, bool>("BookmarksCount", true),
                    new Tuple<string, bool>("CCISSequenceNumber", !closedOffice && FCTC),
                    new Tuple<string, bool>("DocketCode", canAccessDocketCode),
                    new Tuple<string, bool>("DocketDate", true),
                    new Tuple<string, bool>("DocketText", true),
                    new Tuple<string, bool>("GeneralDescription", includeGeneral),
                    new Tuple<string, bool>("Color", true),
                    new Tuple<string, bool>("DT_RowClass", true),
                    new Tuple<string, bool>("DT_RowAttr", true)
                },

                ColumnsResult = new DataTableColumnsResult<CourtCaseDocket>
                {
                    (casedocket, cache) => casedocket.AlternateItemNumber == 0 ? (decimal)casedocket.ItemNumber : casedocket.AlternateItemNumber,
                    (casedocket, cache) => Helpers.Helpers.RenderPartialToString(this, "~/Views/CaseDockets/ImageViewerColumn.ascx", casedocket, cache),
                    (casedocket, cache) => Helpers.Helpers.RenderPartialToString(this, "~/Views/CaseDockets/NotesColumn.ascx", casedocket, cache),
                    (casedocket, cache) => Helpers.Helpers.RenderPartialToString(this, "~/Views/CaseDockets/ImageColumn.ascx", casedocket, cache),
                    (casedocket, cache) => Helpers.Helpers.RenderPartialToString(this, "~/Views/CaseDockets/BookmarksColumn.ascx", casedocket, cache),
                    (casedocket, cache) => casedocket.AlternateCCISSequenceNumber == 0 ? (decimal)casedocket.CCISSequenceNumber : casedocket.AlternateCCISSequenceNumber,
                    (casedocket, cache) => casedocket.DocketCode,
                    (casedocket, cache) => casedocket.DocketDate == DateTime.MinValue ? "" : casedocket.DocketDate.ToString("MM/dd/yyyy"),
                    (casedocket, cache) => casedocket.DocketText,
                    (casedocket, cache) => casedocket.GeneralDescription,
                    (casedocket, cache) => casedocket.BackgroundColor,
                    (casedocket, cache) => "caseDocketToggle",
                    (casedocket, cache) => new { id = casedocket.CaseDocketId, digest = Helpers.Helpers.GetDigest(null, casedocket.CaseDocketId.ToString()), style = "background-color: " + casedocket.BackgroundColor, open = (casedocket.ShowImage && casedocket.DocumentCount > 0 ? true : false), searchphrase = casedocket.SearchPhrase, searchphraseID = casedocket.SearchWordId, documentId = casedocket.DocumentId, DocDigest = Helpers.Helpers.GetDigest(null, casedocket.DocumentId.ToString()), fileNo = casedocket.ArtifactId  }
                },

                ColumnsCompare = new DataTableColumnsCompare<CourtCaseDocket>()
                {
                    casedocket=> casedocket.AlternateItemNumber == 0 ? (decimal)casedocket.ItemNumber : casedocket.AlternateItemNumber,
                    casedocket=> casedocket.InImageViewer,
                    casedocket=> casedocket.NoteCount,
                    casedocket=> casedocket.ShowImage,
                    casedocket=> casedocket.BookmarksCount,
                    casedocket=> casedocket.AlternateCCISSequenceNumber == 0 ? (decimal)casedocket.CCISSequenceNumber : casedocket.AlternateCCISSequenceNumber,
                    casedocket=> casedocket.DocketCode,
                    // Sorts by the date itself and is searched as the date is shown.
                    casedocket=> Tuple.Create(casedocket.DocketDate, casedocket.DocketDate.ToString("MM/dd/yyyy")),
                    casedocket=> casedocket.DocketText,
                    casedocket=> casedocket.GeneralDescription
                }
            });

            return result;
        }

        private List<CourtCaseDocket> GetDockets(int caseId, bool refresh = true)
        {
            var result = new List<CourtCaseDocket>();

            // The cached list is reused only when the session holds this same case id and no
            // refresh is asked for. Otherwise the dockets are reloaded, filtered to those whose
            // docket code the party can access, and stored together with the case id. The caller
            // needs writable session state for that store.
            if (Application.Current.Session.Contains("CaseDocketsController.GetDockets.CaseId") &&
                Application.Current.Session.Get<int>("CaseDocketsController.GetDockets.CaseId") == caseId &&
                !refresh)
            {
                result = Application.Current.Session.Get<List<CourtCaseDocket>>("CaseDocketsController.GetDockets");
            }
            else
            {
                result = _caseService.CaseDockets(caseId, Application.Current.ImageViewerIds.ToList()).Where(x => x.PartyHasAccessToDocketCode).ToList();
                Application.Current.Session["CaseDocketsController.GetDockets"] = result;
                Application.Current.Session["CaseDocketsController.GetDockets.CaseId"] = caseId;
            }
            return result;
        }

        /// <summary>
        /// Sends every Json call in this controller through the Newtonsoft-based JsonResult,
        /// passing the content type, encoding and request behaviour through unchanged.
        /// </summary>
        protected override JsonResult Json(object data, string contentType, System.Text.Encoding contentEncoding, JsonRequestBehavior behavior)
        {
            return new Newtonsoft.JsonResult.JsonResult { Data = data, ContentType = contentType, ContentEncoding = contentEncoding, JsonRequestBehavior = behavior };
        }
    }
}
