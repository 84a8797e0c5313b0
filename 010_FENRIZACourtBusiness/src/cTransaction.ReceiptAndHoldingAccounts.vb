Option Strict Off

Imports FENRIZA.Constants
Imports System.Linq

Imports FENRIZA.SharedRemoting
Imports ElvaRo
Imports Newtonsoft.Json
Imports FENRIZA.Core.CreditCard

Partial Public Class cTransaction
    Inherits cBaseTransaction
    Implements IImageClass


#Region " Command Pattern Methods "


    ''' <summary>
    ''' Output the receipt of this transaction.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub PrintReceipt()

        Dim q As cQuery
        q = GlobalClass.Queries.GetByQueryKeyQueryType("Receipt", "Report")
        q.LoadQueryFieldsFromItem(Me.ToBaseItem, "", True)

        Using crDocument As New CrystalDecisions.CrystalReports.Engine.ReportDocument

            With crDocument
                Dim iTries As Integer = 0
                Dim bLoaded As Boolean = False
                Dim exLast As Exception = Nothing
                Dim ds As DataSet
                Dim CurrDefPrinter As String

                ' The report load is attempted up to 10 times, and only the last exception is
                ' kept.
                Do While iTries < 10 AndAlso Not bLoaded
                    Try
                        iTries += 1
                        .Load(GlobalClass.Settings.DefaultReportPath & q.QueryKey & ".rpt", CrystalDecisions.Shared.OpenReportMethod.OpenReportByTempCopy)
                        bLoaded = True
                    Catch ex As Exception
                        exLast = ex
                    End Try
                Loop
                ' exLast is always set here, because the loop runs at least once and every failed
                ' pass stores its exception.
                If Not bLoaded Then Throw New ApplicationException("Failure Loading Report: """ & GlobalClass.Settings.DefaultReportPath & q.QueryKey & ".rpt"" for " & q.Description & " - " & exLast.Message, exLast)

                ds = q.RunQuery(Nothing, Nothing)
                cGlobal.SetImageBlobsInDataSet(ds)

                .SetDataSource(ds.Tables(0))

                ' The current default is captured first so the Finally block can put it back. That
                ' runs even when printing throws.
                CurrDefPrinter = GetCurrentDefaultPrinter()
                Try
                    If My.Settings("ReceiptPrinter") Is Nothing = False Then
                        ' The default printer is only switched when the ReceiptPrinter setting is
                        ' present and not blank. Otherwise the receipt goes to the machine's
                        ' default.
                        If CStr(My.Settings("ReceiptPrinter")).Trim <> "" Then SetDefaultPrinter(CStr(My.Settings("ReceiptPrinter")))
                    End If
                    ' One copy, collated. Start and end page 0 print every page.
                    .PrintToPrinter(1, True, 0, 0)
                Finally
                    If CurrDefPrinter.Trim <> "" Then SetDefaultPrinter(CurrDefPrinter)
                End Try
            End With
        End Using
        ' This clears the values loaded from this transaction off q, so the query does not carry
        ' them to its next use.
        q.ClearQueryFieldValues(False)
        q = Nothing
    End Sub

    Public Delegate Sub CancelPaymentConfirmationWaitEventHandler()
    Public Delegate Sub CheckChangedEventHandler(ByVal sender As cCheck)
    Public Delegate Sub GoToPaymentWebsiteEventHandler(ByVal url As String)
    Public Delegate Sub PaymentConfirmedEventHandler()
    Public Delegate Sub RestartProgressEventHandler(ByVal pMessage As String, ByVal pMax As Integer, ByVal pMin As Integer)
    Public Delegate Sub UpdateMessageEventHandler(ByVal pMessage As String)
    Public Delegate Sub UpdateProgressEventHandler(ByVal pAmount As Integer)


