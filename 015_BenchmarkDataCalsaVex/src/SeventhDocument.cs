/*
 * Serves document content for a case. Page extensions come either from a filing-document service
 * call or from the docket data kept in the internal case service's _docketDocs lookup, and
 * mugshots come from a party mugshot service call. Each result is wrapped in a DocumentExtension
 * whose PageCount is fixed at 1.
 */
using System;
using System.IO;
using System.Linq;
using Benchmark.Core;
using Benchmark.Core.Attributes;

// ReSharper disable CheckNamespace

namespace Benchmark.Data.CalsaVex
{
    public class SeventhDocument : baseSeventh, IDocument
    {
        public SeventhDocument(IUser user, ConnectionInfo connection, ICache cache, ISession session,ISetting settings) :
            base(user, connection, cache, session,settings)
        {
        }

        [IgnoreDALMethod]
        public DocumentComments GetDocumentComments(int documentId)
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
        public string GetPagePath(int id, bool original)
        {
            throw new NotImplementedException();
        }

        /// <summary>
        /// Looks the id up in _docketDocs, and an id that is not there gets an empty
        /// DocumentExtension rather than an error. Entries without a docket are fetched from the
        /// filing-document service, while entries with one are built from the docket's own data.
        /// </summary>
        public DocumentExtension GetPageExtension(int id, bool original)
        {
            // get the case entry
            if (!InternalService.Case._docketDocs.ContainsKey(id))
                return new DocumentExtension();
            var result = InternalService.Case._docketDocs[id];            

            // documentId stays "0" and docId stays null unless IsCyrovex holds. In that case
            // documentId becomes the offset of id from casedocketid, so id 1005 with casedocketid
            // 1000 sends "5".
            var documentId = "0";
            String docId = null;
            if (result.docket == null)
            {
                // docket
                if (IsCyrovex)
                {
                    // find the docket we belong to, so we can get the place within the docket
                    documentId = (id - result.casedocketid).ToString();
                    docId = result.docId.ToString();
                }
                // The last argument inverts the flag: original true sends "N" and false sends "Y".
                // The case is identified to the service by its id as a master case.
                var docInfo = Service.GetFilingDocument(Role, Clerk.CaseManagement.CCIS.Contracts.CaseIdentifierType.MasterCase, result.caseid.ToString(), result.casedocketid.ToString(), documentId, docId, original ? "N" : "Y");
                // Extension here is the lower-cased file format name with no leading dot, unlike
                // the one GetMugShot builds.
                return new DocumentExtension()
                {
                    Extension = docInfo.FileFormat.ToString().ToLower(),
                    Data = docInfo.DocumentData,
                    PageCount = 1
                };
            }

            var b = new System.Runtime.Serialization.Formatters.Binary.BinaryFormatter();
            byte[] data;

            using (var ms = new MemoryStream())
            {
                b.Serialize(ms, result.docket.Data);
                data = ms.ToArray();
            }

            return new DocumentExtension()
            {
                Extension = result.docket.Data.FirstOrDefault().Extension,
                Data = data,
                PageCount = 1
            };

        }

        [IgnoreDALMethod]
        public bool GetPagePartyAccess(int partyid, int id)
        {
            throw new NotImplementedException();
        }

        public DocumentExtension GetMugShot(int partyId, int mugshotId)
        {
            // The extension gets a leading dot, so a format whose name is Jpeg gives ".jpeg".
            var result = Service.GetPartyMugshotImage(Role, partyId.ToString(), mugshotId.ToString());
            return new DocumentExtension()
            {
                Extension = "." + result.FileFormat.ToString().ToLower(),
                Data = result.ImageData,
                PageCount = 1
            };
        }

        /// <summary>
        /// Makes no lookup; returns a new docket with ShowImage on and Option set to Render.
        /// </summary>
        public CourtCaseDocket GetCaseDocketFromDocumentID(int documentid)
        {
           return new CourtCaseDocket()
           {
                ShowImage = true,
                Option = Options.Render
           };
        }

        /// <summary>
        /// Explicit IDAL.Cache implementation that returns the base class Cache.
        /// </summary>
        ICache IDAL.Cache => Cache;
    }
}
