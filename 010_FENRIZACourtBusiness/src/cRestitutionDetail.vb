' Represents one row of the restitution detail table: an amount owed to one recipient party under
' a parent restitution, with the outstanding balance kept equal to the restitution amount minus
' the amount paid. The victim party and the parent restitution are loaded lazily and cached.
' Changing PartyID or RestitutionID through the overriding properties clears the matching cache,
' so the next read reloads it. CreateCheckRecord turns a payment into a check for the recipient.
' Two shared functions query the database directly by detail ID and need no instance.
Imports System.ComponentModel
Imports CourtFunctions
Imports ElvaRo.Conversion
<Description("(tblRestitutionDetail table has no MS_Description Extended Property) - Individual Row Class for the tblRestitutionDetail Table")> _
Public Class cRestitutionDetail
    Inherits cBaseRestitutionDetail
#Region "Constructor(s)"
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()
    End Sub
#End Region

#Region "Event Handlers"
    ''' <summary>
    ''' Recomputes AmountOutstanding whenever either input is reported as changed, so the balance
    ''' stays derived: an amount of 500 with 120 paid gives 380. A value written straight to
    ''' AmountOutstanding is overwritten the next time either field changes.
    ''' </summary>
    Private Sub HandleMyChanges(ByVal sender As Object, ByVal e As System.ComponentModel.PropertyChangedEventArgs) Handles MyBase.PropertyChanged
        Select Case e.PropertyName
            Case "RestitutionAmount", "AmountPaid"
                SetAmountOutstanding()
        End Select
    End Sub
#End Region

#Region "Scratch Variables"
    ''' <summary>
    ''' Cached victim party. It is opened from the global party cache on first read and closed there
    ''' when it is replaced through the setter.
    ''' </summary>
    Private _Victim As cParty = Nothing
    Public Property Victim() As cParty
        Get
            ' The lookup runs only when PartyID is positive; with PartyID 0 the getter returns
            ' Nothing on every read without a lookup.
            If _Victim Is Nothing AndAlso Me.PartyID > 0 Then _
                _Victim = GlobalClass.OpenGlobalParty(Me.PartyID)
            Return _Victim
        End Get
        Set(ByVal value As cParty)
            ' While dirty tracking is suppressed, the setter changes nothing, so neither the cache
            ' nor PartyID is updated.
            If Not _bSuppressDirty Then
                ' Replacing a cached victim closes the old one in the global cache. The new
                ' PartyID, or 0 for Nothing, is copied whether or not a victim was cached yet.
                If _Victim Is Nothing OrElse value IsNot _Victim Then
                    If Not _Victim Is Nothing Then GlobalClass.CloseGlobalParty(_Victim)
                    If Not value Is Nothing Then
                        Me.PartyID = value.PartyID
                    Else
                        Me.PartyID = 0
                    End If
                End If
                ' This is assigned after PartyID is set, because the PartyID override clears
                ' _Victim when the ID changes; assigning here afterwards keeps the new value
                ' cached.
                _Victim = value
            End If
        End Set
    End Property
#End Region

#Region "Properties"
    ''' <summary>
    ''' Combines the recipient name, the restitution type and the balance, giving "Name(Type)
    ''' $380.00 Outstanding". Without a victim, the leading space is trimmed, leaving "$380.00
    ''' Outstanding". The format has no thousands separator, so 12345.5 shows as "12345.50".
    ''' </summary>
    Public ReadOnly Property NodeText() As String
        Get
            Dim s As String = String.Empty
            If Not Victim Is Nothing Then
                s = Victim.DisplayName & "(" & Me.RestitutionType & ")"
            End If
            s = s & " $" & Format(Me.AmountOutstanding, "####0.00") & " Outstanding"
            Return s.Trim
        End Get
    End Property
    Public ReadOnly Property VictimDisplayName() As String
        Get
            If Not Victim Is Nothing Then
                Return Victim.DisplayName
            Else
                Return "RECIPIENT NOT CHOSEN"
            End If
        End Get
    End Property

    ''' <summary>
    ''' Builds the "CHARGE n: " label for this detail. If the parent restitution belongs to a case
    ''' charge collection that contains its master charge, the count comes from that charge.
    ''' Otherwise each responsible case is opened, its fees are searched for one tied to this
    ''' restitution and this detail, and the first match wins. It returns an empty string when there
    ''' is no parent or no matching fee.
    ''' </summary>
    Public ReadOnly Property ChargeCount() As String
        Get
            If Not Me.ParentRestitution Is Nothing Then

                If Not Me.ParentRestitution.ParentCollection Is Nothing AndAlso
                    TypeOf Me.ParentRestitution.ParentCollection Is cCaseCharges AndAlso
                    Me.ParentRestitution.ParentCollection.Contains(Me.ParentRestitution.MasterCaseChargeID) Then

                    Dim chrgs As cCaseCharges = TryCast(Me.ParentRestitution.ParentCollection, cCaseCharges)
                    Return String.Format("CHARGE {0}: ", chrgs(Me.ParentRestitution.MasterCaseChargeID).ChargeCount.ToString)

                Else
                    Dim thisCase As cCase = Nothing
                    Dim thisFee As cCaseFee = Nothing
                    Dim retval As String = String.Empty
                    For Each CID As Integer In Me.ParentRestitution.ResponsibleCases
                        ' Every case opened here is closed again in the same iteration, including
                        ' the one where a match is found.
                        thisCase = GlobalClass.OpenGlobalCase(CID)
                        thisFee = thisCase.CaseFees.GetByRestIDandRestDetailID(Me.ParentRestitution.RestitutionID, Me.RestitutionDetailID)
                        If Not thisFee Is Nothing Then retval = String.Format("CHARGE {0}: ", thisCase.CaseCharges(thisFee.CaseChargeID).ChargeCount.ToString)
                        thisFee = Nothing
                        GlobalClass.CloseGlobalCase(thisCase, False)
                        ' The loop stops at the first case whose fees include this detail, so
                        ' later cases are never opened.
                        If retval.Length > 0 Then Exit For
                    Next
                    Return retval
                End If
            Else
                Return ""
            End If
        End Get
    End Property

#End Region

#Region "Methods"

#End Region

#Region "Meat N Potatoes"
    ''' <summary>
    ''' Cached parent restitution. It is taken from the owning collection's parent item when that
    ''' item is a cRestitution; otherwise it is loaded from the database by RestitutionID.
    ''' </summary>
    Private _ParentRestitution As cRestitution = Nothing
    Public Property ParentRestitution() As cRestitution
        Get
            ' When RestitutionID is 0 or less and no parent has been assigned, the getter returns
            ' Nothing.
            If _ParentRestitution Is Nothing AndAlso Me.RestitutionID > 0 Then
                If Not Me.ParentCollection Is Nothing AndAlso
                    Not Me.ParentCollection.ParentItem Is Nothing AndAlso
                    TypeOf Me.ParentCollection.ParentItem Is cRestitution Then _
                        _ParentRestitution = CType(Me.ParentCollection.ParentItem, cRestitution)
                If _ParentRestitution Is Nothing Then
                    ' The fallback builds a separate cRestitution instance, so it is a different
                    ' object from any restitution already held in a collection for the same ID.
                    _ParentRestitution = New cRestitution(_DB_, _GlobalClass)
                    _ParentRestitution.Load(Me.RestitutionID)
                End If
            End If
            Return _ParentRestitution
        End Get
        Set(ByVal value As cRestitution)
            ' As in the Victim setter, suppressed dirty tracking leaves the ID untouched. Unlike
            ' Victim, though, the cached parent is still replaced.
            If Not _bSuppressDirty Then
                If Not value Is Nothing Then
                    ' This writes to MyBase directly, so the override that clears
                    ' _ParentRestitution is bypassed; the cache is assigned on the next line in
                    ' any case.
                    MyBase.RestitutionID = value.RestitutionID
                Else
                    MyBase.RestitutionID = 0
                End If
            End If
            _ParentRestitution = value
        End Set
    End Property
    Private Sub SetAmountOutstanding()
        Me.AmountOutstanding = Me.RestitutionAmount - Me.AmountPaid
    End Sub
    ''' <summary>
    ''' Issues a check to this detail's party for the amount paid in pTDetail, then saves this
    ''' detail. No check is created when the payment is zero or less or no party is set, but Me.Save
    ''' still runs.
    ''' </summary>
    Public Sub CreateCheckRecord(pTDetail As cTransactionDetail, piCheckAccountID As Integer, caseId As Integer, poriginatingTransactionID As Integer)
        Dim chk As cCheck = Nothing
        If pTDetail.AmountPaid > 0 AndAlso Me.PartyID > 0 Then
            chk = New cCheck(GlobalClass.Database, GlobalClass, piCheckAccountID, Me.PartyID)
            With chk
                .CheckAccountID = piCheckAccountID
                'the AddDetailForRestitution looks at the Parent which is the new restitution, we need the original case restitution to get the restitution detail id
                .AddDetailForRestitution(caseId, Me.RestitutionDetailID, pTDetail.AmountPaid, "Restitution", Me, poriginatingTransactionID)
                ' The check itself is saved first and its detail lines afterwards.
                .Save()
                .CheckDetails.Save()
            End With
        End If
        Me.Save()
    End Sub

    ''' <summary>
    ''' Setting a different ID drops the cached parent, so the next ParentRestitution read resolves
    ''' the new one. Setting the same ID keeps the cache.
    ''' </summary>
    Public Overrides Property RestitutionID() As Integer
        Get
            Return MyBase.RestitutionID
        End Get
        Set(ByVal value As Integer)
            If Not MyBase.RestitutionID = value Then
                _ParentRestitution = Nothing
            End If
            MyBase.RestitutionID = value
        End Set
    End Property
    ''' <summary>
    ''' The cached victim is cleared only when the ID actually changes and dirty tracking is not
    ''' suppressed. Under suppression it is kept even when the ID changes.
    ''' </summary>
    Public Overrides Property PartyID() As Integer
        Get
            Return MyBase.PartyID
        End Get
        Set(ByVal value As Integer)
            If Not Me.SuppressDirty Then
                If Not MyBase.PartyID = value Then
                    _Victim = Nothing
                End If
            End If
            MyBase.PartyID = value
        End Set
    End Property
    ''' <summary>
    ''' Details always report multi-case auto-docketing.
    ''' </summary>
    Public Overrides ReadOnly Property MultiCaseAutoDocket As Boolean
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Reads come from the parent restitution's case list. Writes go to the base storage, which
    ''' this getter never reads back.
    ''' </summary>
    Public Overrides Property AutoDocketCaseIDs As Generic.List(Of Integer)
        Get
            Return ParentRestitution.AutoDocketCaseIDs
        End Get
        Set(value As Generic.List(Of Integer))
            MyBase.AutoDocketCaseIDs = value
        End Set
    End Property

    Public Overrides Sub Delete(Optional ByVal bSave As Boolean = False)
        MyBase.Delete(bSave)
    End Sub
    ''' <summary>
    ''' Returns 0 for a non-positive ID without running a query. Otherwise it reads the parent ID
    ''' with a single scalar query and converts the result with CIntFromObj.
    ''' </summary>
    Public Shared Function RestitutionIDByRestitutionDetailID(ByVal pRestitutionDetailID As Integer) As Integer
        If Not pRestitutionDetailID > 0 Then Return 0
        Dim riID As Integer = 0
        Dim sSQL As String = "SELECT RestitutionID FROM tblRestitutionDetail WITH (NOLOCK) WHERE RestitutionDetailID = " & pRestitutionDetailID
        riID = CIntFromObj(CourtDataLayer.DataBaseShared.ExecuteScalar(sSQL))
        Return riID
    End Function
    ''' <summary>
    ''' Returns the distinct payment plan IDs of this detail's case fees, but only when the detail
    ''' amount equals the average fee total per fee row. For example, a detail of 300 with three
    ''' fees totalling 900 averages 300, so the plans are returned. Three fees totalling 300 average
    ''' 100, so the SQL returns a single 0 and the list stays empty.
    ''' </summary>
    Public Overloads Shared Function PaymentPlanIDSForNONJointAndSeveral(ByVal restdetailID As Integer, ByVal globals As cGlobal) As List(Of Integer)
        Dim retList As New List(Of Integer)
        If restdetailID > 0 Then
            Dim sSql As New System.Text.StringBuilder
            Dim lSql As String = String.Empty
            Dim dt As DataTable
            sSql.AppendLine("DECLARE																								") 'these four lines needs to be indented and flush with the declaration/set of the above string for formatting purposes
            sSql.AppendLine("@THISCOUNT int																					")
            sSql.AppendLine(",@THISTOTAL money																					")
            sSql.AppendLine(",@FEETOTAL money																					")

            sSql.AppendLine("SELECT 																								")
            sSql.AppendLine("@THISCOUNT = (SELECT COUNT(1) FROM tblCaseFee WHERE RestitutionDetailID = {0})					")
            sSql.AppendLine(",@THISTOTAL = (SELECT RestitutionAmount FROM tblRestitutionDetail WHERE RestitutionDetailID = {1})")
            sSql.AppendLine(",@FEETOTAL = (SELECT SUM(TotalFee) FROM tblCaseFee WHERE RestitutionDetailID = {2})				")
            sSql.AppendLine("IF @THISTOTAL = @FEETOTAL/@THISCOUNT																")
            sSql.AppendLine("BEGIN																									")
            sSql.AppendLine("	SELECT DISTINCT PaymentPlanID FROM tblCaseFee WHERE RestitutionDetailID = {3}					")
            sSql.AppendLine("END																									")
            sSql.AppendLine("ELSE																									")
            sSql.AppendLine("BEGIN																									")
            sSql.AppendLine("	SELECT 0																							")
            sSql.AppendLine("END																									")
            ' The same detail ID fills all four placeholders, {0} through {3}.
            lSql = String.Format(sSql.ToString, restdetailID, restdetailID, restdetailID, restdetailID)
            dt = globals.Database.GetDataSet(lSql, False).Tables.Item(0)
            For Each dr As DataRow In dt.Rows
                ' Rows whose value converts to 0 or less are skipped, so the ELSE branch's single
                ' 0 yields an empty list.
                If CIntFromObj(dr.Item(0)) > 0 Then _
                    retList.Add(CIntFromObj(dr.Item(0)))
            Next

        End If
        Return retList
    End Function
#End Region

End Class
