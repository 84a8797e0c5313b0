/*
 * Reads auction-case data from the database and writes back send results, audit user IDs,
 * general-ledger links and fee changes. Most readers open a DataCommand for a stored procedure and
 * pass the open reader to Utilities.ReaderToCoreObjectCollection. That method adds one item per
 * row and fills the item's properties by reflection from the columns whose names match.
 * CaseDetails and SentFileFailed use Dapper on their own DataConnection instead. The per-case
 * readers take a case ID, which GetCaseIdForCaseNumber can look up from a case number.
 */
namespace RenreTia.Data
{
    using RenreTia.Core;
	
	using FENRIZA.Database;

	using System;
	using System.Data;
	using System.Data.SqlClient;
    using System.Reflection;
    using System.Collections.Generic;
    using System.Text;
    using FENRIZA.Database.SQL;
    using Dapper;
    using DataCommand = FENRIZA.Database.DataCommand;
    using System.Linq;

	/// <summary>
	/// Auction module for data.
	/// </summary>
	public class dalAuctionCases : DataModuleCore
	{
        /// <summary>
        /// Stored procedure names, passed as command text either to NewCommand or to Dapper's Query
        /// and Execute calls.
        /// </summary>
        private const string spCases = "RenreTia_CasesToSend";
        private const string spSentFile = "RenreTia_SentFile";
        private const string spCaseParties = "RenreTia_CaseParties";
        private const string spCaseDockets = "RenreTia_CaseDockets";
        private const string spCaseFees = "RenreTia_CaseFees";
        private const string spCaseDispositions = "RenreTia_CaseDispositions";
        private const string spSavePayment = "RenreTia_SavePaymentRecord";
        private const string spSaveDetail = "RenreTia_SaveAuctionDetail";
        private const string spSentFileFailed = "RenreTia_SetFileFailed";
        private const string spInstrumentNumber = "RenreTia_InstrumentNumber";
        private const string spCaseDetails = "RenreTia_CaseDetails";

        public dalAuctionCases(string connectionString)
			: base(connectionString, true, 300)
		{

		}

        /// <summary>
        /// Runs the cases procedure with no parameters and maps each returned row into one
        /// collection item. If there are no rows, the method returns an empty collection rather
        /// than null.
        /// </summary>
        public AuctionCases GetCasesToSend()
        {
            AuctionCases list = new AuctionCases();
            using (DataCommand cmd = this.NewCommand(spCases))
            {
                var reader = cmd.ExecuteReader();
                Utilities.ReaderToCoreObjectCollection(reader,list);
                reader.Close();
                cmd.Connection.Close();
            }
            return list;

        }

        /// <summary>
        /// Looks up a case ID by its case number with inline SQL. The NOLOCK hint reads without
        /// taking shared locks, so the row found may belong to uncommitted work.
        /// </summary>
        public int GetCaseIdForCaseNumber(string caseNumber)
        {
            int result = 0;
            string cmdText = "SELECT CaseID from tblCase WITH(NOLOCK) WHERE CaseNumber = @CaseNumber";
            using (DataCommand cmd = this.NewSqlCommand(cmdText))
            {
                cmd.NewParameter.StringParameter("@CaseNumber", caseNumber);
                result = cmd.ExecuteScalarInt();
            }
            return result;
        }
        /// <summary>
        /// Records the date and comments of a send against a RenreTia record ID through the
        /// sent-file procedure.
        /// </summary>
        public void SentFile(int renreTiaId, DateTime dateTime, string comments)
        {
            using (DataCommand cmd = this.NewCommand(spSentFile))
            {
                cmd.NewParameter.Int32Parameter("@RenreTiaID", renreTiaId);
                cmd.NewParameter.DateTimeParameter("@SentDate", dateTime);
                cmd.NewParameter.StringParameter("@SentComments", comments);
                cmd.ExecuteNonQuery();
                
            }
        }


        /// <summary>
        /// Joins the ClerkNumber values of every returned row into one comma-separated string. For
        /// example, rows A1 and B2 give "A1,B2", and no rows give "".
        /// </summary>
        public string InstrumentNumber(int caseId, int renreTiaID)
        {
            string result = "";
            using (DataCommand cmd = this.NewCommand(spInstrumentNumber))
            {
                cmd.NewParameter.Int32Parameter("@CaseID", caseId);
                cmd.NewParameter.Int32Parameter("@RenreTiaID", renreTiaID);
                var reader = cmd.ExecuteReader();
                while (reader.Read())
                {
                    string value = reader.ReadString("ClerkNumber");
                    // The test is on the accumulated result, not on the new value. A comma is only
                    // added once something non-empty has been collected, so a leading empty value
                    // is replaced by the next one.
                    if (!string.IsNullOrEmpty(result))
                    {
                        result = result + "," + value;
                    }
                    else
                    {
                        result = value;
                    }
                }
                reader.Close();
                cmd.Connection.Close();
            }
            return result;
        }


