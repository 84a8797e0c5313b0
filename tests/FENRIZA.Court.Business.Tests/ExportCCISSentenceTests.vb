Imports System.IO
Imports FENRIZA.SharedRemoting
Imports FENRIZA.Court.Business

''' <summary>
''' CCIS sentence detail records: a life or death confinement code is a sentence of its own and
''' is written even when its years, months and days are all zero.
''' </summary>
Public Class ExportCCISSentenceTests
  Implements IDisposable

  Private ReadOnly _srv As New FakeSqlServer()
  Private ReadOnly _db As FENRIZADataBase
  ''' <summary>
  ''' Each test instance gets its own folder, named by a new GUID and removed in Dispose, so runs do
  ''' not share a ccis.txt.
  ''' </summary>
  Private ReadOnly _dir As String = Path.Combine(Path.GetTempPath(), "ccis_" & Guid.NewGuid().ToString("N")) & Path.DirectorySeparatorChar

  Public Sub New()
    _db = New FENRIZADataBase(_srv.ConnectionString, FENRIZADataBase.PTGDBPlatform.dbPlatformMSSQL)
  End Sub

  ''' <summary>
  ''' This subclass reaches the protected file handling of cExportCCIS. WriteSentence opens the
  ''' file, writes one sentence detail record and closes it, so the test can read the whole file
  ''' back.
  ''' </summary>
  Private Class CcisExport
    Inherits cExportCCIS
    Public Sub New(ByVal db As FENRIZADataBase, ByVal dir As String)
      MyBase.New(db, Nothing, "CCIS", "CCIS", dir, New Date(2024, 1, 1), New Date(2024, 1, 31))
      ' The path is set after the base constructor so that output goes to a known file in the test
      ' folder.
      msFileNameFullPath = dir & "ccis.txt"
    End Sub
    Public Sub WriteSentence(ByVal action As String, ByVal row As DataRow)
      OpenFile()
      ExportCCISSentenceDetailFile(action, row)
      CloseFile()
    End Sub
  End Class

  <Fact>
  Public Sub LifeMinimumAndDeathMaximumWithNoTermsAreWritten()
    Dim t As New DataTable()
    ' There are 47 string columns, c0 to c46, and every field starts as "0", so every year, month
    ' and day term reads as zero.
    For i As Integer = 0 To 46
      t.Columns.Add("c" & i.ToString, GetType(String))
    Next
    Dim row As DataRow = t.NewRow()
    For i As Integer = 0 To 46
      row(i) = "0"
    Next
    row(0) = "12" : row(1) = "23" : row(2) = "01" : row(3) = "2024CF000123" : row(7) = "1"
    row(8) = "A" : row(9) = "01012024" : row(10) = "01022024" : row(11) = "S" : row(46) = "SMITH, JOHN"
    ' Going by the expected output, the LIF in column 12 gives the sequence 1 line ending in LIFE,
    ' and the DEA in column 16 gives the sequence 2 line ending in DEATH, even though all their
    ' terms are "0".
    row(12) = "LIF"
    row(16) = "DEA"
    t.Rows.Add(row)

    Dim export As New CcisExport(_db, _dir)
    export.WriteSentence("UPDATE", row)

    ' Each record ends in a bare line feed. The action "UPDATE" is written as U after the first
    ' field.
    Assert.Equal("12|U|23|01|2024CF000123|1|1|A|01012024|01022024||LIFE|S|SMITH, JOHN|" & ControlChars.Lf &
                 "12|U|23|01|2024CF000123|1|2|A|01012024|01022024||DEATH|S|SMITH, JOHN|" & ControlChars.Lf,
                 File.ReadAllText(_dir & "ccis.txt"))
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    _db.Dispose()
    _srv.Dispose()
    If Directory.Exists(_dir) Then Directory.Delete(_dir, True)
  End Sub

End Class
