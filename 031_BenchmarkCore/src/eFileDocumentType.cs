namespace Benchmark.Core
{
    /// <summary>
    /// The kind of a document uploaded with an e-filing (eFileDocument.Type). The values are the ones
    /// Benchmark.Business.EFile.AddDocument stores: a PDF upload (DocumentType.Pdf) is the legal description
    /// attached as exhibit 'A', a document described as "evidence" gets DocumentType.Evidence.
    /// </summary>
    public enum eFileDocumentType
    {
        LegalDescription = DocumentType.Pdf,
        ExhibitDocument = DocumentType.Evidence
    }
}