        /// <summary>
        /// Returns the docket rows for one case, mapped by column name. The reader and the
        /// connection are closed before the collection is returned.
        /// </summary>
        public AuctionCaseDockets CaseDockets(int caseId)
        {
            AuctionCaseDockets list = new AuctionCaseDockets();
            using (DataCommand cmd = this.NewCommand(spCaseDockets))
            {
                cmd.NewParameter.Int32Parameter("@CaseID", caseId);
                var reader = cmd.ExecuteReader();
                Utilities.ReaderToCoreObjectCollection(reader, list);
                reader.Close();
                cmd.Connection.Close();
            }
            return list;
        }

        /// <summary>
        /// Returns the disposition rows for one case, using the same reader-to-collection mapping
        /// as the other per-case readers.
        /// </summary>
        public AuctionDispositions CaseDispositions(int caseId)
        {
            AuctionDispositions list = new AuctionDispositions();
            using (DataCommand cmd = this.NewCommand(spCaseDispositions))
            {
                cmd.NewParameter.Int32Parameter("@CaseID", caseId);
                var reader = cmd.ExecuteReader();
                Utilities.ReaderToCoreObjectCollection(reader, list);
                reader.Close();
                cmd.Connection.Close();
            }
            return list;

        }

        /// <summary>
        /// Returns the fee rows for one case as a financials collection, mapped by column name.
        /// </summary>
        public AuctionCaseFinancials CaseFees(int caseId)
        {
            AuctionCaseFinancials list = new AuctionCaseFinancials();
            using (DataCommand cmd = this.NewCommand(spCaseFees))
            {
                cmd.NewParameter.Int32Parameter("@CaseID", caseId);
                var reader = cmd.ExecuteReader();
                Utilities.ReaderToCoreObjectCollection(reader, list);
                reader.Close();
                cmd.Connection.Close();
            }
            return list;
        }
        /// <summary>
        /// Uses Dapper on a separate connection, so AuctionCaseDetail is filled by Dapper's own
        /// column-to-property matching and not by Utilities. The anonymous object's caseId property
        /// becomes the procedure parameter.
        /// </summary>
        public AuctionCaseDetails CaseDetails(int caseId)
        {
            AuctionCaseDetails list = new AuctionCaseDetails();
            using(DataConnection cn = new DataConnection(ConnectionString, 1))
            {
                var items = cn.Connection.Query<AuctionCaseDetail>(spCaseDetails, new {@caseId = caseId }, commandType: CommandType.StoredProcedure);
                // Only the first row is kept, so the returned collection holds zero or one item.
                // FirstOrDefault gives null when there are no rows, which leaves the collection
                // empty.
                var item = items.FirstOrDefault();
                if (item != null)
                {
                    list.Add(item);
                }
            }

            return list;
        }
        /// <summary>
        /// Returns the party rows for one case, mapped by column name into the parties collection.
        /// </summary>
        public AuctionParties CaseParties(int caseId)
        {
            AuctionParties list = new AuctionParties();
            using (DataCommand cmd = this.NewCommand(spCaseParties))
            {
                cmd.NewParameter.Int32Parameter("@CaseID", caseId);
                var reader = cmd.ExecuteReader();
                Utilities.ReaderToCoreObjectCollection(reader, list);
                reader.Close();
                cmd.Connection.Close();
            }
            
            return list;

        }

        /// <summary>
        /// Marks a RenreTia record as failed through Dapper, with the error text passed as the
        /// cause-of-failure parameter.
        /// </summary>
        public void SentFileFailed(int renreTiaId, string err)
        {
            using (DataConnection cn = new DataConnection(ConnectionString, 1))
            {
                cn.Connection.Execute(spSentFileFailed, new { @renreTiaID = renreTiaId, @causeOfFailed = err }, commandType: CommandType.StoredProcedure);
            }
        }

        /// <summary>
        /// Sets both the creating and modifying user of a docket to the cashier, and both dates to
        /// today. DateTime.Now.Date uses local time with the time part cut off, so a call at 15:42
        /// stores midnight of that day.
        /// </summary>
        public void SetCreateByOnDocket(int docketId, int CashierID)
        {
            using (DataCommand cmd = this.NewSqlCommand("Update tblCaseDocket SET CreateByUserId = @UserID, ModifyByUserID = @UserID, CreateDate = @Date, ModifyDate = @Date WHERE CaseDocketID = @ID"))
            {
                cmd.NewParameter.Int32Parameter("@UserID", CashierID);
                cmd.NewParameter.Int32Parameter("@ID", docketId);
                cmd.NewParameter.DateTimeParameter("@Date", DateTime.Now.Date);
                cmd.ExecuteNonQuery();
            }
        }

