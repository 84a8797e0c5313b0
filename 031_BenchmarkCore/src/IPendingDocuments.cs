using System;

namespace Benchmark.Core
{
    /// <summary>
    ///   Class IPendingDocuments
    /// </summary>
    public interface IPendingDocuments
    {
        /// <summary>
        ///   Get the documents needed to process the customers workflow
        /// </summary>
        /// <param name="partyId">Current logged in party id</param>
        /// <returns>Returns <see cref="PendingDocuments" /></returns>
        PendingDocuments GetPendingDocuments(int partyId);

        /// <summary>
        ///   Update the case documents
        /// </summary>
        /// <param name="documentId">Document Reference Id</param>
        /// <param name="partyId">Customer/Party Id</param>
        /// <param name="action">Action taken 1 = submit 2 = Admin release signature</param>
        /// <returns>
        ///   Returns <see cref="bool" />
        /// </returns>
        bool UpdateDocument(int documentId, int partyId, int action);
    }
}
