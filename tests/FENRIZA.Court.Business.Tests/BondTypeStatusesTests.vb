Imports FENRIZA.Court.Business

''' <summary>
''' The bond statuses of a bond type for a court type (cBondType.BondTypeBondStatusesByCourtTypeID),
''' from a bond type whose statuses are held in memory.
''' </summary>
Public Class BondTypeStatusesTests
  Implements IDisposable

  Private ReadOnly _srv As New FakeSqlServer()

  <Fact>
  Public Sub ACourtTypeWithoutStatusesGetsAnEmptyListWhenTheBaseCourtTypeHasNoneEither()
    Dim rows As New SettingRows(_srv, "Court", New Dictionary(Of String, String))
    Dim g As cGlobal = SettingRows.DataLayer(_srv).Globals
    g.Load("Court")
    Dim bondType As New cBondType(g.Database, g)
    Dim status As New cBondTypeBondStatus(g.Database, g)
    status.CourtTypeID = 2
    bondType.BondTypeBondStatuses.Add(status)

    Assert.Equal(1, bondType.BondTypeBondStatusesByCourtTypeID(2).Count)
    Assert.Equal(0, bondType.BondTypeBondStatusesByCourtTypeID(3).Count)
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    _srv.Dispose()
  End Sub

End Class
