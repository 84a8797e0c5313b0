Imports FENRIZA.Court.Business

''' <summary>
''' Where a stored item is (cItemCheckouts): the latest checkout that was not checked back in
''' holds it at its destination; a request not yet processed does not move it, and an item with
''' no open checkout is at HOME.
''' </summary>
Public Class StorageCheckoutTests
  Implements IDisposable

  Private ReadOnly _srv As New FakeSqlServer()

  <Fact>
  Public Sub AnItemIsWhereItsLatestOpenCheckoutTookIt()
    Dim rows As New SettingRows(_srv, "Court", New Dictionary(Of String, String))
    Dim g As cGlobal = SettingRows.DataLayer(_srv).Globals
    g.Load("Court")
    Dim checkouts As New cItemCheckouts(g.Database, g)
    With checkouts.CreateNew()
      .CheckOutDate = New Date(2024, 1, 2) : .CheckInDate = New Date(2024, 1, 3) : .ToLocation = "LAB"
    End With
    Assert.False(checkouts.IsCheckedOut())
    Assert.Equal("HOME", checkouts.CurrentLocation())

    With checkouts.CreateNew()
      .CheckOutDate = New Date(2024, 2, 1) : .ToLocation = "COURTROOM 3"
    End With
    With checkouts.CreateNew()
      .CheckOutDate = New Date(2024, 3, 1) : .ToLocation = "JUDGE CHAMBERS" : .RequestNotProcessed = True
    End With
    Assert.True(checkouts.IsCheckedOut())
    Assert.Equal("COURTROOM 3", checkouts.CurrentLocation())
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    _srv.Dispose()
  End Sub

End Class
