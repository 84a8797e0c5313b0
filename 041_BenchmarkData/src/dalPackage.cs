using System;
using System.Collections.Generic;
using System.Data.Common;
using Benchmark.Core;
using Benchmark.Core.Database;
using FENRIZA.Court.Business;

namespace Benchmark.Data
{
    /// <summary>
    /// The Package Data Access Layer
    /// </summary>
    public class dalPackage : baseDal, IPackage, IDAL, IdalPackageDataService
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="dalPackage" /> class.
        /// </summary>
        /// <param name="connection">The connection.</param>
        /// <param name="user">The user.</param>
        /// <param name="cache">The cache.</param>
        public dalPackage(ConnectionInfo connection, IUser user, ICache cache) : base(connection, user, cache)
        {
        }

        /// <summary>
        /// Gets the completed packages by date range.
        /// </summary>
        /// <param name="start">The start.</param>
        /// <param name="end">The end.</param>
        /// <param name="casenumber">The case number, if any.</param>
        /// <param name="partyID">Assigned court staff</param>
        /// <param name="currentPartyID">Authorized court staff</param>
        /// <returns>Packages.</returns>
        public Packages GetCompletedPackagesByDateRange(DateTime start, DateTime end, string casenumber, int partyID, int currentPartyID)
        {
            // Only the date part of start and end is sent, so times of day are dropped, e.g. 14:30
            // on a day becomes midnight of that day.
            return this.Get<Packages, Package>("Web_GetCompletedPackagesByDateRange_2_7_2", new ak<DateTime, DateTime, string, int, int>(start.Date, end.Date, casenumber, partyID, currentPartyID));
        }


        /// <summary>
        /// Gets the documents to restore unsign.
        /// </summary>
        /// <param name="packageCaseDocketId">The package case docket identifier.</param>
        /// <returns>List&lt;System.Int32&gt;.</returns>
        public List<int> GetDocumentsToRestoreUnSign(int packageCaseDocketId)
        {
            // Returns one int per row read by GetList from the procedure for this package case
            // docket.
            return this.GetList<int>("Web_GetDocumentsToRestoreUnSign", new al<int>(packageCaseDocketId));
        }

        /// <summary>
        /// Forwards the package document.
        /// </summary>
        /// <param name="id">The identifier.</param>
        /// <param name="receiptId">The receipt identifier.</param>
        /// <param name="partyId">The party identifier.</param>
        [DataService]
        public void ForwardPackageDocument(int id, int receiptId, int partyId)
        {
            if (DataServiceSettings.ShouldUseBenchmarkDataService())
            {
                var bdsService = new BenchmarkDataServiceClass(DataServiceSettings.BenchmarkDataServiceURL, _user);
                bdsService.ForwardPackageDocument(id, receiptId, partyId);
            }
            else
            {
                const string CMDTEXT = "Web_ForwardPackageDocument";
                using (var cmd = this.NewCommand(CMDTEXT))
                {
                    cmd.NewParameter.Int32Parameter("@Id", id);
                    cmd.NewParameter.Int32Parameter("@ReceiptId", receiptId);
                    // The party id is sent as the sender; receiptId is the party the document is
                    // forwarded to.
                    cmd.NewParameter.Int32Parameter("@SenderId", partyId);
                    cmd.ExecuteNonQuery();
                }
            }
        }

        /// <summary>
        /// Gets the package documents completed by date range.
        /// </summary>
        /// <param name="start">The start.</param>
        /// <param name="end">The end.</param>
        /// <param name="packageId">The package identifier.</param>
        /// <param name="partyID">The party identifier.</param>
        /// <returns>PackageDocuments.</returns>
        public PackageDocuments GetCompletedPackageDocumentsByDateRange(DateTime start, DateTime end, int packageId, int partyID)
        {
            PackageDocuments output = new PackageDocuments();
            const string CMDTEXT = "Web_GetPackageDocumentsCompletedByDateRange";
            using (var cmd = this.NewCommand(CMDTEXT))
            {
                cmd.NewParameter.Int32Parameter("@PackageID", packageId);
                // Dates are truncated to midnight as in GetCompletedPackagesByDateRange, so whole
                // days are compared.
                cmd.NewParameter.DateTimeParameter("@StartDate", start.Date);
                cmd.NewParameter.DateTimeParameter("@EndDate", end.Date);
                cmd.NewParameter.Int32Parameter("@PartyID", partyID);
                using (var reader = cmd.ExecuteReader())
                {
                    output = reader.ReaderToCoreObjectCollection<PackageDocuments, PackageDocument>();
                }
            }

            return output;
        }

