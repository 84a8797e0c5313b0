Imports FENRIZA.Court.Business

''' <summary>
''' Posting a bond: cCaseBond.CanPost lists, one line each, what the bond's type requires and the
''' bond still lacks (a bond number where the type issues none, the defendant's address, the
''' depositor).
''' </summary>
Public Class BondRulesTests
  Implements IDisposable

  Private ReadOnly _srv As New FakeSqlServer()

  <Fact>
  Public Sub ABondMissingWhatItsTypeRequiresCannotBePosted()
    Dim rows As New SettingRows(_srv, "Court", New Dictionary(Of String, String))
    _srv.AddResult("FROM [tblBondStatus]", NoRowsOf(GetType(cBondStatus)))
    ' The bond type's fees are found by record type; "HoldFeeID" is record type 3, and this type has no fees.
    _srv.AddResult("FROM [tblLookup]", RowOf(GetType(cLookup), New Dictionary(Of String, Object) From {
      {"LookupID", 1}, {"LookupGroup", "BondTypeRecordType"}, {"Code", "3"}, {"Description", "HoldFeeID"}, {"Active", True}}))
    _srv.AddResult("FROM tblBondTypeFee", NoRowsOf(GetType(cBondTypeFee)))
    Dim g As cGlobal = SettingRows.DataLayer(_srv).Globals
    g.Load("Court")
    Dim bondType As New cBondType(g.Database, g)
    bondType.BondTypeID = 5
    bondType.RequireDefendantInfoToPost = True
    bondType.RequireDepositorInfoToPost = True
    Dim bond As New cCaseBond(g.Database, g)
    bond.BondType = bondType
    bond.DefendantName = "JOHN DOE"
    bond.DefendantAddress1 = "1 MAIN ST"
    bond.DefendantCity = "SPRINGFIELD"

    Assert.Equal("The bond number is missing." & vbLf &
                 "The defendant must have a current address." & vbLf &
                 "You must select or create a new depositor." & vbLf, bond.CanPost().ToString())
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    _srv.Dispose()
  End Sub

End Class
