Imports FENRIZA.Court.Business

''' <summary>
''' Editing the conditions of a motion (cCaseMotion.EditConditions): the conditions picked from
''' the MotionConditions lookup are replaced by the ones now selected; typed-in conditions stay.
''' </summary>
Public Class CaseMotionConditionsTests
  Implements IDisposable

  Private ReadOnly _srv As New FakeSqlServer()

  <Fact>
  Public Sub ADeselectedLookupConditionIsRemovedAndATypedOneKept()
    Dim g As cGlobal = SettingRows.DataLayer(_srv).Globals
    Dim lookups = RowOf(GetType(cLookup), New Dictionary(Of String, Object) From {{"LookupID", 1}, {"LookupGroup", "MotionConditions"}, {"Code", "NC"}, {"Description", "No contact"}})
    lookups.ImportRow(RowOf(GetType(cLookup), New Dictionary(Of String, Object) From {{"LookupID", 2}, {"LookupGroup", "MotionConditions"}, {"Code", "CF"}, {"Description", "Curfew"}}).Rows(0))
    _srv.AddResult("FROM [tblLookup]", lookups)
    Dim motion As New cCaseMotion(g.Database, g)
    motion.Conditions = "No contact|Curfew|Own note"

    motion.EditConditions(New List(Of cComboItem) From {New cComboItem("Curfew", "CF")})

    Assert.Equal("Own note|Curfew", motion.Conditions)
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    _srv.Dispose()
  End Sub

End Class
