using RalvaTor;

namespace CitationDataReader
{
    public partial class CitationImport
    {
        /// <summary>
        /// An update record ("u") is imported again onto the case that already holds its citation
        /// number: ImportCitation's reopening path (newRecord false).
        /// </summary>
        private bool UpdateCitation(CitationEntity citation)
        {
            return ImportCitation(citation, false);
        }

        /// <summary>
        /// A delete record ("d") is not applied to the court's case: like a skipped criminal citation it
        /// is kept in tblCitationImport with ReadyToProcess = 3, the request as its reason, and a warning
        /// in the service log, so the clerk withdraws the charge.
        /// </summary>
        private bool DeleteCitation(CitationEntity citation)
        {
            citation.ReadyToProcess = 3;
            citation.UnableToProcessReason = "Delete requested by the citation source (UpdateType D): the case was not changed by the import.";
            WriteLog("Citation delete request kept for review: " + citation.CitationNumber, "", "", ActionResultType.WARNING);
            return SaveCitationImportRecord(citation);
        }
    }
}