        /// <summary>
        /// Same stamping as SetCreateByOnDocket, applied to a document row: one cashier for both
        /// user columns and today's local date at midnight for both dates.
        /// </summary>
        public void SetCreateByOnDocument(int documentId, int CashierID)
        {
            using (DataCommand cmd = this.NewSqlCommand("Update tblDocument SET CreateByUserId = @UserID, ModifyByUserID = @UserID, CreateDate = @Date, ModifyDate = @Date WHERE DocumentID = @ID"))
            {
                cmd.NewParameter.Int32Parameter("@UserID", CashierID);
                cmd.NewParameter.Int32Parameter("@ID", documentId);
                cmd.NewParameter.DateTimeParameter("@Date", DateTime.Now.Date);
                cmd.ExecuteNonQuery();
            }
        }

        /// <summary>
        /// Sends three UPDATE statements as one batch that shares the parameters. The first two
        /// stamp the cashier on the transaction and on the payment. The third links every GL detail
        /// row of the transaction's detail rows to the payment and the cashier.
        /// </summary>
        public void UpdateGLDetailRecords(int transactionId, int transactionPaymentId, int CashierId)
        {
            StringBuilder sb = new StringBuilder();
            sb.AppendLine("UPDATE tblTransaction SET CreateByUserID = @CashierID , ModifyByUserID = @CashierID WHERE TransactionID = @TransactionID;");
            sb.AppendLine("UPDATE tblTransactionPayment SET CreateByUserID = @CashierID, ModifyByUserID = @CashierID WHERE TransactionPaymentID = @TransactionPaymentID;");
            sb.AppendLine("UPDATE tblGLDetail SET TransactionPaymentID = @TransactionPaymentID, CashierID = @CashierID WHERE TransactionDetailID IN (SELECT TransactionDetailID FROM tblTransactionDetail WHERE TransactionID = @TransactionID);");
            
            using (DataCommand cmd = this.NewSqlCommand(sb.ToString()))
            {
                cmd.NewParameter.Int32Parameter("@TransactionID", transactionId);
                cmd.NewParameter.Int32Parameter("@TransactionPaymentID", transactionPaymentId);
                cmd.NewParameter.Int32Parameter("@CashierID", CashierId);
                cmd.ExecuteNonQuery();
            }
        }
        /// <summary>
        /// Backfills rows for every transaction whose cashier is the given ID. Zero acts as the
        /// not-yet-set marker: payments with CashierByUserID 0 take the transaction's cashier. GL
        /// detail rows with both TransactionPaymentID and CashierID at 0 get the payment ID and the
        /// cashier. Rows already non-zero are left alone, so a second run with the same ID finds
        /// nothing left to change.
        /// </summary>
        public void UpdateTransactionRecords(int CashierID)
        {
            StringBuilder sb = new StringBuilder();
            sb.AppendLine("UPDATE tblTransactionPayment SET CashierByUserID=t.CashierByUserID");
            sb.AppendLine("FROM");
            sb.AppendLine("tblTransaction t WITH (NOLOCK)");
            sb.AppendLine("INNER JOIN tblTransactionPayment tp WITH (NOLOCK)");
            sb.AppendLine("ON t.TransactionID=tp.TransactionID");
            sb.AppendLine("WHERE");
            sb.AppendLine("t.CashierByUserID = @CashierID  AND");
            sb.AppendLine("tp.CashierByUserID=0;");
            // This statement reads its cashier from t, not from tp, so it does not rely on the
            // first statement having run.
            sb.AppendLine("UPDATE tblGLDetail SET TransactionPaymentID=tp.TransactionPaymentID,CashierID=t.CashierByUserID");
            sb.AppendLine("FROM");
            sb.AppendLine("tblTransaction t WITH (NOLOCK)");
            sb.AppendLine("INNER JOIN tblTransactionPayment tp WITH (NOLOCK)");
            sb.AppendLine("ON t.TransactionID=tp.TransactionID");
            sb.AppendLine("INNER JOIN tblTransactionDetail td WITH (NOLOCK)");
            sb.AppendLine("ON t.TransactionID=td.TransactionID");
            sb.AppendLine("INNER JOIN tblGLDetail gl WITH (NOLOCK)");
            sb.AppendLine("ON td.TransactionDetailID=gl.TransactionDetailID");
            sb.AppendLine("WHERE");
            sb.AppendLine("t.CashierByUserID = @CashierID  AND");
            sb.AppendLine("gl.TransactionPaymentID=0 AND");
            sb.AppendLine("gl.CashierID=0");
            using (DataCommand cmd = this.NewSqlCommand(sb.ToString()))
            {
                cmd.NewParameter.Int32Parameter("@CashierID", CashierID);
                cmd.ExecuteNonQuery();
            }
        }

