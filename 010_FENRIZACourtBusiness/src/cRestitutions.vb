' Business classes for restitution records and their detail rows, built on base classes that take
' a database object and cGlobal. A cRestitution keeps its total, paid and outstanding amounts
' derived from its detail rows and recomputes them when a detail's amounts change. It also tracks
' the IDs of the cases charged with it. Through cGlobal it opens those cases to delete unpaid case
' fees when a detail is removed, to check a proposed amount against fees already paid, and to list
' the payments made on them. Details are saved before the restitution that owns them.
Imports System.ComponentModel

<Description("(tblRestitution table has no MS_Description Extended Property) - Collection of cRestitution objects for tblRestitution Table")> _
Public Class cRestitutions : Inherits cBaseRestitutions
    Public Sub New(pDB As FENRIZA.SharedRemoting.FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    ''' <summary>
    ''' Because the Obsolete attribute passes True, calling this constructor is a compile error, so
    ''' only the constructor taking the database and cGlobal can be used.
    ''' </summary>
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.", True)> _
    Public Sub New()
        MyBase.New()
    End Sub
End Class

<Description("(tblRestitution table has no MS_Description Extended Property) - Individual Row Class for the tblRestitution Table")> _
Public Class cRestitution
    Inherits cBaseRestitution

    Private _MasterCasechargeID As Integer = 0

    ''' <summary>
    ''' Nothing means the list has not been loaded yet; the ResponsibleCases getter loads it on
    ''' first read.
    ''' </summary>
    Private _ResponsibleCases As List(Of Integer) = Nothing

    Public _UpdateRelatedCases As Boolean = True


    Sub New(pDB As FENRIZA.SharedRemoting.FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
        _HasChildTable = False
    End Sub
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.", True)> _
    Public Sub New()
        MyBase.New()
        _HasChildTable = False
    End Sub
    ''' <summary>
    ''' Handles childs changed events, namely Restitution Detail
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Public Overrides Sub HandleChildChanged(sender As Object, e As FENRIZA.SharedRemoting.BaseItemChangedEventArgs)
        ' Totals are recomputed only for events raised by the details collection about the three
        ' amount properties; the base class still receives every event.
        If TypeOf sender Is cRestitutionDetails Then
            Select Case e.PropertyName
                Case "RestitutionAmount", "AmountPaid", "AmountOutstanding"
                    SetTotalRestitutionAmount()
                    SetTotalAmountPaid()
                    SetTotalAmountOutstanding()
            End Select
        End If
        MyBase.HandleChildChanged(sender, e)
    End Sub
    ''' <summary>
    ''' Handles what happens when a child is removed.
    ''' In specific, a Detail is removed from the parent Restitution
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Public Overrides Sub HandleChildRemoved(sender As Object, e As FENRIZA.SharedRemoting.ItemRemovedEventArgs)
        MyBase.HandleChildRemoved(sender, e)

        ' The base class handles the removal first; after that, fees linked to the removed detail
        ' are cleaned up on every responsible case.
        If TypeOf (e.ItemRemoved) Is cRestitutionDetail Then
            Dim RestitutionDetail As cRestitutionDetail = e.ItemRemoved

            Dim Case1 As cCase = Nothing
            ' Each opened case is added only once, so each is saved and closed only once.
            Dim ClosewhenDone As New List(Of cCase)
            Dim Fee As cCaseFee = Nothing
            For Each caseid As Integer In ResponsibleCases
                Case1 = GlobalClass.OpenGlobalCase(caseid)
                If Case1 IsNot Nothing AndAlso Not ClosewhenDone.Contains(Case1) Then ClosewhenDone.Add(Case1)
                If Case1 IsNot Nothing Then
                    Fee = Case1.CaseFees.GetByRestIDandRestDetailID(RestitutionDetail.RestitutionID, RestitutionDetail.RestitutionDetailID)
                    If Fee IsNot Nothing Then
                        ' A fee with any amount paid is kept; only unpaid fees are marked deleted,
                        ' and they are saved below.
                        If Fee.AmountPaid = 0 Then
                            Fee.IsDeleted = True
                        End If
                    End If
                End If
            Next
            SetTotalRestitutionAmount()
            Fee = Nothing
            ' Fee changes are saved per case only after every case has been processed.
            For Each cs As cCase In ClosewhenDone
                cs.CaseFees.Save()
            Next
            Dim x As Integer = ClosewhenDone.Count - 1
            ' Cases are closed in reverse order of opening, and each is removed from the list
            ' before it is closed.
            For i As Integer = x To 0 Step -1
                Case1 = ClosewhenDone(i)
                ClosewhenDone.RemoveAt(i)
                GlobalClass.CloseGlobalCase(Case1, False)
            Next
            ClosewhenDone.Clear()
            Case1 = Nothing
        End If
    End Sub


    Public Overrides Sub Dispose()
        Try
        Catch ex As Exception

        Finally
            MyBase.Dispose()
        End Try
    End Sub
    Public Overrides Function Load() As Integer
        ' The base Load runs first so that RestitutionID is set before the responsible cases are
        ' read.
        Dim Result As Integer = MyBase.Load
        LoadResponsibleCases()
        Return Result
    End Function
    ''' <summary>
    ''' Total Restitution Amount for this record (parent)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Property TotalRestitutionAmount As Decimal
        Set(value As Decimal)
            MyBase.TotalRestitutionAmount = value

            If SuppressDirty = False Then

            End If
        End Set
        Get
            Return MyBase.TotalRestitutionAmount
        End Get
    End Property

    Public Overrides Function Save() As Integer
        ' Every detail is saved before the parent restitution.
        For Each c As cRestitutionDetail In RestitutionDetails
            c.Save()
        Next
        Return MyBase.Save
    End Function

    Public Overrides ReadOnly Property MultiCaseAutoDocket As Boolean
        Get
            Return True
        End Get
    End Property

    Public Overrides Property AutoDocketCaseIDs As List(Of Integer)
        Get
            ' Reading returns the current ResponsibleCases list rather than any value assigned;
            ' assigning passes the value to the base property.
            Return Me.ResponsibleCases
        End Get
        Set(value As List(Of Integer))
            MyBase.AutoDocketCaseIDs = value
        End Set
    End Property

    Public Property MasterCaseChargeID As Integer
        Set(value As Integer)
            _MasterCasechargeID = value
        End Set
        Get
            Return _MasterCasechargeID
        End Get
    End Property

    Public Property ResponsibleCases As List(Of Integer)
        Get
            ' The list is loaded lazily on the first read.
            If _ResponsibleCases Is Nothing Then
                LoadResponsibleCases()
            End If
            Return _ResponsibleCases
        End Get
        Set(value As List(Of Integer))
            _ResponsibleCases = value
        End Set
    End Property
    ''' <summary>
    ''' Checks all Responsible cases and looks at their related child fees (those having the passed RestitutionDetailID)
    ''' If a Case's Fee has an amount paid greater than the NEW amount, then check fail, else pass.
    ''' </summary>
    ''' <param name="pNewAmount">New Restitution Amount for parent Restitution record</param>
    ''' <param name="pRDID">The RestitutionDetailID for the detailed record passed</param>
    ''' <remarks></remarks>
    Public Function CheckAllAmounts(pNewAmount As Decimal, pRDID As Integer) As eCheckAllAmountsResult
        Dim Result As eCheckAllAmountsResult = eCheckAllAmountsResult.GoodAmount
        Dim FeeTotalTotalsAmount As Decimal = 0
        Dim ResponsibleTotalsAmount As Decimal = 0
        Dim FeeCount As Integer = 0
        For Each CaseID As Integer In ResponsibleCases
            Dim Case1 As cCase = GlobalClass.OpenGlobalCase(CaseID)
            For Each Fee As cCaseFee In Case1.CaseFees
                If Fee.RestitutionDetailID = pRDID Then
                    FeeCount += 1
                    FeeTotalTotalsAmount += Fee.RestitutionTotalFee
                    ResponsibleTotalsAmount += Fee.TotalFee
                    ' A single fee that has been paid beyond the new amount, counting either
                    ' AmountPaid or RestitutionAmountPaid, makes the whole check fail.
                    If (pNewAmount < Fee.AmountPaid) OrElse (pNewAmount < Fee.RestitutionAmountPaid) Then
                        Result = eCheckAllAmountsResult.BadAmount
                    End If
                End If
            Next
            GlobalClass.CloseGlobalCase(Case1, False)
            ' The check stops at the first case holding a failing fee, after that case has been
            ' closed.
            If Result = eCheckAllAmountsResult.BadAmount Then
                Return eCheckAllAmountsResult.BadAmount
            End If
        Next
        ' With no linked fees there is nothing to compare, so any amount passes.
        If FeeCount = 0 Then
            Return eCheckAllAmountsResult.GoodAmount
        End If

        ' This comparison runs before the one with pNewAmount, so equal sums take priority.
        If FeeTotalTotalsAmount = ResponsibleTotalsAmount Then
            Return eCheckAllAmountsResult.GoodAmountButResetRestitutionTotalFees
        End If
        If pNewAmount <> FeeTotalTotalsAmount Then
            Return eCheckAllAmountsResult.GoodAmountButResetResponsibleAmounts
        End If

        Return Result
    End Function
    ''' <summary>
    ''' Builds the ResponsibleCases list from the cases charged with this Restitution.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub LoadResponsibleCases()
        ' After this the field is never Nothing, so the getter does not load again. An unsaved
        ' restitution (ID 0) keeps its current list until this is called again, for example by
        ' Load.
        If _ResponsibleCases Is Nothing Then
            _ResponsibleCases = New List(Of Integer)
        End If

        If RestitutionID = 0 Then
            Return
        End If

        ' The list is replaced through the property setter with the case IDs linked to this
        ' restitution by case charges.
        ResponsibleCases = cCaseCharge.CaseIDsFromRestitutionID(RestitutionID)
    End Sub
    Public Sub SetTotalRestitutionAmount()
        ' Adds up the detail amounts, then refreshes paid and outstanding so that outstanding uses
        ' the new total.
        Dim TotalAmt As Decimal = 0
        For Each Item As cRestitutionDetail In RestitutionDetails
            TotalAmt += Item.RestitutionAmount
        Next
        Me.TotalRestitutionAmount = TotalAmt
        SetTotalAmountPaid()
        SetTotalAmountOutstanding()
    End Sub
    Private Sub SetTotalAmountPaid()
        Dim TotalAmt As Decimal = 0
        For Each Item As cRestitutionDetail In RestitutionDetails
            TotalAmt += Item.AmountPaid
        Next
        Me.TotalAmountPaid = TotalAmt
    End Sub
    Private Sub SetTotalAmountOutstanding()
        ' Example: a total of 500 with 120 paid gives 380. This relies on TotalAmountPaid having
        ' been set first.
        Me.TotalAmountOutstanding = Me.TotalRestitutionAmount - Me.TotalAmountPaid
    End Sub

    Public Function GetPaymentHistory() As DataTable
        Dim dt As DataTable = Nothing
        ' Returns Nothing rather than an empty table when there are no responsible cases.
        If ResponsibleCases.Count = 0 Then Return dt
        Dim SQL As New Text.StringBuilder
        With SQL
            .Append("SELECT")
            .Append(" td.TransactionID")
            .Append(" ,t.ReceiptNumber ")
            .Append(" ,td.AmountPaid")
            .Append(" ,t.CashierDate")
            .Append(" ,cf.CaseID")
            .Append(" ,c.CaseNumber")
            .Append(" FROM tblTransactiondetail td WITH (NOLOCK)")
            .Append(" INNER JOIN tblTransaction t WITH (NOLOCK) on t.TransactionID = td.TransactionID")
            .Append(" INNER JOIN tblCaseFee cf WITH (NOLOCK) on cf.CaseFeeID = td.CaseFeeID")
            .Append(" INNER JOIN tblCase c WITH (NOLOCK) on cf.CaseID = c.CaseID")
            .Append(" WHERE")
            ' The conditions select positive NORMAL payments on any fee tied to a restitution and
            ' detail on these cases; they do not filter by this RestitutionID.
            .Append(" cf.RestitutionID > 0")
            .Append(" AND cf.RestitutionDetailID > 0")
            .Append(" AND td.EntryType = 'NORMAL'")
            .Append(" AND td.AmountPaid > 0")
            .Append(" AND cf.CaseID IN ({0}) ORDER BY t.ReceiptNumber")
        End With
        Dim CaseIDList As New Text.StringBuilder
        ' The IDs are integers, so the list holds only digits and commas, for example "12,45", and
        ' it fills the IN clause.
        For Each ID As Integer In ResponsibleCases
            If CaseIDList.Length = 0 Then
                CaseIDList.Append(ID.ToString)
            Else
                CaseIDList.Append(",")
                CaseIDList.Append(ID.ToString)
            End If
        Next
        Dim SQLString As String = String.Format(SQL.ToString, CaseIDList.ToString)
        Dim ds As DataSet
        Using cmd As System.Data.Common.DbCommand = _DB.GetCommand(SQLString)
            ds = _DB.ExecuteDataSet(cmd)
        End Using
        ' An empty table is returned when the query gives back no tables.
        If ds.Tables.Count > 0 Then
            dt = ds.Tables(0)
        Else
            dt = New DataTable
        End If
        Return dt
    End Function
    ''' <summary>
    ''' Results of CheckAllAmounts: BadAmount means some linked fee has been paid beyond the new
    ''' amount, and the two Reset values flag which totals the caller should recompute.
    ''' </summary>
    Public Enum eCheckAllAmountsResult
        GoodAmount
        GoodAmountButResetRestitutionTotalFees
        GoodAmountButResetResponsibleAmounts
        BadAmount
    End Enum
End Class

<Description("(tblRestitutionDetail table has no MS_Description Extended Property) - Collection of cRestitutionDetail objects for tblRestitutionDetail Table")> _
Public Class cRestitutionDetails : Inherits cBaseRestitutionDetails
    Public Sub New(pDB As FENRIZA.SharedRemoting.FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    ''' <summary>
    ''' This Obsolete attribute does not pass True, so using this constructor produces only a
    ''' warning, not a compile error.
    ''' </summary>
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        MyBase.New()
    End Sub

End Class