#End Region

    ''' <summary>
    ''' This function checks the value of the LockByUserID and the LockDate. If the value of the LockByUserID
    ''' is greater than zero then the transaction is locked by the user Id that corresponds to that value in
    ''' the CourtUser table. The lockdate indicates when the Transaction was locked if the LockByUserID is zero
    ''' then the value will be updated with the current user id and the current date.  If the LockByUserID is not
    ''' zero then an attempt will be made to update it if the SQL is sucessful the value in the database for 
    ''' LockByUser will be obtained and compared with current user ID if they are equal then the transaction will
    ''' be marked as locked. If they are not equal a false value will be returned.
    ''' </summary>
    ''' <returns>Boolean indicating success or failure of operation</returns>
    ''' <remarks></remarks>
    Public Function LockTransaction() As Boolean
        'Rewrote this function to try to prevent two users locking the transaction at the same time.
        If TransactionID <= 0 Then
            LockByUserID = _db.CurrentUser.PartyID
            LockDate = _db.GetCurrentDateTime
            Return True
        Else
            Dim dtNow As Date = _db.GetCurrentDateTime
            ' The WHERE clause only takes the lock when no one holds it, so when two clerks race
            ' only one UPDATE changes the row. The other UPDATE changes nothing.
            Dim SQL As String = "UPDATE tblTransaction SET LockDate = '{0}', LockByUserID = {1} WHERE TransactionID = {2} AND ISNULL(LockByUserID,0) = 0"
            ' The date is written with a 12-hour clock plus AM/PM, for example 03/07/2024 02:05:09
            ' PM.
            SQL = String.Format(SQL, Format(dtNow, "MM/dd/yyyy hh:mm:ss tt"), _db.CurrentUser.PartyID, TransactionID)
            _db.ExecuteNonQuery(SQL)
            ' The row is read back, not the UPDATE's row count, because this user may already hold
            ' the lock. In that case the UPDATE matches no row but the read still returns this
            ' user's ID.
            SQL = "SELECT LockByUserID from tblTransaction WHERE TransactionID = {0}"
            SQL = String.Format(SQL, TransactionID)
            Dim iLockedByID As Integer = CIntFromObj(_db.ExecuteScalar(SQL))
            If iLockedByID = _db.CurrentUser.PartyID Then
                LockByUserID = _db.CurrentUser.PartyID
                ' When this user already held the lock, the stored LockDate keeps its old value.
                ' Only the in-memory LockDate takes dtNow.
                LockDate = dtNow
                Return True
            Else
                Return False
            End If
        End If
    End Function

    ''' <summary>
    ''' This function sets the lock date to either zero or the min value for the date version and then calls 
    ''' the save function, forcing it to be unlocked.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub UnLockTransaction()
        ' Clearing both fields and saving is what releases the lock. Nothing here checks that this
        ' user held it.
        LockByUserID = 0
        LockDate = Nothing
        Me.Save()
    End Sub


    Public Function GetCaseIDsAffectedByVoidPayment(ByVal ppayment As cTransactionPayment) As List(Of Integer)
        Dim lstIDs As New List(Of Integer)
        For Each td As cTransactionDetail In TransactionDetails 'each cTransactionDetail has a single basefee.
            For Each gld As cGLDetail In td.GLDetails
                If gld.TransactionPaymentID = ppayment.TransactionPaymentID Then
                    'This basefee entry will need to be reversed
                    If td.CaseID > 0 Then
                        If lstIDs.Contains(td.CaseID) = False Then
                            lstIDs.Add(td.CaseID)
                        End If
                    End If
                End If
            Next
        Next

        Return lstIDs
    End Function

    ''' <summary>
    ''' Function will calculate and programatically set the paid amount 
    ''' for the supplied cPaymentPlanSchedule
    ''' Otherwise, the default paid amount will be 0.
    ''' </summary>
    ''' <param name="pps"></param>
    ''' <remarks></remarks>
    Private Sub CalculatePaymentPlanSchedulePaidAmountToRemove(ByRef pps As cPaymentPlanSchedule, ByRef errorDiff As Decimal)
        ' errorDiff is ByRef so the remainder can carry on to the next schedule. Example:
        ' PaidAmount 30 and errorDiff 50 give PaidAmount 0 and errorDiff 20. With errorDiff 10
        ' instead, PaidAmount becomes 20 and errorDiff 0.
        If errorDiff > pps.PaidAmount Then
            errorDiff -= pps.PaidAmount
            pps.PaidAmount = 0.0
        Else
            pps.PaidAmount -= errorDiff
            errorDiff = 0
        End If
    End Sub

    ''' <summary>
    ''' Function will calculate and programatically set the paid amount 
    ''' for the supplied cPaymentPlanSchedule
    ''' Otherwise, the default paid amount will be 0.
    ''' </summary>
    ''' <param name="pps"></param>
    ''' <remarks></remarks>
    Private Sub CalculatePaymentPlanSchedulePaidAmountToAdd(ByRef pps As cPaymentPlanSchedule, ByRef errorDiff As Decimal)
        ' A schedule already paid in full leaves errorDiff untouched.
        If pps.PaidAmount < pps.AmountDue Then
            Dim diffOwed As Decimal = pps.AmountDue - pps.PaidAmount
            ' Example: AmountDue 100, PaidAmount 70 and errorDiff 50 give diffOwed 30, PaidAmount
            ' 100 and errorDiff 20. When errorDiff equals diffOwed exactly, the Else branch pays
            ' the schedule in full and leaves 0.
            If errorDiff - diffOwed > 0 Then
                pps.PaidAmount = pps.AmountDue
                errorDiff -= diffOwed
            Else
                pps.PaidAmount += errorDiff
                errorDiff = 0.0
            End If
        End If
    End Sub

    ''' <summary>
    ''' Updates the passed in money reclaim total history list. The money reclaim total history list contains the past 
    ''' check amounts that have tried to be reclaimed with the check account fee. This way, a check amount on a reclaim 
    ''' cannot be more or fewer cents than the previously filed check amount for this CheckAccountFeeID.  
    ''' </summary>
    ''' <param name="pCheckAccountFeeID"></param>
    ''' <param name="plst"></param>
    ''' <remarks></remarks>
    Public Sub GetReclaimInfo(ByVal pCheckAccountFeeID As Integer, ByRef plst As List(Of cReclaimInfo))
        ' The parameter is copied into a local that the lambda below reads.
        Dim temppfeeid As Integer = pCheckAccountFeeID
        Dim rInfo As cReclaimInfo = Nothing
        ' This looks for any reversed detail with a different fee. It decides which of the two
        ' loops below runs.
        Dim td = Me.TransactionDetails.Where(Function(x As FENRIZA.Court.Business.cTransactionDetail)
                                                 Return x.eEntryType = eEntryType.REVERSE AndAlso Not x.FeeID = temppfeeid
                                             End Function).FirstOrDefault
        ' With no reversal of another fee, only the reversals of the given fee are reported.
        ' Otherwise only the reversals of the other fees are, and the given fee is left out.
        If td Is Nothing Then
            For Each td In Me.TransactionDetails
                If td.FeeID = temppfeeid AndAlso td.eEntryType = eEntryType.REVERSE Then
                    rInfo = New cReclaimInfo
                    rInfo.FeeID = td.FeeID
                    rInfo.Amount = td.AmountPaid
                    ' Entries are appended to plst, which is never cleared here, so calling this
                    ' twice adds the same entries again. plst must not be Nothing.
                    plst.Add(rInfo)
                End If
            Next
        Else
            For Each td In Me.TransactionDetails
                If td.FeeID <> temppfeeid AndAlso td.eEntryType = eEntryType.REVERSE Then
                    rInfo = New cReclaimInfo
                    rInfo.FeeID = td.FeeID
                    rInfo.Amount = td.AmountPaid
                    plst.Add(rInfo)
                End If
            Next
        End If
    End Sub


    Public Shared Function GetCurrentDefaultPrinter() As String
        Dim ps As New System.Drawing.Printing.PrinterSettings

        Return ps.PrinterName
    End Function

