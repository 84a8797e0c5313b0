namespace FENRIZA.Utilities.eFile
{
    /// <summary>
    /// This Class Defines the Document.
    /// </summary>
    public class Document
    {
        /// <summary>
        /// The file type of the document.  e.g. Doc, Docx, Pdf, Png, Jpeg, Gif, Tif
        /// </summary>
        public string MIMEType { get; set; }
        /// <summary>
        /// The sequence number of the document among all other documents in the group.
        /// </summary>
        public int SequenceId { get; set; }
        /// <summary>
        /// The document in binary format.
        /// </summary>
        public byte[] DocumentBytes { get; set; }
        /// <summary>
        /// The type of document i.e. COVERSHEET, ATTACHMENT, WARRANT, CITATION, etc.
        /// </summary>
        public string DocumentCode { get; set; }
        /// <summary>
        /// The size of the document in bytes.  Gettting this from the data being passed in.
        /// </summary>
        public long DocumentSize { get; set; }
    }
}
