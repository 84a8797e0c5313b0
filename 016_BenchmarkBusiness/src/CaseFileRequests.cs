/*
 * Wraps a case-file-request repository with audit logging and a check of the current user's right
 * to view case file requests. Most public methods follow one pattern. They create a log entry,
 * write it, and call the repository through BaseBussinessHelper.Execute. They then record SUCCESS
 * or ERROR on the same entry and persist it with UpdateLogEntry. Exceptions are caught and logged
 * rather than rethrown, so callers get an empty default object or a false result instead.
 * DeleteRequest and SubmitRequest first load the storage item through GetCaseStorageItem, which
 * writes its own separate log entry, and check for an existing request before changing anything.
 */
using System;
using System.Collections.Generic;
using Benchmark.Core;

using Newtonsoft.Json;
using System.Linq.Expressions;

namespace Benchmark.Business
{
    /// <summary>
    /// Business facade for case file requests; connection, user, log, settings and cache handling
    /// come from BaseBusiness, and User.PartyId identifies the acting party in every party-scoped
    /// call.
    /// </summary>
    public class CaseFileRequests : BaseBusiness
    {
        CourtTypePresentations _presentations;
        IEnumerable<ISettings> _settingsRepository;
        /// <summary>
        /// Every repository call in this class passes this sequence, together with a lambda naming
        /// the repository method, to BaseBussinessHelper.Execute.
        /// </summary>
        IEnumerable<ICaseFileRequest> _caseFileRequestRep;

        public CaseFileRequests(ConnectionInfo connection, IUser user, IEnumerable<ISettings> settingsRepository, IEnumerable<ICaseFileRequest> caseFileRequestRep, IEnumerable<ILog> log, CourtTypePresentations presentations, ISetting settings, ICache cache  ) : 
            base(connection, user, log, settings, cache)
        {
            _settingsRepository = settingsRepository;
            _presentations = presentations;
            _caseFileRequestRep = caseFileRequestRep;
        }

        /// <summary>
        /// Returns (success, message); errMsg is a plain value parameter, so any message reaches
        /// the caller only through the tuple's second item.
        /// </summary>
        public Tuple<bool, string> DeleteRequest(int storageItemID, string errMsg)
        {
            CourtCaseStorageItem csi = GetCaseStorageItem(storageItemID);
            bool deleteSuccessful = false;
            LogEntry log = CreateLogEntry("REJECT CASE FILE REQUEST");
            log.AddParam("StorageItemID", storageItemID);
            log.AddParam("RequestToPartyID", User.PartyId);
            WriteLogEntry(log);

            // A rights failure returns here, before the try block; UpdateLogWithInvalidRight has
            // already marked and persisted the log entry as an error.
            if (UpdateLogWithInvalidRight(log))
            {
                errMsg = "This party is not allowed to delete requests.";
                return new Tuple<bool, string>(false, errMsg);
            }

            try
            { 
                // Only a request addressed to the current party can be deleted, so the check uses
                // User.PartyId rather than a caller-supplied party.
                bool hasRequest = BaseBussinessHelper.Execute<ICaseFileRequest, bool>(_caseFileRequestRep, x => x.IsStorageItemRequestedToParty(storageItemID, User.PartyId));

                if (!hasRequest)
                {
                    errMsg = "This party does not have active request for this item.";
                    log.ActionResult = "ERROR";
                    log.ErrorInfo = errMsg;

                    UpdateLogEntry(log);
                    return new Tuple<bool, string>(false, errMsg);
                }

                // errMsg is passed by ref, so a message set by the repository flows into the tuple
                // returned at the end.
                deleteSuccessful = BaseBussinessHelper.Execute<ICaseFileRequest, bool>(_caseFileRequestRep, x => x.DeleteRequest(storageItemID, User.PartyId, ref errMsg));

                // bool.ToString() stores "True" or "False" here, not the SUCCESS or ERROR text the
                // other methods write.
                log.ActionResult = deleteSuccessful.ToString();
                UpdateLogEntry(log);
            }
            catch (Exception e)
            {
                // On an exception the caller still gets (false, errMsg) with whatever message was
                // set so far; the exception text goes only into the log.
                log.ActionResult = "ERROR";
                log.ErrorInfo = e.ToString();
                UpdateLogEntry(log);
            }

            return new Tuple<bool, string>(deleteSuccessful, errMsg);
        }

