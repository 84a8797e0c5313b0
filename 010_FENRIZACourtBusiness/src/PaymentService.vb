Imports SydeRen
Imports CourtConstants
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports FENRIZA.SharedRemoting
Imports System.Data.Common
Imports System.IO
Imports System.Linq

''' <summary>
''' Shared helpers that move payment rows from configured import tables into court transactions. The
''' rows are read, each one is matched to a case, and a transaction, receipt dockets and GL updates
''' are posted for it. The new TransactionID is then written back to the source row. Settings come
''' from tblservicesetting under the 'Payment Service' service. Each numbered prefix "1", "2", and
''' so on up to daoCount selects one import table and its per-prefix settings. Every method is
''' Shared, and all database access goes through the cGlobal passed in.
''' </summary>
Public Class PaymentService
#Region "Import"

    ''' <summary>
    ''' Batch entry point. It loads every pending row once through GetPaymentsToProcess and then
    ''' processes the rows in list order. The Try inside the loop means an exception escaping
    ''' ProcessPaymentRecord is logged with the row's position, source and reference number, and the
    ''' loop moves on to the next row. One bad payment therefore never stops the rest of the batch.
    ''' </summary>
    Public Shared Sub ProcessPayments(ByVal globals As cGlobal)
        Dim payments As List(Of PaymentDTO) = GetPaymentsToProcess(globals)
        Dim paymentNum As Integer = 0
        ' paymentNum is 1-based and counts rows attempted, not rows that succeeded. With 10 rows,
        ' the third log line reads "Processing Payment # 3 of 10" followed by the source table and
        ' reference number.
        For Each payment As PaymentDTO In payments
            'increment payment count
            paymentNum = (paymentNum + 1)
            globals.WriteToServiceLog("Processing Payment # " + paymentNum.ToString + " of " + payments.Count.ToString + "  " + payment.Source + " " + payment.ReferenceNumber, "Payment Service", "")
            Try
                ProcessPaymentRecord(globals, payment)
            Catch ex As Exception
                globals.WriteToServiceLog("Error Processing Payment # " + paymentNum.ToString + " of " + payments.Count.ToString + "  " + payment.Source + " " + payment.ReferenceNumber, "Payment Service", ex.ToString)
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Asks SQL Server whether a user table (sys.objects type 'U') with this name exists in the dbo
    ''' schema. The CASE returns the text 'true' or 'false', and that text is compared literally, so
    ''' only an exact 'true' result counts as existing. The name is placed inside the OBJECT_ID
    ''' literal as given, with no quoting or escaping.
    ''' </summary>
    Private Shared Function TableExists(ByVal globals As cGlobal, ByVal tableName As String) As Boolean
        Return ElvaRo.Conversion.StringFromObject(
            globals.Database.ExecuteScalar(
                "select case " &
                " when EXISTS " &
                "(SELECT * " &
                "FROM sys.objects " &
                "WHERE object_id = OBJECT_ID(N'[dbo].[" + tableName + "]') AND type in (N'U')) " &
                "then   'true' " &
                "else   'false' " &
                "end "
            )
        ) = "true"
    End Function

    ''' <summary>
    ''' Finds the primary key column of a dbo table. It filters KEY_COLUMN_USAGE to constraints
    ''' whose object has the IsPrimaryKey property. ExecuteScalar returns only the first column of
    ''' the first row, so a composite key yields a single column name, and with no ORDER BY which
    ''' one is not fixed. A table without a primary key produces no row at all.
    ''' </summary>
    Private Shared Function GetTablePrimaryKeyName(ByVal globals As cGlobal, ByVal tableName As String) As String
        Dim sqlText = String.Format("SELECT COLUMN_NAME FROM INFORMATION_SCHEMA.KEY_COLUMN_USAGE (NOLOCK)
            WHERE OBJECTPROPERTY(OBJECT_ID(CONSTRAINT_SCHEMA + '.' + QUOTENAME(CONSTRAINT_NAME)), 'IsPrimaryKey') = 1
            AND TABLE_NAME = '{0}' 
            AND TABLE_SCHEMA = 'dbo'", tableName)

        Return ElvaRo.Conversion.StringFromObject(globals.Database.ExecuteScalar(sqlText))
    End Function

    ''' <summary>
    ''' Loads one payment by reference number from the table named in the "{prefix}_ImportTableName"
    ''' setting. Nothing is returned when the setting is blank, when the table does not exist, when
    ''' no row matches, or when the query throws; a thrown query is logged before returning. The
    ''' matched DTO is stamped with the prefix and the table name, so later calls such as
    ''' UpdatePaymentDTO and ReferenceNumberFilter know which table and settings to use.
    ''' </summary>
    Public Shared Function GetPaymentByDaoPrefixAndReferenceNumber(ByVal globals As cGlobal, ByVal daoPrefix As String, ByVal referenceNumber As String) As PaymentDTO
        Dim result As PaymentDTO = Nothing

        Dim tableName As String = GetServiceSetting(globals, $"{daoPrefix}_ImportTableName")
        Dim sql As String = Nothing
        If Not String.IsNullOrWhiteSpace(tableName) AndAlso TableExists(globals, tableName) Then
            Try
                Dim primaryKeyColName As String = GetTablePrimaryKeyName(globals, tableName)
                ' Aliasing the real key column as [PaymentID] lets the mapper fill
                ' PaymentDTO.PaymentID whatever the key column is called. The filter needs a
                ' ReferenceNumber column on the table. The collection receive tables keep that
                ' value in chk_rte_num, so for them the query throws and the catch below returns
                ' Nothing. The reference number is sent as a parameter rather than spliced into
                ' the text.
                sql = $"select {primaryKeyColName} as [PaymentID], * from {tableName} where ReferenceNumber = @ReferenceNumber"
                ' Only the first matching row is kept. When several rows share a reference number,
                ' the one returned depends on the database's row order, since the query has no
                ' ORDER BY.
                Dim paymentDT = globals.Database.ExecuteQueryOfEnumerable(Of PaymentDTO)(
                    sql,
                    New With {.ReferenceNumber = referenceNumber}
                ).FirstOrDefault

                If paymentDT IsNot Nothing Then
                    paymentDT.DAOPrefix = daoPrefix
                    paymentDT.Source = tableName
                    result = paymentDT
                End If
            Catch ex As Exception
                globals.WriteToServiceLog($"Unable to load from table {tableName}.", "Payment Service", ex.ToString)
            End Try
        End If

        Return result
    End Function

    ''' <summary>
    ''' Builds the pending list across prefixes 1 to daoCount. Each prefix names one import table.
    ''' The four collection receive tables use fixed SELECTs that alias their snake_case columns to
    ''' PaymentDTO property names and fill missing fields with literals. Any other table is read
    ''' with SELECT * and mapped by whatever column names match. A failure on one table is logged,
    ''' and the loop goes on to the next prefix.
    ''' </summary>
    Public Shared Function GetPaymentsToProcess(ByVal globals As cGlobal) As List(Of PaymentDTO)

        'build the list of payment records to import. 4 known tables at the time of writing: selroVioPayment, cvCollection_Recv, cvCollection_Recv_CJ, and cvCollection_Recv_PP
        'some agencies (based on service setting) will have a t_efiling table as well.

        Dim rval As New List(Of PaymentDTO)
        ' The loop below runs 1 To numberOfDaos, so a daoCount of zero or less gives an empty list
        ' without touching any table.
        Dim numberOfDaos As Integer = ElvaRo.Conversion.CIntFromString(
            GetServiceSetting(globals, "daoCount")
        )

        For daoIndex = 1 To numberOfDaos
            ' The prefix is just the loop index as text, so the settings read for the first table
            ' are named "1_ImportTableName", "1_PaymentTypeID", "1_AgencyID" and so on.
            Dim daoPrefix As String = daoIndex.ToString
            Dim daoTableName As String = GetServiceSetting(globals, $"{daoPrefix}_ImportTableName")
            ' "PaymentID" matches the alias that all four fixed collection queries give their key
            ' column. Only the generic Else branch replaces it with the table's real primary key
            ' name, because SELECT * returns the key under its own name.
            Dim primaryKeyColumnName = "PaymentID"
            Dim sql As String = Nothing
            If Not String.IsNullOrWhiteSpace(daoTableName) AndAlso TableExists(globals, daoTableName) Then
                Try
                    ' The table name from the setting is matched ignoring case, so
                    ' "cvcollection_recv" in the setting still picks this fixed query.
                    If String.Equals(daoTableName, "cvCollection_Recv", StringComparison.CurrentCultureIgnoreCase) Then
                        ' A row is pending when its TransactionID is NULL or 0. Columns the table
                        ' lacks are filled with literals ('' for text, 0 for numbers, and the
                        ' literal 8 for PaymentTypeID). TotalPayment adds the collection fee to
                        ' the amount, so tot_amt 100 and col_fee 15 give PaymentAmount 100 and
                        ' TotalPayment 115.
                        sql = "select cvcollection_RecvID PaymentID,case_number CaseNumber,'' CitationNumber, trans_date PaymentDate,payee_name DefendantName,tot_amt PaymentAmount,chk_rte_num ReferenceNumber,payee_name PayerName,'' PayerAddress1,'' PayerAddress2,'' PayerCity,'' PayerState,'' PayerZip,'' FileName,ins_dttm ImportDate,ins_by ImportByUserID,8 PaymentTypeID,case_id CaseID,TransactionID,ins_dttm CreateDate,'' ProcessErrors,0 SchoolElected,cubs_number CollectionAgencyNumber,tot_amt+col_fee TotalPayment,0 InterestAmount,0 FilingFee,col_fee CollectionFee,0 PaymentPlanID from cvCollection_Recv WITH(NOLOCK) Where ISNULL(TransactionID,0) = 0"
                        ' When the table has its own PaymentTypeId column, the literal is swapped
                        ' for the column so the stored type is read instead. The swap depends on
                        ' the exact text "8 PaymentTypeID" appearing in the query string above, so
                        ' the two must be edited together.
                        If globals.TableNameColumnNameExists("cvCollection_Recv", "PaymentTypeId") Then sql = sql.Replace("8 PaymentTypeID", "PaymentTypeID")
                    ElseIf String.Equals(daoTableName, "cvcollection_Recv_cj", StringComparison.CurrentCultureIgnoreCase) Then
                        ' The judgment table differs from the others. PaymentAmount is read from
                        ' clerk_pmt, TotalPayment is tot_amt with no fee added, and interest,
                        ' filing fee and clerk payment are read as separate columns. CaseID and
                        ' CollectionAgencyNumber each appear twice in the select list. Both copies
                        ' come from the same source column, so whichever one the reader returns by
                        ' name holds the same value.
                        sql = "select cvcollection_Recv_CJID PaymentID, case_id CaseID, case_number CaseNumber,'' CitationNumber, cubs_number CollectionAgencyNumber,trans_date PaymentDate,payee_name DefendantName,clerk_pmt PaymentAmount,chk_rte_num ReferenceNumber,payee_name PayerName,'' PayerAddress1,'' PayerAddress2,'' PayerCity,'' PayerState,'' PayerZip,'' FileName,ins_dttm ImportDate,ins_by ImportByUserID,8 PaymentTypeID,case_id CaseID,TransactionID,ins_dttm CreateDate,'' ProcessErrors,0 SchoolElected,cubs_number CollectionAgencyNumber,tot_amt TotalPayment,int_amt InterestAmount,filing_fee FilingFee,col_fee CollectionFee,clerk_pmt ClerkPayment,0 PaymentPlanID from cvCollection_Recv_CJ WITH(NOLOCK) Where ISNULL(TransactionID,0) = 0"
                        If globals.TableNameColumnNameExists("cvcollection_Recv_cj", "PaymentTypeId") Then sql = sql.Replace("8 PaymentTypeID", "PaymentTypeID")
                    ElseIf String.Equals(daoTableName, "cvcollection_Recv_pp", StringComparison.CurrentCultureIgnoreCase) Then
                        ' Same column mapping as cvCollection_Recv, applied to the _pp table.
                        sql = "select cvcollection_Recv_ppID PaymentID,case_number CaseNumber,'' CitationNumber, trans_date PaymentDate,payee_name DefendantName,tot_amt PaymentAmount,chk_rte_num ReferenceNumber,payee_name PayerName,'' PayerAddress1,'' PayerAddress2,'' PayerCity,'' PayerState,'' PayerZip,'' FileName,ins_dttm ImportDate,ins_by ImportByUserID,8 PaymentTypeID,case_id CaseID,TransactionID,ins_dttm CreateDate,'' ProcessErrors,0 SchoolElected,cubs_number CollectionAgencyNumber,tot_amt+col_fee TotalPayment,0 InterestAmount,0 FilingFee,col_fee CollectionFee,0 PaymentPlanID from cvCollection_Recv_pp WITH(NOLOCK) Where ISNULL(TransactionID,0) = 0"
                        If globals.TableNameColumnNameExists("cvcollection_Recv_pp", "PaymentTypeId") Then sql = sql.Replace("8 PaymentTypeID", "PaymentTypeID")
                    ElseIf String.Equals(daoTableName, "cvcollection_Recv_PPCIV", StringComparison.CurrentCultureIgnoreCase) Then
                        ' Same as the _pp mapping, except that PaymentPlanID comes from
                        ' paymentplan_id instead of the literal 0. GetPaymentPlanForPayment can
                        ' then try that plan before falling back to the case's other plans.
                        sql = "select cvcollection_Recv_PPCIVID PaymentID,case_number CaseNumber,'' CitationNumber, trans_date PaymentDate,payee_name DefendantName,tot_amt PaymentAmount,chk_rte_num ReferenceNumber,payee_name PayerName,'' PayerAddress1,'' PayerAddress2,'' PayerCity,'' PayerState,'' PayerZip,'' FileName,ins_dttm ImportDate,ins_by ImportByUserID,8 PaymentTypeID,case_id CaseID,TransactionID,ins_dttm CreateDate,'' ProcessErrors,0 SchoolElected,cubs_number CollectionAgencyNumber,tot_amt+col_fee TotalPayment,0 InterestAmount,0 FilingFee,col_fee CollectionFee,paymentplan_id PaymentPlanID from cvCollection_Recv_ppciv WITH(NOLOCK) Where ISNULL(TransactionID,0) = 0"
                        If globals.TableNameColumnNameExists("cvcollection_Recv_PPCIV", "PaymentTypeId") Then sql = sql.Replace("8 PaymentTypeID", "PaymentTypeID")
                    Else
                        ' Generic import tables keep their own key column name. It is looked up so
                        ' the reader loop can read the id from that column.
                        primaryKeyColumnName = GetTablePrimaryKeyName(globals, daoTableName)
                        ' The generic filter is TransactionID = 0 with no ISNULL. A row whose
                        ' TransactionID is NULL is therefore not selected from these tables,
                        ' unlike the collection tables above.
                        sql = $"select * from {daoTableName} where TransactionID = 0"
                    End If

                    ' The Using block closes the reader even when reading or mapping throws. The
                    ' rows already added to rval before such a failure stay in the list.
                    Using dr As DbDataReader = globals.Database.GetDataReader(
                        sql
                    )
                        While dr.Read
                            Dim paymentID = ElvaRo.Conversion.CIntFromObj(dr($"{primaryKeyColumnName}"))

                            ' A row is added only once per table and key. If two prefixes name the
                            ' same table, that table is read twice, and the second pass adds
                            ' nothing. Example: prefixes 1 and 2 both naming selroVioPayment give
                            ' each of its rows once, stamped with prefix 1.
                            If Not rval.Any(Function(x) x.Source = daoTableName AndAlso x.PaymentID = paymentID) Then
                                Dim pDT = GetPaymentDTOFromDataReader(dr, globals)
                                ' Prefix, source and id are set after mapping. This overrides
                                ' whatever GetPaymentDTOFromDataReader found, so generic tables
                                ' whose key is not named PaymentID still get a correct PaymentID.
                                pDT.DAOPrefix = daoPrefix
                                pDT.Source = daoTableName
                                pDT.PaymentID = paymentID
                                rval.Add(pDT)
                            End If
                        End While
                    End Using

                Catch ex As Exception
                    ' The failing table is skipped and the loop continues with the next prefix, so
                    ' one missing column or bad table name does not empty the whole batch.
                    globals.WriteToServiceLog($"Unable to load from table {daoTableName}.", "Payment Service", ex.ToString)
                End Try
            End If
        Next

        Return rval
    End Function

    ''' <summary>The WHERE and ORDER BY that pick the newest row of the payment's source with its reference number; the collection receive tables name those columns chk_rte_num and ins_dttm.</summary>
    Private Shared Function ReferenceNumberFilter(ByVal payment As PaymentDTO) As String
        ' A Nothing Source is treated as empty text and falls to the generic column names. The
        ' prefix test covers all four collection tables, because each of their names starts with
        ' cvCollection_Recv.
        Dim isCollectionSource As Boolean = If(payment.Source, "").StartsWith("cvCollection_Recv", StringComparison.CurrentCultureIgnoreCase)
        Dim referenceColumn As String = If(isCollectionSource, "chk_rte_num", "ReferenceNumber")
        Dim createDateColumn As String = If(isCollectionSource, "ins_dttm", "CreateDate")
        ' Single quotes in the reference number are doubled so the value stays one SQL literal;
        ' O'Neil becomes 'O''Neil'. Sorting by the create date descending lets the callers' TOP 1
        ' pick the newest row with that reference.
        Return $"WHERE {referenceColumn} = '{If(payment.ReferenceNumber, "").Replace("'", "''")}' ORDER BY {createDateColumn} DESC"
    End Function

    ''' <summary>
    ''' Returns the primary key of the newest row in payment.Source whose reference column matches.
    ''' The key column name comes from GetTablePrimaryKeyName, and the WHERE and ORDER BY come from
    ''' ReferenceNumberFilter. If the scalar comes back as Nothing, Convert.ToInt32 yields 0, which
    ''' ImportAndProcessPaymentData treats as nothing imported.
    ''' </summary>
    Public Shared Function GetPaymentIdForPaymentRecordByReferenceNumber(ByVal globals As cGlobal, ByVal payment As PaymentDTO) As Integer
        Dim daoPrefix As String = payment.DAOPrefix
        Dim result As Integer = 0

        Dim sql As String
        Dim primaryKeyName As String = GetTablePrimaryKeyName(globals, payment.Source)
        sql = $"SELECT TOP 1 {primaryKeyName} FROM {payment.Source} {ReferenceNumberFilter(payment)}"
        result = Convert.ToInt32(
            globals.Database.ExecuteScalar(
                sql
            )
        )
        Return result
    End Function

    ''' <summary>
    ''' Reads TransactionID from the newest row with the same reference, using the same filter as
    ''' the key lookup. After processing, ImportAndProcessPaymentData uses it to check whether a
    ''' positive transaction id was written back to the source row.
    ''' </summary>
    Public Shared Function GetTransactionIdForPaymentRecordByReferenceNumber(ByVal globals As cGlobal, ByVal payment As PaymentDTO) As Integer
        Dim result As Integer = 0

        Dim sql = $"SELECT TOP 1 TransactionID FROM {payment.Source} {ReferenceNumberFilter(payment)}"
        result = Convert.ToInt32(
            globals.Database.ExecuteScalar(
             sql
            )
        )
        Return result
    End Function

    ''' <summary>
    ''' Fills Source from the "{prefix}_ImportTableName" setting only when a prefix is given and
    ''' Source is blank. It then inserts the row, or finds an existing match, through
    ''' ImportPaymentData, and reads back the newest row's key by reference number.
    ''' ImportPaymentData returns True even when it skips the insert as a duplicate, so the id
    ''' returned can belong to a row that already existed. The result is 0 when ImportPaymentData
    ''' returns False.
    ''' </summary>
    Public Shared Function ImportPaymentAndGetId(ByVal globals As cGlobal, ByVal payment As PaymentDTO) As Integer
        Dim result As Integer = 0
        If Not String.IsNullOrWhiteSpace(payment.DAOPrefix) AndAlso String.IsNullOrWhiteSpace(payment.Source) Then
            payment.Source = GetServiceSetting(globals, $"{payment.DAOPrefix}_ImportTableName")
        End If
        If ImportPaymentData(globals, payment, True) Then
            result = GetPaymentIdForPaymentRecordByReferenceNumber(globals, payment)
        End If

        Return result
    End Function

    ''' <summary>
    ''' Single-payment path: import the row, process it, then confirm by reading the TransactionID
    ''' back from the table. An id of 0 from the import means nothing is processed and nothing is
    ''' thrown. After processing, a TransactionID that is not positive raises an exception. That
    ''' covers -1, which ProcessPaymentRecord writes when no case is found.
    ''' </summary>
    Public Shared Sub ImportAndProcessPaymentData(ByVal globals As cGlobal, ByVal payment As PaymentDTO)
        Dim paymentID As Integer = ImportPaymentAndGetId(globals, payment)
        If paymentID > 0 Then
            ' PaymentID must be set before ProcessPaymentRecord, because UpdatePaymentDTO finds
            ' the row to write back by this id.
            payment.PaymentID = paymentID
            ProcessPaymentRecord(globals, payment)
            Dim transactionID As Integer = GetTransactionIdForPaymentRecordByReferenceNumber(globals, payment)
            If transactionID > 0 Then
                payment.TransactionID = transactionID
            Else
                Throw New Exception($"Error processing payment. ReferenceNumber: {payment.ReferenceNumber}, Source: {payment.Source}, PaymentID: {payment.PaymentID}")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Resolves the payment type first, then builds a table-specific INSERT. Each branch first
    ''' counts rows that already match and inserts only when the count is zero, so calling it twice
    ''' for the same payment leaves one row. Every branch that reaches its insert step returns True
    ''' whether or not it inserted. False comes back only from the generic branch, when the prefix
    ''' setting turns Source into a collection table name.
    ''' </summary>
    Public Shared Function ImportPaymentData(ByVal globals As cGlobal, ByVal payment As PaymentDTO, ByVal newRecord As Boolean) As Boolean
        Dim daoPrefix As String = payment.DAOPrefix
        Dim paymentTypeId As Integer = payment.PaymentTypeID
        ' Payment type precedence is the DTO value, then "{prefix}_PaymentTypeID", then the global
        ' "PaymentTypeID" setting. Example: DTO value 0 and "2_PaymentTypeID" set to "5" gives 5.
        ' The resolved value is written back to the DTO, so later steps see it.
        If paymentTypeId <= 0 Then
            paymentTypeId = ElvaRo.Conversion.CIntFromObj(GetServiceSetting(globals, $"{daoPrefix}_PaymentTypeID"))
            If paymentTypeId <= 0 Then
                paymentTypeId = ElvaRo.Conversion.CIntFromObj(GetServiceSetting(globals, "PaymentTypeID"))
            End If
            payment.PaymentTypeID = paymentTypeId
        End If
        Dim sql As String
        ' String.Equals with a Nothing Source returns False, so a payment with no source falls
        ' through to the generic Else branch.
        If String.Equals(payment.Source, "cvCollection_Recv", StringComparison.CurrentCultureIgnoreCase) Then
            ' The PaymentTypeId column is optional on this table. The same flag guards both the
            ' column name and its value, so the two lists stay the same length.
            Dim hasPaymentTypeColumn As Boolean = globals.TableNameColumnNameExists("cvCollection_Recv", "PaymentTypeId")
            sql = "INSERT INTO " + payment.Source
            sql += " (case_id"
            sql += ",case_number"
            sql += ",cubs_number"
            sql += ",trans_date"
            sql += ",tot_amt"
            sql += ",col_fee"
            sql += ",payee_name"
            sql += ",chk_rte_num"
            sql += ",ins_by"
            sql += ",ins_prg"
            sql += ",ins_dttm"
            sql += ",upd_by"
            sql += ",upd_prg"
            sql += ",upd_dttm"
            If hasPaymentTypeColumn Then sql += ",PaymentTypeId"
            sql += ",TransactionID)"
            sql += " VALUES "
            ' The case id is quoted as text, leaving SQL Server to convert it for case_id. Text
            ' values below have their single quotes doubled. CaseNumber, PayerName and
            ' ReferenceNumber call Replace directly, so none of them may be Nothing.
            sql &= "('" & payment.CaseID & "'"
            sql += ",'" + payment.CaseNumber.Replace("'", "''") + "'"
            sql &= "," & payment.CollectionAgencyNumber
            ' An unset Date equals Date.MinValue, which is what "= Nothing" tests here. Such a
            ' payment stores NULL in trans_date instead of the minimum date.
            If payment.PaymentDate = Nothing Then
                sql += ",NULL "
            Else
                ' The 12-hour format with AM/PM keeps minutes and drops seconds. The duplicate
                ' check below uses the same format, so the two comparisons agree at minute
                ' precision.
                sql += ",'" + payment.PaymentDate.ToString("MM/dd/yyyy hh:mm tt") + "'"
            End If
            sql &= "," & payment.PaymentAmount
            sql &= "," & payment.CollectionFee
            sql += ",'" + payment.PayerName.Replace("'", "''") + "'"
            sql += ",'" + payment.ReferenceNumber.Replace("'", "''") + "'"
            sql &= "," & payment.ImportByUserID
            ' The insert and update program columns are tagged with this table's label, and both
            ' timestamps use the server's GetDate() rather than the payment date.
            sql += ",'collrecv'"
            sql += ",GetDate()"
            sql &= "," & payment.ImportByUserID
            sql += ",'collrecv'"
            sql += ",GetDate()"
            If hasPaymentTypeColumn Then sql &= "," & paymentTypeId
            sql &= "," & payment.TransactionID & ")"

            ' A payment counts as already imported when case number, agency number, trans_date and
            ' tot_amt all match. The reference number is not part of this check.
            Dim countSql = $"SELECT COUNT(*) FROM cvCollection_Recv WITH(NOLOCK) WHERE [case_number]='{payment.CaseNumber.Replace("'", "''")}' AND [cubs_number]='{payment.CollectionAgencyNumber}' AND [trans_date]='{payment.PaymentDate.ToString("MM/dd/yyyy hh:mm tt")}' AND tot_amt={payment.PaymentAmount}"
            Dim paymentExists As Integer = Convert.ToInt32(
                globals.Database.ExecuteScalar(
                    countSql
                )
            )
            ' When a match exists, the insert is skipped but True is still returned. The caller
            ' then looks up the existing row's key by reference number.
            If paymentExists > 0 Then
                'doing nothing with this statement because we're just trying to import the table.
            Else
                globals.Database.ExecuteNonQuery(sql)
            End If
            Return True
        ElseIf String.Equals(payment.Source, "cvCollection_Recv_CJ", StringComparison.CurrentCultureIgnoreCase) Then
            ' The judgment insert stores TotalPayment in tot_amt, along with interest, filing fee,
            ' clerk payment and collection fee as separate columns. This mirrors the read query,
            ' which takes PaymentAmount from clerk_pmt and TotalPayment from tot_amt.
            Dim hasPaymentTypeColumn As Boolean = globals.TableNameColumnNameExists("cvCollection_Recv_CJ", "PaymentTypeId")
            sql = "INSERT INTO " + payment.Source
            sql += " (case_id"
            sql += ",case_number"
            sql += ",cubs_number"
            sql += ",trans_date"
            sql += ",tot_amt"
            sql += ",int_amt"
            sql += ",filing_fee"
            sql += ",clerk_pmt"
            sql += ",col_fee"
            sql += ",payee_name"
            sql += ",chk_rte_num"
            sql += ",ins_by"
            sql += ",ins_prg"
            sql += ",ins_dttm"
            sql += ",upd_by"
            sql += ",upd_prg"
            sql += ",upd_dttm"
            If hasPaymentTypeColumn Then sql += ",PaymentTypeId"
            sql += ",TransactionID)"
            sql += " VALUES "
            sql &= "('" & payment.CaseID & "'"
            sql += ",'" + payment.CaseNumber.Replace("'", "''") + "'"
            sql &= "," & payment.CollectionAgencyNumber
            If payment.PaymentDate = Nothing Then
                sql += ",NULL "
            Else
                sql += ",'" + payment.PaymentDate.ToString("MM/dd/yyyy hh:mm tt") + "'"
            End If
            sql &= "," & payment.TotalPayment
            sql &= "," & payment.InterestAmount
            sql &= "," & payment.FilingFee
            sql &= "," & payment.ClerkPayment
            sql &= "," & payment.CollectionFee
            sql += ",'" + payment.PayerName.Replace("'", "''") + "'"
            sql += ",'" + payment.ReferenceNumber.Replace("'", "''") + "'"
            sql &= "," & payment.ImportByUserID
            ' The judgment table gets its own program tag, 'collrecvcj', in both the insert and
            ' update program columns.
            sql += ",'collrecvcj'"
            sql += ",GetDate()"
            sql &= "," & payment.ImportByUserID
            sql += ",'collrecvcj'"
            sql += ",GetDate()"
            If hasPaymentTypeColumn Then sql &= "," & paymentTypeId
            sql &= "," & payment.TransactionID & ")"


            ' For this table the duplicate check compares tot_amt to TotalPayment, matching the
            ' value the insert writes into that column.
            Dim countSql = $"SELECT COUNT(*) FROM cvCollection_Recv_CJ WITH(NOLOCK) WHERE [case_number]='{payment.CaseNumber.Replace("'", "''")}' AND [cubs_number]='{payment.CollectionAgencyNumber}' AND [trans_date]='{payment.PaymentDate.ToString("MM/dd/yyyy hh:mm tt")}' AND tot_amt={payment.TotalPayment}"
            Dim paymentExists As Integer = Convert.ToInt32(
                globals.Database.ExecuteScalar(
                    countSql
                )
            )
            If paymentExists > 0 Then
                'doing nothing with this statement because we're just trying to import the table.
            Else
                globals.Database.ExecuteNonQuery(sql)
            End If
            Return True
        ElseIf String.Equals(payment.Source, "cvCollection_Recv_PP", StringComparison.CurrentCultureIgnoreCase) Then
            ' Same columns and duplicate rule as cvCollection_Recv, tagged 'collrecvpp'.
            Dim hasPaymentTypeColumn As Boolean = globals.TableNameColumnNameExists("cvCollection_Recv_PP", "PaymentTypeId")
            sql = "INSERT INTO " + payment.Source
            sql += " (case_id"
            sql += ",case_number"
            sql += ",cubs_number"
            sql += ",trans_date"
            sql += ",tot_amt"
            sql += ",col_fee"
            sql += ",payee_name"
            sql += ",chk_rte_num"
            sql += ",ins_by"
            sql += ",ins_prg"
            sql += ",ins_dttm"
            sql += ",upd_by"
            sql += ",upd_prg"
            sql += ",upd_dttm"
            If hasPaymentTypeColumn Then sql += ",PaymentTypeId"
            sql += ",TransactionID)"
            sql += " VALUES "
            sql &= "('" & payment.CaseID & "'"
            sql += ",'" + payment.CaseNumber.Replace("'", "''") + "'"
            sql &= "," & payment.CollectionAgencyNumber
            If payment.PaymentDate = Nothing Then
                sql += ",NULL "
            Else
                sql += ",'" + payment.PaymentDate.ToString("MM/dd/yyyy hh:mm tt") + "'"
            End If
            sql &= "," & payment.PaymentAmount
            sql &= "," & payment.CollectionFee
            sql += ",'" + payment.PayerName.Replace("'", "''") + "'"
            sql += ",'" + payment.ReferenceNumber.Replace("'", "''") + "'"
            sql &= "," & payment.ImportByUserID
            sql += ",'collrecvpp'"
            sql += ",GetDate()"
            sql &= "," & payment.ImportByUserID
            sql += ",'collrecvpp'"
            sql += ",GetDate()"
            If hasPaymentTypeColumn Then sql &= "," & paymentTypeId
            sql &= "," & payment.TransactionID & ")"


            Dim countSql = $"SELECT COUNT(*) FROM cvCollection_Recv_PP WITH(NOLOCK) WHERE [case_number]='{payment.CaseNumber.Replace("'", "''")}' AND [cubs_number]='{payment.CollectionAgencyNumber}' AND [trans_date]='{payment.PaymentDate.ToString("MM/dd/yyyy hh:mm tt")}' AND tot_amt={payment.PaymentAmount}"
            Dim paymentExists As Integer = Convert.ToInt32(
                globals.Database.ExecuteScalar(
                    countSql
                )
            )
            If paymentExists > 0 Then
                'doing nothing with this statement because we're just trying to import the table.
            Else
                globals.Database.ExecuteNonQuery(sql)
            End If
            Return True
        ElseIf String.Equals(payment.Source, "cvCollection_Recv_PPCIV", StringComparison.CurrentCultureIgnoreCase) Then
            ' Same as the _pp insert, plus paymentplan_id. It reuses the 'collrecvpp' program tag.
            Dim hasPaymentTypeColumn As Boolean = globals.TableNameColumnNameExists("cvCollection_Recv_PPCIV", "PaymentTypeId")
            sql = "INSERT INTO " + payment.Source
            sql += " (case_id"
            sql += ",case_number"
            sql += ",cubs_number"
            sql += ",trans_date"
            sql += ",tot_amt"
            sql += ",col_fee"
            sql += ",payee_name"
            sql += ",chk_rte_num"
            sql += ",ins_by"
            sql += ",ins_prg"
            sql += ",ins_dttm"
            sql += ",upd_by"
            sql += ",upd_prg"
            sql += ",upd_dttm"
            ' paymentplan_id sits before the optional PaymentTypeId and before TransactionID here,
            ' and its value is appended at the same position below, so column order and value
            ' order match.
            sql += ",paymentplan_id"
            If hasPaymentTypeColumn Then sql += ",PaymentTypeId"
            sql += ",TransactionID)"
            sql += " VALUES "
            sql &= "('" & payment.CaseID & "'"
            sql += ",'" + payment.CaseNumber.Replace("'", "''") + "'"
            sql &= "," & payment.CollectionAgencyNumber
            If payment.PaymentDate = Nothing Then
                sql += ",NULL "
            Else
                sql += ",'" + payment.PaymentDate.ToString("MM/dd/yyyy hh:mm tt") + "'"
            End If
            sql &= "," & payment.PaymentAmount
            sql &= "," & payment.CollectionFee
            sql += ",'" + payment.PayerName.Replace("'", "''") + "'"
            sql += ",'" + payment.ReferenceNumber.Replace("'", "''") + "'"
            sql &= "," & payment.ImportByUserID
            sql += ",'collrecvpp'"
            sql += ",GetDate()"
            sql &= "," & payment.ImportByUserID
            sql += ",'collrecvpp'"
            sql += ",GetDate()"
            sql &= "," & payment.PaymentPlanID
            If hasPaymentTypeColumn Then sql &= "," & paymentTypeId
            sql &= "," & payment.TransactionID & ")"


            Dim countSql = $"SELECT COUNT(*) FROM cvCollection_Recv_PPCIV WITH(NOLOCK) WHERE [case_number]='{payment.CaseNumber.Replace("'", "''")}' AND [cubs_number]='{payment.CollectionAgencyNumber}' AND [trans_date]='{payment.PaymentDate.ToString("MM/dd/yyyy hh:mm tt")}' AND tot_amt={payment.PaymentAmount}"
            Dim paymentExists As Integer = Convert.ToInt32(
                globals.Database.ExecuteScalar(
                    countSql
                )
            )
            If paymentExists > 0 Then
                'doing nothing with this statement because we're just trying to import the table.
            Else
                globals.Database.ExecuteNonQuery(sql)
            End If
            Return True
        Else
            ' A blank Source defaults to selroVioPayment. The prefix setting read next overrides
            ' both that default and any Source the caller passed in.
            If String.IsNullOrWhiteSpace(payment.Source) Then
                payment.Source = "selroVioPayment" 'legacy code 
            End If

            ' When "{prefix}_ImportTableName" is set, it always wins over payment.Source. A caller
            ' that sets Source but also passes a prefix therefore writes to the configured table.
            Dim tableName As String = GetServiceSetting(globals, $"{daoPrefix}_ImportTableName")
            If Not String.IsNullOrWhiteSpace(tableName) Then payment.Source = tableName

            'Guard condition for legacy source code
            If Not {"cvCollection_Recv", "cvCollection_Recv_CJ", "cvCollection_Recv_PP", "cvCollection_Recv_PPCIV"}.Contains(payment.Source, StringComparer.CurrentCultureIgnoreCase) Then
                ' Optional request and response columns are probed once. Each flag guards both its
                ' column name and its value, so the INSERT lists stay aligned.
                Dim tprcHasRequestIdColumn As Boolean = globals.TableNameColumnNameExists(payment.Source, "RequestID")
                Dim tprcHasPendingPaymentRequestColumn As Boolean = globals.TableNameColumnNameExists(payment.Source, "PendingPaymentRequest")
                Dim tprcHasPendingPaymentResponseColumn As Boolean = globals.TableNameColumnNameExists(payment.Source, "PendingPaymentResponse")
                Dim tprcHasPaymentConfirmRequestColumn As Boolean = globals.TableNameColumnNameExists(payment.Source, "PaymentConfirmationRequest")
                Dim tprcHasPaymentConfirmResponseColumn As Boolean = globals.TableNameColumnNameExists(payment.Source, "PaymentConfirmationResponse")
                Dim tprcHasPaymentStatusColumn As Boolean = globals.TableNameColumnNameExists(payment.Source, "PaymentStatus")
                'Otherwise, assume everything else is [Schema].[Table]
                'Walk every field and all ok if present
                'Prepare Insert string
                sql = "INSERT INTO " + payment.Source
                ' These columns, through CaseID, are written to every generic table without
                ' checking, so each generic import table must have all of them.
                sql += " (CaseNumber"
                sql += ",CitationNumber"
                sql += ",PaymentDate"
                sql += ",DefendantName"
                sql += ",PaymentAmount"
                sql += ",ReferenceNumber"
                sql += ",PayerName"
                sql += ",PayerAddress1"
                sql += ",PayerAddress2"
                sql += ",PayerCity"
                sql += ",PayerState"
                sql += ",PayerZip"
                sql += ",FileName"
                sql += ",ImportDate"
                sql += ",ImportByUserID"
                sql += ",PaymentTypeID"
                sql += ",CaseID"
                ' Each optional column is probed here for the name list and probed again below for
                ' the value list. Both lists use the same checks in the same order, which keeps
                ' the counts equal.
                If globals.TableNameColumnNameExists(payment.Source, "SchoolElected") Then sql += ",SchoolElected"
                If globals.TableNameColumnNameExists(payment.Source, "ConvenienceFee") Then sql += ",ConvenienceFee"
                If globals.TableNameColumnNameExists(payment.Source, "PaymentPlanID") Then sql += ",PaymentPlanID"
                If globals.TableNameColumnNameExists(payment.Source, "EmailAddress") Then sql += ",EmailAddress"
                If globals.TableNameColumnNameExists(payment.Source, "HomePhoneNumber") Then sql += ",HomePhoneNumber"
                If globals.TableNameColumnNameExists(payment.Source, "MobilePhoneNumber") Then sql += ",MobilePhoneNumber"
                If globals.TableNameColumnNameExists(payment.Source, "NotificationID") Then sql += ",NotificationID"
                sql += ",TransactionID"

                If tprcHasRequestIdColumn Then sql += ",RequestID"
                If tprcHasPendingPaymentRequestColumn Then sql += ",PendingPaymentRequest"
                If tprcHasPendingPaymentResponseColumn Then sql += ",PendingPaymentResponse"
                If tprcHasPaymentConfirmRequestColumn Then sql += ",PaymentConfirmationRequest"
                If tprcHasPaymentConfirmResponseColumn Then sql += ",PaymentConfirmationResponse"
                If tprcHasPaymentStatusColumn Then sql += ",PaymentStatus"

                sql += ")"
                sql += " VALUES "
                ' The fixed text fields call Replace directly, so each must be non-Nothing. The
                ' optional text fields further down use ?., and a Nothing value there becomes ''
                ' because concatenating Nothing adds no text.
                sql += "('" + payment.CaseNumber.Replace("'", "''") + "'"
                sql += ",'" + payment.CitationNumber.Replace("'", "''") + "'"
                If payment.PaymentDate = Nothing Then
                    sql += ",NULL "
                Else
                    sql += ",'" + payment.PaymentDate.ToString("MM/dd/yyyy hh:mm tt") + "'"
                End If
                sql += ",'" + payment.DefendantName.Replace("'", "''") + "'"
                sql &= "," & payment.PaymentAmount
                sql += ",'" + payment.ReferenceNumber.Replace("'", "''") + "'"
                sql += ",'" + payment.PayerName.Replace("'", "''") + "'"
                sql += ",'" + payment.PayerAddress1.Replace("'", "''") + "'"
                sql += ",'" + payment.PayerAddress2.Replace("'", "''") + "'"
                sql += ",'" + payment.PayerCity.Replace("'", "''") + "'"
                sql += ",'" + payment.PayerState.Replace("'", "''") + "'"
                sql += ",'" + payment.PayerZip.Replace("'", "''") + "'"
                sql += ",'" + payment.FileName.Replace("'", "''") + "'"
                ' An unset ImportDate is replaced by the server's GETDATE(), not NULL. This
                ' differs from PaymentDate, which stores NULL.
                If payment.ImportDate = Nothing Then
                    sql += ",GETDATE() "
                Else
                    sql += ",'" + payment.ImportDate.ToString("MM/dd/yyyy hh:mm tt") + "'"
                End If

                sql &= "," & payment.ImportByUserID
                ' This writes the type resolved at the start of the method, because the resolved
                ' value was copied into payment.PaymentTypeID whenever the original was 0 or less.
                sql &= "," & payment.PaymentTypeID
                sql &= "," & payment.CaseID
                If globals.TableNameColumnNameExists(payment.Source, "SchoolElected") Then sql &= "," & payment.SchoolElected
                If globals.TableNameColumnNameExists(payment.Source, "ConvenienceFee") Then sql &= "," & payment.ConvenienceFee
                If globals.TableNameColumnNameExists(payment.Source, "PaymentPlanID") Then sql &= "," & payment.PaymentPlanID
                If globals.TableNameColumnNameExists(payment.Source, "EmailAddress") Then sql += ",'" + payment.EmailAddress?.Replace("'", "''") + "'"
                If globals.TableNameColumnNameExists(payment.Source, "HomePhoneNumber") Then sql += ",'" + payment.HomePhoneNumber?.Replace("'", "''") + "'"
                If globals.TableNameColumnNameExists(payment.Source, "MobilePhoneNumber") Then sql += ",'" + payment.MobilePhoneNumber?.Replace("'", "''") + "'"
                If globals.TableNameColumnNameExists(payment.Source, "NotificationID") Then sql &= "," & payment.NotificationID
                sql &= "," & payment.TransactionID

                ' String.Format turns a Nothing argument into empty text, so a missing request or
                ' response value is stored as ''.
                If tprcHasRequestIdColumn Then sql += String.Format(",'{0}'", payment.RequestID?.Replace("'", "''"))
                If tprcHasPendingPaymentRequestColumn Then sql += String.Format(",'{0}'", payment.PendingPaymentRequest?.Replace("'", "''"))
                If tprcHasPendingPaymentResponseColumn Then sql += String.Format(",'{0}'", payment.PendingPaymentResponse?.Replace("'", "''"))
                If tprcHasPaymentConfirmRequestColumn Then sql += String.Format(",'{0}'", payment.PaymentConfirmationRequest?.Replace("'", "''"))
                If tprcHasPaymentConfirmResponseColumn Then sql += String.Format(",'{0}'", payment.PaymentConfirmationResponse?.Replace("'", "''"))
                If tprcHasPaymentStatusColumn Then sql += String.Format(",'{0}'", payment.PaymentStatus?.Replace("'", "''"))

                sql += ")"
                ' Generic tables treat a payment as a duplicate when case number, citation number
                ' and reference number all match. Amount and date are not compared.
                Dim countSql As String = $"SELECT COUNT(*) FROM {payment.Source} WHERE [CaseNumber]='{payment.CaseNumber.Replace("'", "''")}' AND [CitationNumber]='{payment.CitationNumber.Replace("'", "''")}' AND [ReferenceNumber]='{payment.ReferenceNumber.Replace("'", "''")}'"


                Dim paymentExists As Integer = Convert.ToInt32(
                    globals.Database.ExecuteScalar(
                        countSql
                    )
                )

                If paymentExists > 0 Then
                    'doing nothing with this statement because we're just trying to import the table.
                Else
                    globals.Database.ExecuteNonQuery(sql)
                End If

                Return True
            Else
                ' Reached only when the prefix setting points this generic path at one of the four
                ' collection tables. Nothing is inserted, and ImportPaymentAndGetId then returns
                ' 0.
                Return False
            End If
        End If

    End Function
#End Region

#Region "OLD - Remove at this time"
    ''' <summary>
    ''' Reads five fixed tables directly, without using daoCount or the table settings. Rows from
    ''' these tables get a Source but no DAOPrefix. One reader variable is reused for every table,
    ''' and the Finally closes whichever reader is left at the end.
    ''' </summary>
    Public Shared Function GetPaymentsToProcess_OLD(ByVal globals As cGlobal) As List(Of PaymentDTO)

        'build the list of payment records to import. 4 known tables at the time of writing: selroVioPayment, cvCollection_Recv, cvCollection_Recv_CJ, and cvCollection_Recv_PP
        'some agencies (based on service setting) will have a t_efiling table as well.

        Dim rval As New List(Of PaymentDTO)

        Dim paymentDTO As PaymentDTO = Nothing
        Dim dr As DbDataReader = Nothing
        Dim sql As String = String.Empty
        Try

            'START: selroVioPayment
            If TableExists(globals, "selroVioPayment") Then
                Try
                    ' selroVioPayment is read with SELECT *, and its key is taken from the
                    ' selroVioPaymentID column instead of a PaymentID alias.
                    sql = "select * from selroVioPayment WITH(NOLOCK) Where TransactionID = 0"
                    dr = globals.Database.GetDataReader(
                        sql
                    )
                    While dr.Read
                        paymentDTO = GetPaymentDTOFromDataReader(dr, globals)
                        paymentDTO.Source = "selroVioPayment"
                        paymentDTO.PaymentID = ElvaRo.Conversion.CIntFromObj(dr("selroVioPaymentID"))
                        rval.Add(paymentDTO)
                    End While
                Catch ex As Exception
                    globals.WriteToServiceLog("Unable to load from table selroVioPayment.", "Payment Service", ex.ToString)
                End Try
            End If
            'END: selroVioPayment

            'START: cvCollection_Recv
            If TableExists(globals, "cvCollection_Recv") Then
                Try
                    sql = "select cvcollection_RecvID PaymentID,case_number CaseNumber,'' CitationNumber, trans_date PaymentDate,payee_name DefendantName,tot_amt PaymentAmount,chk_rte_num ReferenceNumber,payee_name PayerName,'' PayerAddress1,'' PayerAddress2,'' PayerCity,'' PayerState,'' PayerZip,'' FileName,ins_dttm ImportDate,ins_by ImportByUserID,8 PaymentTypeID,case_id CaseID,TransactionID,ins_dttm CreateDate,'' ProcessErrors,0 SchoolElected,cubs_number CollectionAgencyNumber,tot_amt+col_fee TotalPayment,0 InterestAmount,0 FilingFee,col_fee CollectionFee,0 PaymentPlanID from cvCollection_Recv WITH(NOLOCK) Where ISNULL(TransactionID,0) = 0"
                    If globals.TableNameColumnNameExists("cvCollection_Recv", "PaymentTypeId") Then sql = sql.Replace("8 PaymentTypeID", "PaymentTypeID")

                    ' The previous table's reader is closed before the variable is reassigned.
                    ' Only the last reader opened is left for the Finally to close.
                    If dr IsNot Nothing Then dr.Close()
                    dr = globals.Database.GetDataReader(
                        sql
                    )
                    While dr.Read
                        paymentDTO = GetPaymentDTOFromDataReader(dr, globals)
                        paymentDTO.Source = "cvCollection_Recv"
                        paymentDTO.PaymentID = ElvaRo.Conversion.CIntFromObj(dr("PaymentID"))
                        rval.Add(paymentDTO)
                    End While
                Catch ex As Exception
                    globals.WriteToServiceLog("Unable to load from table cvCollection_Recv.", "Payment Service", ex.ToString)
                End Try
            End If
            'END: cvCollection_Recv

            'START: cvCollection_Recv_CJ
            If TableExists(globals, "cvcollection_Recv_cj") Then
                Try
                    sql = "select cvcollection_Recv_CJID PaymentID, case_id CaseID, case_number CaseNumber,'' CitationNumber, cubs_number CollectionAgencyNumber,trans_date PaymentDate,payee_name DefendantName,clerk_pmt PaymentAmount,chk_rte_num ReferenceNumber,payee_name PayerName,'' PayerAddress1,'' PayerAddress2,'' PayerCity,'' PayerState,'' PayerZip,'' FileName,ins_dttm ImportDate,ins_by ImportByUserID,8 PaymentTypeID,case_id CaseID,TransactionID,ins_dttm CreateDate,'' ProcessErrors,0 SchoolElected,cubs_number CollectionAgencyNumber,tot_amt TotalPayment,int_amt InterestAmount,filing_fee FilingFee,col_fee CollectionFee,clerk_pmt ClerkPayment,0 PaymentPlanID from cvCollection_Recv_CJ WITH(NOLOCK) Where ISNULL(TransactionID,0) = 0"
                    If globals.TableNameColumnNameExists("cvcollection_Recv_cj", "PaymentTypeId") Then sql = sql.Replace("8 PaymentTypeID", "PaymentTypeID")

                    If dr IsNot Nothing Then dr.Close()
                    dr = globals.Database.GetDataReader(
                        sql
                    )
                    While dr.Read
                        paymentDTO = GetPaymentDTOFromDataReader(dr, globals)
                        ' This Source spelling is lower case. ImportPaymentData and
                        ' ReferenceNumberFilter compare table names ignoring case, so it still
                        ' matches their branches.
                        paymentDTO.Source = "cvcollection_Recv_cj"
                        paymentDTO.PaymentID = ElvaRo.Conversion.CIntFromObj(dr("PaymentID"))
                        rval.Add(paymentDTO)
                    End While
                Catch ex As Exception
                    globals.WriteToServiceLog("Unable to load from table cvCollection_Recv_CJ.", "Payment Service", ex.ToString)
                End Try
            End If
            'END: cvCollection_Recv_CJ

            'START: cvCollection_Recv_PP
            If TableExists(globals, "cvcollection_Recv_pp") Then
                Try
                    sql = "select cvcollection_Recv_ppID PaymentID,case_number CaseNumber,'' CitationNumber, trans_date PaymentDate,payee_name DefendantName,tot_amt PaymentAmount,chk_rte_num ReferenceNumber,payee_name PayerName,'' PayerAddress1,'' PayerAddress2,'' PayerCity,'' PayerState,'' PayerZip,'' FileName,ins_dttm ImportDate,ins_by ImportByUserID,8 PaymentTypeID,case_id CaseID,TransactionID,ins_dttm CreateDate,'' ProcessErrors,0 SchoolElected,cubs_number CollectionAgencyNumber,tot_amt+col_fee TotalPayment,0 InterestAmount,0 FilingFee,col_fee CollectionFee,0 PaymentPlanID from cvCollection_Recv_pp WITH(NOLOCK) Where ISNULL(TransactionID,0) = 0"
                    If globals.TableNameColumnNameExists("cvcollection_Recv_pp", "PaymentTypeId") Then sql = sql.Replace("8 PaymentTypeID", "PaymentTypeID")

                    If dr IsNot Nothing Then dr.Close()
                    dr = globals.Database.GetDataReader(
                        sql
                    )
                    While dr.Read
                        paymentDTO = GetPaymentDTOFromDataReader(dr, globals)
                        paymentDTO.Source = "cvcollection_Recv_pp"
                        paymentDTO.PaymentID = ElvaRo.Conversion.CIntFromObj(dr("PaymentID"))
                        rval.Add(paymentDTO)
                    End While
                Catch ex As Exception
                    globals.WriteToServiceLog("Unable to load from table cvCollection_Recv_PP.", "Payment Service", ex.ToString)
                End Try
            End If
            'END: cvCollection_Recv_PP

            'START: cvCollection_Recv_PPCIV
            If TableExists(globals, "cvcollection_Recv_PPCIV") Then
                Try
                    sql = "select cvcollection_Recv_PPCIVID PaymentID,case_number CaseNumber,'' CitationNumber, trans_date PaymentDate,payee_name DefendantName,tot_amt PaymentAmount,chk_rte_num ReferenceNumber,payee_name PayerName,'' PayerAddress1,'' PayerAddress2,'' PayerCity,'' PayerState,'' PayerZip,'' FileName,ins_dttm ImportDate,ins_by ImportByUserID,8 PaymentTypeID,case_id CaseID,TransactionID,ins_dttm CreateDate,'' ProcessErrors,0 SchoolElected,cubs_number CollectionAgencyNumber,tot_amt+col_fee TotalPayment,0 InterestAmount,0 FilingFee,col_fee CollectionFee,paymentplan_id PaymentPlanID from cvCollection_Recv_ppciv WITH(NOLOCK) Where ISNULL(TransactionID,0) = 0"
                    If globals.TableNameColumnNameExists("cvcollection_Recv_PPCIV", "PaymentTypeId") Then sql = sql.Replace("8 PaymentTypeID", "PaymentTypeID")

                    If dr IsNot Nothing Then dr.Close()
                    dr = globals.Database.GetDataReader(
                        sql
                    )
                    While dr.Read
                        paymentDTO = GetPaymentDTOFromDataReader(dr, globals)
                        paymentDTO.Source = "cvcollection_Recv_PPCIV"
                        paymentDTO.PaymentID = ElvaRo.Conversion.CIntFromObj(dr("PaymentID"))
                        rval.Add(paymentDTO)
                    End While
                Catch ex As Exception
                    globals.WriteToServiceLog("Unable to load from table cvCollection_Recv_PPCIV.", "Payment Service", ex.ToString)
                End Try
            End If
            'END: cvCollection_Recv_PPCIV

            Return rval
        Finally
            ' The Finally runs whether the method returns normally or throws, so the last reader
            ' opened is always closed and disposed.
            If dr IsNot Nothing Then
                dr.Close()
                dr.Dispose()
            End If
        End Try

    End Function
#End Region

    ''' <summary>
    ''' Looks the column up in the reader's schema table, ignoring case. The schema table is fetched
    ''' again on every call, and the mapper below calls this once per property for every row.
    ''' </summary>
    Private Shared Function ReaderColumnExists(ByVal reader As DbDataReader, ByVal columnName As String) As Boolean
        Return reader.GetSchemaTable().Rows.OfType(Of DataRow)().Any(Function(x) String.Equals(x("ColumnName").ToString(), columnName, StringComparison.CurrentCultureIgnoreCase))
    End Function

    ''' <summary>
    ''' Copies only the columns the current result set actually has, leaving every other property at
    ''' its PaymentDTO default. This is how one mapper serves both the fixed alias queries and
    ''' SELECT * on tables with differing columns. The callers overwrite DAOPrefix, Source and
    ''' PaymentID afterwards.
    ''' </summary>
    Private Shared Function GetPaymentDTOFromDataReader(ByVal reader As DbDataReader, ByVal globals As cGlobal) As PaymentDTO

        Dim rval As New PaymentDTO

        If ReaderColumnExists(reader, "PaymentID") Then rval.PaymentID = ElvaRo.Conversion.CIntFromObj(reader("PaymentID"))
        If ReaderColumnExists(reader, "CaseNumber") Then rval.CaseNumber = ElvaRo.Conversion.StringFromObject(reader("CaseNumber"))
        If ReaderColumnExists(reader, "CitationNumber") Then rval.CitationNumber = ElvaRo.Conversion.StringFromObject(reader("CitationNumber"))
        If ReaderColumnExists(reader, "PaymentDate") Then rval.PaymentDate = ElvaRo.Conversion.CDateFromObj(reader("PaymentDate"))
        If ReaderColumnExists(reader, "DefendantName") Then rval.DefendantName = ElvaRo.Conversion.StringFromObject(reader("DefendantName"))
        If ReaderColumnExists(reader, "PaymentAmount") Then rval.PaymentAmount = ElvaRo.Conversion.CDecFromObj(reader("PaymentAmount"))
        If ReaderColumnExists(reader, "ReferenceNumber") Then rval.ReferenceNumber = ElvaRo.Conversion.StringFromObject(reader("ReferenceNumber"))
        If ReaderColumnExists(reader, "PayerName") Then rval.PayerName = ElvaRo.Conversion.StringFromObject(reader("PayerName"))
        If ReaderColumnExists(reader, "PayerAddress1") Then rval.PayerAddress1 = ElvaRo.Conversion.StringFromObject(reader("PayerAddress1"))
        If ReaderColumnExists(reader, "PayerAddress2") Then rval.PayerAddress2 = ElvaRo.Conversion.StringFromObject(reader("PayerAddress2"))
        If ReaderColumnExists(reader, "PayerCity") Then rval.PayerCity = ElvaRo.Conversion.StringFromObject(reader("PayerCity"))
        If ReaderColumnExists(reader, "PayerState") Then rval.PayerState = ElvaRo.Conversion.StringFromObject(reader("PayerState"))
        If ReaderColumnExists(reader, "PayerZip") Then rval.PayerZip = ElvaRo.Conversion.StringFromObject(reader("PayerZip"))
        If ReaderColumnExists(reader, "FileName") Then rval.FileName = ElvaRo.Conversion.StringFromObject(reader("FileName"))
        If ReaderColumnExists(reader, "ImportDate") Then rval.ImportDate = ElvaRo.Conversion.CDateFromObj(reader("ImportDate"))
        If ReaderColumnExists(reader, "ImportByUserID") Then rval.ImportByUserID = ElvaRo.Conversion.CIntFromObj(reader("ImportByUserID"))
        If ReaderColumnExists(reader, "PaymentTypeID") Then rval.PaymentTypeID = ElvaRo.Conversion.CIntFromObj(reader("PaymentTypeID"))
        If ReaderColumnExists(reader, "CaseID") Then rval.CaseID = ElvaRo.Conversion.CIntFromObj(reader("CaseID"))
        If ReaderColumnExists(reader, "CreateDate") Then rval.CreateDate = ElvaRo.Conversion.CDateFromObj(reader("CreateDate"))
        If ReaderColumnExists(reader, "TransactionID") Then rval.TransactionID = ElvaRo.Conversion.CIntFromObj(reader("TransactionID"))
        If ReaderColumnExists(reader, "SchoolElected") Then rval.SchoolElected = ElvaRo.Conversion.CIntFromObj(reader("SchoolElected"))
        If ReaderColumnExists(reader, "CollectionAgencyNumber") Then rval.CollectionAgencyNumber = ElvaRo.Conversion.CIntFromObj(reader("CollectionAgencyNumber"))
        If ReaderColumnExists(reader, "FilingFee") Then rval.FilingFee = ElvaRo.Conversion.CDecFromObj(reader("FilingFee"))
        If ReaderColumnExists(reader, "CollectionFee") Then rval.CollectionFee = ElvaRo.Conversion.CDecFromObj(reader("CollectionFee"))
        If ReaderColumnExists(reader, "InterestAmount") Then rval.InterestAmount = ElvaRo.Conversion.CDecFromObj(reader("InterestAmount"))
        If ReaderColumnExists(reader, "TotalPayment") Then rval.TotalPayment = ElvaRo.Conversion.CDecFromObj(reader("TotalPayment"))
        If ReaderColumnExists(reader, "PaymentPlanID") Then rval.PaymentPlanID = ElvaRo.Conversion.CIntFromObj(reader("PaymentPlanID"))
        If ReaderColumnExists(reader, "ConvenienceFee") Then rval.ConvenienceFee = ElvaRo.Conversion.CDecFromObj(reader("ConvenienceFee"))

        Return rval

    End Function

    Private Shared Sub ProcessPaymentRecordExistingTransaction(ByVal globals As cGlobal, ByVal paymentDT As PaymentDTO, ByVal pCase As cCase, ByVal trans As cTransaction, ByVal cashierById As Integer)
    End Sub

    ''' <summary>
    ''' Posts a new transaction for one payment. School election and the filing and interest fees
    ''' are applied first, so they count toward the amounts outstanding. Then the plan is chosen,
    ''' the financial set is built, and the payment is posted and saved. After that come the
    ''' convenience fee, the receipt, the GL stamps and the TransactionID write-back, and finally
    ''' auto-disposition. Any exception is logged here instead of reaching ProcessPaymentRecord.
    ''' </summary>
    Private Shared Sub ProcessPaymentRecordNewTransaction(ByVal globals As cGlobal, ByVal paymentDT As PaymentDTO, ByVal tcase As cCase, ByVal daoPrefix As String, ByVal cashierById As Integer)
        Dim trans As cTransaction = Nothing
        Dim cmf As cMasterFinancial = Nothing
        Dim Gcase As cCase = Nothing
        Dim pay As cPayment = Nothing
        Dim transPayment As cTransactionPayment = Nothing

        Try

            ' School election applies only when the payment requests it and the case has not
            ' already elected, meaning its SchoolElection is blank. The affidavit fee is added
            ' only when the court type defines one and the SuppressSchoolElectionFee setting is
            ' not "true".
            If paymentDT.SchoolElected > 0 AndAlso tcase.SchoolElection.Trim.Length = 0 Then
                If tcase.CourtType.AffidavitFeeID > 0 AndAlso Not SuppressSchoolElectionFee(globals) Then
                    tcase.AddAffidavitFee(True)
                End If
                tcase.ElectDrivingSchool(True)

            End If

            Dim filingFeeCaseFee As cCaseFee = Nothing
            ' The filing fee amount comes from the payment and is saved as an assessed case fee,
            ' so the payment can be applied to it. It is skipped when the court type has no filing
            ' fee id.
            If paymentDT.FilingFee > 0 AndAlso tcase.CourtType.FilingFeeID > 0 Then
                filingFeeCaseFee = tcase.CaseFees.CreateNew
                filingFeeCaseFee.FeeID = tcase.CourtType.FilingFeeID
                filingFeeCaseFee.TotalFee = paymentDT.FilingFee
                filingFeeCaseFee.Assessed = True
                filingFeeCaseFee.Save()
            End If

            Dim InterestFeeCaseFee As cCaseFee = Nothing
            ' Interest works the same way as the filing fee, and needs the court type's
            ' InterestFeeID.
            If paymentDT.InterestAmount > 0 AndAlso tcase.CourtType.InterestFeeID > 0 Then
                InterestFeeCaseFee = tcase.CaseFees.CreateNew
                InterestFeeCaseFee.FeeID = tcase.CourtType.InterestFeeID
                InterestFeeCaseFee.TotalFee = paymentDT.InterestAmount
                InterestFeeCaseFee.Assessed = True
                InterestFeeCaseFee.Save()
            End If

            cmf = New cMasterFinancial(globals)
            trans = New cTransaction(globals.Database, globals)

            Dim paymentPlan As cPaymentPlan = GetPaymentPlanForPayment(paymentDT, tcase)

            ' Fees created above are moved into the chosen plan, so a plan-bound payment can pay
            ' them too.
            If paymentPlan IsNot Nothing Then
                If filingFeeCaseFee IsNot Nothing Then
                    filingFeeCaseFee.PaymentPlanID = paymentPlan.PaymentPlanID
                    filingFeeCaseFee.Save()
                    paymentPlan.CaseFees.Add(filingFeeCaseFee)
                End If
                If InterestFeeCaseFee IsNot Nothing Then
                    InterestFeeCaseFee.PaymentPlanID = paymentPlan.PaymentPlanID
                    InterestFeeCaseFee.Save()
                    paymentPlan.CaseFees.Add(InterestFeeCaseFee)
                End If

                ' When the payment exceeds the plan balance and the case owes outside the plan,
                ' assessed outstanding fees with no plan are pulled into it. Example: plan balance
                ' 50, payment 80, and a 40 non-plan fee outstanding. The 40 fee joins the plan, so
                ' the extra 30 has somewhere to apply.
                If paymentDT.PaymentAmount > paymentPlan.AmountOutstanding AndAlso tcase.NonPaymentPlanTotalAmountOutstanding > 0 Then

                    'need to include non-payment plan outstanding case fees
                    For Each casefee As cCaseFee In tcase.CaseFees

                        If (casefee.AmountOutstanding > 0) AndAlso casefee.Assessed AndAlso casefee.PaymentPlanID = 0 Then
                            casefee.PaymentPlanID = paymentPlan.PaymentPlanID
                            casefee.Save()
                            paymentPlan.CaseFees.Add(casefee)
                        End If
                    Next
                End If

                trans.PaymentPlanID = paymentPlan.PaymentPlanID
                trans.SetPaymentPlan(paymentPlan)
            End If


            ' A placeholder case with CaseID -1 is added before the real case. CreateReceipt only
            ' copies receipts to ids above 0, so the placeholder never gets a docket.
            Gcase = New cCase(globals.Database, globals)
            Gcase.CaseID = -1
            cmf.AddCase(Gcase)

            'tcase may have updated case fees...so...refresh case payment plans.
            tcase.CaseFees.Refresh()
            cmf.AddCase(tcase)

            If trans.PaymentPlan IsNot Nothing Then
                cmf.PaymentPlan = trans.PaymentPlan
                ' Every case in the plan is loaded and added, so the payment can be applied across
                ' all of them. The paying case may appear twice; CreateReceipt drops duplicate ids
                ' before copying receipts.
                For paymentPlanVariableCaseIndex As Integer = 0 To (trans.PaymentPlan.PaymentPlanCases.Count - 1)
                    Dim nonDisposedCase As New cCase(globals.Database, globals)
                    nonDisposedCase.Load(trans.PaymentPlan.PaymentPlanCases.Items(paymentPlanVariableCaseIndex).CaseID)
                    cmf.AddCase(nonDisposedCase)
                Next
            End If

            ' Amount and tendered amount are both the payment amount, so no change is due. The
            ' convenience fee is carried as the credit card fee.
            transPayment = New cTransactionPayment(globals.Database, globals)
            transPayment.CaseID = tcase.CaseID
            transPayment.PaymentAmount = paymentDT.PaymentAmount
            transPayment.PaymentAmountTendered = paymentDT.PaymentAmount
            transPayment.ReferenceNumber = paymentDT.ReferenceNumber
            transPayment.CreditCardFee = paymentDT.ConvenienceFee
            transPayment.CashierByUserID = cashierById
            ' A payment type of 0 falls back to the global "PaymentTypeID" setting. Rows that went
            ' through ImportPaymentData already carry a resolved type.
            If paymentDT.PaymentTypeID = 0 Then
                transPayment.PaymentTypeID = GetDefaultPaymentTypeID(globals)
            Else
                transPayment.PaymentTypeID = paymentDT.PaymentTypeID
            End If


            pay = New cPayment(transPayment, False)


            ' must set VoidOnly before AddPayment is called. AddPayment is not called explicity, but is called under
            ' the covers when cmf.PostMasterFinance calls t.PostCMF(cmf) 
            pay.VoidOnly = True

            ' Name and address rules: a payer name with an address uses the payer's address, and a
            ' payer name with no address uses the first defendant's address. Without a payer name,
            ' both name and address come from the first defendant, if the case has one. PayerName
            ' must be non-Nothing for Trim.
            If paymentDT.PayerName.Trim <> String.Empty Then
                trans.TransactionName = paymentDT.PayerName
                If paymentDT.PayerAddress1.Trim.Length + paymentDT.PayerCity.Trim.Length + paymentDT.PayerState.Trim.Length + paymentDT.PayerZip.Trim.Length = 0 Then
                    If tcase.FirstDefendant IsNot Nothing Then
                        If tcase.FirstDefendant.CasePartyAddress IsNot Nothing Then
                            trans.Address1 = tcase.FirstDefendant.CasePartyAddress.Address1
                            trans.Address2 = tcase.FirstDefendant.CasePartyAddress.Address2
                            trans.City = tcase.FirstDefendant.CasePartyAddress.City
                            trans.State = tcase.FirstDefendant.CasePartyAddress.State
                            trans.Zip = tcase.FirstDefendant.CasePartyAddress.Zip
                        End If
                    End If
                Else
                    trans.Address1 = paymentDT.PayerAddress1
                    trans.Address2 = paymentDT.PayerAddress2
                    trans.City = paymentDT.PayerCity
                    trans.State = paymentDT.PayerState
                    trans.Zip = paymentDT.PayerZip
                End If

            Else

                If tcase.FirstDefendant IsNot Nothing Then
                    trans.TransactionName = tcase.FirstDefendant.DisplayName
                    If tcase.FirstDefendant.CasePartyAddress IsNot Nothing Then
                        trans.Address1 = tcase.FirstDefendant.CasePartyAddress.Address1
                        trans.Address2 = tcase.FirstDefendant.CasePartyAddress.Address2
                        trans.City = tcase.FirstDefendant.CasePartyAddress.City
                        trans.State = tcase.FirstDefendant.CasePartyAddress.State
                        trans.Zip = tcase.FirstDefendant.CasePartyAddress.Zip
                    End If
                End If
            End If

            Dim casePartyType As cCasePartyType = Nothing
            ' Case party types are walked from last to first, and the first one flagged as the
            ' default on-behalf-of party that exists on the case is used. A later entry in the
            ' list therefore takes precedence over an earlier one.
            For rptctr As Integer = tcase.CourtType.CasePartyTypes.Count - 1 To 0 Step -1
                casePartyType = tcase.CourtType.CasePartyTypes.Items(rptctr)
                If casePartyType.DefaultTransactionOnBehalfOfParty = eTrueFalse.TRUE Then
                    If tcase.CaseParties.GetByCasePartyType(casePartyType.CasePartyType) IsNot Nothing Then
                        trans.OBOCasePartyID = tcase.CaseParties.GetByCasePartyType(casePartyType.CasePartyType).CasePartyID
                        Exit For
                    End If
                End If
            Next
            casePartyType = Nothing

            trans.Comment = "Payment From " & paymentDT.Source
            trans.CreateByUserID = cashierById
            trans.CashierByUserID = cashierById

            ' The steps run in a fixed order: add the payment, apply payments across the financial
            ' set, post the set into the transaction, then save.
            cmf.AddPayment(pay, globals)
            cmf.ApplyPayments(globals, True, False, False)

            trans.PostCMF(cmf)
            trans.Save()


            Try
                ' After posting, the convenience fee is written again onto the first saved
                ' transaction payment. A failure here is only logged, and the receipt and
                ' write-back still run.
                If paymentDT.ConvenienceFee > 0 AndAlso trans.TransactionPayments.Count > 0 Then
                    transPayment = trans.TransactionPayments.Items(0)
                    transPayment.CreditCardFee = paymentDT.ConvenienceFee
                    transPayment.Save()
                End If
            Catch ex As Exception
                globals.WriteToServiceLog("Error setting convenience fee on receipt# " & trans.ReceiptNumber.ToString & " " & pay.ReferenceNumber, "Payment Service", ex.ToString)
            End Try

            ' Receipt failures are logged without stopping the GL update or the TransactionID
            ' write-back that follow.
            Try
                CreateReceipt(trans, tcase, globals, cmf)
            Catch ex As Exception
                globals.WriteToServiceLog("Error creating receipt docket on receipt# " & trans.ReceiptNumber.ToString & " " & pay.ReferenceNumber, "Payment Service", ex.ToString)
            End Try

            ' The cashier is stamped on the transaction, on its first payment and on its GL detail
            ' rows. The GL rows are also linked to that first payment.
            UpdateGLDetailRecords(trans.ID, trans.TransactionPayments.Items(0).ID, cashierById, globals)

            'transaction is created...now get the transactionid and set it
            paymentDT.TransactionID = trans.TransactionID
            UpdatePaymentDTO(globals, paymentDT)

            ' When nothing assessed is outstanding, the case is auto-disposed. Disposition comes
            ' from "{prefix}_AutoDispositionType" for normal payments or
            ' "{prefix}_AutoDispositionTypeSchool" for school payments. The fallbacks are PAIDFINE
            ' and SCHOOLELECT.
            If tcase.TotalAssessedAmountOutstanding = 0 Then
                Dim dispositionType As String = String.Empty
                If paymentDT.SchoolElected = 0 Then

                    dispositionType = ElvaRo.Conversion.CStrFromObj(GetServiceSetting(globals, $"{daoPrefix}_AutoDispositionType"))
                    If dispositionType = String.Empty Then
                        dispositionType = "PAIDFINE"
                    End If
                Else
                    dispositionType = ElvaRo.Conversion.CStrFromObj(GetServiceSetting(globals, $"{daoPrefix}_AutoDispositionTypeSchool"))
                    If dispositionType = String.Empty Then
                        dispositionType = "SCHOOLELECT"
                    End If
                End If

                tcase.AutoDisposeCase(True, False, dispositionType, Nothing)
            End If

            ' The amount format has no leading zero, so 1234.5 logs as "$1,234.50" and 0.5 logs as
            ' "$.50".
            globals.WriteToServiceLog($"Receipt # {trans.ReceiptNumber} {paymentDT.PaymentAmount.ToString("$#,###.00")} Created for {paymentDT.Source} #{paymentDT.ReferenceNumber}", "Payment Service", "")

        Catch ex As Exception
            globals.WriteToServiceLog($"Error processing payment. Source: {paymentDT.Source}, Ref# {paymentDT.ReferenceNumber}", "Payment Service", ex.ToString)
        Finally
            ' Each object created in this method is disposed in the Finally, whether or not
            ' processing succeeded. tcase is owned by the caller and is not disposed here.
            If cmf IsNot Nothing Then
                cmf.Dispose()
            End If
            If trans IsNot Nothing Then
                trans.Dispose()
            End If
            If Gcase IsNot Nothing Then
                Gcase.Dispose()
            End If
            If pay IsNot Nothing Then
                pay.Dispose()
            End If
            If transPayment IsNot Nothing Then
                transPayment.Dispose()
            End If
        End Try


    End Sub

    ''' <summary>
    ''' Resolves the agency, the cashier and the case, then routes the payment. A payment with no
    ''' transaction id goes to the new-transaction path. One with a positive id goes to the existing
    ''' path only if that transaction loads and is still pending. When no case is found, the error
    ''' text and TransactionID -1 are written back to the source row.
    ''' </summary>
    Public Shared Sub ProcessPaymentRecord(ByVal globals As cGlobal, ByVal paymentDT As PaymentDTO)
        Dim pCase As cCase = Nothing
        Try
            Dim daoPrefix As String = paymentDT.DAOPrefix
            ' The agency id comes from "{prefix}_AgencyID". It is used only for the
            ' citation-number lookup, and only when it is above 0.
            Dim cid = ElvaRo.Conversion.CIntFromObj(GetServiceSetting(globals, $"{daoPrefix}_AgencyID"))

            ' The logged-in party's rights are copied onto the database object when the database
            ' has none and the party has some.
            If globals.Database.Rights Is Nothing AndAlso globals.LoggedInParty.Rights IsNot Nothing Then
                'HACK CODE to set the rights on database
                globals.Database.SetRights(globals.LoggedInParty.Rights)
            End If

            ' Cashier precedence is the DTO's CashierPartyID, then "{prefix}_CashierByID", then
            ' the global "CashierByID" setting.
            Dim cashierById As Integer = paymentDT.CashierPartyID
            If cashierById = 0 Then
                cashierById = ElvaRo.Conversion.CIntFromObj(GetServiceSetting(globals, $"{daoPrefix}_CashierByID"))
            End If

            If cashierById = 0 Then
                cashierById = GetCashierByID(globals)
            End If

            ' Exceptions from this id-based lookup are swallowed. pCase keeps whatever value it
            ' had at that point, and the number-based lookups below still run.
            Try
                If paymentDT.CaseID > 0 Then
                    pCase = globals.OpenGlobalCase(paymentDT.CaseID)
                    'make sure case number loaded is the same as payment case number.  If not, close case and try to get by case number
                    If (pCase Is Nothing) OrElse (pCase.CaseNumber.Trim.Replace(" ", "").PadRight(12).Substring(0, 12) <> paymentDT.CaseNumber.Trim.Replace(" ", "").PadRight(12).Substring(0, 12)) Then
                        If pCase IsNot Nothing Then
                            globals.CloseGlobalCase(pCase.CaseID)
                            pCase = Nothing
                        End If
                        ' The old-id cross-reference lookup is tried only when FENRIZA_CaseXRef
                        ' has both the cgn and CaseID columns.
                        If globals.TableNameColumnNameExists("FENRIZA_CaseXRef", "cgn") AndAlso
                           globals.TableNameColumnNameExists("FENRIZA_CaseXRef", "CaseID") Then

                            pCase = globals.GetCaseFromOldCaseID(paymentDT.CaseID.ToString)
                        End If

                        If pCase Is Nothing OrElse pCase.CaseID = 0 Then
                            pCase = globals.GetCaseFromCaseNumberNoSpaces(paymentDT.CaseNumber)
                        End If
                    End If
                End If
            Catch ex As Exception

            End Try

            ' The citation and agency lookup runs only when the payment has no case number and an
            ' agency is configured. The remaining lookups follow in order, each only while pCase
            ' is still Nothing.
            If pCase Is Nothing AndAlso String.IsNullOrWhiteSpace(paymentDT.CaseNumber) AndAlso cid > 0 Then
                pCase = globals.GetCaseFromCitationNumberAndAgencyID(paymentDT.CitationNumber, cid)
            End If

            If pCase Is Nothing Then
                pCase = globals.GetCaseFromCaseNumberCitationNumber(paymentDT.CaseNumber, paymentDT.CitationNumber)
            End If

            If pCase Is Nothing Then
                pCase = globals.GetCaseFromCaseNumber(paymentDT.CaseNumber)
            End If

            If pCase Is Nothing Then
                pCase = globals.GetCaseFromParsedCaseNumber(paymentDT.CaseNumber)
            End If


            ' When no case is found, the error is written back with TransactionID -1. Because -1
            ' is neither NULL nor 0, the row drops out of every pending selection and is not
            ' retried automatically.
            If pCase Is Nothing OrElse pCase.CaseID = 0 Then
                paymentDT.ProcessErrors = "Could not find Case #: " & paymentDT.CaseNumber
                paymentDT.TransactionID = -1
                UpdatePaymentDTO(globals, paymentDT)
                globals.WriteToServiceLog("Could not find Case #: " & paymentDT.CaseNumber & " " & paymentDT.Source & " " & paymentDT.ReferenceNumber, "Payment Service", "")
                Return
            Else
                paymentDT.CaseID = pCase.CaseID
            End If

            ' A positive TransactionID goes to the existing-transaction path only when that
            ' transaction loads and its status is PENDINGTRANS. Any other status leaves the
            ' payment untouched.
            If paymentDT.TransactionID > 0 Then
                'could be pending from rejection
                Using trans As New cTransaction(globals.Database, globals)
                    If trans.Load(paymentDT.TransactionID) > 0 Then
                        If trans.eStatus = eTransactionStatus.PENDINGTRANS Then
                            ProcessPaymentRecordExistingTransaction(globals, paymentDT, pCase, trans, cashierById)
                        End If
                    End If
                End Using
            Else
                ProcessPaymentRecordNewTransaction(globals, paymentDT, pCase, daoPrefix, cashierById)
            End If
        Catch ex As Exception
            globals.WriteToServiceLog("Process Payment Exception For " + paymentDT.Source + " #" + paymentDT.ReferenceNumber, "Payment Service", ex.ToString)
        Finally
            ' Cleanup closes the case in the global case list if it was registered there, then
            ' disposes it unless it is already disposed.
            If pCase IsNot Nothing Then
                If pCase.IsInGlobalCases Then
                    globals.CloseGlobalCase(pCase, False)
                End If
                If pCase IsNot Nothing AndAlso Not pCase.IsDisposed Then
                    pCase.Dispose()
                End If
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Chooses the plan to pay. The plan id carried on the payment is tried first, accepted only if
    ''' it is on this case, has a balance and its status allows payment. Otherwise the case's plans
    ''' are scanned in ascending CreateDate order and the first eligible one is taken, which means
    ''' the earliest-created eligible plan. Nothing is returned when no plan qualifies.
    ''' </summary>
    Private Shared Function GetPaymentPlanForPayment(ByVal paymentDT As PaymentDTO, ByVal tcase As cCase) As cPaymentPlan

        Dim paymentPlan As cPaymentPlan = Nothing

        'possible payment plan already passed in...check that one first
        If paymentDT.PaymentPlanID > 0 Then
            Dim pendingPaymentPlan As cPaymentPlan = (From pp As cPaymentPlan In tcase.PaymentPlans Where pp.PaymentPlanID = paymentDT.PaymentPlanID).FirstOrDefault
            If pendingPaymentPlan IsNot Nothing AndAlso pendingPaymentPlan.AmountOutstanding > 0 AndAlso pendingPaymentPlan.CurrentStatus.AllowPayment Then
                paymentPlan = pendingPaymentPlan
            End If
        End If

        'if we still have no payment plan, then look for most recent pending payment plan on the case
        If paymentPlan Is Nothing AndAlso tcase.PaymentPlans.Count > 0 Then
            For Each pp As cPaymentPlan In tcase.PaymentPlans.OrderBy(Function(x) x.CreateDate)
                If pp.AmountOutstanding > 0 AndAlso pp.CurrentStatus.AllowPayment Then
                    paymentPlan = pp
                    Exit For
                End If
            Next
        End If

        Return paymentPlan

    End Function

#Region "Payment Callbacks"

    ''' <summary>
    ''' Sets ConfirmationNumber, plus PaymentStatus and PaymentConfirmationRequest when those
    ''' columns exist, on every row of the source table with this reference number. Values are
    ''' passed as parameters. A table without ConfirmationNumber raises an exception instead of
    ''' silently skipping.
    ''' </summary>
    Public Shared Sub UpdatePaymentAsConfirmed(ByVal globals As cGlobal, ByVal paymentDT As PaymentDTO)

        If globals.TableNameColumnNameExists(paymentDT.Source, "ConfirmationNumber") Then
            Dim hasPaymentStatus As Boolean = globals.TableNameColumnNameExists(paymentDT.Source, "PaymentStatus")
            Dim hasPaymentConfirmationRequest As Boolean = globals.TableNameColumnNameExists(paymentDT.Source, "PaymentConfirmationRequest")

            Dim sql As New Text.StringBuilder($"UPDATE {paymentDT.Source} ")
            sql.AppendLine("SET ConfirmationNumber = @ConfirmationNumber")
            If hasPaymentStatus Then sql.AppendLine(", PaymentStatus = @PaymentStatus")
            If hasPaymentConfirmationRequest Then sql.AppendLine(", PaymentConfirmationRequest = @PaymentConfirmationRequest")
            sql.AppendLine("WHERE ReferenceNumber = @ReferenceNumber")

            Dim sqlParams As New List(Of KeyValuePair(Of String, Object))
            sqlParams.Add(New KeyValuePair(Of String, Object)("@ReferenceNumber", paymentDT.ReferenceNumber))
            sqlParams.Add(New KeyValuePair(Of String, Object)("@ConfirmationNumber", paymentDT.ConfirmationNumber))
            If hasPaymentStatus Then sqlParams.Add(New KeyValuePair(Of String, Object)("@PaymentStatus", paymentDT.PaymentStatus))
            If hasPaymentConfirmationRequest Then sqlParams.Add(New KeyValuePair(Of String, Object)("@PaymentConfirmationRequest", paymentDT.PaymentConfirmationRequest))

            globals.Database.ExecuteNonQuery(sql.ToString(), sqlParams)
        Else
            Throw New Exception($"Payment table schema error. ConfirmationNumber does not exist on table: {paymentDT.Source}")
        End If

    End Sub

    ''' <summary>
    ''' Updates one column on every row with this reference number. The field name serves as both
    ''' the column name and the parameter name. A column the table lacks is ignored with no error.
    ''' </summary>
    Public Shared Sub UpdatePaymentRecordField(ByVal globals As cGlobal, ByVal paymentDT As PaymentDTO, ByVal fieldName As String, ByVal fieldValue As Object)
        If globals.TableNameColumnNameExists(paymentDT.Source, fieldName) Then
            Dim sql As String = $"UPDATE {paymentDT.Source} SET {fieldName} = @{fieldName} WHERE ReferenceNumber = @ReferenceNumber"
            Dim sqlParams As New List(Of KeyValuePair(Of String, Object))
            sqlParams.Add(New KeyValuePair(Of String, Object)($"@{fieldName}", fieldValue))
            sqlParams.Add(New KeyValuePair(Of String, Object)("@ReferenceNumber", paymentDT.ReferenceNumber))

            globals.Database.ExecuteNonQuery(sql, sqlParams)
        End If
    End Sub

    ''' <summary>
    ''' Updates several columns on the single row whose primary key equals PaymentID. The key column
    ''' and any column missing from the table are skipped, and Nothing values are sent as DBNull.
    ''' With a Nothing or empty dictionary, or no usable field, nothing is executed.
    ''' </summary>
    Public Shared Sub UpdatePaymentRecordFields(ByVal globals As cGlobal, ByVal paymentDT As PaymentDTO, ByVal fieldDict As Dictionary(Of String, Object))

        If fieldDict?.Count > 0 Then

            Dim paymentIdColumnName As String = GetTablePrimaryKeyName(globals, paymentDT.Source)
            Dim sqlParams As New List(Of KeyValuePair(Of String, Object))
            Dim sqlFields As New List(Of String)()

            For Each fieldName In fieldDict.Keys
                If Not String.Equals(fieldName, paymentIdColumnName, StringComparison.CurrentCultureIgnoreCase) AndAlso
                   globals.TableNameColumnNameExists(paymentDT.Source, fieldName) Then

                    Dim fieldValue = If(fieldDict.Item(fieldName), DBNull.Value)
                    sqlParams.Add(New KeyValuePair(Of String, Object)($"@{fieldName}", fieldValue))
                    sqlFields.Add($"{fieldName} = @{fieldName}")
                End If
            Next

            If sqlFields.Count > 0 Then
                sqlParams.Add(New KeyValuePair(Of String, Object)("@PaymentID", paymentDT.PaymentID))
                Dim sqlFieldList As String = $"{String.Join(", ", sqlFields)}"
                Dim sql As String = $"UPDATE {paymentDT.Source} SET {sqlFieldList} WHERE {paymentIdColumnName} = @PaymentID"

                globals.Database.ExecuteNonQuery(sql, sqlParams)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Writes TransactionID and CaseID, plus the error text, back to the source row. The key column
    ''' is assumed to be the table name followed by "ID", so selroVioPayment is matched on
    ''' selroVioPaymentID. Tables with ImportErrors store ProcessErrors, which must be non-Nothing
    ''' for Replace. Tables with case_id use the collection column names, and if a table has both
    ''' columns the case_id statement wins.
    ''' </summary>
    Public Shared Sub UpdatePaymentDTO(ByVal globals As cGlobal, ByVal paymentDT As PaymentDTO)
        Dim sql As String = String.Empty
        If globals.TableNameColumnNameExists(paymentDT.Source, "ImportErrors") Then
            sql = "update " & paymentDT.Source & " set transactionid=" & paymentDT.TransactionID & ", caseid= " & paymentDT.CaseID & ", ImportErrors = '" & paymentDT.ProcessErrors.Replace("'", "''") & "'  where " & paymentDT.Source & "ID=" & paymentDT.PaymentID
        End If
        If globals.TableNameColumnNameExists(paymentDT.Source, "case_id") Then
            sql = "update " & paymentDT.Source & " set transactionid=" & paymentDT.TransactionID & ", case_id= " & paymentDT.CaseID & " where " & paymentDT.Source & "ID=" & paymentDT.PaymentID
        End If
        globals.Database.ExecuteNonQuery(sql)
    End Sub

    ''' <summary>
    ''' Stamps the cashier as creator, modifier and cashier on the transaction and on the given
    ''' transaction payment. It then links every GL detail row of the transaction to that payment
    ''' and cashier, so receipts and GL reports show the configured cashier rather than the service
    ''' account.
    ''' </summary>
    Public Shared Sub UpdateGLDetailRecords(ByVal transID As Integer, ByVal transPaymentID As Integer, ByVal cashierbyID As Integer, ByVal globals As cGlobal)
        Dim sql As String = String.Empty
        sql = $"UPDATE tblTransaction SET CreateByUserID = {cashierbyID}, ModifyByUserID = {cashierbyID}, CashierByUserID = {cashierbyID} WHERE TransactionID = {transID}"
        globals.Database.ExecuteNonQuery(sql)
        sql = $"UPDATE tblTransactionPayment SET CreateByUserID = {cashierbyID}, ModifyByUserID = {cashierbyID}, CashierByUserID = {cashierbyID} WHERE TransactionPaymentID = {transPaymentID}"
        globals.Database.ExecuteNonQuery(sql)
        sql = $"UPDATE tblGLDetail SET TransactionPaymentID = {transPaymentID}, CashierID = {cashierbyID} WHERE TransactionDetailID IN (SELECT TransactionDetailID FROM tblTransactionDetail WHERE TransactionID = {transID})"
        globals.Database.ExecuteNonQuery(sql)

    End Sub
#End Region

#Region "Settings"
    ''' <summary>
    ''' The global fallback payment type, read from the "PaymentTypeID" setting.
    ''' </summary>
    Public Shared Function GetDefaultPaymentTypeID(ByVal globals As cGlobal) As Integer
        Return ElvaRo.Conversion.CIntFromString(
            GetServiceSetting(globals, "PaymentTypeID")
        )
    End Function

    ''' <summary>
    ''' The global fallback cashier, read from the "CashierByID" setting. CreateReceipt also uses it
    ''' for docket and document authorship.
    ''' </summary>
    Public Shared Function GetCashierByID(ByVal globals As cGlobal) As Integer
        Return ElvaRo.Conversion.CIntFromString(
            GetServiceSetting(globals, "CashierByID")
        )
    End Function

    ''' <summary>
    ''' Only the text "true", in any case, suppresses the fee. Any other value, including an empty
    ''' setting, allows the affidavit fee.
    ''' </summary>
    Public Shared Function SuppressSchoolElectionFee(ByVal globals As cGlobal) As Boolean
        Dim suppressFee As String = GetServiceSetting(globals, "SuppressSchoolElectionFee")
        If suppressFee.Equals("true", StringComparison.CurrentCultureIgnoreCase) Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Reads a setting for the service named 'Payment Service'. Quotes in the setting name are
    ''' doubled. TOP 1 with no ORDER BY means that if a name is duplicated, which value comes back
    ''' is not fixed.
    ''' </summary>
    Public Shared Function GetServiceSetting(ByVal globals As cGlobal, ByVal setting As String) As String
        Dim settingValue As String = "select top 1 settingvalue from tblservicesetting where serviceid=(select serviceid from tblservice where ServiceName='Payment Service') and  settingname='" & setting.Replace("'", "''") & "'"
        Return ElvaRo.Conversion.StringFromObject(
            globals.Database.ExecuteScalar(settingValue)
        )
    End Function

#End Region

#Region "Receipt Generation and Update"
    ''' <summary>
    ''' Adds a receipt docket to the paying case and renders the "Receipt" query through its Crystal
    ''' report into a PDF stream. The PDF is attached to that docket and to the transaction, then a
    ''' docket with the same PDF is added to each other case in the financial set. The stream stays
    ''' open until the outer Finally, so it can be saved several times.
    ''' </summary>
    Public Shared Sub CreateReceipt(ByVal transaction As cTransaction, ByVal tCase As cCase, ByVal g As cGlobal, ByVal pCMF As cMasterFinancial)
        Dim rs As Stream = Nothing
        Try
            'Create audit docket to tied to trans banner in cCase
            Using cd As cCaseDocket = tCase.CaseDockets.CreateNew
                cd.DocketIcon = eDocketIcon.SHOWMONEY
                ' The docket text shows the first payment's amount with two decimals and thousands
                ' separators, followed by the receipt number.
                cd.DocketCodeID = g.DocketCodes.GetByDocketCode("RECEIPT").DocketCodeID
                cd.DocketText = $"PAYMENT ${String.Format("{0:N}", transaction.TransactionPayments.Items(0).PaymentAmount)} RECEIPT #{transaction.ReceiptNumber}"
                cd.DocketDate = System.DateTime.Now
                cd.CaseID = tCase.CaseID
                cd.SourceTableName = "tblTransaction"
                cd.SourceTableID = transaction.TransactionID
                cd.CreateByUserID = GetCashierByID(g)
                cd.CreateDate = Date.Now.Date
                cd.Save()
                cd.SetDocketIcon()

                'Get Receipt query
                Dim q As cQuery = g.Queries.GetQueryByKey("Receipt")
                'Fill default query field values with transaction item values when field names match
                q.LoadQueryFieldsFromItem(transaction.ToBaseItem, "", True)
                Dim tempFile As String = String.Empty
                Using rd As New CrystalDecisions.CrystalReports.Engine.ReportDocument

                    'crystal provides no way to produce a pdf based on a query that has unaltered results.  The results can only be fetched by replacing the request variables
                    'within the query.

                    'In addition, receipt.rpt script uses the query and the query needs to be modified with fields in the query being the report parameters
                    Dim rptQuery As String = q.QueryText
                    ' Each @FieldName in the query text is replaced with a literal by type.
                    ' Strings are quoted with quotes doubled, so O'Brien becomes 'O''Brien'. A
                    ' boolean of "True" or "1" becomes 1 and anything else 0. A date becomes a
                    ' quoted short date, or today when it cannot be parsed. Other field types are
                    ' left in place.
                    For Each qf As cQueryField In q.QueryFields

                        If rptQuery.Contains("@" & qf.FieldName) Then
                            'Replace query string value with properly formatted field value 
                            Select Case qf.FieldType.ToLower
                                Case "string"
                                    rptQuery = rptQuery.Replace("@" & qf.FieldName, $"'{qf.FieldValue.ToString.Replace("'", "''")}'")
                                Case "int32"
                                    rptQuery = rptQuery.Replace("@" & qf.FieldName, $"{qf.FieldValue.ToString}")
                                Case "boolean"
                                    Dim val As String = String.Empty
                                    If qf.FieldValue IsNot Nothing Then val = qf.FieldValue.ToString
                                    If String.Equals("true", val, StringComparison.CurrentCultureIgnoreCase) OrElse String.Equals("1", val, StringComparison.CurrentCultureIgnoreCase) Then
                                        rptQuery = rptQuery.Replace("@" & qf.FieldName, "1")
                                    Else
                                        rptQuery = rptQuery.Replace("@" & qf.FieldName, "0")
                                    End If
                                Case "datetime"
                                    Dim dt As String = String.Empty
                                    Dim tempval As Date
                                    Try
                                        If Date.TryParse(qf.FieldValue.ToString, tempval) = False Then
                                            dt = System.DateTime.Now.ToShortDateString
                                        Else
                                            dt = tempval.ToShortDateString
                                        End If
                                    Catch ex As Exception
                                        dt = System.DateTime.Now.ToShortDateString
                                    End Try
                                    rptQuery = rptQuery.Replace("@" & qf.FieldName, $"'{dt}'")
                            End Select
                        End If
                    Next

                    Dim rp As String = g.Settings.DefaultReportPath & q.QueryKey & ".rpt"
                    ' The report file is copied to a temp file named by the current tick count,
                    ' and the report loads from that copy. The copy is deleted in the Finally, and
                    ' errors while deleting are ignored.
                    tempFile = Path.GetTempPath & System.DateTime.Now.Ticks.ToString & ".tmp"
                    File.Copy(rp, tempFile)

                    Try
                        ' Only the first table of the substituted query's result feeds the report
                        ' before it is exported to a PDF stream.
                        Using ds As DataSet = g.Database.GetDataSet(rptQuery, False)
                            Dim dt As DataTable = ds.Tables(0)
                            rd.Load(tempFile, OpenReportMethod.OpenReportByDefault)
                            rd.SetDataSource(dt)
                            Dim eft As New CrystalDecisions.Shared.ExportFormatType
                            eft = ExportFormatType.PortableDocFormat
                            rs = rd.ExportToStream(eft)
                        End Using
                    Finally
                        Try
                            If File.Exists(tempFile) Then
                                File.Delete(tempFile)
                            End If
                        Catch ex As Exception

                        End Try
                    End Try

                End Using

                With cd
                    .DocumentCount += 1
                    .DocketIcon = eDocketIcon.MULTIDOCS

                    ' The PDF stream's position is reset to 0 before each SaveImage, because the
                    ' previous save leaves it at the end.
                    Using rd As cDocument = cd.Documents(0).CreateNew
                        With rd
                            .CreateByUserID = GetCashierByID(g)
                            .CreateDate = DateTime.Now.Date
                            .ModifyByUserID = GetCashierByID(g)
                            .ModifyDate = DateTime.Now.Date
                            .Save()
                            'the docket is the parent...tie this document to it
                            .SourceTableName = "tblCaseDocket"
                            .SourceTableID = cd.CaseDocketID
                            .DocumentExtension = "pdf"
                            .DocumentSequence = 1
                            .PageSequence = cd.Documents(0).Count(1) 'page 1
                            If rs IsNot Nothing Then
                                rs.Position = 0
                                .SaveImage(rs, True, 0, False, "", True, True)
                            End If
                            .Save()
                            cd.UpdateDocketIcon()
                            cd.DocumentCount = cd.Documents(0).Count
                            cd.ModifyByUserID = GetCashierByID(g)
                            cd.ModifyDate = DateTime.Now.Date
                            cd.Save()
                            SetCreateByOnDocument(g, .ID)
                        End With
                    End Using

                    'tie document to transaction as well
                    transaction.ReloadDocuments()
                    Using rd As cDocument = transaction.Documents(0).CreateNew
                        rd.Save()
                        rd.SourceTableName = "tblTransaction"
                        rd.SourceTableID = transaction.TransactionID
                        rd.DocumentExtension = "pdf"
                        rd.DocumentSequence = 1
                        rd.PageSequence = transaction.Documents(0).Count()
                        If rs IsNot Nothing Then
                            rs.Position = 0
                            rd.SaveImage(rs, True, 0, False, "", True, True)
                        End If
                        rd.Save()
                        SetCreateByOnDocument(g, rd.ID)
                    End Using

                End With
            End Using

            'Create same receipt across all cases in CMF
            Dim caseIds As New List(Of Integer)
            ' Collects distinct case ids above 0 from the financial set. This drops the -1
            ' placeholder and duplicate entries; the paying case is skipped in the loop below.
            For Each cmfCase As cCaseMasterFinancial In pCMF
                If (cmfCase.CaseID > 0) AndAlso (Not caseIds.Contains(cmfCase.CaseID)) Then
                    caseIds.Add(cmfCase.CaseID)
                End If
            Next

            If caseIds.Count > 0 Then
                For Each caseId As Integer In caseIds
                    If (caseId = 0) OrElse (caseId = tCase.CaseID) Then
                        Continue For
                    Else
                        'create docket on case
                        Using c As cCase = g.OpenGlobalCase(caseId)
                            Try
                                'Create audit docket to tied to trans banner in cCase
                                Using cd As cCaseDocket = c.CaseDockets.CreateNew
                                    With cd
                                        .DocketIcon = eDocketIcon.SHOWMONEY
                                        .DocketCodeID = g.DocketCodes.GetByDocketCode("RECEIPT").DocketCodeID
                                        .DocketDate = System.DateTime.Now
                                        .DocketText = $"PAYMENT ${String.Format("{0:N}", transaction.TransactionPayments.Items(0).PaymentAmount)} RECEIPT #{transaction.ReceiptNumber}"
                                        .CaseID = caseId
                                        .SourceTableName = "tblTransaction"
                                        .SourceTableID = transaction.TransactionID
                                        .CreateByUserID = GetCashierByID(g)
                                        .CreateDate = Date.Now.Date
                                        .Save()
                                        ' The PDF is added to the copied docket only while the
                                        ' stream can still be read. It is then saved again as a
                                        ' separate document in the block that follows.
                                        If rs.CanRead Then
                                            rs.Position = 0
                                            .Documents(0).AddPDFStream(rs, 1, False)
                                            .Documents(0).Save()
                                        End If
                                    End With

                                    With cd
                                        .DocumentCount += 1
                                        .DocketIcon = eDocketIcon.MULTIDOCS

                                        Using rd = cd.Documents(0).CreateNew
                                            With rd
                                                .CreateByUserID = GetCashierByID(g)
                                                .CreateDate = DateTime.Now.Date
                                                .ModifyByUserID = GetCashierByID(g)
                                                .ModifyDate = DateTime.Now.Date
                                                .Save()
                                                'the docket is the parent...tie this document to it
                                                .SourceTableName = "tblCaseDocket"
                                                .SourceTableID = cd.CaseDocketID
                                                .DocumentExtension = "pdf"
                                                .DocumentSequence = 1
                                                .PageSequence = cd.Documents(0).Count(1) 'page 1
                                                If rs IsNot Nothing Then
                                                    rs.Position = 0
                                                    .SaveImage(rs, True, 0, False, "", True, True)
                                                End If
                                                .Save()
                                                cd.UpdateDocketIcon()
                                                cd.DocumentCount = cd.Documents(0).Count
                                                cd.ModifyByUserID = GetCashierByID(g)
                                                cd.ModifyDate = DateTime.Now.Date
                                                cd.Save()
                                                SetCreateByOnDocument(g, .ID)
                                            End With
                                        End Using

                                    End With
                                End Using
                            Finally
                                ' Each case opened here is closed in the global case list even if
                                ' creating its docket throws.
                                g.CloseGlobalCase(c, False)
                            End Try
                        End Using
                    End If
                Next
            End If

        Finally
            ' The PDF stream is released once, after the paying case and every other case have
            ' saved their copies.
            If rs IsNot Nothing Then
                rs.Close()
                rs.Dispose()
                rs = Nothing
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Sets createbyuserid to the "CashierByID" setting on the tblcasedocket row whose casedocketid
    ''' equals the id passed in. The callers pass the id of the document they just saved.
    ''' </summary>
    Private Shared Sub SetCreateByOnDocument(ByVal g As cGlobal, ByVal docketID As Integer)
        Dim cashierByID As Integer = GetCashierByID(g)
        Dim sql As String = String.Empty
        sql = "update tblcasedocket set createbyuserid=" & cashierByID & " where casedocketid=" & docketID
        g.Database.ExecuteNonQuery(sql)

    End Sub
#End Region

End Class
