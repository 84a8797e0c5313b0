' Shared lookups that resolve case numbers, court and case type IDs, linked case IDs, defendant
' names and unprinted registry checks, using direct SQL against tblCase or stored procedures. Most
' methods use the shared database, but the consolidation and transfer lookups use the database on
' the cGlobal passed in, and the case-number methods use the FENRIZADataBase supplied. None of
' them keep state between calls. The file also holds the argument class that carries a created
' docket entry, its target and the triggering auto-docket field.
Imports FENRIZA.Core
Imports FENRIZA.SharedRemoting
Imports CaseFileDocket = FENRIZA.SharedRemoting.CaseFileDocket
Imports CaseFileDocketEvent = FENRIZA.SharedRemoting.CaseFileDocketEvent
Imports CaseFileDocketImage = FENRIZA.SharedRemoting.CaseFileDocketImage
Imports NetSprocketConnector = FENRIZA.SharedRemoting.NetSprocketConnector
Imports FENRIZA.eRecord
Imports ElvaRo

Partial Public Class cCase
    Inherits cBaseCase
    Implements IImageParent
    Implements ElvaRo.IRightsSupport
    Implements IPurgeItem
    Implements IImageClass

#Region "Shared Case Resolution Methods"

    ''' <summary>
    ''' Does a substring match rather than an exact match. A null caseNum becomes empty, giving LIKE
    ''' '%%', which matches any non-null case number. An input of "24-CV" becomes LIKE '%24-CV%'.
    ''' Single quotes are doubled so the value stays inside the SQL literal.
    ''' </summary>
    Public Shared Function CaseNumberByCaseNumWild(caseNum As String, DB As FENRIZADataBase, Optional restrictStatus As Boolean = False) As String
        Dim sql As String = "SELECT TOP 1 ISNULL(CaseNumber, '') FROM tblCase WITH (NOLOCK) WHERE CaseNumber Like '%" & If(caseNum, String.Empty).Replace("'", "''") & "%'" _
            & If(restrictStatus, " AND CaseStatus NOT IN ('DELETED', 'EFILEP', 'PEND')", String.Empty)
        ' Convert.ToString turns a Nothing result (no row) into an empty string.
        Return Convert.ToString(DB.ExecuteScalar(sql))
    End Function

    Public Shared Function CaseNumberByCaseNumberFields(CourtTypeID As Integer,
                                                        CaseOpenYear As Integer,
                                                        CaseSequenceNumber As Integer,
                                                        DB As FENRIZADataBase,
                                                        Optional ByVal restrictStatus As Boolean = False) As String

        ' A zero in any of the three fields returns "" without querying the database.
        If CourtTypeID = 0 OrElse CaseOpenYear = 0 OrElse CaseSequenceNumber = 0 Then Return ""

        ' The three numeric fields together locate the case, and TOP 1 keeps the result to a
        ' single case number.
        Dim sql As String = "SELECT TOP 1 ISNULL(CaseNumber, '') FROM tblCase WITH (NOLOCK) WHERE CourtTypeID=" & CourtTypeID.ToString _
                            & " AND CaseOpenYear=" & CaseOpenYear.ToString _
                            & " AND CaseSequenceNumber=" & CaseSequenceNumber.ToString _
                            & If(restrictStatus, " AND CaseStatus NOT IN ('DELETED','EFILEP','PEND')", String.Empty)

        Return Convert.ToString(DB.ExecuteScalar(sql))

    End Function

    Public Shared Function CourtTypeIDByCaseID(pCaseID As Integer) As Integer
        Dim iCourtTypeID As Integer = 0
        ' Zero or negative IDs skip the procedure call and return 0.
        If pCaseID > 0 Then
            iCourtTypeID = CIntFromObj(DataBaseShared.ExecuteScalarProcedure(
                "win_CourtTypeIDByCaseID_2_4", "@CaseID", pCaseID))
        End If
        Return iCourtTypeID
    End Function

    Public Shared Function CaseTypeIDByCaseID(pCaseID As Integer) As Integer
        Dim iCaseTypeID As Integer = 0
        If pCaseID > 0 Then
            iCaseTypeID = CIntFromObj(DataBaseShared.ExecuteScalarProcedure(
                "win_CaseTypeIDByCaseID_2_4", "@CaseID", pCaseID))
        End If
        Return iCaseTypeID
    End Function

    Public Shared Function CaseNumbersWithActiveProcessForFirstDefendantID(
            ByVal pfirstDefendantID As Integer, ByVal pCaseID As Integer) As String
        ' Returns empty when no shared database is set, so this can be called before one is set
        ' up.
        If DataBaseShared Is Nothing Then Return String.Empty

        Dim params As New List(Of KeyValuePair(Of String, Object))
        params.Add(New KeyValuePair(Of String, Object)("@PartyID", pfirstDefendantID))
        params.Add(New KeyValuePair(Of String, Object)("@CaseID", pCaseID))

        Return DataBaseShared.ExecuteScalarProcedure(
            "win_CaseNumbersWithActiveProcessForFirstDefendant_2_6", params).ToString

    End Function

    Public Shared Function GetUnprintedRegistryCheckDetails(pcaseid As Integer) As List(Of cCheckDetail)
        Dim checklist As New List(Of cCheckDetail)
        ' Only negative IDs return early, so a case ID of 0 still calls the procedure.
        If pcaseid < 0 Then Return checklist

        Dim checks As New cCheckDetails(DataBaseShared, CourtDataLayer.GlobalsShared)
        checks.LoadProcedure("win_GetUnprintedRegistryCheckDetails_2_4", "@CaseID", pcaseid)
        Dim check As cCheckDetail = Nothing
        ' Walks backwards so RemoveAt does not shift the items not yet visited. As a result, the
        ' list holds the items in reverse load order: A,B,C come back as C,B,A. Each item is taken
        ' out of the collection before the collection is disposed.
        For idx As Integer = checks.Count - 1 To 0 Step -1
            check = checks(idx)
            checklist.Add(check)
            checks.RemoveAt(idx)
        Next
        checks.Dispose()
        Return checklist
    End Function

    Public Shared Function ConsolidatedFromCaseID(targetCaseID As Integer, pglobals As cGlobal) As Integer
        Dim iConsolidatedFromCaseid As Integer = 0
        ' Finds the case whose ConsolidatedToCaseID points at the target, giving the reverse of
        ' the consolidation link.
        iConsolidatedFromCaseid =
            CIntFromObj(pglobals.Database.ExecuteScalar(
                            "SELECT CaseID FROM tblCase WITH (NOLOCK) WHERE ConsolidatedToCaseID = " & targetCaseID.ToString))
        Return iConsolidatedFromCaseid
    End Function

    Public Shared Function TransferredFromCaseID(targetCaseID As Integer, pglobals As cGlobal) As Integer
        Dim iTransferredFromCaseid As Integer = 0
        ' Follows TransferredToCaseID the same way, giving the case that was transferred into the
        ' target.
        iTransferredFromCaseid =
            CIntFromObj(pglobals.Database.ExecuteScalar("SELECT CaseID FROM tblCase WITH (NOLOCK) WHERE TransferredToCaseID = " & targetCaseID.ToString))
        Return iTransferredFromCaseid
    End Function

    Public Shared Function FirstDefendantNameFromCaseID(piCaseId As Integer) As String
        Dim firstDefendName As String = String.Empty
        Dim defendantIDObject As Object = Nothing
        ' IDs of 0 or below return an empty string, not the placeholder text.
        If piCaseId > 0 Then
            firstDefendName = Convert.ToString(DataBaseShared.ExecuteScalar(
                "SELECT dbo.fnGetDisplayNameByPartyID(FirstDefendantID) FirstDefendantName FROM tblCase WITH (NOLOCK) WHERE CaseID = " & piCaseId.ToString))
            ' A missing row or a null display name both become the placeholder, so callers with a
            ' positive ID always get non-empty text.
            If String.IsNullOrEmpty(firstDefendName) Then
                firstDefendName = "Defendant Not Entered"
            End If
        End If
        Return firstDefendName
    End Function

#End Region

#Region " DocketAddEvent "

    ''' <summary>
    ''' Immutable carrier: its three values are set only in the constructor and exposed read-only.
    ''' </summary>
    Public Class DocketAddedEventArgs
        Inherits EventArgs

        Private _AutoDocketClass As cAutoDocketField
        Private _CaseDocket As cCaseDocket
        Private _TargetClass As FENRIZA.SharedRemoting.FENRIZABaseClassItem

        <System.ComponentModel.Description("The Auto Docket Field entry which caused this to fire")>
        Public ReadOnly Property AutoDocketClass As cAutoDocketField
            Get
                Return _AutoDocketClass
            End Get
        End Property

        <System.ComponentModel.Description("Case Docket Entry Created")>
        Public ReadOnly Property CaseDocket As cCaseDocket
            Get
                Return _CaseDocket
            End Get
        End Property

        <System.ComponentModel.Description("The Target of the AutoDocket")>
        Public ReadOnly Property TargetClass As FENRIZA.SharedRemoting.FENRIZABaseClassItem
            Get
                Return _TargetClass
            End Get
        End Property

        ''' <summary>
        ''' Parameter order (docket, target, auto-docket field) differs from the property order, so
        ''' callers must match arguments by position carefully.
        ''' </summary>
        Public Sub New(ByVal pCaseDocket As cCaseDocket, ByVal pTargetclass As FENRIZA.SharedRemoting.FENRIZABaseClassItem,
                       ByVal pAutoDocketClass As cAutoDocketField)
            _AutoDocketClass = pAutoDocketClass
            _CaseDocket = pCaseDocket
            _TargetClass = pTargetclass
        End Sub
    End Class

#End Region

End Class
