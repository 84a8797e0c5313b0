' Manages judge parties with type code JDG. The collection loads judges, filters the active ones,
' refreshes open-case counts and picks a judge for automatic case assignment. Each cPartyJudge
' caches its divisions, counts its open cases, lists future calendar events that can still be
' booked and checks recusals. LoadActive, UpdateOpenCaseCounts and GetJudgeIDForCase act only on
' judges already loaded, and GetJudgeIDForCase needs each judge's AllowAutoAssign flag set
' beforehand. Unlike the sibling collections, ValidateItemValid here returns False for a
' mismatched type instead of throwing.
Option Strict On
Option Explicit On
Imports System.Collections.ObjectModel
Imports System.Data.Common
Imports FENRIZA.SharedRemoting
Imports ElvaRo.Conversion
Imports BMDLLib

<System.ComponentModel.Description("Stores party information.  Parties can be either a plaintiff or a defendant. - Collection of cParty objects for tblParty Table")> _
Public Class cPartyJudges
    Inherits cParties
    Implements ISubPartyCollectionClass
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    Protected Overrides Function CreateTypeInstance() As cParty
        Return New cPartyJudge(Me._DB_, Me._GlobalClass)
    End Function
    Public Overrides Overloads Function Load() As Integer Implements ISubPartyCollectionClass.Load
        Return MyBase.LoadByPrimaryPartyType(Me.AssociatedPartyType)
    End Function

    ''' <summary>
    ''' Filters the judges already in memory and makes no database query, so call Load first;
    ''' otherwise the result is empty.
    ''' </summary>
    Public Function LoadActive() As cPartyJudges
        Dim ojudges As New cPartyJudges(Me._DB_, Me._GlobalClass)
        For Each oItem As cPartyJudge In Me
            If oItem.Active = True Then ojudges.Add(oItem)
        Next
        Return ojudges
    End Function

    Public Overrides Sub Dispose()
        'close all the global objects
        Dim oParty As cPartyJudge
        For Each oParty In Me
            Me.GlobalClass.CloseGlobalParty(CType(oParty, cParty))
        Next
        Me.Clear()
        MyBase.Dispose()
    End Sub

    Protected Overrides Function ValidateItemValid(ByVal pItem As cParty) As Boolean
        Return (pItem.PrimaryPartyType = Me.AssociatedPartyType)
    End Function

    Public ReadOnly Property AssociatedPartyType() As String Implements ISubPartyCollectionClass.AssociatedPartyType
        Get
            Return "JDG"
        End Get
    End Property

    Public Sub UpdateOpenCaseCounts()
        ' Issues one count query per judge.
        For Each oItem As cPartyJudge In Me
            oItem.UpdateOpenCaseCount()
        Next
    End Sub

    ''' <summary>
    ''' Returns the PartyID of the auto-assignable judge with the fewest cases opened this calendar
    ''' year. The LEFT OUTER JOIN keeps judges with no cases in the result with a count of 0. The
    ''' ascending ORDER BY puts the lightest load first, and ExecuteScalar takes the first column of
    ''' that first row. Ties go to whichever row the database returns first.
    ''' </summary>
    Public Function GetJudgeIDForCase() As Integer
        Dim sJudgeList As String = String.Empty
        For Each oItem As cPartyJudge In Me
            If oItem.AllowAutoAssign Then
                ' Judges 5 and 9 build ",5,9"; the Substring below drops the leading comma to give
                ' "5,9".
                sJudgeList &= "," & oItem.PartyID.ToString
            End If
        Next
        If sJudgeList.Length > 0 Then
            sJudgeList = sJudgeList.Substring(1)
        Else
            ' With no auto-assign judges, "0" keeps the IN clause valid SQL instead of leaving it
            ' empty.
            sJudgeList = "0"
        End If
        ' The date window runs from January 1 of the current year up to, but not including,
        ' January 1 of the next year.
        Return CIntFromObj(Me._DB.ExecuteScalar("SELECT PartyID,COUNT(c.CaseID) FROM tblParty p WITH (NOLOCK) LEFT OUTER JOIN tblCase c WITH (NOLOCK) ON p.PartyID=c.JudgeID AND c.CaseOpenDate >= '01/01/" + Now.Year.ToString + "' AND c.CaseOpenDate < '01/01/" + (Now.Year + 1).ToString + "' WHERE p.PartyID IN (" + sJudgeList + ") GROUP BY PartyID ORDER BY COUNT(c.CaseID)"))
    End Function
End Class