End Class

Public Class cHoldingAccountInfo
    Implements IDisposable

#Region " Constructor "

    Public Sub New(ByVal pcaseid As Integer, ByVal pmasterglid As Integer)
        CaseID = pcaseid
        MasterGLID = pmasterglid
    End Sub

#End Region

#Region " Properties "

    ''' <summary>
    ''' part of the Key, they Key represents the unique key values that represent 
    ''' 1 row in the HoldingAccount table. Other queries will want to add values 
    ''' to what is in the holding accounts table.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property CaseID As Integer

    ''' <summary>
    ''' part of the Key, they Key represents the unique key values that represent 
    ''' 1 row in the HoldingAccount table. Other queries will want to add values 
    ''' to what is in the holding accounts table.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property MasterGLID As Integer

    ''' <summary>
    ''' the amount that should be added to what is already in the HoldingAccount table
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property AddToTotalAmount As Decimal

    ''' <summary>
    ''' the amount that should be added to what is already in the HoldingAccount table
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property AddToAmountInPendingChecks As Decimal

#End Region

#Region " Methods "

    ''' <summary>
    ''' Unique identifier for the 1 row in the sql table.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property Key As String
        Get
            ' This must match the key built in AddAmount. Example: case 12 and GL 5 give "12|5".
            Return String.Format("{0}|{1}", _CaseID, _MasterGLID)
        End Get
    End Property

    ''' <summary>
    ''' checks to make sure the object has the data to fullfill the methods.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function IsValid() As Boolean
        ' Entries whose amounts net to zero fail this test, so UpdateAmounts makes no procedure
        ' call for them.
        IsValid = _CaseID > 0 AndAlso _MasterGLID > 0 AndAlso (_AddToTotalAmount <> 0.0 OrElse _AddToAmountInPendingChecks <> 0)
    End Function

    ''' <summary>
    ''' Returns the corresponding parameter name and value pair.
    ''' </summary>
    ''' <param name="index"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Params(ByVal index As Integer) As KeyValuePair(Of String, Object)
        ' Indexes 0 to 3 are the order UpdateAmounts passes to the procedure. Any other index
        ' gives an empty name with Nothing.
        Select Case index
            Case 0 : Return New KeyValuePair(Of String, Object)("CaseID", _CaseID)
            Case 1 : Return New KeyValuePair(Of String, Object)("MasterGLID", _MasterGLID)
            Case 2 : Return New KeyValuePair(Of String, Object)("AddToTotalAmount", _AddToTotalAmount)
            Case 3 : Return New KeyValuePair(Of String, Object)("AddToAmountInPendingChecks", _AddToAmountInPendingChecks)
            Case Else : Return New KeyValuePair(Of String, Object)("", Nothing)
        End Select
    End Function
