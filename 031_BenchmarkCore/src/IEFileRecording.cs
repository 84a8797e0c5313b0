namespace Benchmark.Core
{
	/// <summary>
	/// E-filings recorded from the e-filing portal (013's CourtRecordMDE): the request XML kept on
	/// the filing, and the docketing callbacks still to be sent back to the portal.
	/// </summary>
	public interface IEFileRecording : IDAL
	{
		/// <summary>
		/// Accepted filings that came in with a request XML and have not been sent back yet, each
		/// with its documents in the order they were stored.
		/// </summary>
		eFiles GetEFilesToSendBack();

		/// <summary>
		/// Stores what was sent back to the portal (SentXML, SentBackDate, response code and error).
		/// </summary>
		void CompleteEFile(eFile efile);

		/// <summary>
		/// Stores the filing's request XML (tblEfile.ReceivedXML).
		/// </summary>
		void SaveFilingXML(int eFileId, string receivedXml);
	}
}
