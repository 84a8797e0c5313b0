/*
 * Data-access contract for document pages and images, returning bytes, file extensions or paths.
 * It also covers document comments, a mugshot lookup and the docket a document belongs to.
 */
using Benchmark.Core.Entities;

namespace Benchmark.Core
{
	public interface IDocument : IDAL
	{
		DocumentComments GetDocumentComments(int documentId);
		byte[] GetPageBytes(int id, bool original);
		DocumentExtension GetPageExtension(int id, bool original);
		DocumentExtension GetMugShot(int partyId, int mugshotId);
		string GetPagePath(int id, bool original);
		bool GetPagePartyAccess(int partyid, int id);
		/// <summary>
		/// The caller supplies every storage choice on each call: original images, image web
		/// service, database storage and the service endpoint.
		/// </summary>
		byte[] GetPage(int id, bool webViewOriginalImages, bool useImageWebService, bool storeImagesInDb, string imageWebServiceEndPoint);

		CourtCaseDocket GetCaseDocketFromDocumentID(int documentid);
	}
}
