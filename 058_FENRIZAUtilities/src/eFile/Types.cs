/*
 * Enumerations naming an e-filing kind and a warrant import status.
 */
namespace FENRIZA.Utilities.eFile {
    public enum eFilingType {
        New,
        Update
    }

    public enum eWarrantImportStatus {
        Import,
        Execute
    }
}
