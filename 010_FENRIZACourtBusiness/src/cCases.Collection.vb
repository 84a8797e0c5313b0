Imports System.Data.Common
Imports CourtDataLayer
Imports FENRIZA.SharedRemoting

''' <summary>
''' Case collection whose items are shared case objects obtained through the global case cache
''' rather than built from rows.
''' </summary>
Public Class cCases
    Inherits cBaseCases

#Region "Constructor"

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    ''' <summary>
    ''' Marked as an error-level Obsolete, so any direct call fails to compile; only the base
    ''' class can still use it.
    ''' </summary>
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.", True)>
    Public Sub New()
        MyBase.New()
    End Sub

#End Region 'Constructor

    Public Function LoadByBondID(ByVal piBondId As Integer) As cCases
        Try

            ' Rows with a null or zero CaseID are excluded, so only bonds already assigned to
            ' a case yield cases.
            Dim sSQL As String = "SELECT DISTINCT cb.CaseID FROM tblCaseBond cb WITH (NOLOCK) WHERE cb.BondID = @BondID  AND ISNULL(cb.CaseID,0) <> 0"

            Using lcmd As DbCommand = _DB.GetCommand(sSQL)
                lcmd.Parameters.Add(_DB.Param("BondID", piBondId))
                Dim lcolTempCases As New cCases(_DB_, _GlobalClass)
                lcolTempCases.Load(lcmd)
                Return lcolTempCases
            End Using

        Catch ex As Exception
            Throw New ApplicationException("Could not load cases by BondID " & piBondId.ToString & ": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' The IDs are joined straight into the IN list, so the sequence must hold at least one ID.
    ''' </summary>
    Public Sub LoadByCaseIDs(pCaseID As IEnumerable(Of Integer))
        Dim sSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CaseID in (" & String.Join(",", pCaseID) & ")"

        Using oCmd As DbCommand = _DB.GetCommand(sSQL)
            MyBase.Load(oCmd)
        End Using
    End Sub

    Public Shared Function GetCasesWithSamePartyToCase(ByVal caseID As Integer) As List(Of cCase)
        Dim lcasereturn As New List(Of cCase)
        ' Non-positive IDs skip the stored procedure and return an empty list.
        If caseID > 0 Then
            For Each liCaseID In DataBaseShared.ExecuteProcedureOfList(Of Integer)("win_GetCasesWithSamePartyToCase_2_5", "CaseID", New KeyValuePair(Of String, Object)("@CaseID", caseID))
                lcasereturn.Add(GlobalsShared.OpenGlobalCase(liCaseID))
            Next
        End If
        Return lcasereturn
    End Function

    Public Shared Function GetCasesWithDefendant(ByVal defID As Integer) As List(Of cCase)
        Dim lcasereturn As New List(Of cCase)
        ' Non-positive IDs skip the stored procedure and return an empty list.
        If defID > 0 Then
            For Each liCaseID In DataBaseShared.ExecuteProcedureOfList(Of Integer)("win_GetCasesWithDefendant_2_7", "CaseID", New KeyValuePair(Of String, Object)("@PartyID", defID))
                lcasereturn.Add(GlobalsShared.OpenGlobalCase(liCaseID))
            Next
        End If
        Return lcasereturn
    End Function

#Region "Overridden Methods"

    Public Overrides Sub Dispose()
        ' Clear closes each case globally before the base releases the collection.
        Clear()
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' Each row only supplies an ID; the case itself comes from OpenGlobalCase, so an already
    ''' open case is shared, not reloaded.
    ''' </summary>
    Public Overloads Overrides Function Load(ByVal pCmd As DbCommand) As Integer
        Dim ldt As DataTable = _DB.GetDataSet(pCmd).Tables(0)

        'Keep a copy of the ID field name, helps use run faster and prevents getdbfields from being called once per loop
        Dim liIDFieldName As String = IDFieldName

        ' Loading replaces the contents, and the previous cases are closed globally.
        Clear()

        Dim liLoadedRowCount As Integer = 0
        For Each loRow As DataRow In ldt.Rows

            Dim llngTempID As Integer = CInt(loRow.Item(liIDFieldName))
            Dim lcTemp As cCase = GlobalClass.OpenGlobalCase(llngTempID)
            ' A missing case is logged and skipped, so the returned count can be lower than
            ' the number of rows read.
            If lcTemp Is Nothing Then
                GlobalClass.LogMessage("On cCases load, passed in caseID " & loRow.Item(liIDFieldName).ToString() & " but not found by OpenGlobalCase!", , TraceEventType.Warning)
            Else
                liLoadedRowCount += 1

                'Load it without events
                AddItemNoEvents(lcTemp)
                ' Items are added without raising events, and the handlers are attached
                ' afterwards.
                lcTemp.ParentCollection = Me

                'Add event handlers for changed events 
                AddChangedEventHandlers(lcTemp)
            End If
        Next
        Return liLoadedRowCount
    End Function

    ''' <summary>
    ''' Pass False to empty the collection while the cases stay open in the global cache.
    ''' </summary>
    Public Overloads Sub Clear(Optional pbCloseGlobally As Boolean = True)
        Dim liMax As Integer = Me.Count() - 1

        'for loop has to go in reverse to remove proceedng, and it will only remove those after the removed one, so you have to start from the back
        For liLoop As Integer = liMax To 0 Step -1
            Dim lo As cCase = Me.Items(liLoop)

            'Remove it from the collection to prevent lazy loads from happening while we are emptying the collection
            Me.RemoveAt(liLoop)

            If pbCloseGlobally Then
                'Now Release It
                GlobalClass.CloseGlobalCase(lo, False)
            End If
        Next
        'now call the base to clean up
        MyBase.Clear()
    End Sub

#End Region 'Overridden Methods

End Class