        /// <summary>
        /// Calls the repository directly, with no log entry and no rights check.
        /// </summary>
        public CourtCaseItemCheckouts GetCaseItemCheckoutsByParty(int partyId)
        {
            return BaseBussinessHelper.Execute<ICaseFileRequest, CourtCaseItemCheckouts>(_caseFileRequestRep, x => x.GetCaseItemCheckoutsByParty(partyId));
        }

        public CourtCaseItemCheckouts GetCaseItemCheckouts(int storageItemId)
        {
            CourtCaseItemCheckouts csi = new CourtCaseItemCheckouts();
            LogEntry log = CreateLogEntry("VIEW CASE ITEM CHECKOUTS");
            log.AddParam("StorageItemId", storageItemId);
            WriteLogEntry(log);

            if (UpdateLogWithInvalidRight(log))
            {
                // Without the right, callers receive a new empty CourtCaseItemCheckouts rather
                // than null.
                return csi;
            }

            try
            {
                csi = BaseBussinessHelper.Execute<ICaseFileRequest, CourtCaseItemCheckouts>(_caseFileRequestRep, x => x.GetCaseItemCheckouts(storageItemId));
                log.ActionResult = "SUCCESS";
                // The serialized result is stored on the log entry, so the audit record holds the
                // data the user was shown.
                log.Result = csi.ToJson();
                UpdateLogEntry(log);
            }
            catch (Exception e)
            {
                log.ActionResult = "ERROR";
                log.ErrorInfo = e.ToString();
                UpdateLogEntry(log);
            }

            return csi;
        }

        public CourtCaseStorageItem GetCaseStorageItem(int storageItemID)
        {
            CourtCaseStorageItem caseStorageItem = new CourtCaseStorageItem();
            LogEntry log = CreateLogEntry("VIEW CASE STORAGE ITEM");
            log.AddParam("StorageItemID", storageItemID);
            WriteLogEntry(log);

            if (UpdateLogWithInvalidRight(log))
            {
                // Same rights rule as the other view methods: an empty item is returned instead of
                // null.
                return caseStorageItem;
            }

            try
            {
                caseStorageItem = BaseBussinessHelper.Execute<ICaseFileRequest, CourtCaseStorageItem>(_caseFileRequestRep, x => x.GetCaseStorageItem(storageItemID));

                // The second lookup uses the StorageItemId of the returned item, not the argument.
                // If the repository returned null, this line throws, the catch logs the error, and
                // null is returned.
                caseStorageItem.IsRequestedToCurrentParty = BaseBussinessHelper.Execute<ICaseFileRequest, bool>(_caseFileRequestRep, x => x.IsStorageItemRequestedToParty(caseStorageItem.StorageItemId, User.PartyId));

                log.ActionResult = "SUCCESS";
                log.Result = caseStorageItem.ToJson();
                UpdateLogEntry(log);
            }
            catch (Exception e)
            {
                log.ActionResult = "ERROR";
                log.ErrorInfo = e.ToString();
                UpdateLogEntry(log);
            }
            return caseStorageItem;
        }

        /// <summary>
        /// Like GetCaseItemCheckoutsByParty, this bypasses logging and the rights check.
        /// </summary>
        public CourtCaseStorageItems GetPendingCaseStorageItems(int partyId)
        {
            return BaseBussinessHelper.Execute<ICaseFileRequest, CourtCaseStorageItems>(_caseFileRequestRep, x => x.GetPendingCaseStorageItems(partyId));
        }

