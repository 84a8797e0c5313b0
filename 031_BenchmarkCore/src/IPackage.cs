/*
 * Contract for document packages. It lists completed and incomplete packages and their documents,
 * sets package and document status, records sign data or a reject reason, undoes a sign or reject,
 * forwards a document, and lists documents to restore.
 */
using System;
using System.Collections.Generic;
using Benchmark.Core.Entities;

namespace Benchmark.Core
{
	public interface IPackage : IDAL
	{
		Packages GetCompletedPackagesByDateRange(DateTime start, DateTime end, string casenumber, int partyID, int currentPartyID);
		void ForwardPackageDocument(int id, int receiptId, int partyId);
		PackageDocuments GetCompletedPackageDocumentsByDateRange(DateTime start, DateTime end, int packageId, int partyID);

		PackageDocuments GetDocumentsForPackageIncompleted(int packageId, int partyID);

		Packages GetPackagesIncompleted(int partyId, int currentPartyID);

		/// <summary>
		/// Status is a plain int in both status calls. SetPackageStatus also takes status first but
		/// returns nothing, where this document form returns a bool.
		/// </summary>
		bool SetPackageDocumentStatus(int status, int packageCaseDocketId, int partyId);

		void SetPackageStatus(int status, int id);

		bool SetRejectReason(int packageCaseDocketId, string reason);

		bool SetSignData(int packageCaseDocketId, int signMethod, string signData, int partyId);

		bool UnRejectDocument(int documentID, int partyID);

		bool UnSignDocument(int documentID, int partyID);

		Package GetPackageByPackageCaseDocketID(int packageId);

		PackageDocument GetPackageCaseDocketByID(int packageId);

		/// <summary>
		/// Takes one package case docket id and returns a list of ints.
		/// </summary>
		List<int> GetDocumentsToRestoreUnSign(int packageCaseDocketId);
	}
}
