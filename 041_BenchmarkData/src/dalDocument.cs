/*
 * Serves document data through stored procedures: party access to a page, page images, page paths
 * and extensions, comments, and the case docket a document belongs to. GetPage picks one of three
 * image sources: an image web service, image bytes stored in the database, or a file whose path
 * the database returns. An original flag passes through each source, so original and current
 * images are requested separately. GetCaseDocketFromDocumentID builds a second data class from the
 * same connection, user and cache to decide whether originals may be viewed before it loads the
 * docket.
 */
using System.Data.SqlTypes;
    using System.Net;
    using Benchmark.Core;
    using Benchmark.Core.Database;
    // using Benchmark.Core.Exceptions; (declared nowhere in the suite)
    using Proxies.Data; // was Benchmark.Data.Proxies.Data: the proxy is declared in namespace Proxies.Data
    using FENRIZA.AppServices.Utility;

namespace Benchmark.Data
{
public class dalDocument : baseDal, Core.IDocument, Core.IDAL, IdalDocumentDataService
    {
        #region Stored Procs

        private const string spGetDocumentCommentsFromDocumentID = "Web_GetDocumentCommentsByDocumentID";

        #endregion Stored Procs

        public dalDocument(Core.ConnectionInfo connection, Core.IUser user, Core.ICache cache) : base(connection, user, cache) { }

        public bool GetPagePartyAccess(int partyid, int id)
        {
            using (var cmd = NewCommand("Web_GetPagePartyAccess"))
            {
                cmd.NewParameter.Int32Parameter("@DocumentId", id);
                cmd.NewParameter.Int32Parameter("@PartyId", partyid);
                return cmd.ExecuteScalarBool();
            }
        }

        public CourtCaseDocket GetCaseDocketFromDocumentID(int documentid)
        {
            var docket = Get<CourtCaseDocket>("Web_GetCaseDocketIDFromDocumentID", new { documentid });

            var dalCaseDocket = new dalCaseDocket(_conn, _user, Cache);
            // Originals are allowed when the user holds WebViewOriginalImages outright. Otherwise
            // the user needs the WebViewSelfOriginalImages right and party access to this docket.
            // Because || and && short-circuit, the party access query runs only when the first
            // test is false and that right is held.
            var original = User.WebViewOriginalImages || (User.CanAccess("WebViewSelfOriginalImages") && dalCaseDocket.GetCaseDocketPartyAccess(User.PartyId, docket.CaseDocketId));

            var caseDocket = dalCaseDocket.GetCaseDocket(docket.CaseDocketId, false, original, docket.CaseId);
            // Stores the computed flag on the result, so callers can see whether original images
            // were allowed when the docket was loaded.
            caseDocket.Original = original;
            return caseDocket;
        }

        public DocumentComments GetDocumentComments(int documentId)
        {
            var documentComments = new DocumentComments();
            using (var cmd = NewCommand(spGetDocumentCommentsFromDocumentID))
            {
                cmd.NewParameter.Int32Parameter("@DocumentID", documentId);
                using (var reader = cmd.ExecuteReader())
                {
                    documentComments = reader.ReaderToCoreObjectCollection<DocumentComments, DocumentComment>(true);
                }
            }
            return documentComments;
        }

        public byte[] GetPageBytes(int id, bool original)
        {
            using (var cmd = NewCommand("Web_GetPageBytes"))
            {
                cmd.NewParameter.Int32Parameter("@DocumentId", id);
                cmd.NewParameter.BoolParameter("@Original", original);
                return (byte[])cmd.ExecuteScalar();
            }
        }

        public DocumentExtension GetPageExtension(int id, bool original)
        {
            var document = Get<DocumentExtensionDb>("Web_GetPageExtension", new { id, original });

            // No matching row gives an empty extension, and HiddenPages is left at its default.
            if (document == null)
                return new DocumentExtension { Extension = string.Empty };
            return new DocumentExtension { Extension = document.DocumentExtension, HiddenPages = document.HiddenPages };
        }

        public string GetPagePath(int id, bool original)
        {
            using (var cmd = NewCommand("Web_GetPagePath"))
            {
                cmd.NewParameter.Int32Parameter("@DocumentId", id);
                cmd.NewParameter.BoolParameter("@Original", original);
                object result = cmd.ExecuteScalar();
                // ExecuteScalar returns null when the procedure yields no rows, which is mapped to
                // an empty string here. A DBNull value also becomes empty, through its ToString.
                if (result == null)
                    return string.Empty;
                return result.ToString();
            }
        }

        public byte[] GetPage(int id, bool webViewOriginalImages, bool useImageWebService, bool storeImagesInDb, string imageWebServiceEndPoint)
        {
            byte[] image = null;
            // The web service takes priority: when useImageWebService is true, storeImagesInDb is
            // ignored. The file path route is used only when both flags are false.
            if (useImageWebService)
            {
                using (var imageService = new wsImage(imageWebServiceEndPoint))
                {
                    // The service proxy uses the process's default credentials, and the service
                    // timeout is set to 180000.
                    imageService.Proxy = GetWebProxy();
                    imageService.Timeout = 180000;
                    if (webViewOriginalImages) image = imageService.GetOriginalImage(id);
                    else image = imageService.GetCurrentImage(id);
                }
            }
            else if (storeImagesInDb)
            {
                image = GetPageBytes(id, webViewOriginalImages);
            }
            else
            {
                image = ByteArray.ReadFile(GetPagePath(id, webViewOriginalImages));
            }
            return image;
        }

        internal WebProxy GetWebProxy()
        {
            return new WebProxy
            {
                Credentials = CredentialCache.DefaultCredentials,
                UseDefaultCredentials = true
            };
        }

        public DocumentExtension GetMugShot(int partyId, int mugshotId)
        {
            throw new System.NotImplementedException();
        }

        ICache IDAL.Cache
        {
            get { return Cache; }
        }
    }
}