        /// <summary>
        /// Takes the case id as a string, while GetCaseStorageItems takes an int. Both scope
        /// results to User.PartyId.
        /// </summary>
        public CourtCaseStorageItems GetCasesStorageItems(string caseId)
        {
            CourtCaseStorageItems csi = new CourtCaseStorageItems();
            LogEntry log = CreateLogEntry("VIEW CASES STORAGE ITEMS");
            log.AddParam("CaseId", caseId);
            WriteLogEntry(log);

            if (UpdateLogWithInvalidRight(log))
            {
                return csi;
            }

            try { 
                // Unlike the single-item views, no log.Result is recorded for these lists.
                csi = BaseBussinessHelper.Execute<ICaseFileRequest, CourtCaseStorageItems>(_caseFileRequestRep, x => x.GetCasesStorageItems(caseId, User.PartyId));
                log.ActionResult = "SUCCESS";
                UpdateLogEntry(log);
            }
            catch (Exception e)
            {
                log.ActionResult = "ERROR";
                log.ErrorInfo = e.ToString();
                UpdateLogEntry(log);
            }

            return csi;
        }

        public CourtCaseStorageItems GetCaseStorageItems(int caseId)
        {
            CourtCaseStorageItems csi = new CourtCaseStorageItems();
            LogEntry log = CreateLogEntry("VIEW CASE STORAGE ITEMS");
            log.AddParam("CaseId", caseId);
            WriteLogEntry(log);

            if (UpdateLogWithInvalidRight(log))
            {
                return csi;
            }

            try
            { 
                csi = BaseBussinessHelper.Execute<ICaseFileRequest, CourtCaseStorageItems>(_caseFileRequestRep, x => x.GetCaseStorageItems(caseId, User.PartyId));
                log.ActionResult = "SUCCESS";
                UpdateLogEntry(log);
            }
            catch (Exception e)
            {
                log.ActionResult = "ERROR";
                log.ErrorInfo = e.ToString();
                UpdateLogEntry(log);
            }

            return csi;
        }

        /// <summary>
        /// Logs the lookup but performs no rights check, so any user can read the location list.
        /// </summary>
        public Dictionary<int, string> GetLocations()
        {
            Dictionary<int, string> locations = new Dictionary<int, string>();
            LogEntry log = CreateLogEntry("VIEW LOCATIONS");
            WriteLogEntry(log);

            try
            { 
                locations = BaseBussinessHelper.Execute<ICaseFileRequest, Dictionary<int, string>>(_caseFileRequestRep, x => x.GetLocations());
                log.ActionResult = "SUCCESS";
                UpdateLogEntry(log);
            }
            catch (Exception e)
            {
                log.ActionResult = "ERROR";
                log.ErrorInfo = e.ToString();
                UpdateLogEntry(log);
            }

            return locations;
        }

        /// <summary>
        /// Same pattern as GetLocations: logged, no rights check, and an empty dictionary on
        /// failure.
        /// </summary>
        public Dictionary<int, string> GetPriorities()
        {
            Dictionary<int, string> priorities = new Dictionary<int, string>();
            LogEntry log = CreateLogEntry("VIEW PRIORITIES");
            WriteLogEntry(log);

            try
            { 
                priorities = BaseBussinessHelper.Execute<ICaseFileRequest, Dictionary<int, string>>(_caseFileRequestRep, x => x.GetPriorities());
                log.ActionResult = "SUCCESS";
                UpdateLogEntry(log);
            }
            catch (Exception e)
            {
                log.ActionResult = "ERROR";
                log.ErrorInfo = e.ToString();
                UpdateLogEntry(log);
            }

            return priorities;
        }

