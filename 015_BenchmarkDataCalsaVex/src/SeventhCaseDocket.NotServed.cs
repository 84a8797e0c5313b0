/*
 * Gives SeventhCaseDocket docket-level signatures: party access, document-service and
 * e-mail-document records, signed documents, docket lookup by document id and a view-on-request
 * action. Each is tagged [IgnoreDALMethod] and throws NotImplementedException before reading any
 * argument, so inserts and updates here write nothing and no state is kept.
 */
using System;
using System.Collections.Generic;
using Benchmark.Core;
using Benchmark.Core.Attributes;

namespace Benchmark.Data.CalsaVex
{
    /// <summary>
    /// The ICaseDocket members that this provider does not serve. As with the provider's other such members,
    /// [IgnoreDALMethod] tells the business layer's dispatcher (016 BaseBussinessHelper.Execute) never to call
    /// them here and to ask the next provider (041 Benchmark.Data, the local database) instead.
    /// </summary>
    public partial class SeventhCaseDocket
    {
        /// <summary>
        /// Throws instead of answering, so no access decision, true or false, comes from this
        /// object.
        /// </summary>
        [IgnoreDALMethod]
        public bool GetCaseDocketPartyAccess(int partyid, int id)
        {
            throw new NotImplementedException();
        }

        [IgnoreDALMethod]
        public CaseDocumentService GetCaseDocumentService(int id)
        {
            throw new NotImplementedException();
        }

        [IgnoreDALMethod]
        public CaseEmailDocument GetCaseEmailDocument(int id)
        {
            throw new NotImplementedException();
        }

        [IgnoreDALMethod]
        public int GetDocketIDFromDocumentID(int documentID)
        {
            throw new NotImplementedException();
        }

        [IgnoreDALMethod]
        public CaseDocketDocuments GetSignedDocuments(int id)
        {
            throw new NotImplementedException();
        }

        /// <summary>
        /// The insert and update signatures return the item, but since they throw, no id or saved
        /// copy ever comes back.
        /// </summary>
        [IgnoreDALMethod]
        public CaseDocumentService InsertCaseDocumentService(CaseDocumentService item)
        {
            throw new NotImplementedException();
        }

        /// <summary>
        /// Subject, body and sender are unchecked strings; nulls meet the same exception.
        /// </summary>
        [IgnoreDALMethod]
        public int InsertCaseEmail(string subject, string body, string from, int caseid)
        {
            throw new NotImplementedException();
        }

        [IgnoreDALMethod]
        public CaseEmailDocument InsertCaseEmailDocument(CaseEmailDocument item)
        {
            throw new NotImplementedException();
        }

        [IgnoreDALMethod]
        public CaseDocumentService UpdateCaseDocumentService(CaseDocumentService item)
        {
            throw new NotImplementedException();
        }

        [IgnoreDALMethod]
        public CaseEmailDocument UpdateCaseEmailDocument(CaseEmailDocument item)
        {
            throw new NotImplementedException();
        }

        /// <summary>
        /// Returns void, so the exception is the only result a caller sees.
        /// </summary>
        [IgnoreDALMethod]
        public void ViewOnRequest(int caseDocketID, string email, int requestorPartyID, string ipAddress)
        {
            throw new NotImplementedException();
        }
    }
}
