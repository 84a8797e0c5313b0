' Row and collection classes for a table that links a case to a party. The row class adds three
' display values that are looked up on demand: the case number, by loading a case from CaseID; the
' party display name, by loading a party name from PartyID; and the login, by querying tblParty.
' The case number and party name are cached in private fields, and their setters let a caller
' supply a value so that no lookup is made.
Imports System.ComponentModel
Imports FENRIZA.Framework

<Description("(tblCaseListPartyTracker table has no MS_Description Extended Property) - Collection of cCaseListPartyTracker objects for tblCaseListPartyTracker Table")> _
Public Class cCaseListPartyTrackers
    Inherits cBaseCaseListPartyTrackers

    Public Sub New(ByVal pDB As SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)

    End Sub

    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        'DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead
    End Sub

End Class

<Description("(tblCaseListPartyTracker table has no MS_Description Extended Property) - Individual Row Class for the tblCaseListPartyTracker Table")> _
Public Class cCaseListPartyTracker
    Inherits cBaseCaseListPartyTracker
    Private _caseNumber As String
    Private _partyName As String
    Public Sub New(ByVal pDB As SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)

    End Sub

    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        'DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead
    End Sub
    Public Property CaseNumber As String
        Get
            ' The lookup runs only when CaseID is positive; otherwise the getter returns whatever
            ' was last set, which may be Nothing.
            If Me.CaseID > 0 Then
                If String.IsNullOrEmpty(_caseNumber) Then
                    ' An empty string is stored before the load, so a failed load returns empty.
                    ' Because the cache test is IsNullOrEmpty, an empty result is not remembered,
                    ' and the case is loaded again on every read.
                    _caseNumber = String.Empty
                    Dim bc As New cCase(Me._DB, Me.GlobalClass)
                    ' Load is treated as successful only when it returns a value greater than
                    ' zero.
                    If bc.Load(Me.CaseID) > 0 Then
                        _caseNumber = bc.CaseNumber
                    End If
                End If
            End If
            Return _caseNumber
        End Get
        Set(value As String)
            _caseNumber = value
        End Set
    End Property
    Public Property PartyName As String
        Get
            If Me.PartyID > 0 Then
                ' This uses the same caching pattern as CaseNumber, so a party whose name cannot
                ' be loaded is loaded again on each read.
                If String.IsNullOrEmpty(_partyName) Then
                    _partyName = String.Empty
                    Dim bc As New cPartyName(Me._DB, Me.GlobalClass)
                    If bc.Load(Me.PartyID) > 0 Then
                        _partyName = bc.DisplayName
                    End If
                End If
            End If
            Return _partyName
        End Get
        Set(value As String)
            _partyName = value
        End Set
    End Property
    Public ReadOnly Property PartyLogin As String
        Get
            If Me.PartyID > 0 Then
                ' This value is not cached, so every read runs a new scalar query, and the result
                ' passes through ElvaRo.Conversion.CStrFromObj.
                Return ElvaRo.Conversion.CStrFromObj(Me._DB.ExecuteScalar("SELECT UserLogin FROM tblParty WITH (NOLOCK) WHERE PartyID = " & Me.PartyID.ToString))
            Else
                ' A PartyID of zero or less gives the literal "Unknown" without touching the
                ' database.
                Return "Unknown"
            End If
        End Get
    End Property
End Class
