' Extends the generated closeout collection with loaders that filter by closeout date, cashier,
' department and payment location, plus helpers for creating and reconciling closeouts. Loaders
' that take a comma-separated list of quoted payment location codes turn it into named SQL
' parameters. PaymentLocationFilter fills a list that AddPaymentLocationParameters then binds, so
' the two must run in that order on the same list. LoadByCloseoutDate and
' LoadByCashierByUserIDCloseoutDate remember the date they loaded, and the AccountingDate property
' uses it to find or create the matching accounting date record. The shared GetCloseouts overloads
' bypass the collection and return a DataSet from a stored procedure.
Imports FENRIZA.SharedRemoting
Imports ElvaRo.Conversion
Imports System.Windows.Forms
Imports System.ComponentModel
Imports CourtDataLayer

''' <summary>
''' Collection of cCloseout objects for tblCloseout Table
''' </summary>
''' <remarks>
'''
''' </remarks>
''' 
<Description("(tblCloseout table has no MS_Description Extended Property) - Collection of cCloseout objects for tblCloseout Table")> 
Public Class cCloseouts
    Inherits cBaseCloseouts

    ''' <summary>
    ''' Cached accounting date object, reloaded by the AccountingDate getter whenever its date no
    ''' longer equals _CloseoutDate.
    ''' </summary>
    Private _AccountingDate As cAccountingDate = Nothing
    ''' <summary>
    ''' Starts at the default Date value and is set only by LoadByCloseoutDate and
    ''' LoadByCashierByUserIDCloseoutDate.
    ''' </summary>
    Private _CloseoutDate As Date = #12:00:00 AM#
    Public Property AccountingDate() As cAccountingDate
        Get
            ' Created on first read, with no database or global object passed in.
            If _AccountingDate Is Nothing Then
                _AccountingDate = New cAccountingDate(Nothing, Nothing)
            End If
            ' Reloads only when the cached record holds another date; once the dates agree,
            ' repeated reads return the same object without a query.
            If _AccountingDate.AccountingDate <> _CloseoutDate Then
                _AccountingDate.Clear()
                _AccountingDate.LoadByAccountingDate(_CloseoutDate)
                ' If the load leaves the default Date value, the code treats the day as having no
                ' record and saves a new one with the closeout date. Reading this property can
                ' therefore write to the database.
                If _AccountingDate.AccountingDate = #12:00:00 AM# Then
                    _AccountingDate.AccountingDate = _CloseoutDate
                    _AccountingDate.Save()
                End If
            End If

            Return _AccountingDate
        End Get
        Set(ByVal value As cAccountingDate)
            _AccountingDate = value
        End Set
    End Property
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        MyBase.New()
    End Sub
    ''' <summary>
    ''' Disposes the cached accounting date before the base class cleanup runs.
    ''' </summary>
    Public Overrides Sub Dispose()
        If _AccountingDate IsNot Nothing Then
            _AccountingDate.Dispose()
            _AccountingDate = Nothing
        End If
        MyBase.Dispose()
    End Sub

    Public Overloads Function CreateNew(ByVal piCashierByUserID As Integer) As cCloseout
        Dim o As cCloseout = MyBase.CreateNew()
        With o
            .CashierByUserID = piCashierByUserID
            ' The sequence is the number of closeouts for this cashier in the collection at this
            ' moment, so it depends on what was loaded beforehand. For example, two loaded
            ' closeouts for the cashier give sequence 2.
            .CloseoutSequence = CountByCashierUserID(piCashierByUserID)
        End With
        Return o
    End Function

    Public Overloads Function CreateNew(ByVal piCashierByUserID As Integer, ByVal paymentLocationCode As String) As cCloseout
        Dim o As cCloseout = MyBase.CreateNew()
        With o
            .CashierByUserID = piCashierByUserID
            ' Same as the overload above, with the payment location code also stored on the new
            ' closeout.
            .PaymentLocation = paymentLocationCode
            .CloseoutSequence = CountByCashierUserID(piCashierByUserID)
        End With
        Return o
    End Function

    Public Overrides Function LoadByCloseoutDate(ByVal pCloseoutDate As Date) As Integer
        Dim Rows As Integer = MyBase.LoadByCloseoutDate(pCloseoutDate)
        ' The date is recorded after the load so that the AccountingDate getter later looks up
        ' this day.
        _CloseoutDate = pCloseoutDate
        Return Rows
    End Function

    ''' <summary>
    ''' Builds a parameterized PaymentLocation filter from a csv list of single quoted payment location codes.
    ''' </summary>
    Private Shared Function PaymentLocationFilter(ByVal csvlistofsinglequotedpaymentLocation As String, ByVal locations As List(Of String)) As String
        Dim names As New List(Of String)
        For Each item As String In csvlistofsinglequotedpaymentLocation.Split(","c)
            Dim code As String = item.Trim()
            ' Only a code wrapped in single quotes is unwrapped, and doubled quotes inside it
            ' become one. For example, "'A', 'B''C'" yields A and B'C, while unquoted items are
            ' kept after trimming.
            If code.Length >= 2 AndAlso code.StartsWith("'") AndAlso code.EndsWith("'") Then
                code = code.Substring(1, code.Length - 2).Replace("''", "'")
            End If
            ' Names are numbered from the list's current count, so they start at 0 and match the
            ' indexes AddPaymentLocationParameters uses; A and B'C become @PaymentLocation0 and
            ' @PaymentLocation1.
            names.Add("@PaymentLocation" & locations.Count.ToString())
            locations.Add(code)
        Next
        ' The clause starts with AND, so it can only follow an existing WHERE condition.
        Return " AND PaymentLocation IN ( " & String.Join(",", names) & ")"
    End Function

    Private Sub AddPaymentLocationParameters(ByVal cmd As Common.DbCommand, ByVal locations As List(Of String))
        For i As Integer = 0 To locations.Count - 1
            ' Binds each collected code under the same name PaymentLocationFilter gave it; an
            ' empty list adds nothing.
            cmd.Parameters.Add(_DB.Param("@PaymentLocation" & i.ToString(), locations(i)))
        Next
    End Sub

    Public Function LoadByCloseoutDateAndPaymentLocation(ByVal pCloseoutDate As Date, ByVal csvlistofsinglequotedpaymentLocation As String) As Integer
        Dim locations As New List(Of String)
        ' An empty location string adds no filter and leaves the list empty, so no location
        ' parameters are bound. Otherwise the filter is built while the SQL text is assembled,
        ' which fills the list before the parameters are added.
        Dim SQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName() & " WHERE CloseoutDate = @CloseoutDate " &
                            If(csvlistofsinglequotedpaymentLocation.Length > 0, PaymentLocationFilter(csvlistofsinglequotedpaymentLocation, locations), "").ToString()
        Dim cmd As Common.DbCommand = _DB.GetCommand(SQL)
        cmd.Parameters.Add(_DB.Param("@CloseoutDate", pCloseoutDate))
        AddPaymentLocationParameters(cmd, locations)
        ' Load fills the collection from the command; the command is then disposed and the row
        ' count returned.
        Dim Rows As Integer = Load(cmd)
        cmd.Dispose()
        Return Rows
    End Function
    Public Function LoadByCloseoutDateAndDepartment(ByVal pCloseoutDate As Date, departmentID As Integer) As Integer
        '2.5	Need Closeouts summary by department and payment location
        '-	When supervisor closeout assistant is summarizing closeouts by department, all closer outs are displayed for a specific department
        Dim SQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName() & " WHERE CloseoutDate = @CloseoutDate AND CashierByUserID IN " &
        "(SELECT PartyID FROM tblParty p WITH(NOLOCK) WHERE p.DepartmentID = @DepartmentID)"
        ' The department condition matches closeouts whose CashierByUserID equals the PartyID of
        ' any party in that department.
        Dim cmd As Common.DbCommand = _DB.GetCommand(SQL)
        cmd.Parameters.Add(_DB.Param("@CloseoutDate", pCloseoutDate))
        cmd.Parameters.Add(_DB.Param("@DepartmentID", departmentID))
        Dim Rows As Integer = Load(cmd)
        cmd.Dispose()
        Return Rows
    End Function
    Public Function LoadByCloseoutDateAndDepartmentAndPaymentLocation(ByVal pCloseoutDate As Date, departmentID As Integer, ByVal csvlistofsinglequotedpaymentLocation As String) As Integer
        '2.5	Need Closeouts summary by department and payment location
        '-	When supervisor closeout assistant is summarizing closeouts by department, all closer outs are displayed for a specific department
        Dim locations As New List(Of String)
        ' Combines the department subquery with the optional payment location filter; the trailing
        ' space before the filter keeps the two clauses apart in the SQL text.
        Dim SQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName() & " WHERE CloseoutDate = @CloseoutDate AND CashierByUserID IN " &
        "(SELECT PartyID FROM tblParty p WITH(NOLOCK) WHERE p.DepartmentID = @DepartmentID) " &
        If(csvlistofsinglequotedpaymentLocation.Length > 0, PaymentLocationFilter(csvlistofsinglequotedpaymentLocation, locations), "").ToString()
        Dim cmd As Common.DbCommand = _DB.GetCommand(SQL)
        cmd.Parameters.Add(_DB.Param("@CloseoutDate", pCloseoutDate))
        cmd.Parameters.Add(_DB.Param("@DepartmentID", departmentID))
        AddPaymentLocationParameters(cmd, locations)
        Dim Rows As Integer = Load(cmd)
        cmd.Dispose()
        Return Rows
    End Function
    Public Overrides Function LoadByCashierByUserIDCloseoutDate(ByVal pCashierByUserID As Integer, ByVal pCloseoutDate As Date) As Integer
        ' A default Date argument is replaced by today, and that replaced date is both loaded and
        ' remembered for AccountingDate.
        If pCloseoutDate = #12:00:00 AM# Then
            pCloseoutDate = Date.Today()
        End If
        Dim Rows As Integer = MyBase.LoadByCashierByUserIDCloseoutDate(pCashierByUserID, pCloseoutDate)
        _CloseoutDate = pCloseoutDate
        Return Rows
    End Function
    Public Function LoadByCashierByUserIDCloseoutDateAndPaymentLocation(ByVal pCashierByUserID As Integer, ByVal pCloseoutDate As Date, ByVal csvlistofsinglequotedpaymentLocation As String) As Integer
        Dim locations As New List(Of String)
        ' Follows the same pattern as the date and location loader, narrowed to one cashier
        ' through an extra parameter.
        Dim SQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName() & " WHERE CloseoutDate = @CloseoutDate AND CashierByUserID = @CashierByUserID " &
             If(csvlistofsinglequotedpaymentLocation.Length > 0, PaymentLocationFilter(csvlistofsinglequotedpaymentLocation, locations), "").ToString()
        Dim cmd As Common.DbCommand = _DB.GetCommand(SQL)
        cmd.Parameters.Add(_DB.Param("@CloseoutDate", pCloseoutDate))
        cmd.Parameters.Add(_DB.Param("@CashierByUserID", pCashierByUserID))
        AddPaymentLocationParameters(cmd, locations)
        Dim Rows As Integer = Load(cmd)
        cmd.Dispose()
        Return Rows

    End Function

    ''' <summary>
    ''' Counts loaded items only; no database query is made.
    ''' </summary>
    Public Function CountByCashierUserID(ByVal piCashierByUserID As Integer) As Integer
        Dim count As Integer = 0
        For Each Closeout As cCloseout In Me
            If Closeout.CashierByUserID = piCashierByUserID Then
                count += 1
            End If
        Next
        Return count
    End Function

    ''' <summary>
    ''' An empty collection counts as all reconciled. The flag picks the check: SupervisorReconciled
    ''' for a supervisor, CashierReconciled otherwise, and the first unreconciled closeout ends the
    ''' scan with False.
    ''' </summary>
    Public Function AllReconciled(ByVal pbSupervisor As Boolean) As Boolean
        For Each Closeout As cCloseout In Me
            If pbSupervisor Then
                If Not Closeout.SupervisorReconciled Then
                    Return False
                End If
            Else
                If Not Closeout.CashierReconciled Then
                    Return False
                End If
            End If
        Next
        Return True
    End Function

    Public Shared Function GetCloseouts(supervisorCloseout As Boolean,
                                        closeoutDate As DateTime,
                                        cashierByUserId As Integer) As DataSet

        Dim procedureName As String = "win_LoadCloseouts_2_4"

        Dim parameters As New List(Of System.Collections.Generic.KeyValuePair(Of String, Object))

        ' The range runs from the closeout day to the following day as MM/dd/yyyy strings, so
        ' whatever time of day closeoutDate holds is dropped.
        parameters.Add(New System.Collections.Generic.KeyValuePair(Of String, Object)(
                       "@CloseoutDateFrom",
                       closeoutDate.ToString("MM/dd/yyyy")))

        parameters.Add(New System.Collections.Generic.KeyValuePair(Of String, Object)(
                       "@CloseoutDateTo",
                       closeoutDate.AddDays(1).ToString("MM/dd/yyyy")))

        ' For a supervisor no cashier parameter is sent and cashierByUserId is ignored; otherwise
        ' the cashier is passed to the procedure.
        If supervisorCloseout = False Then

            parameters.Add(New System.Collections.Generic.KeyValuePair(Of String, Object)(
                           "@CashierByUserID",
                           cashierByUserId))

        End If

        Dim results As DataSet = DataBaseShared.GetDataSetFromProcedure(procedureName, parameters)

        Return results


    End Function


    Public Shared Function GetCloseouts(supervisorCloseout As Boolean,
                                        closeoutDate As DateTime,
                                        cashierByUserId As Integer, csvpaymentLocations As String) As DataSet

        ' Uses the same date range and cashier rule as the overload above, and passes the payment
        ' location list to the procedure as one unchanged string.
        Dim procedureName As String = "win_LoadCloseoutsByPaymentLocation_2_9"

        Dim parameters As New List(Of System.Collections.Generic.KeyValuePair(Of String, Object))

        parameters.Add(New System.Collections.Generic.KeyValuePair(Of String, Object)(
                       "@CloseoutDateFrom",
                       closeoutDate.ToString("MM/dd/yyyy")))

        parameters.Add(New System.Collections.Generic.KeyValuePair(Of String, Object)(
                       "@CloseoutDateTo",
                       closeoutDate.AddDays(1).ToString("MM/dd/yyyy")))

        parameters.Add(New System.Collections.Generic.KeyValuePair(Of String, Object)(
                       "@csvPaymentLocationsString",
                       csvpaymentLocations))


        If supervisorCloseout = False Then
            parameters.Add(New System.Collections.Generic.KeyValuePair(Of String, Object)(
                           "@CashierByUserID",
                           cashierByUserId))
        End If

        Dim results As DataSet = DataBaseShared.GetDataSetFromProcedure(procedureName, parameters)

        Return results

    End Function

End Class
