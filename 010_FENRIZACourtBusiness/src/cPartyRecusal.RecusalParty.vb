' Wraps the base classes for the party recusal table and adds a linked party for each row, along
' with a display name. A row loads its cParty lazily from RecusalPartyID and keeps it cached until
' Dispose. DisplayName prefers the name fields stored on the row and falls back to the linked
' party only when they are all blank.
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting


<Description("Contains PartyID's of parties with whom the judge has a conflict of interest (primarily Attorney ID's). - Collection of cPartyRecusal objects for tblPartyRecusal Table")> _
Public Class cPartyRecusals
    Inherits cBasePartyRecusals

#Region "Constructors"

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub


    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead", False)> _
    Public Sub New()
        MyBase.New()
    End Sub
#End Region

End Class

<Description("Contains PartyID's of parties with whom the judge has a conflict of interest (primarily Attorney ID's). - Individual Row Class for the tblPartyRecusal Table")> _
Public Class cPartyRecusal
    Inherits cBasePartyRecusal

#Region "Constructors"

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead", False)> _
    Public Sub New()
        MyBase.New()
    End Sub
#End Region

    ''' <summary>
    ''' This holds the cached linked party. It is created on first access and disposed together with
    ''' this row.
    ''' </summary>
    Private _recusalParty As cParty = Nothing
    Public Overrides Sub Dispose()
        If Not _recusalParty Is Nothing Then
            _recusalParty.Dispose()
        End If
        MyBase.Dispose()
    End Sub

    Public ReadOnly Property RecusalParty() As cParty
        Get
            If _recusalParty Is Nothing Then
                _recusalParty = New cParty(_DB, GlobalClass)
            End If
            ' The party reloads whenever RecusalPartyID no longer matches the cached PartyID, so
            ' changing the ID gives the right party on the next read.
            If RecusalPartyID <> _recusalParty.PartyID Then
                _recusalParty.Load(RecusalPartyID)
            End If
            Return _recusalParty
        End Get
    End Property

    Public ReadOnly Property DisplayName() As String
        Get
            ' When the last, first and middle names are all blank, the name comes from the loaded
            ' party. Calling RecusalParty here may create it and load it from the database.
            If (RecusalLastOrBusinessName.Trim() & RecusalFirstName.Trim() & RecusalMiddleName.Trim()).Trim().Length = 0 AndAlso Not RecusalParty Is Nothing Then
                Return RecusalParty.DisplayName
            End If

            ' The check looks for an exactly empty first name, not a trimmed one. The last or
            ' business name is then upper-cased without trimming.
            If RecusalFirstName = String.Empty Then Return RecusalLastOrBusinessName.ToUpper

            ' For example, Smith, John, no middle name and Jr give "SMITH, JOHN JR". The middle
            ' name and suffix each get a leading space only when they are not blank.
            Return String.Format("{0}, {1}{2}{3}", _
                 RecusalLastOrBusinessName.Trim(), _
                 RecusalFirstName.Trim(), _
                 If(RecusalMiddleName.Trim().Length > 0, " " & RecusalMiddleName.Trim(), String.Empty), _
                 If(RecusalSuffixName.Trim().Length > 0, " " & RecusalSuffixName.Trim(), String.Empty) _
            ).ToUpper().Trim()
        End Get
    End Property

End Class
