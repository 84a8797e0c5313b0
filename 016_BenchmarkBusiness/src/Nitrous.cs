/*
 * Wraps the Nitrous document repository with audit logging. Each public method builds a LogEntry
 * with its action and parameters and writes it before the repository call through
 * BaseBussinessHelper.Execute. It then marks the entry SUCCESS or ERROR and updates it in a
 * finally block. Exceptions are caught and logged, not rethrown, so on failure callers get the
 * method's initial value. Both public search methods lead into one private Search, which turns
 * free text into a quoted phrase and a comma list and flags documents already in an image viewer.
 */
using Benchmark.Core;
using System;
using System.Collections.Generic;
using System.Text.RegularExpressions;
using System.Linq;

namespace Benchmark.Business
{
    public class Nitrous : BaseBusiness
    {
        private IEnumerable<ISettings> _settingsRepository;
        private IEnumerable<INitrous> _nitrousRep;

        public Nitrous(ConnectionInfo connection, IUser user, IEnumerable<ISettings> settingsRepository,
            IEnumerable<ILog> log, IEnumerable<INitrous> nitrousRep, ISetting settings, ICache cache)
            : base(connection, user, log, settings, cache)
        {
            _settingsRepository = settingsRepository;
            _nitrousRep = nitrousRep;
        }

        public string GetDocumentSelectionText(int documentID, int documentRecognitionID)
        {
            LogEntry log = new LogEntry { Action = "LOAD NITROUS DOCUMENT SELECTION TEXT" };
            log.AddParam("DocumentID", documentID);
            log.AddParam("DocumentRecognitionID", documentRecognitionID);
            // The entry is written before the call so a record exists even if the call fails; the
            // finally block later updates this same entry with the outcome.
            WriteLogEntry(log, false);
            string docReg = string.Empty;
            try
            {
                docReg = BaseBussinessHelper.Execute(_nitrousRep, x => x.GetDocumentSelectionText(documentID, documentRecognitionID));
                log.ActionResult = "SUCCESS";
                log.Result = docReg;
                return docReg;
            }
            catch (Exception ex)
            {
                log.ActionResult = "ERROR";
                log.ErrorInfo = ex.ToString();
            }
            finally
            {
                UpdateLogEntry(log, false);
            }
            // Reached only after an exception, when docReg is still the empty string it started
            // as.
            return docReg;
        }

        /// <summary>
        /// Marked Obsolete, so callers compile with a warning. On failure it returns the freshly
        /// constructed NitrousRegion, not null.
        /// </summary>
        [Obsolete("Retained so that existing partner code does not fail. Change to the other overload as soon as possible.")]
        public NitrousRegion GetRegion(int dr)
        {
            LogEntry log = new LogEntry { Action = "LOAD NITROUS REGION" };
            log.AddParam("DocumentRecognitionID", dr);
            WriteLogEntry(log, false);
            NitrousRegion region = new NitrousRegion();
            try
            {
                region = BaseBussinessHelper.Execute(_nitrousRep, x => x.GetRegion(dr));
                log.ActionResult = "SUCCESS";
                log.Result = region.ToJson();
                return region;
            }
            catch (Exception ex)
            {
                log.ActionResult = "ERROR";
                log.ErrorInfo = ex.ToString();
            }
            finally
            {
                UpdateLogEntry(log, false);
            }
            return region;
        }

        public string GetRegions(int did, string searchWordId)
        {
            LogEntry log = new LogEntry { Action = "LOAD ARTIFACT REGIONS" };
            log.AddParam("Artifact.Id", did);
            WriteLogEntry(log, false);
            string regions = string.Empty;
            try
            {
                regions = BaseBussinessHelper.Execute(_nitrousRep, x => x.GetRegions(did, searchWordId));
                log.ActionResult = "SUCCESS";
                log.Result = regions;
                return regions;
            }
            catch (Exception ex)
            {
                log.ActionResult = "ERROR";
                log.ErrorInfo = ex.ToString();
            }
            finally
            {
                UpdateLogEntry(log, false);
            }
            return regions;
        }