#End Region

    Private disposedValue As Boolean ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then

            End If
        End If
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "
    ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class

''' <summary>
''' A collection of cHoldingAccountInfo
''' </summary>
''' <remarks></remarks>
Public Class cHoldingAccountInfos
    Inherits SortedList(Of String, cHoldingAccountInfo)
    Implements IDisposable

#Region " Constructor "

    Public Sub New(ByVal pGlobals As cGlobal, ByVal pDatabase As FENRIZADataBase)
        Globals = pGlobals
        Database = pDatabase
    End Sub

#End Region

#Region " Properties "
    Public Property Globals As cGlobal
    Public Property Database As FENRIZADataBase
#End Region

#Region " Methods "
    ''' <summary>
    ''' Loops throug each item in the list and calls the win_updatecaseholdingaccount SQL Procedure. This updates Or
    ''' inserts rows into the HoldingAccount table.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub UpdateAmounts()
        ' SortedList orders by string comparison, so "12|5" is processed before "2|5". Each valid
        ' entry is one procedure call.
        For Each key As String In Me.Keys
            If Me.Item(key).IsValid Then
                Database.ExecuteProcedure("win_UpdateCaseHoldingAccount_2_6",
                                                   {Me.Item(key).Params(0),
                                                    Me.Item(key).Params(1),
                                                    Me.Item(key).Params(2),
                                                    Me.Item(key).Params(3),
                                                    New KeyValuePair(Of String, Object)("UserID", Database.CurrentUser.PartyID),
                                                    New KeyValuePair(Of String, Object)("LoginHistoryID", Database.CurrentUser.LoginHistoryID)})
            End If
        Next
    End Sub

    ''' <summary>
    ''' Adds another cHoldingaccountinfo object to this collection. If it already exists then the values are
    ''' simply added to the existing value.
    ''' </summary>
    ''' <param name="caseid"></param>
    ''' <param name="masterglid"></param>
    ''' <param name="addToTotal"></param>
    ''' <param name="addToCheckAmount"></param>
    ''' <remarks></remarks>
    Public Sub AddAmount(ByVal caseid As Integer, ByVal masterglid As Integer, ByVal addToTotal As Decimal, ByVal addToCheckAmount As Decimal)
        Dim key As String = String.Format("{0}|{1}", caseid, masterglid)
        ' Amounts accumulate per case and GL pair and may be negative. Example: (12, 5, 100, 0)
        ' then (12, 5, -40, 25) leave a total of 60 and 25 pending.
        If Not ContainsKey(key) Then Add(key, New cHoldingAccountInfo(caseid, masterglid))
        Me.Item(key).AddToTotalAmount += addToTotal
        Me.Item(key).AddToAmountInPendingChecks += addToCheckAmount
    End Sub

#End Region

