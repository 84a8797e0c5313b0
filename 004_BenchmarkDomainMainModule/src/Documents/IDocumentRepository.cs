using System.Linq;
using FENRIZA.Domain.Core;
using Benchmark.Domain.MainModule.Entities;


namespace Benchmark.Domain.MainModule.Documents
{
  public interface IDocumentRepository : IRepository<cDocument>
  {
    // Get a document from the repository
    cDocument GetByDocumentID(int documentId);

    /// <summary>
    /// GetImagePathForNewDocument
    /// </summary>
    /// <param name="sourceTableName"></param>
    /// <param name="sourceTableId"></param>
    /// <param name="imageAccessType"></param>
    /// <param name="documentId"></param>
    /// <param name="documentExtension"></param>
    /// <param name="pageNumber"></param>
    /// <param name="imageUnc"></param>
    /// <param name="fileName"></param>
    /// <returns></returns>
    int GetImagePathForNewDocument(string sourceTableName, int sourceTableId, string imageAccessType, int documentId, string documentExtension, int pageNumber, ref string imageUnc, ref string fileName);

    /// <summary>
    /// GetDocumentsForRecord
    /// </summary>
    /// <param name="eRecordId"></param>
    /// <returns></returns>
    IQueryable<cDocument> DocumentsForErecord(int eRecordId);

    /// <summary>
    /// DocumentsForDocketID
    /// </summary>
    /// <param name="DocketID"></param>
    /// <returns></returns>
    IQueryable<cDocument> DocumentsForDocketID(int DocketID);
  }
}
