' Handles relationships linking a party to a related party. The collection checks whether a given
' party is among the related parties. Each row lazily opens its related party through GlobalClass
' for display, then closes it again on Dispose.
Imports FENRIZA.SharedRemoting

<System.ComponentModel.Description("Generic Table Linking two or more parties together, for things such as family,job, friend, or any other type of connection between two parties. - Collection of cPartyRelationship objects for tblPartyRelationship Table")> _
Public Class cPartyRelationships
    Inherits cBasePartyRelationships

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub


    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.", True)>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Only RelatedPartyID is compared, so the owning party does not count. An empty collection
    ''' returns False.
    ''' </summary>
    Public Function PartyIDIsIn(piPartyID As Integer) As Boolean
        For Each temprow In Me
            If temprow.RelatedPartyID = piPartyID Then
                Return True
            End If
        Next
        Return False
    End Function
End Class

<System.ComponentModel.Description("(tblPartyRelationship table has no MS_Description Extended Property) - Individual Row Class for the tblPartyRelationship Table")> _
Public Class cPartyRelationship
    Inherits cBasePartyRelationship

    Private _RelatedParty As cParty = Nothing

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.", True)>
    Public Sub New()
        MyBase.New()
    End Sub

    Public ReadOnly Property RelatedParty As cParty
        Get
            ' The party is opened once and cached. If OpenGlobalParty returns Nothing, the next
            ' read tries again.
            If _RelatedParty Is Nothing Then
                _RelatedParty = GlobalClass.OpenGlobalParty(RelatedPartyID)
            End If
            Return _RelatedParty
        End Get
    End Property

    Public ReadOnly Property DisplayName As String
        Get
            If RelatedParty Is Nothing Then
                Return "(N/A)"
            Else
                Return RelatedParty.DisplayName
            End If
        End Get
    End Property

    ''' <summary>
    ''' Gives the relationship type, a colon and the related party's name, or (N/A) when no party
    ''' could be opened.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return RelationshipType & ": " & DisplayName
    End Function

    Public Overrides Sub Dispose()
        ' Only a party this row opened is closed, pairing each OpenGlobalParty with one
        ' CloseGlobalParty before the base disposal.
        If _RelatedParty IsNot Nothing Then
            GlobalClass.CloseGlobalParty(_RelatedParty)
        End If
        _RelatedParty = Nothing
        MyBase.Dispose()
    End Sub

End Class