        /// <summary>
        /// Gets the package documents that are incomplete.
        /// </summary>
        /// <param name="packageId">The package identifier.</param>
        /// <param name="partyID">The party identifier.</param>
        /// <returns>PackageDocuments.</returns>
        public PackageDocuments GetDocumentsForPackageIncompleted(int packageId, int partyID)
        {
            PackageDocuments output = new PackageDocuments();
            const string CMDTEXT = "Web_GetPackageDocumentsIncomplete";
            using (var cmd = this.NewCommand(CMDTEXT))
            {
                cmd.NewParameter.Int32Parameter("@PackageId", packageId);
                cmd.NewParameter.Int32Parameter("@PartyID", partyID);
                using (var reader = cmd.ExecuteReader())
                {
                    output = reader.ReaderToCoreObjectCollection<PackageDocuments, PackageDocument>();
                }
            }

            return output;
        }

        /// <summary>
        /// Gets the packages incompleted.
        /// </summary>
        /// <param name="partyId">The party identifier.</param>
        /// <param name="currentPartyID">The current party identifier.</param>
        /// <returns>Packages.</returns>
        public Packages GetPackagesIncompleted(int partyId, int currentPartyID)
        {
            var packages = new Packages();
            using (var cmd = this.NewCommand("Web_GetPackages_2_7_1"))
            {
                cmd.NewParameter.Int32Parameter("@PartyId", partyId);
                cmd.NewParameter.Int32Parameter("@CurrentPartyID", currentPartyID);

                using (var reader = cmd.ExecuteReader())
                {
                    packages = reader.ReaderToCoreObjectCollection<Packages, Package>();
                }
            }

            return packages;
        }

        /// <summary>
        /// Sets the status of the package document.
        /// </summary>
        /// <param name="status">The status.</param>
        /// <param name="packageCaseDocketId">The package case docket identifier.</param>
        /// <param name="partyId">The party identifier.</param>
        /// <returns><c>true</c> if rows were updated, <c>false</c> otherwise.</returns>
        [DataService]
        public bool SetPackageDocumentStatus(int status, int packageCaseDocketId, int partyId)
        {
            if (DataServiceSettings.ShouldUseBenchmarkDataService())
            {
                var bdsService = new BenchmarkDataServiceClass(DataServiceSettings.BenchmarkDataServiceURL, _user);
                return bdsService.SetPackageDocumentStatus(status, packageCaseDocketId, partyId);
            }
            else
            {
                // {0} names the column group Review, Sign or Reject and {1} the ActionTaken code;
                // both are filled only from the fixed values in the switch below, never from
                // input, while the ids stay SQL parameters.
                const string CMDTEXT = "UPDATE tblPackageCaseDocket SET {0}Date = getDate(), {0}PartyID = @PartyID WHERE PackageCaseDocketId = @packageCaseDocketId; UPDATE tblCaseDocket SET ActionTaken = {1}, ActionCompleteDate = getDate() WHERE CaseDocketID = (SELECT CaseDocketID FROM tblPackageCaseDocket (NOLOCK) WHERE PackageCaseDocketId = @packageCaseDocketId)";
                var command = string.Empty;
                // Status 0 maps to Review with action 2, 1 to Sign with action 1 and 2 to Reject
                // with action 3; any other value leaves command empty.
                switch (status)
                {
                    case 0:
                        command = string.Format(CMDTEXT, "Review", 2);
                        break;
                    case 1:
                        command = string.Format(CMDTEXT, "Sign", 1);
                        break;
                    case 2:
                        command = string.Format(CMDTEXT, "Reject", 3);
                        break;
                }

                var updated = false;
                using (var cmd = this.NewSqlCommand(command))
                {
                    // The parameter is added as @PartyId while the SQL uses @PartyID; SQL Server
                    // parameter names are matched without regard to case under the usual
                    // collation.
                    cmd.NewParameter.Int32Parameter("@PartyId", partyId);
                    cmd.NewParameter.Int32Parameter("@packageCaseDocketId", packageCaseDocketId);
                    // The count covers both UPDATE statements, so true can mean only one of the
                    // two tables changed.
                    updated = cmd.ExecuteNonQuery() > 0;
                }

                return updated;
            }
        }

