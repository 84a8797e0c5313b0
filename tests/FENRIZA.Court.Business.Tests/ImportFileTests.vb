Imports System.IO
Imports FENRIZA.Court.Business

''' <summary>
''' Importing a fixed-width file (cImportFile): each record becomes one INSERT into the query's
''' table, and a field whose question is "skip" is left out of both the columns and the values.
''' </summary>
Public Class ImportFileTests
  Implements IDisposable

  Private ReadOnly _srv As New FakeSqlServer()
  Private ReadOnly _file As String = Path.GetTempFileName()

  <Fact>
  Public Sub ASkippedFixedWidthFieldIsLeftOutOfTheInsert()
    Dim rows As New SettingRows(_srv, "Court", New Dictionary(Of String, String))
    Dim g As cGlobal = SettingRows.DataLayer(_srv).Globals
    g.Load("Court")
    Dim query As New cQuery(g.Database, g)
    query.QueryKey = "tblCitationImport"
    With query.QueryFields.CreateNew()
      .QueryFieldID = 1 : .FieldName = "LastName:1,5" : .FieldQuestion = "LastName"
    End With
    With query.QueryFields.CreateNew()
      .QueryFieldID = 2 : .FieldName = "Filler:6,3" : .FieldQuestion = "skip"
    End With
    With query.QueryFields.CreateNew()
      .QueryFieldID = 3 : .FieldName = "Statute:9,7" : .FieldQuestion = "Statute"
    End With
    File.WriteAllText(_file, "SMITH   316.193" & Environment.NewLine)

    Assert.Equal(1, New cImportFile(query, _file, g).ImportFixedWidth())

    Dim insert = Assert.Single(_srv.Calls, Function(c) c.Text.StartsWith("INSERT INTO tblCitationImport"))
    Assert.Equal("INSERT INTO tblCitationImport([LastName],[Statute]) VALUES ('SMITH','316.193')", insert.Text)
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    File.Delete(_file)
    _srv.Dispose()
  End Sub

End Class