''' <summary>
''' Stores party information.  Parties can be either a plaintiff or a defendant. - Individual Row Class for the tblParty Table
''' </summary>
<System.ComponentModel.Description("Stores party information.  Parties can be either a plaintiff or a defendant. - Individual Row Class for the tblParty Table")> _
Public Class cPartyJudge
    Inherits cParty
    Implements ISubPartySingleItemClass

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    Public ReadOnly Property AssociatedPartyType() As String Implements ISubPartySingleItemClass.AssociatedPartyType
        Get
            Return "JDG"
        End Get
    End Property

    Private _OpenCaseCount As Integer = 0
    Public Property OpenCaseCount() As Integer
        Get
            Return _OpenCaseCount
        End Get
        Set(ByVal Value As Integer)
            _OpenCaseCount = Value
        End Set
    End Property

    Private _Divisions As cDivisions = Nothing
    ''' <summary>
    ''' Built once from DivisionJudges on first access and then cached, so later changes to
    ''' DivisionJudges are not reflected. Only divisions found in the global Divisions list are
    ''' added; any others are skipped without notice.
    ''' </summary>
    Public ReadOnly Property Divisions() As cDivisions
        Get
            If _Divisions Is Nothing Then
                _Divisions = New cDivisions(Me._DB, Me.GlobalClass)
                For Each oItem As cDivisionJudge In Me.DivisionJudges
                    If Me.GlobalClass.Divisions.Contains(oItem.DivisionID) Then
                        _Divisions.Add(Me.GlobalClass.Divisions(oItem.DivisionID))
                    End If
                Next
            End If
            Return _Divisions
        End Get
    End Property

    ''' <summary>
    ''' Read by cPartyJudges.GetJudgeIDForCase; only judges with this flag set are candidates for
    ''' automatic assignment.
    ''' </summary>
    Public AllowAutoAssign As Boolean = False

    Public Overrides Function ToString() As String
        Return MyBase.ToString
    End Function

    Public Sub UpdateOpenCaseCount()
        ' A case counts as open while its CaseCloseDate is NULL.
        Me.OpenCaseCount = CIntFromObj(Me._DB.ExecuteScalar("SELECT COUNT(*) CaseCount FROM tblCase WHERE JudgeID=" + Me.PartyID.ToString + " AND CaseCloseDate IS NULL"))
    End Sub

    ''' <summary>
    ''' Returns this judge's future events that still have room, meaning EventCountScheduled is
    ''' below EventCountMax, earliest first, with EventID and StartDateTime columns. An eventTypeId
    ''' of 0 or less drops the event-type filter, so events of every type come back.
    ''' </summary>
    Public Function CalendarEventsForEventType(eventTypeId As Integer) As DataTable
        Dim sql As String = "SELECT EventID, StartDateTime FROM tblEvent WITH(NOLOCK) " + _
            "WHERE StartDateTime >= getDate() AND EventTypeID = @EventTypeID " + _
            "AND EventCountScheduled < EventCountMax AND JudgeID = @JudgeID ORDER BY StartDateTime"

        Using cmd As DbCommand = Me._DB.GetCommand(sql)
            cmd.Parameters.Add(_DB.CreateParameter)
            cmd.Parameters(0).ParameterName = "@JudgeID"
            cmd.Parameters("@JudgeID").Value = MyBase.ID
            If eventTypeId > 0 Then
                cmd.Parameters.Add(_DB.CreateParameter)
                cmd.Parameters(1).ParameterName = "@EventTypeID"
                cmd.Parameters("@EventTypeID").Value = eventTypeId
            Else
                ' This search text must match the SQL above exactly; otherwise the @EventTypeID
                ' placeholder would stay in the query with no parameter supplied.
                cmd.CommandText = cmd.CommandText.Replace("AND EventTypeID = @EventTypeID", "")
            End If

            Using ds As DataSet = Me._DB.ExecuteDataSet(cmd)
                ' An empty DataTable is returned when the query yields no table, so callers never
                ' receive Nothing.
                If ds.Tables.Count > 0 Then
                    Return ds.Tables.Item(0)
                Else
                    Return New DataTable
                End If
            End Using
        End Using
    End Function


    ''' <summary>
    ''' Returns True as soon as any party on the case has a recusal entry for this judge; an empty
    ''' party list returns False.
    ''' </summary>
    Public Function IsRecusedBy(caseParties As cCaseParties) As Boolean
        For Each caseParty As cCaseParty In caseParties
            If PartyRecusals.GetByRecusalPartyID(caseParty.PartyID) IsNot Nothing Then
                Return True
            End If
        Next
        Return False
    End Function

End Class