        /// <summary>
        /// storageItemID is used only as a log parameter. The repository query is driven by the
        /// item's StorageItemTypeID, with 0 sent when si is null.
        /// </summary>
        public Parties GetRequestors(CourtCaseStorageItem si, int storageItemID)
        {
            Parties p = new Parties();
            Parties pR = new Parties();
            LogEntry log = CreateLogEntry("VIEW REQUESTORS");
            log.AddParam("StorageItemID", storageItemID);
            WriteLogEntry(log);

            try
            { 
                p = BaseBussinessHelper.Execute<ICaseFileRequest, Parties>(_caseFileRequestRep, x => x.GetRequestors(si == null ? 0 : si.StorageItemTypeID, User.PartyId));
                log.ActionResult = "SUCCESS";
                log.Result = p.ToJson();
                UpdateLogEntry(log);
            }
            catch (Exception e)
            {
                log.ActionResult = "ERROR";
                log.ErrorInfo = e.ToString();
                UpdateLogEntry(log);
            }
            return p;
        }

        public Tuple<bool, string> SubmitRequest(int storageItemID, int requestToPartyID, string requestToLocation, short requestPriority, bool loosePapers, string notes, string errMsg)
        {
            // This call writes its own VIEW CASE STORAGE ITEM log entry before the SUBMIT entry
            // below, so one submission produces two audit records.
            CourtCaseStorageItem csi = GetCaseStorageItem(storageItemID);
            bool submitSuccessful = false;
            LogEntry log = CreateLogEntry("SUBMIT CASE FILE REQUEST");
            log.AddParam("StorageItemID", storageItemID);
            log.AddParam("RequestMadeByPartyID", User.PartyId);
            log.AddParam("RequestToPartyID", requestToPartyID);
            log.AddParam("RequestToLocation", requestToLocation);
            log.AddParam("RequestPriority", requestPriority);
            WriteLogEntry(log);

            if (UpdateLogWithInvalidRight(log))
            {
                errMsg = "This party is not allowed to submit requests.";
                return new Tuple<bool, string>(false, errMsg);
            }

            try
            { 
                // The duplicate check is made against the target party requestToPartyID, not the
                // requester, so one item can have an active request to several different parties.
                bool hasRequest = BaseBussinessHelper.Execute<ICaseFileRequest, bool>(_caseFileRequestRep, x => x.IsStorageItemRequestedToParty(storageItemID, requestToPartyID));

                if (hasRequest)
                {
                    // The case number from the earlier lookup is prefixed to the message. For
                    // example, a case number "CV-12" yields "CV-12 This party already has an
                    // active request for this item.".
                    errMsg = csi.CaseNumber + " This party already has an active request for this item.";
                    log.ActionResult = "ERROR";
                    log.ErrorInfo = errMsg;

                    UpdateLogEntry(log);
                    return new Tuple<bool, string>(false, errMsg);
                }

                // The current user is always recorded as the requester. Any message the repository
                // sets through the ref parameter is returned to the caller.
                submitSuccessful = BaseBussinessHelper.Execute<ICaseFileRequest, bool>(_caseFileRequestRep, x => x.SubmitRequest(storageItemID, User.PartyId, requestToPartyID, requestToLocation, requestPriority, loosePapers, notes, ref errMsg));
                log.ActionResult = submitSuccessful.ToString();
                UpdateLogEntry(log);
            }
            catch (Exception e)
            {
                log.ActionResult = "ERROR";
                log.ErrorInfo = e.ToString();
                UpdateLogEntry(log);
            }

            return new Tuple<bool, string>(submitSuccessful, errMsg);
        }

        /// <summary>
        /// Marks the entry as ERROR with the given message and persists it in one step.
        /// </summary>
        public void UpdateLogError(LogEntry log, string errMsg)
        {
            log.ActionResult = "ERROR";
            log.ErrorInfo = errMsg;
            UpdateLogEntry(log);
        }

        /// <summary>
        /// Returns true when the user lacks the right, meaning the caller should stop. In that case
        /// the entry has already been marked as an error and saved.
        /// </summary>
        public bool UpdateLogWithInvalidRight(LogEntry log)
        {
            // The check reads a single flag on User, so every guarded method in this class shares
            // the same permission.
            if (!User.WebViewCaseFileRequests)
            {
                log.ActionResult = "ERROR";
                log.ErrorInfo = "User does not have rights to request case files.";
                UpdateLogEntry(log);
                return true;
            }
            return false;
        }
    }
}