        /// <summary>
        /// Wraps the single caseId in a one-element list. With the default, a list holding 0 is
        /// still passed along.
        /// </summary>
        public NitrousDocuments Search(string words, string docketDescription,
            int caseId = 0, int judgeId = 0, List<KeyValuePair<int, int>> imageViewerIds = null)
        {
            return Search(words,docketDescription, new List<int>() { caseId }, judgeId, imageViewerIds);
        }

        public string GetDocumentsForCaseDocket(int artifactId, int caseDocketId, int previousId, int nextId, string wordId)
        {
            // Logs no parameters. On failure it returns null, not the empty string the other
            // string methods return.
            LogEntry log = new LogEntry { Action = "Get Documents for Case Docket" };
            WriteLogEntry(log, false);
            string docs = null;
            try
            {
                docs = BaseBussinessHelper.Execute(_nitrousRep, x => x.GetDocumentsForCaseDocket( artifactId, caseDocketId, previousId, nextId, wordId));
                log.ActionResult = "SUCCESS";
                log.Result = "Documents found.";
                return docs;
            }
            catch (Exception ex)
            {
                log.ActionResult = "ERROR";
                log.ErrorInfo = ex.ToString();
            }
            finally
            {
                UpdateLogEntry(log, false);
            }
            return docs;
        }

        public NitrousDocuments SearchCases(string words, string docketDescription, List<int> caseIds,
            int judgeId = 0, List<KeyValuePair<int, int>> imageViewerIds = null)
        {
            return Search(words, docketDescription, caseIds, judgeId, imageViewerIds);
        }

        private NitrousDocuments Search(string words, string docketDescription, List<int> caseIds,
            int judgeId = 0, List<KeyValuePair<int, int>> imageViewerIds = null)
        {
            LogEntry log = new LogEntry { Action = "SEARCH NITROUS DOCUMENTS" };
            log.AddParam("Words", words);
            // Adds one CaseID parameter per id, so a multi-case search logs repeated CaseID
            // entries.
            caseIds.ForEach((cid) => log.AddParam("CaseID", cid));
            log.AddParam("JudgeID", judgeId);
            log.AddParam("DocketDescription", docketDescription);
            WriteLogEntry(log, false);
            NitrousDocuments docs = new NitrousDocuments();
            try
            {
                // Strips every character that is not a letter, digit, whitespace or colon,
                // including any double quotes the caller typed.
                var ignoreregex = new Regex(@"[^0-9a-zA-Z\d\s:]");
                // Splits on single spaces and drops empty entries. A null words throws here,
                // inside the try, so it is logged as an error and the empty docs is returned.
                IEnumerable<string> wordarr = words.Split(new string[] { " " }, StringSplitOptions.RemoveEmptyEntries)
                    .Select(x => ignoreregex.Replace(x, ""));
                // Example: motion to dismiss gives "motion" AND "to" AND "dismiss", with
                // searchwords motion,to,dismiss. If the raw input held a quote, tokens are joined
                // by spaces instead, giving one quoted phrase such as "breach of contract". Empty
                // input gives just a pair of quotes and an empty word list.
                string searchphrase = "\"" +
                    string.Join((words.Contains("\"") ? " " : "\" AND \""), wordarr) +
                    "\"";
                string searchwords = string.Join(",", wordarr);
                // Passes the current user's PartyId along with the phrase, the word list and the
                // case ids.
                docs = BaseBussinessHelper.Execute(_nitrousRep, x => x.GetDocuments(searchphrase, searchwords, User.PartyId, caseIds));
                if (imageViewerIds != null)
                {
                    foreach (NitrousDocument item in docs)
                    {
                        // Set true only when one pair has Key equal to DocumentID and Value equal
                        // to CaseDocketID. With a null list, the flag is left as the repository
                        // returned it.
                        item.InImageViewer = imageViewerIds.Any(x => x.Value == item.CaseDocketID && x.Key == item.DocumentID);
                    }
                }
                log.ActionResult = "SUCCESS";
                log.Result = docs.Count.ToString() + " nitrous documents found.";
                return docs;
            }
            catch (Exception ex)
            {
                log.ActionResult = "ERROR";
                log.ErrorInfo = ex.ToString();
            }
            finally
            {
                UpdateLogEntry(log, false);
            }
            return docs;
        }
    }
}
