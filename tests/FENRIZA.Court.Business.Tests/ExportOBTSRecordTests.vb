Imports System.IO
Imports FENRIZA.SharedRemoting
Imports FENRIZA.Court.Business

''' <summary>
''' OBTS fixed-width record: a defendant with a gender but no citizenship on file is reported as
''' citizenship unknown (3).
''' </summary>
Public Class ExportOBTSRecordTests
  Implements IDisposable

  Private ReadOnly _srv As New FakeSqlServer()
  Private ReadOnly _db As FENRIZADataBase

  Public Sub New()
    _db = New FENRIZADataBase(_srv.ConnectionString, FENRIZADataBase.PTGDBPlatform.dbPlatformMSSQL)
  End Sub

  Private Class ObtsExport
    Inherits cExportOBTS
    Public Sub New(ByVal db As FENRIZADataBase)
      MyBase.New(db, Nothing, "OBTS", "OBTS", Path.GetTempPath(), New Date(2024, 1, 1), New Date(2024, 1, 31))
    End Sub
    Public Function Record(ByVal row As DataRow) As String
      FormatOBTSRecord(row)
      Return msRecord
    End Function
  End Class

  <Fact>
  Public Sub ABlankCitizenshipIsReportedAsUnknown()
    Dim t As New DataTable()
    For i As Integer = 0 To 199
      t.Columns.Add("c" & i.ToString, GetType(Object))
    Next
    Dim row As DataRow = t.NewRow()
    For i As Integer = 0 To 199
      row(i) = ""
    Next
    row(11) = "M"
    row(15) = DBNull.Value
    t.Rows.Add(row)

    Dim record As String = New ObtsExport(_db).Record(row)

    ' Race (blank), DOB (000000), country of birth (blank) and then the citizenship field; the
    ' record holds the layout's positions 26-29 at its end, so field 15 sits at index 104.
    Assert.Equal(" 000000  3", record.Substring(95, 10))
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    _db.Dispose()
    _srv.Dispose()
  End Sub

End Class
