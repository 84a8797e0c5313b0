''' <summary>
''' Collection of cTransaction objects
''' </summary>
Public Class cTransactions
    Inherits cBaseTransactions

    Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub 'New
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.", True)> _
    Public Sub New()
        MyBase.New()
    End Sub 'New

#Region "Methods"
    ''' <summary>
    ''' Linear scan; False for an empty collection.
    ''' </summary>
    Public Function ContainsReceiptNumber(ByVal piReceiptNumber As Integer) As Boolean
        ContainsReceiptNumber = False 'Initializes function
        For Each myTransaction As cTransaction In Me
            If myTransaction.ReceiptNumber = piReceiptNumber Then
                Return True 'Exit if found.
            End If
        Next
    End Function 'ContainsReceiptNumber

    ''' <summary>
    ''' Returns the first transaction with that receipt number, or Nothing.
    ''' </summary>
    Public Function GetByReceiptNumber(ByVal piReceiptNumber As Integer) As cTransaction
        GetByReceiptNumber = Nothing 'Initializes function
        For Each myTransaction As cTransaction In Me
            If myTransaction.ReceiptNumber = piReceiptNumber Then
                Return myTransaction 'Exit if found.
            End If
        Next
    End Function 'GetByReceiptNumber

    ''' <summary>
    ''' Loads the collection of transactions used during the cash register closeout process.
    ''' </summary>
    ''' <param name="pdCloseoutDate">Date of the closeout</param>
    ''' <param name="piCashierByUserID">UserID of the user processing a closeout. Loads all transactions by the user checked in at the time.</param>
    ''' <remarks>Do not renumber or change the SQL without being a current collaborator.</remarks>
    Public Sub LoadForCloseoutByPaymentLocation(ByVal pdCloseoutDate As Date, ByVal piCashierByUserID As Integer)
        Dim sSQL As New System.Text.StringBuilder
        ' DISTINCT, because a transaction with several matching payments would otherwise appear
        ' once per payment row.
        sSQL.AppendLine("SELECT DISTINCT	")
        sSQL.AppendLine("	T.* ")
        sSQL.AppendLine("FROM tblTransactionPayment A WITH (NOLOCK) ")
        sSQL.AppendLine("	INNER JOIN tblTransaction T")
        sSQL.AppendLine("		ON A.TransactionID = T.TransactionID")
        sSQL.AppendLine("WHERE ")
        sSQL.AppendLine("	A.CashierByUserID = @CashierByUserID ")
        ' The window runs exactly 24 hours from pdCloseoutDate as passed; a time of day on it
        ' moves the start away from midnight.
        sSQL.AppendLine("	AND A.CashierDate >= @CloseoutDateStart ")
        sSQL.AppendLine("	AND A.CashierDate < @CloseoutDateEnd ")
        ' Only rows with CloseoutID 0 are taken, so anything already closed out is left out.
        sSQL.AppendLine("	AND CloseoutID = 0 ")
        ' If no field default exists, ?. yields Nothing, which If treats as False, so no location
        ' filter is added.
        If GlobalClass.FieldDefaults_GetByFieldNameFieldTableName("tblTransaction", "PaymentLocation")?.IsRequired Then
            sSQL.AppendLine("	AND T.PaymentLocation <> '' ")
        End If
        ' Only payment types flagged IncludeInCloseout = 1 count toward the closeout.
        sSQL.AppendLine("	AND PaymentTypeID IN (SELECT PaymentTypeID FROM tblPaymentType WITH (NOLOCK) WHERE IncludeInCloseout = 1)")

        Dim cmd As Common.DbCommand = _DB.GetCommand(sSQL.ToString)
        cmd.Parameters.Add(_DB.Param("@CashierByUserID", piCashierByUserID))
        cmd.Parameters.Add(_DB.Param("@CloseoutDateStart", pdCloseoutDate))
        cmd.Parameters.Add(_DB.Param("@CloseoutDateEnd", pdCloseoutDate.AddDays(1)))
        Try
            Load(cmd)
        Finally
            cmd.Dispose()
        End Try
    End Sub
#End Region 'Methods

End Class 'cTransactions
