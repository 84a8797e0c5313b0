/*
 * Reads and updates tblEfile rows for filings that have been received and need a send-back.
 * GetEFilesToSendBack runs one query for the qualifying filings. It then runs one more query per
 * filing to load its documents and to set Existing from EfileType. CompleteEFile records the
 * outcome of a send-back. SaveFilingXML stores the received request XML, which is what makes a
 * filing eligible for the send-back query. Both updates stamp the current user's PartyId and the
 * server time.
 */
using Benchmark.Core;
using Benchmark.Core.Database;
using System;

namespace Benchmark.Data
{
	/// <summary>
	/// tblEfile rows of the filings recorded from the e-filing portal: the request XML kept on the
	/// filing and the docketing callbacks sent back (013's CourtRecordMDE and its send-back task).
	/// </summary>
	public class dalEFileRecording : baseDal, IEFileRecording, IDAL
	{
		/// <summary>
		/// A filing qualifies only once it is accepted, not yet sent back, and holds non-empty XML.
		/// DATALENGTH excludes empty values that IS NOT NULL would let through.
		/// </summary>
		private const string sqlEFilesToSendBack =
			"SELECT EfileID AS EFileId, CaseID AS CaseId, CaseNumber, CourtTypeId AS CourtType, CaseTypeId AS CaseType, EfileType, " +
			"CrossRefNumber, ReceivedXML, SubmissionDate, AcceptedDate, FACCSubmissionDate, EmergencyFiling " +
			"FROM tblEfile WITH (NOLOCK) " +
			"WHERE AcceptedDate IS NOT NULL AND SentBackDate IS NULL AND ReceivedXML IS NOT NULL AND DATALENGTH(ReceivedXML) > 0 " +
			"ORDER BY EfileID";

		private const string sqlEFileDocuments =
			"SELECT EfileDocumentID, DocketCodeID AS DocketCodeId, EFileDescription, UserFileName, FileType, PageCount " +
			"FROM tblEfileDocument WITH (NOLOCK) WHERE EfileID = @EfileID ORDER BY EfileDocumentID";

		private const string sqlCompleteEFile =
			"UPDATE tblEfile SET SentXML = @SentXML, SentBackDate = @SentBackDate, SentBackResponseCode = @SentBackResponseCode, " +
			"SentBackResponseError = @SentBackResponseError, ModifyByUserID = @ModifyByUserID, ModifyDate = GETDATE() " +
			"WHERE EfileID = @EfileID";

		private const string sqlSaveFilingXML =
			"UPDATE tblEfile SET ReceivedXML = @ReceivedXML, ModifyByUserID = @ModifyByUserID, ModifyDate = GETDATE() WHERE EfileID = @EfileID";

		public dalEFileRecording(ConnectionInfo connection, IUser user, ICache cache)
			: base(connection, user, cache)
		{
		}

		/// <summary>
		/// N qualifying filings cost N+1 queries. Each filing's Documents is marked Loaded after
		/// its read, even when no document rows exist.
		/// </summary>
		public eFiles GetEFilesToSendBack()
		{
			eFiles coll = new eFiles();
			using (dalCommand cmd = NewSqlCommand(sqlEFilesToSendBack))
			{
				using (System.Data.Common.DbDataReader reader = cmd.ExecuteReader())
				{
					coll = reader.ReaderToCoreObjectCollection<eFiles, eFile>(true);
				}
			}
			foreach (eFile efile in coll)
			{
				using (dalCommand cmd = NewSqlCommand(sqlEFileDocuments))
				{
					cmd.NewParameter.Int32Parameter("@EfileID", efile.EFileId);
					using (System.Data.Common.DbDataReader reader = cmd.ExecuteReader())
					{
						efile.Documents = reader.ReaderToCoreObjectCollection<eFileDocuments, eFileDocument>(true);
						efile.Documents.Loaded = true;
					}
				}
				// Any EfileType other than "Existing" (case-insensitive), including null, gives
				// false.
				efile.Existing = string.Equals(efile.EfileType, "Existing", StringComparison.OrdinalIgnoreCase);
			}
			return coll;
		}

		public void CompleteEFile(eFile efile)
		{
			using (dalCommand cmd = NewSqlCommand(sqlCompleteEFile))
			{
				cmd.NewParameter.Int32Parameter("@EfileID", efile.EFileId);
				cmd.NewParameter.Parameter("@SentXML", (object)efile.SentXML ?? DBNull.Value);
				// A send that failed leaves SentBackDate unset: the filing stays in the send-back list.
				cmd.NewParameter.Parameter("@SentBackDate", efile.SentBackDate == DateTime.MinValue ? (object)DBNull.Value : efile.SentBackDate);
				cmd.NewParameter.StringParameter("@SentBackResponseCode", efile.SentBackResponseCode);
				cmd.NewParameter.StringParameter("@SentBackResponseError", efile.SentBackResponseError);
				// The modifier is recorded as the current user's PartyId.
				cmd.NewParameter.Int32Parameter("@ModifyByUserID", User.PartyId);
				cmd.ExecuteNonQuery();
			}
		}

		/// <summary>
		/// A null or empty receivedXml keeps the filing out of GetEFilesToSendBack, because that
		/// query requires XML with a positive length.
		/// </summary>
		public void SaveFilingXML(int eFileId, string receivedXml)
		{
			using (dalCommand cmd = NewSqlCommand(sqlSaveFilingXML))
			{
				cmd.NewParameter.Int32Parameter("@EfileID", eFileId);
				cmd.NewParameter.StringParameter("@ReceivedXML", receivedXml);
				cmd.NewParameter.Int32Parameter("@ModifyByUserID", User.PartyId);
				cmd.ExecuteNonQuery();
			}
		}

		/// <summary>
		/// Explicit IDAL implementation that exposes the cache held by baseDal.
		/// </summary>
		Benchmark.Core.ICache IDAL.Cache => base.Cache;
	}
}
