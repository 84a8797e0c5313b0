Imports FENRIZA.Court.Business

''' <summary>
''' Picking the driving school of a sentence (cCaseChargeSentence.ADISchoolSelected and
''' BDISchoolSelected): the picked school's code is the sentence's one provision, and the other
''' school is cleared.
''' </summary>
Public Class SentenceSchoolTests
  Implements IDisposable

  Private ReadOnly _srv As New FakeSqlServer()

  <Fact>
  Public Sub ThePickedSchoolKeepsItsProvisionRow()
    Dim rows As New SettingRows(_srv, "Court", New Dictionary(Of String, String))
    Dim g As cGlobal = SettingRows.DataLayer(_srv).Globals
    ' Two SentenceProvision lookups: ADISchool with code ADI and BDISchool with code BDI.
    Dim lookups = RowOf(GetType(cLookup), New Dictionary(Of String, Object) From {{"LookupID", 1}, {"LookupGroup", "SentenceProvision"}, {"LookupKey", "ADISchool"}, {"Code", "ADI"}, {"Description", "ADI school"}, {"Active", True}})
    ' ImportRow copies the BDI row into the ADI table, so a single table holds both lookups.
    lookups.ImportRow(RowOf(GetType(cLookup), New Dictionary(Of String, Object) From {{"LookupID", 2}, {"LookupGroup", "SentenceProvision"}, {"LookupKey", "BDISchool"}, {"Code", "BDI"}, {"Description", "BDI school"}, {"Active", True}}).Rows(0))
    g.Load("Court")
    ' Queries containing "FROM [tblLookup]" get the two lookups, and any other SELECT gets an
    ' empty table.
    AnswerOthersEmpty(_srv, New Dictionary(Of String, DataTable) From {{"FROM [tblLookup]", lookups}})
    Dim sentence As New cCaseChargeSentence(g.Database, g)

    ' Picking ADI should leave exactly one provision, the one with code ADI.
    sentence.ADISchoolSelected = True

    Assert.True(sentence.ADISchoolSelected)
    Assert.Equal({"ADI"}, sentence.CaseChargeSentenceSentenceProvisions.Select(Function(p) p.SentenceProvision).ToArray())

    ' Picking BDI afterwards clears ADI, and its provision replaces the ADI one rather than being
    ' added next to it.
    sentence.BDISchoolSelected = True

    Assert.False(sentence.ADISchoolSelected)
    Assert.True(sentence.BDISchoolSelected)
    Assert.Equal({"BDI"}, sentence.CaseChargeSentenceSentenceProvisions.Select(Function(p) p.SentenceProvision).ToArray())
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    _srv.Dispose()
  End Sub

End Class
