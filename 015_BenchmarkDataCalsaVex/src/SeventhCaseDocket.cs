/*
 * Serves a case's docket entries and their document bytes from caches held on
 * InternalService.Case, falling back to Service calls. GetCaseDocket takes an entry from _dockets
 * when no case id is given, or builds one from the first filing returned by GetFiling. When data
 * is requested and not yet loaded, it fills that data through AddDocketData. AddDocketData reuses
 * cached bytes or calls GetFilingDocument, then records the entry in _docketDocs, which
 * GetDocuments also reads and clears under the same rule.
 */
using Benchmark.Core;
using Clerk.CaseManagement.CCIS.Contracts;
using Clerk.CaseManagement.CCIS.Contracts.Model;
using Clerk.CaseManagement.CCIS.Contracts.Model.Reply;
using System;
using System.Collections.Generic;
using System.Linq;

namespace Benchmark.Data.CalsaVex
{
    public partial class SeventhCaseDocket : baseSeventh, ICaseDocket
    {
        public SeventhCaseDocket(IUser user, ConnectionInfo connection, ICache cache, ISession session, ISetting settings)
            : base(user, connection, cache, session, settings) { }

        /// <summary>
        /// Returns null when no entry is found. Data is loaded only while docket.Data is null; once
        /// the list exists, later calls return it without service calls.
        /// </summary>
        public CourtCaseDocket GetCaseDocket(int id, bool getData, bool original, int caseId = 0)
        {            
            SeventhCaseEntry doc = null;

            if (caseId == 0)
            {
                var docs = InternalService.Case._dockets;
                doc = docs.ContainsKey(id) ? docs[id] : null;
            }
            else
            {
                // Here id is passed as the filing id, and the docket is built by the case service
                // from the first result, using fresh empty dictionaries.
                var f = Service.GetFiling(Role, id.ToString());
                if (f != null && f.Result != null && f.Result.Count > 0)
                {
                    doc = new SeventhCaseEntry() { caseid = caseId, casedocketid = id, docId = f.Result.FirstOrDefault()?.DocumentIds, docket = InternalService.Case.GetCaseDocket(caseId, new Dictionary<int, SeventhCaseEntry>(), new Dictionary<int, CourtCaseDocket>(), new Dictionary<int, CourtCaseDocket>(), f.Result.FirstOrDefault(), 0) };
                }
            }


            if (doc == null)
                return null;

            if (getData)
            {

                if (doc.docket.Data == null)
                {
                    doc.docket.Data = new List<CaseDocketDocumentResult<byte[]>>();

                    if (IsCyrovex)
                    {
                        // In this mode docId holds a list of document ids, and each id is fetched
                        // separately, adding one Data and one Documents item per id. Otherwise a
                        // single fetch passes a null document id.
                        foreach (var item in (List<string>)doc.docId)
                        {
                            AddDocketData(original, doc, item);
                        }
                    }
                    else
                    {
                        AddDocketData(original, doc, null);
                    }

                }
            }

            return doc.docket;

        }