        /// <summary>
        /// Updates the effective date, creating user and assessed flag of one case fee. Only the
        /// date part of effectiveDate is stored, so a value at 14:30 becomes midnight of the same
        /// day.
        /// </summary>
        public void UpdateClerkFee(int caseFeeID, DateTime effectiveDate, int CashierID, bool assessed)
        {
            string sql = "UPDATE tblCaseFee set EffectiveDate = @effectiveDate, CreateByUserID = @CashierID, Assessed = @Assessed WHERE CaseFeeID = @CaseFeeID";
            using (DataCommand cmd = this.NewSqlCommand(sql))
            {
                cmd.NewParameter.Int32Parameter("@CashierID", CashierID);
                cmd.NewParameter.DateTimeParameter("@effectiveDate", effectiveDate.Date);
                cmd.NewParameter.BoolParameter("@Assessed", assessed);
                cmd.NewParameter.Int32Parameter("@CaseFeeID", caseFeeID);
                cmd.ExecuteNonQuery();
            }
        }
    }

    /// <summary>
    /// Maps reader rows onto collection items by matching property names to column names through
    /// reflection.
    /// </summary>
    public static class Utilities
    {
        /// <summary>
        /// Lower-cased CLR type names that the mapper will fill. A property whose type name is
        /// absent is skipped and keeps its default value. That includes nullable types, whose name
        /// is "Nullable`1", arrays such as "byte[]", and double or Guid.
        /// </summary>
        private static List<string> Types = new List<string>(new string[] {"string",
                                                                     "int32",
                                                                     "int",
                                                                     "integer",
                                                                     "boolean",
                                                                     "bool",
                                                                     "datetime",
                                                                     "int64",
                                                                     "long",
                                                                     "decimal",
                                                                     "money",
                                                                     "byte",
                                                                     "int16"
                                                                  });

        /// <summary>
        /// Takes a new item from col.AddItem for each row and fills it from the reader's current
        /// row. The caller still owns the reader and must close it.
        /// </summary>
        public static void ReaderToCoreObjectCollection(DataReader reader, BaseItemCollection col)
        {
            while (reader.Read())
            {
                var item = col.AddItem();
                ReaderToCoreObject(reader, item);
            }
        }

        /// <summary>
        /// For each public property, reads the column of the same name only if the property's type
        /// is listed and the column exists. Unmatched columns and unmatched properties are ignored.
        /// Values are written through SetFieldValue by property name. Strings fall back to
        /// string.Empty and DateTimes to DateTime.MinValue. The other reads are given no fallback
        /// value.
        /// </summary>
        public static void ReaderToCoreObject(DataReader reader , BaseItem item)
        {
            var props = item.GetType().GetProperties();
            string type = string.Empty;
            foreach(var prop in props)
            {
                // Type.Name is lower-cased to match the list. A decimal property has the name
                // "Decimal", which becomes "decimal" and is read with ReadDecimal.
                type = prop.PropertyType.Name.ToLower();
                if (Types.IndexOf(type) > -1)
                {
                    if (reader.ColumnExists(prop.Name))
                    {
                        switch (type)
                        {
                            case "string":
                                item.SetFieldValue(prop.Name, reader.ReadString(prop.Name, string.Empty));
                                break;
                            case "int16":
                                item.SetFieldValue(prop.Name, reader.ReadInt16(prop.Name));
                                break;
                            case "int32":
                            case "int":
                            case "integer":
                                item.SetFieldValue(prop.Name, reader.ReadInt32(prop.Name));
                                break;
                            case "boolean":
                            case "bool":
                                item.SetFieldValue(prop.Name, reader.ReadBoolean(prop.Name));
                                break;
                            case "date":
                            case "datetime":
                                item.SetFieldValue(prop.Name, reader.ReadDateTime(prop.Name, DateTime.MinValue));
                                break;
                            case "int64":
                            case "long":
                                item.SetFieldValue(prop.Name, reader.ReadInt64(prop.Name));
                                break;
                            case "money":
                            case "decimal":
                                item.SetFieldValue(prop.Name, reader.ReadDecimal(prop.Name));
                                break;
                            case "byte":
                                item.SetFieldValue(prop.Name, reader.ReadBytes(prop.Name));
                                break;
                            default:
                                break;
                        }
                    }
                }
            }
        }



    }
}
