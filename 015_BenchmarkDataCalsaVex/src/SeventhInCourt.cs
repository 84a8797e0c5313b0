/*
 * Lists in-court documents for a user or for a date range by reading them through the injected
 * dalInCourt. It then fills in the case number, defendant name and attorney name of each document
 * whose case number is blank. Those three values are looked up per case through the internal case
 * service and kept in the session under a per-case key, so later documents and later calls for the
 * same case read the session instead. Both list methods return the collection they received,
 * changed in place.
 */
using System;
// using System.Ccis.ChannelAdapter.Search.Wrapper.ClientServices; (declared nowhere in the suite)
using System.Linq;
using Benchmark.Core;
using Benchmark.Core.Attributes;
using Newtonsoft.Json;

// ReSharper disable CheckNamespace

namespace Benchmark.Data.CalsaVex
{
    public class SeventhInCourt : baseSeventh, IInCourt
    {
        /// <summary>
        /// Source of the raw document lists; this class only adds case details on top of them.
        /// </summary>
        private dalInCourt _dalInCourt;

        public SeventhInCourt(IUser user, ConnectionInfo connection, dalInCourt dalInCourt, ICache cache,
            ISession session, ISetting settings) :
            base(user, connection, cache, session, settings)
        {
            _dalInCourt = dalInCourt;
        }

        [IgnoreDALMethod]
        public bool DeleteOrderComment(int orderCommentId)
        {
            throw new NotImplementedException();
        }

        [IgnoreDALMethod]
        public bool ForwardPendingDocument(int qshId, int senderId, int recipientId)
        {
            throw new NotImplementedException();
        }

        [IgnoreDALMethod]
        public CaseEmailDocumentDetails GetCaseEmailDocumentDetails(int caseID)
        {
            throw new NotImplementedException();
        }

        /// <summary>
        /// Passes every filter to dalInCourt unchanged, then fills case details into the returned
        /// documents before handing them back.
        /// </summary>
        public InCourtDocuments GetCompletedInCourtDocumentsByDateRange(DateTime start, DateTime end,
            string casenumber, int partyID, int currentPartyID)
        {
            var documents = _dalInCourt.GetCompletedInCourtDocumentsByDateRange(start, end, casenumber, partyID,currentPartyID);
            GetCaseForDocuments(documents);
            return documents;
        }

        [IgnoreDALMethod]
        public DocumentComments GetDocumentComments(int documentId)
        {
            throw new NotImplementedException();
        }

        /// <summary>
        /// Same flow as the date-range query: read by user and current party through dalInCourt,
        /// then fill case details in place.
        /// </summary>
        public InCourtDocuments GetDocuments(int userId, int currentPartyID)
        {
            var documents = _dalInCourt.GetDocuments(userId,currentPartyID);
            GetCaseForDocuments(documents);
            return documents;
        }

        /// <summary>
        /// Changes each document in place. Documents that already carry a case number are skipped,
        /// so their defendant and attorney names are not filled either.
        /// </summary>
        private void GetCaseForDocuments(InCourtDocuments documents)
        {
            // The loop runs in order, so a later document of the same case finds the session entry
            // written for an earlier one.
            documents.ForEach(x =>
            {
                if (string.IsNullOrWhiteSpace(x.CaseNumber))
                {
                    // The key is the fixed prefix plus the case id, so case 42 uses
                    // "GetCaseForDocuments_42" and every document of that case shares one entry.
                    if (Session.Contains("GetCaseForDocuments_" + x.CaseID))
                    {
                        // Tuple order is case number, defendant name, attorney name, matching the
                        // Insert below.
                        var data = Session.Get<Tuple<string, string, string>>("GetCaseForDocuments_" + x.CaseID);
                        x.CaseNumber = data.Item1;
                        x.DefendantName = data.Item2;
                        x.AttorneyName = data.Item3;
                    }
                    else
                    {
                        // Session miss: loads the case without a callback or a preloaded master.
                        CourtCase c = InternalService.Case.GetCaseInternal(x.CaseID, null, null, false, true, false);
                        x.CaseNumber = c.CaseNumber;
                        // A case with no first defendant leaves both names as they were, and those
                        // values are still stored in the session below.
                        if (c.FirstDefendantParty != null)
                        {
                            x.DefendantName = c.FirstDefendantParty.PartyName;
                            x.AttorneyName = c.FirstDefendantParty.AttorneyName;
                        }
                        // The entry is written even when the names are null, so the next document
                        // of this case takes the Contains branch instead of loading the case
                        // again.
                        Session.Insert("GetCaseForDocuments_" + x.CaseID,new Tuple<string, string, string>(x.CaseNumber,x.DefendantName,x.AttorneyName));
                    }
                }
            });
        }