        private void AddDocketData(bool original, SeventhCaseEntry doc, string docId)
        {
            // lets look it up first
            var docs = InternalService.Case._docketDocs;
            ElectronicDocumentReply data = new ElectronicDocumentReply();
            // For the entry's first document, a cached entry with data for the same docket supplies
            // its first document's bytes as a PDF with page 0, so no service call is made.
            if (doc.docket.Data.Count == 0 && docs.ContainsKey(doc.casedocketid) && docs[doc.casedocketid].docket.Data != null && docs[doc.casedocketid].docket.Data.Count > 0)
            {
                data.DocumentData = docs[doc.casedocketid].docket.Data.FirstOrDefault().Document;
                data.FileFormat = FileFormat.Pdf;
                data.Message = null;
                data.PageNumber = 0;
                data.Status = ResultStatus.Success;
               
            }
            else
            {
                // Requests page "0". The last argument is "N" when the original is asked for and
                // "Y" otherwise.
                data = Service.GetFilingDocument(Role, CaseIdentifierType.CaseID, doc.caseid.ToString(),
                doc.casedocketid.ToString(), "0", docId, original ? "N" : "Y");
            } 
            
            // An unknown format is recorded as PDF, so both lists below get a concrete extension.
            if (data.FileFormat == FileFormat.Unknown)
                data.FileFormat = FileFormat.Pdf;

            // add doc for data
            doc.docket.Data.Add(new CaseDocketDocumentResult<byte[]>() { Extension = data.FileFormat.ToString().ToLower(), Document = data.DocumentData });
            // Data stores the lowercased format name while Documents keeps the enum's casing;
            // GetDocuments checks Documents first.
            doc.docket.Documents.Add(new CaseDocketDocument() { DocumentExtension = data.FileFormat.ToString(), PageSequence = data.PageNumber});

            // When the cache holds entries but not this docket, it is emptied, so this docket
            // becomes its only key.
            if (docs.Keys.Count > 0)
            {
                // lets clear it out first
                if (!docs.ContainsKey(doc.casedocketid))
                {
                    docs.Clear();
                }
            }

            // Every pass writes the same key, so the net effect maps this docket id to this entry.
            for (int i = 1; i <= doc.docket.Data.Count; i++)
            {
                int idx = doc.casedocketid;
                if (!docs.ContainsKey(idx))
                {
                    docs.Add(idx, doc);
                }
                else
                {
                    docs[idx] = doc;
                }
            }

            InternalService.Case._docketDocs = docs;
        }
 
        /// <summary>
        /// Returns an empty collection when the id is not in _dockets.
        /// </summary>
        public CaseDocketDocuments GetDocuments(int id)
        {
            CaseDocketDocuments cdd = new CaseDocketDocuments();

            var docs = InternalService.Case._dockets;
            SeventhCaseEntry doc = docs.ContainsKey(id) ? docs[id] : null;
            if (doc == null)
                return cdd;

            var docketDocs = InternalService.Case._docketDocs;
            if (docketDocs.Keys.Count > 0)
            {
                // lets clear it out first
                if (!docketDocs.ContainsKey(id))
                {
                    docketDocs.Clear();
                }
            }

            for (int i = 0; i <= doc.docket.Documents.Count; i++)
            {
                int idx = id;
                // An existing cached entry is replaced only when it has no loaded data, so bytes
                // fetched by AddDocketData are kept.
                if (!docketDocs.ContainsKey(idx))
                {
                    docketDocs.Add(idx, doc);
                }
                else if(docketDocs[idx].docket.Data == null)
                {
                    docketDocs[idx] = doc;
                }

                // Falls back from the cached entry's first Documents extension to its first Data
                // extension, and then to "PDF".
                string ext = "PDF";
                if (docketDocs[idx].docket.Documents.Count > 0 && docketDocs[idx].docket.Documents?.FirstOrDefault().DocumentExtension != null)
                {
                    ext = docketDocs[idx].docket.Documents.FirstOrDefault().DocumentExtension;
                }
                else if (docketDocs[idx].docket.Data != null && docketDocs[idx].docket.Data?.FirstOrDefault().Extension != null)
                {
                    ext = docketDocs[idx].docket.Data.FirstOrDefault().Extension;
                }
                // Every item carries the same DocumentId, with PageSequence set to the loop index.
                // With two Documents the loop yields three items numbered 0, 1 and 2.
                cdd.Add(new CaseDocketDocument() { DocumentId = idx, DocumentExtension = ext, PageSequence = i });
            }

            InternalService.Case._docketDocs = docketDocs;


            return cdd;
            
        }

        /// <summary>
        /// Exposes the inherited Cache through an explicit IDAL implementation.
        /// </summary>
        ICache IDAL.Cache => this.Cache;
    }
}