        /// <summary>
        /// Sets the status of the package.
        /// </summary>
        /// <param name="status">The status.</param>
        /// <param name="id">The identifier.</param>
        [DataService]
        public void SetPackageStatus(int status, int id)
        {
            if (DataServiceSettings.ShouldUseBenchmarkDataService())
            {
                var bdsService = new BenchmarkDataServiceClass(DataServiceSettings.BenchmarkDataServiceURL, _user);
                bdsService.SetPackageStatus(status, id);
            }
            else
            {
                // No check of status is made here; any int is written as the package status.
                const string CMDTEXT = "UPDATE tblPackage set Status = @status WHERE PackageId = @id";
                using (var cmd = this.NewSqlCommand(CMDTEXT))
                {
                    cmd.NewParameter.Int32Parameter("@status", status);
                    cmd.NewParameter.Int32Parameter("@id", id);
                    cmd.ExecuteNonQuery();
                }
            }
        }

        /// <summary>
        /// Sets the reject reason.
        /// </summary>
        /// <param name="packageCaseDocketId">The package case docket identifier.</param>
        /// <param name="reason">The reason.</param>
        /// <returns><c>true</c> if the reason was saved, <c>false</c> otherwise.</returns>
        [DataService]
        public bool SetRejectReason(int packageCaseDocketId, string reason)
        {
            if (DataServiceSettings.ShouldUseBenchmarkDataService())
            {
                var bdsService = new BenchmarkDataServiceClass(DataServiceSettings.BenchmarkDataServiceURL, _user);
                return bdsService.SetRejectReason(packageCaseDocketId, reason);
            }
            else
            {
                const string CMDTEXT = "UPDATE tblPackageCaseDocket SET RejectReason = @reason WHERE PackageCaseDocketID = @id";
                using (var cmd = this.NewSqlCommand(CMDTEXT))
                {
                    cmd.NewParameter.Int32Parameter("@id", packageCaseDocketId);
                    cmd.NewParameter.StringParameter("@reason", reason);
                    // True only when the package case docket row exists.
                    return cmd.ExecuteNonQuery() > 0;
                }
            }
        }

        /// <summary>
        /// Sets the sign data.
        /// </summary>
        /// <param name="packageCaseDocketId">The package case docket identifier.</param>
        /// <param name="signMethod">The sign method.</param>
        /// <param name="signData">The sign data.</param>
        /// <param name="partyId">The party identifier.</param>
        /// <returns><c>true</c> if the sign data was saved, <c>false</c> otherwise.</returns>
        [DataService]
        public bool SetSignData(int packageCaseDocketId, int signMethod, string signData, int partyId)
        {
            if (DataServiceSettings.ShouldUseBenchmarkDataService())
            {
                var bdsService = new BenchmarkDataServiceClass(DataServiceSettings.BenchmarkDataServiceURL, _user);
                return bdsService.SetSignData(packageCaseDocketId, signMethod, signData, partyId);
            }
            else
            {
                // Sign method, sign data and signing party are written together in one statement,
                // so they cannot be left partly updated.
                const string CMDTEXT = "UPDATE tblPackageCaseDocket SET SignMethod = @method, SignData = @data, signpartyid = @partyid WHERE PackageCaseDocketId = @id";
                var updated = false;
                using (var cmd = this.NewSqlCommand(CMDTEXT))
                {
                    cmd.NewParameter.Int32Parameter("@id", packageCaseDocketId);
                    cmd.NewParameter.Int32Parameter("@method", signMethod);
                    cmd.NewParameter.StringParameter("@data", signData);
                    cmd.NewParameter.Int32Parameter("@partyid", partyId);
                    updated = cmd.ExecuteNonQuery() > 0;
                }

                return updated;
            }
        }

