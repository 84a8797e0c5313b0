Option Strict On
Imports System.ComponentModel
Imports ElvaRo
Imports FENRIZA.SharedRemoting
<Description("Holds Accounting Date Information, such as who closed the day, when it was closed, etc. - Collection of cAccountingDate objects for tblAccountingDate Table")> _
Public Class cAccountingDates
    Inherits cBaseAccountingDates

    ''' <summary>
    ''' Creates a new instance of cAccountingDates
    ''' </summary>
    ''' <param name="pDB">FENRIZADatabase Connection should be from a cGlobals object the class is going to be attached to.</param>
    ''' <param name="pGlobal">cGlobals, this is the global class the class is going to be attached too.</param>
    Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)

    End Sub

    <System.Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        MyBase.New()
    End Sub
End Class

<Description("Holds Accounting Date Information, such as who closed the day, when it was closed, etc. - Individual Row Class for the tblAccountingDate Table")> _
Public Class cAccountingDate
    Inherits cBaseAccountingDate

    ''' <summary>
    ''' Creates a new instance of cAccountingDate
    ''' </summary>
    ''' <param name="pDB">FENRIZADatabase Connection should be from a cGlobals object the class is going to be attached to.</param>
    ''' <param name="pGlobal">cGlobals, this is the global class the class is going to be attached too.</param>
    Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    <System.Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Accounting Day is open because the Property has not been closed
    ''' </summary>
    Public ReadOnly Property Open() As Boolean
        Get
            ' Open needs both fields cleared and Closed needs both set. A row with only one of
            ' them set is neither, so CloseDay and OpenDay both leave it unchanged.
            Return Me.CloseByID = 0 And Me.CloseDate = Nothing
        End Get
    End Property

    ''' <summary>
    ''' Accounting day is closed because it has been marked as closed with a non null date and a closeById that is greater than zero.
    ''' </summary>
    Public ReadOnly Property Closed() As Boolean
        Get
            Return Me.CloseByID > 0 AndAlso Me.CloseDate <> Nothing
        End Get
    End Property

    ''' <summary>
    ''' Load an Accounting Day by Date
    ''' </summary>
    ''' <param name="pdtAccountingDate">Date to load the Accounting Date for</param>
    ''' <returns>Number of records loaded.</returns>
    Public Function LoadByAccountingDate(ByVal pdtAccountingDate As Date) As Integer
        ' The date is sent as MM/dd/yyyy text, so 3 Feb 2024 becomes '02/03/2024' and the
        ' database must read it month first. Returns 0 when no row exists for that date.
        Return Load("SELECT " & GetCSVListofDBFields() & " FROM tblAccountingDate WITH (NOLOCK) WHERE AccountingDate='" & pdtAccountingDate.ToString("MM/dd/yyyy") & "'")
    End Function

    ''' <summary>
    ''' Closes an Accounting Date, checks to make sure that it is open before confirming.
    ''' </summary>
    Public Sub CloseDay()
        ' Only an open day is stamped and saved. On a closed or partly set day this does
        ' nothing.
        If Open Then
            Me.CloseByID = _DB.CurrentUser.PartyID
            Me.CloseDate = _DB.GetCurrentDateTime
            Me.Save()
        End If
    End Sub

    ''' <summary>
    ''' Open an Accounting Date, checks to make sure that it is closed before opening.
    ''' </summary>
    Public Sub OpenDay()
        If Closed Then
            ' Clearing both fields together puts the row back in the Open state, so CloseDay
            ' can close it again.
            Me.CloseByID = 0
            Me.CloseDate = Nothing
            Me.Save()
        End If
    End Sub

    ''' <summary>
    ''' True only when the day and location have at least one closeout and none has
    ''' SupervisorReconciled = 0. A day with no closeouts returns False.
    ''' </summary>
    Public Function AllCloseoutsSupervisorReconciled(ByVal CashierDate As Date, Optional ByVal PaymentLocation As String = "") As Boolean
        Dim sSQL As String = String.Empty
        ' The range covers the whole calendar day, from midnight of CashierDate up to but not
        ' including the next midnight, so closeouts with a time part are counted. An empty
        ' PaymentLocation matches rows whose location is NULL or empty. Quotes are doubled so
        ' the value fits inside the SQL literal.
        sSQL = "SELECT COUNT(*) FROM tblCloseout WITH(NOLOCK) WHERE CloseoutDate>='" & CashierDate.ToString("MM/dd/yyyy") & "' AND " & _
               "CloseoutDate<DATEADD(d,1,'" & CashierDate.ToString("MM/dd/yyyy") & "') AND ISNULL(PaymentLocation,'')='" & Replace(PaymentLocation, "'", "''") & "'"
        Dim intNumCloseouts As Integer = Conversion.CIntFromObj(GlobalClass.Database.ExecuteScalar(sSQL))
        ' Must keep the same date and location filter as the first count, or the two totals
        ' are not comparable.
        sSQL = "SELECT COUNT(*) FROM tblCloseout WITH(NOLOCK) WHERE CloseoutDate>='" & CashierDate.ToString("MM/dd/yyyy") & "' AND " & _
               "CloseoutDate<DATEADD(d,1,'" & CashierDate.ToString("MM/dd/yyyy") & "') AND ISNULL(PaymentLocation,'')='" & Replace(PaymentLocation, "'", "''") & "' AND " & _
               "SupervisorReconciled=0"
        Dim intNumUnReconciledCloseouts As Integer = Conversion.CIntFromObj(GlobalClass.Database.ExecuteScalar(sSQL))
        ' For example, 4 closeouts with 0 unreconciled gives True, 4 with 1 unreconciled gives
        ' False, and 0 closeouts gives False.
        Return intNumCloseouts > 0 AndAlso intNumUnReconciledCloseouts = 0
    End Function
End Class
