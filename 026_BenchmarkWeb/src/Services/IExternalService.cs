/*
 * Declares a WCF contract served over HTTP GET that streams document content, with ids passed as
 * query-string text.
 */
using System.IO;
using System.ServiceModel;
using System.ServiceModel.Web;

namespace BenchmarkWeb.Services
{
    [ServiceContract]
    public interface IExternalService
    {
        /// <summary>
        /// Returning a Stream sends the content as the raw response body instead of serializing it.
        /// </summary>
        [OperationContract]
        [WebGet(UriTemplate = "DownloadDocument?id={id}")]
        Stream DownloadDocument(string id);

        /// <summary>
        /// Both the document id and the case id come in unparsed as strings.
        /// </summary>
        [OperationContract]
        [WebGet(UriTemplate = "DownloadDocuments?id={id}&caseid={caseid}")]
        Stream DownloadDocuments(string id, string caseId);
    }
}
