' A docket code row that loads two child collections on demand, party docket codes and default
' rights, both keyed by its DocketCodeID. Each Refresh method creates its collection on the first
' call, loads it, hooks the collection's delete-complete event and sets its ParentID; later calls
' reset ParentID and reload. After a delete completes, every child row gets the current
' DocketCodeID and is saved, then the collection is reloaded with 0.
Imports FENRIZA.Exceptions
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting.Extensions
Imports CourtEnums = FENRIZA.Core.CourtEnumerations
Imports System.ComponentModel
Imports FENRIZA.Core
Imports CourtFunctions = FENRIZA.Court.Business.cCourtFunctions

<Category("Foreign Parents")> <Description("Stores docket code and docket text information. - Individual Row Class for the tblDocketCode Table")> <Serializable()> <FENRIZATableInfo("tblDocketCode", "Stores docket code and docket text information.", FENRIZATableInfo.eClassType.Normal, FENRIZATableInfo.eCollectionOrItem.Item, True, , , True)> Public Class cDocketCode
  Inherits cBaseDocketCode
  Implements IDocketCodeDTO
  ''' <summary>
  ''' Stays Nothing until RefreshPartyDocketCodes runs, which is why the row-level handlers check it
  ''' before looping.
  ''' </summary>
  Public PartyDocketCodes As cPartyDocketCodes
  Public DocketCodeDefaultRights As cDocketCodeDefaultRights
#Region "Constructors"
  Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
    MyBase.New(pDB, pGlobal)
  End Sub
  Public Sub New()
    MyBase.New()
  End Sub
#End Region
  ''' <summary>
  ''' Fires after this row's own delete completes; each child is saved with the current DocketCodeID
  ''' before the collection reloads with 0.
  ''' </summary>
  Private Sub cDocketCode_DeleteParentComplete(row As IPTGRow) Handles Me.DeleteParentComplete
    If PartyDocketCodes Is Nothing Then Exit Sub
    For Each ChildRow In PartyDocketCodes
      ChildRow.DocketCodeID = Me.DocketCodeID
      ChildRow.Save()
    Next
    PartyDocketCodes.RefreshAll(0)
  End Sub

  ''' <summary>
  ''' A parent change only reloads party docket codes with 0; default rights are left as loaded.
  ''' </summary>
  Private Sub cDocketCode_ParentIDChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ParentIDChanged

    If PartyDocketCodes Is Nothing Then Exit Sub
    PartyDocketCodes.RefreshAll(0)

  End Sub

  Public Overloads Sub RefreshDefaultRights() Implements IDocketCodeDTO.RefreshDefaultRights
    If DocketCodeDefaultRights Is Nothing Then
      DocketCodeDefaultRights = New cDocketCodeDefaultRights(DBUtility)
      DocketCodeDefaultRights.RefreshAll(DocketCodeID)
      ' The handler is added only when the collection is created, so repeated refreshes do not
      ' subscribe it twice.
      AddHandler DocketCodeDefaultRights.DeleteParentComplete, AddressOf DocketCodeDefaultRights_DeleteParentComplete
      DocketCodeDefaultRights.ParentID = Me.DocketCodeID
    Else
      DocketCodeDefaultRights.ParentID = Me.DocketCodeID
      DocketCodeDefaultRights.RefreshAll(DocketCodeID)
    End If

  End Sub

  Public Overloads Sub RefreshPartyDocketCodes() Implements IDocketCodeDTO.RefreshPartyDocketCodes
    If PartyDocketCodes Is Nothing Then
      PartyDocketCodes = New cPartyDocketCodes(DBUtility)
      PartyDocketCodes.RefreshAll(DocketCodeID)
      AddHandler PartyDocketCodes.DeleteParentComplete, AddressOf PartyDocketCodes_DeleteParentComplete
      PartyDocketCodes.ParentID = Me.DocketCodeID
    Else
      PartyDocketCodes.ParentID = Me.DocketCodeID
      PartyDocketCodes.RefreshAll(DocketCodeID)
    End If

  End Sub


  ''' <summary>
  ''' Has no Nothing check; it is reached only through the handler added once
  ''' DocketCodeDefaultRights exists.
  ''' </summary>
  Public Sub DocketCodeDefaultRights_DeleteParentComplete(ByVal row As FENRIZA.SharedRemoting.IPTGRow)
    For Each ChildRow In DocketCodeDefaultRights
      ChildRow.DocketCodeID = Me.DocketCodeID
      ChildRow.Save()
    Next
    DocketCodeDefaultRights.RefreshAll(0)
  End Sub
  Public Sub PartyDocketCodes_DeleteParentComplete(ByVal row As FENRIZA.SharedRemoting.IPTGRow)
    For Each ChildRow In PartyDocketCodes
      ChildRow.DocketCodeID = Me.DocketCodeID
      ChildRow.Save()
    Next
    PartyDocketCodes.RefreshAll(0)
  End Sub
End Class