        [IgnoreDALMethod]
        public InCourtDocument GetInCourtDocumentByID(int inCourtId)
        {
            throw new NotImplementedException();
        }

        [IgnoreDALMethod]
        public DocumentExtension GetMugShot(int partyId, int mugshotId)
        {
            throw new NotImplementedException();
        }

        [IgnoreDALMethod]
        public CaseEmailDocumentDetails GetOpenCaseEmailDocumentDetails(int partyID)
        {
            throw new NotImplementedException();
        }

        [IgnoreDALMethod]
        public OrderComments GetOrderComments(int id, bool isPackage, int partyId)
        {
            throw new NotImplementedException();
        }

        [IgnoreDALMethod]
        public byte[] GetPage(int id, bool webViewOriginalImages,
            bool useImageWebService, bool storeImagesInDb, string imageWebServiceEndPoint)
        {
            throw new NotImplementedException();
        }

        [IgnoreDALMethod]
        public byte[] GetPageBytes(int id, bool original)
        {
            throw new NotImplementedException();
        }

        [IgnoreDALMethod]
        public DocumentExtension GetPageExtension(int id, bool original)
        {
            throw new NotImplementedException();
        }

        [IgnoreDALMethod]
        public bool GetPagePartyAccess(int partyid, int id)
        {
            throw new NotImplementedException();
        }

        [IgnoreDALMethod]
        public string GetPagePath(int id, bool original)
        {
            throw new NotImplementedException();
        }

        [IgnoreDALMethod]
        public byte[] GetSignatureForPartyId(int partyId)
        {
            throw new NotImplementedException();
        }

        [IgnoreDALMethod]
        public InCourtDocuments GetSignedInCourtDocumentsByCaseId(int caseId)
        {
            throw new NotImplementedException();
        }

        [IgnoreDALMethod]
        public bool InsertOrderComment(int id, int partyId, string content, bool isPrivate,
            bool isPackage)
        {
            throw new NotImplementedException();
        }

        [IgnoreDALMethod]
        public bool OverridePendingDocumentDueDate(int id, int partyId, DateTime newDate, bool isPackage)
        {
            throw new NotImplementedException();
        }

        [IgnoreDALMethod]
        public bool RejectPendingDocument(int qshId, int partyId, string rejectReason)
        {
            throw new NotImplementedException();
        }

        [IgnoreDALMethod]
        public bool SetFollowUpFlag(int id, int partyId, bool? newVal, bool isPackage)
        {
            throw new NotImplementedException();
        }

        [IgnoreDALMethod]
        public bool SetReviewed(int id, int partyId, bool newVal, bool isPackage)
        {
            throw new NotImplementedException();
        }

        [IgnoreDALMethod]
        public bool SignPendingDocument(int qshId, int partyId, byte[] signature)
        {
            throw new NotImplementedException();
        }

        [IgnoreDALMethod]
        public bool UnRejectPendingDocument(int documentID, int partyID)
        {
            throw new NotImplementedException();
        }

        [IgnoreDALMethod]
        public bool UnSignPendingDocument(int documentID, int partyID)
        {
            throw new NotImplementedException();
        }

        [IgnoreDALMethod]
        public bool UpdateOrderComment(int orderCommentId, string content, bool isPrivate)
        {
            throw new NotImplementedException();
        }

        /// <summary>
        /// Explicit IDAL.Cache implementation that returns the base class Cache.
        /// </summary>
        ICache IDAL.Cache => Cache;

        [IgnoreDALMethod]
        public CaseEmailDocumentDetails GetOpenCaseEmailDocumentDetails(DateTime start, DateTime end, string casenumber, int partyID)
        {
            throw new NotImplementedException();
        }
    }
}
