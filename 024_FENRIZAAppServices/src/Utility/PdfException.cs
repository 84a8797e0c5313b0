using System;
namespace FENRIZA.AppServices.Utility
{
    /// <summary>
    /// Exception class that is thrown when there is a problem in the Pdf Model.
    /// </summary>
    public class PdfException : ApplicationException
    {
        /// <summary>
        /// Default public constructor.
        /// </summary>
		public PdfException()
		{
		}
		
		/// <summary>
        /// Initializes a new instance of the PdfException class.
        /// </summary>
		public PdfException(string message) : base(message)
		{
		}
		
		/// <summary>
        /// Initializes a new instance of the PdfException class.
        /// </summary>
		public PdfException(Exception innerException) : base(null, innerException)
		{
		}
		
		/// <summary>
        /// Initializes a new instance of the PdfException class.
        /// </summary>
		public PdfException(string message, Exception innerException) : base(message, innerException)
		{
		}
    }
}