        /// <summary>
        /// Un-rejects the document.
        /// </summary>
        /// <param name="documentID">The document identifier.</param>
        /// <param name="partyID">The party identifier.</param>
        /// <returns><c>true</c> if rows were affected, <c>false</c> otherwise.</returns>
        [DataService]
        public bool UnRejectDocument(int documentID, int partyID)
        {
            if (DataServiceSettings.ShouldUseBenchmarkDataService())
            {
                var bdsService = new BenchmarkDataServiceClass(DataServiceSettings.BenchmarkDataServiceURL, _user);
                return bdsService.UnRejectDocument(documentID, partyID);
            }
            else
            {
                const string CMDTEXT = "Web_UnRejectPackageDocket";
                using (var cmd = this.NewCommand(CMDTEXT))
                {
                    cmd.NewParameter.Int32Parameter("@PackageCaseDocketID", documentID);
                    cmd.NewParameter.Int32Parameter("@PartyID", partyID);
                    // documentID is a PackageCaseDocketID, as the parameter name sent to the
                    // procedure shows.
                    return cmd.ExecuteNonQuery() > 0;
                }
            }
        }

        /// <summary>
        /// Un-signs the document.
        /// </summary>
        /// <param name="documentID">The document identifier.</param>
        /// <param name="partyID">The party identifier.</param>
        /// <returns><c>true</c> if rows were affected, <c>false</c> otherwise.</returns>
        [DataService]
        public bool UnSignDocument(int documentID, int partyID)
        {
            if (DataServiceSettings.ShouldUseBenchmarkDataService())
            {
                var bdsService = new BenchmarkDataServiceClass(DataServiceSettings.BenchmarkDataServiceURL, _user);
                return bdsService.UnSignDocument(documentID, partyID);
            }
            else
            {
                const string CMDTEXT = "Web_UnSignPackageDocket";
                using (var cmd = this.NewCommand(CMDTEXT))
                {
                    cmd.NewParameter.Int32Parameter("@PackageCaseDocketID", documentID);
                    cmd.NewParameter.Int32Parameter("@PartyID", partyID);
                    return cmd.ExecuteNonQuery() > 0;
                }
            }
        }

        /// <summary>
        /// Gets the package by PackageCaseDocketID.
        /// </summary>
        /// <param name="packageId">The package case docket identifier.</param>
        /// <returns>Package.</returns>
        public Package GetPackageByPackageCaseDocketID(int packageId)
        {
            // Despite the method name, the id is sent as @PackageId to Web_GetPackageByID; what it
            // is matched against is up to the procedure.
            const string CMDTEXT = "Web_GetPackageByID";
            using (var cmd = this.NewCommand(CMDTEXT))
            {
                cmd.NewParameter.Int32Parameter("@PackageId", packageId);
                using (var reader = cmd.ExecuteReader())
                {
                    // Returning inside the using blocks still disposes the reader and command
                    // after the object is built.
                    return reader.ReaderToCoreObject<Package>();
                }
            }
        }

        /// <summary>
        /// Gets the package case docket by ID.
        /// </summary>
        /// <param name="packageId">The package case docket identifier.</param>
        /// <returns>PackageDocument.</returns>
        public PackageDocument GetPackageCaseDocketByID(int packageId)
        {
            const string CMDTEXT = "Web_GetPackageDocumentByID";
            using (var cmd = this.NewCommand(CMDTEXT))
            {
                cmd.NewParameter.Int32Parameter("@PackageId", packageId);
                using (var reader = cmd.ExecuteReader())
                {
                    return reader.ReaderToCoreObject<PackageDocument>();
                }
            }
        }

        /// <summary>
        /// Explicit interface property exposing the base cache through IDAL.
        /// </summary>
        ICache IDAL.Cache
        {
            get
            {
                return base.Cache;
            }
        }
    }
}
