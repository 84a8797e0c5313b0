' Keeps a collection of parties in which every item must have the primary party type "AGCY".
' CreateTypeInstance makes each new item a cPartyAgency, Load fills the collection through the
' base LoadByPrimaryPartyType using AssociatedPartyType, and ValidateItemValid rejects any item
' whose PrimaryPartyType differs.
Option Explicit On 
Option Strict On


Imports System.ComponentModel

'-----------------------------------------------------------------------------
' PartyAgencies
<Description("Stores party information.  Parties can be either a plaintiff or a defendant. - Collection of cParty objects for tblParty Table")>
Public Class cPartyAgencies
  Inherits cParties
  Implements ISubPartyCollectionClass

#Region "  Creation/Destruction  "

  Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
    MyBase.New(pDB, pGlobal)
  End Sub

  <Obsolete(
    "DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.",
    True)>
  Public Sub New()
    MyBase.New(Nothing, Nothing)
  End Sub

#End Region

#Region "  custom Methods  "


  Protected Overrides Function CreateTypeInstance() As cParty
    Return New cPartyAgency(_DB_, _GlobalClass)
  End Function


  Public Overrides Function Load() As Integer Implements ISubPartyCollectionClass.Load
    Return LoadByPrimaryPartyType(Me.AssociatedPartyType)
  End Function

  ''' <summary>
  ''' Throws rather than returning False, so a mismatched party stops the load or add. For example,
  ''' an item with PrimaryPartyType "PLTF" raises an ApplicationException naming its ID and both
  ''' types.
  ''' </summary>
  Protected Overrides Function ValidateItemValid(pItem As cParty) As Boolean
    If pItem.PrimaryPartyType <> AssociatedPartyType Then
      Throw New ApplicationException("Attempted to load/add a partyid (" & pItem.ID &
                                     ") that does not have a primarypartyof " & AssociatedPartyType &
                                     ", instead it had " & pItem.PrimaryPartyType)
    End If
    Return True
  End Function


  Public ReadOnly Property AssociatedPartyType As String Implements ISubPartyCollectionClass.AssociatedPartyType
    Get
      Return "AGCY"
    End Get
  End Property
#End Region

End Class
