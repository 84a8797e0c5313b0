' Pairs a collection class and a row class for attorney parties, both tagged with type code ATT.
' The collection builds cPartyAttorney items through CreateTypeInstance and loads them from the
' attorney view. Any item whose primary party type differs makes it throw. On Dispose it hands
' each item to the global object's CloseGlobalParty, then clears itself and disposes the base.
Option Strict On
Option Explicit On
Imports System.Collections.ObjectModel
Imports FENRIZA.SharedRemoting
Imports BMDLLib

<System.ComponentModel.Description("Stores party information.  Parties can be either a plaintiff or a defendant. - Collection of cParty objects for tblParty Table")> _
Public Class cPartyAttorneys
    Inherits cParties
    Implements ISubPartyCollectionClass

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.", True)> _
    Public Sub New()
        MyBase.New(Nothing, Nothing)
    End Sub
    Protected Overrides Function CreateTypeInstance() As cParty
        Return New cPartyAttorney(Me._DB_, Me._GlobalClass)
    End Function
    Public Overrides Overloads Function Load() As Integer Implements ISubPartyCollectionClass.Load
        ' Unlike the other party collections, this reads from view_PartyAttorney instead of
        ' filtering by primary party type, so the view decides which rows appear.
        Return MyBase.Load("SELECT * FROM view_PartyAttorney WITH (NOLOCK)")
    End Function
    Public Overrides Sub Dispose()
        Dim oParty As cPartyAttorney
        ' Items must be released before Clear runs, because Clear would empty the collection this
        ' loop walks.
        For Each oParty In Me
            Me.GlobalClass.CloseGlobalParty(CType(oParty, cParty))
        Next
        Me.Clear()
        MyBase.Dispose()
    End Sub
    Protected Overrides Function ValidateItemValid(ByVal pItem As cParty) As Boolean
        ' A mismatch throws rather than returning False, so loading or adding a non-attorney stops
        ' the whole operation.
        If pItem.PrimaryPartyType <> Me.AssociatedPartyType Then Throw New ApplicationException("Attempted to load/add a partyid (" + pItem.ID.ToString + ") that does not have a primarypartyof " + Me.AssociatedPartyType.ToString + ", instead it had " + pItem.PrimaryPartyType)
        Return True
    End Function
    Public ReadOnly Property AssociatedPartyType() As String Implements ISubPartyCollectionClass.AssociatedPartyType
        Get
            Return "ATT"
        End Get
    End Property
End Class
<System.ComponentModel.Description("Stores party information.  Parties can be either a plaintiff or a defendant. - Individual Row Class for the tblParty Table")> _
Public Class cPartyAttorney
    Inherits cParty
    Implements ISubPartySingleItemClass
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.", True)> _
    Public Sub New()
        MyBase.New(Nothing, Nothing)
    End Sub
    Public ReadOnly Property AssociatedPartyType() As String Implements ISubPartySingleItemClass.AssociatedPartyType
        Get
            Return "ATT"
        End Get
    End Property

    ''' <summary>
    ''' Combines code and name for a combo box; for example, PartyCode ATT01 and DisplayName Example
    ''' Law give "ATT01 - Example Law".
    ''' </summary>
    Public ReadOnly Property ComboBoxDisplayMember2 As String
        Get
            Return PartyCode & " - " & DisplayName
        End Get
    End Property


End Class