#Region " IDisposable "
    ' IDisposable
    Private disposedValue As Boolean ' To detect redundant calls
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
            End If

            ' After disposal Database is Nothing, so UpdateAmounts can no longer run.
            _Globals = Nothing
            _Database = Nothing
            ' Each entry is disposed before the list is cleared.
            For Each key As String In Me.Keys
                Me.Item(key).Dispose()
            Next
            Me.Clear()
        End If
        Me.disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class

''' <summary>
''' This is a collection of cTransactionDetail objects that hold all of the information
''' that is used to create a transaction for posting.
''' </summary>
''' <remarks></remarks>
Public Class cTransactionDetails
    Inherits cBaseTransactionDetails

#Region " Public Overridable Methods "


    Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    ''' <summary>
    ''' Passing True makes any use of this constructor a compile error, not a warning.
    ''' </summary>
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.", True)>
    Public Sub New()
    End Sub
    Public Overrides Sub Refresh()
        ' Each current detail is disposed before the base class reloads the collection.
        For Each itm As cTransactionDetail In Me
            itm.Dispose()
        Next
        MyBase.Refresh()
    End Sub

#End Region

#Region " Properties "

    Public ReadOnly Property MaxGLDetailDate() As Date
        Get
            ' This starts at Date.MinValue, which is also the result when there are no GL details.
            Dim dtmax As Date = Nothing

            For Each td As cTransactionDetail In Me
                For Each gld As cGLDetail In td.GLDetails
                    If gld.CashierDate > dtmax Then dtmax = gld.CashierDate
                Next
            Next

            Return dtmax
        End Get
    End Property


#End Region

#Region " Public Methods "

    Public Function Count(ByVal peEntryType As eEntryType) As Integer
        Dim iCount As Integer = 0

        For Each itm As cTransactionDetail In Me
            If itm.eEntryType = peEntryType Then iCount += 1
        Next
        Return iCount
    End Function

    Public Function ContainsCaseFeeID(ByVal pCaseFeeID As Integer) As Boolean
        For Each itm As cTransactionDetail In Me
            ' Returns on the first match.
            If itm.CaseFeeID = pCaseFeeID Then Return True
        Next

        Return False
    End Function

    Public Function ContainsFeeID(ByVal pFeeID As Integer) As Boolean
        For Each itm As cTransactionDetail In Me
            If itm.FeeID = pFeeID Then Return True
        Next

        Return False
    End Function

    ''' <summary>
    ''' This returns the first reversal whose total equals the payment amount and that has a GL line
    ''' for the payment's bond. It returns Nothing when none matches.
    ''' </summary>
    Public Function GetReverseBondPaymentDetail(ByVal pPayment As cPayment) As cTransactionDetail
        For Each n As cTransactionDetail In Me
            If n.eEntryType = eEntryType.REVERSE Then
                If n.TotalFee = pPayment.PaymentAmount Then
                    For Each gld As cGLDetail In n.GLDetails
                        If gld.CaseBondID = pPayment.CaseBondID Then Return n
                    Next
                End If
            End If
        Next
        Return Nothing
    End Function

    Public Function GetByFeeID(ByVal feeID As Integer) As cTransactionDetail
        For Each itm As cTransactionDetail In Me
            If itm.FeeID = feeID Then Return itm
        Next
        Return Nothing
    End Function

    Public Function TotalApplied(ByVal pCaseID As Integer) As Decimal
        Dim dec As Decimal = 0

        ' Only exactly 0 sums the whole transaction. Any other value, negative included, filters
        ' by case.
        If pCaseID = 0 Then
            'calculate whole transaction
            For Each itm As cTransactionDetail In Me
                dec += itm.AmountPaid
            Next
        Else
            'only calcultate those part pertaining to the case
            For Each itm As cTransactionDetail In Me
                ' Details without a case fee never count toward a case total.
                If itm.CaseFeeID > 0 Then
                    'Changed to handle correctly when there are two of the same entries in tblTransactionDetail for the same 
                    'casefeeid.  Before this if there were two of the same then the totalapplied would end up adding in the two amounts.

                    If itm.CaseFee IsNot Nothing Then
                        If itm.CaseFee.CaseID = pCaseID Then
                            dec += itm.AmountPaid
                        End If
                    Else
                        ' When CaseFee is not loaded, the case is found from the CaseFeeID
                        ' instead.
                        If cCaseFee.GetCaseIDFromCaseFeeID(itm.CaseFeeID) = pCaseID Then
                            dec += itm.AmountPaid
                        End If
                    End If
                End If
            Next
        End If

        Return dec
    End Function

#End Region

End Class
